Imports MySql.Data.MySqlClient
Imports MapWinGIS

''' <summary>
''' Exports the convergence protocol of an area and monitoring type, the chord table of
''' fWarningConverg, to a semicolon separated text file; with chbMap also a line shapefile of the
''' chords beside it, which the map loads.
''' </summary>
Public Class fExportKonverg
    ''' <summary>
    ''' Area name passed in by the caller; Load preselects it only when the area list contains it.
    ''' </summary>
    Private sArea As String
    ''' <summary>
    ''' Stays Nothing unless an export with chbMap checked has finished, so a caller can read
    ''' OutputShapeFile after the form closes to find out whether a layer was written.
    ''' </summary>
    Private sOutput() As String = Nothing
    ''' <summary>
    ''' Area table filled by ReadAreas; btExport_Click searches it for the chosen area's coordinate
    ''' system code.
    ''' </summary>
    Private dtAreas As DataTable

    Public Sub New(AreaName As String)
        InitializeComponent()
        ' Replacing Nothing with "" keeps the Contains test in Load from receiving a null.
        sArea = If(AreaName, "")
    End Sub

    ''' <summary>
    ''' {"converg", path of the .shp} after an export with the map layer, otherwise Nothing.
    ''' </summary>
    Public ReadOnly Property OutputShapeFile As String()
        Get
            Return sOutput
        End Get
    End Property

    Private Sub fExportKonverg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = LocRM.GetString("sLbl1_fExportKonverg")
        Label1.Text = LocRM.GetString("Area") & ":"
        Label2.Text = LocRM.GetString("sLbl3_fSearchObject")
        chbMap.Text = LocRM.GetString("sLbl2_fExportKonverg")
        btExport.Text = LocRM.GetString("Export")
        myStatusLabel.Text = LocRM.GetString("Ready")
        dtAreas = ReadAreas(cbArea)
        ' Setting SelectedItem raises SelectedIndexChanged, which loads the monitoring types for
        ' that area. An unknown area leaves both combos empty.
        If cbArea.Items.Contains(sArea) Then cbArea.SelectedItem = sArea
    End Sub

    Private Sub cbArea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbArea.SelectedIndexChanged
        ' The monitoring types depend on the chosen area, so they are read again on each area
        ' change.
        If Not IsNothing(cbArea.SelectedItem) Then ReadTypMonits(cbMonit, cbArea.SelectedItem.ToString, "fConvergence")
    End Sub

    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click
        If IsNothing(cbArea.SelectedItem) OrElse IsNothing(cbMonit.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg2_fConvergence"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fExportKonverg"))
            Exit Sub
        End If
        Dim sAreaSel As String = cbArea.SelectedItem.ToString, sType As String = cbMonit.SelectedItem.ToString
        SaveFileDialog1.Filter = "CSV (*.csv)|*.csv"
        SaveFileDialog1.FileName = sAreaSel & "_" & sType & ".csv"
        If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        Try
            Cursor.Current = Cursors.WaitCursor
            ' Returning on zero rows happens before any file is written. The Finally block still
            ' resets the cursor.
            Dim dt As DataTable = fWarningConverg.SestavInput(sAreaSel, sType, Nothing)
            If dt.Rows.Count = 0 Then
                MsgBox(LocRM.GetString("sMsg2_fExportKonverg"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fExportKonverg"))
                Exit Sub
            End If
            ' The CSV is written before the shapefile. If WriteChords throws, the CSV stays on
            ' disk, sOutput keeps its earlier value and the form stays open behind the error
            ' dialog.
            WriteProtocol(dt, SaveFileDialog1.FileName)
            If chbMap.Checked Then
                ' Apostrophes are doubled so an area name such as O'Hara stays a valid
                ' DataTable.Select literal.
                Dim dr() As DataRow = dtAreas.Select("Area = '" & sAreaSel.Replace("'", "''") & "'")
                Dim iEPSG As Integer = 0
                ' The EPSG code wins over the ESRI code. No matching row, or both values DBNull,
                ' leaves 0, and then WriteChords writes no .prj.
                If dr.Length > 0 Then iEPSG = If(IsDBNull(dr(0)("epsgE")), If(IsDBNull(dr(0)("esriE")), 0, CInt(dr(0)("esriE"))), CInt(dr(0)("epsgE")))
                ' The shapefile shares the CSV's base name, so North_Tunnel.csv gives
                ' North_Tunnel.shp in the same folder.
                sOutput = {"converg", WriteChords(dt, IO.Path.ChangeExtension(SaveFileDialog1.FileName, ".shp"), sAreaSel, iEPSG)}
            End If
            myStatusLabel.Text = LocRM.GetString("sMsg1_fExportKonverg")
            Close()
        Catch ex As Exception
            Dim vh As New VersionHelper
            Using f As New fErrorMessage(ex.Message, ex.ToString, "Class: fExportKonverg; Sub: btExport_Click, Area: " & sAreaSel & ", User: " & UserName & getMacAddressHostName() & ", Version: " & vh.GetCurrentVersion)
                f.ShowDialog()
            End Using
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' One line per chord under the column headers, values separated by semicolons (a semicolon inside
    ''' a text becomes a comma), dates as yyyy-MM-dd, UTF-8.
    ''' </summary>
    Public Shared Sub WriteProtocol(dt As DataTable, sFile As String)
        ' Cells are read by position, so the first columns of dt must follow the header order;
        ' columns past the header count are not written.
        Dim sHeaders() As String = fWarningConverg.ColumnHeaders()
        Using sw As New IO.StreamWriter(sFile, False, System.Text.Encoding.UTF8)
            sw.WriteLine(String.Join(";", sHeaders))
            For Each r As DataRow In dt.Rows
                Dim sValues As New List(Of String)
                For c As Integer = 0 To sHeaders.Length - 1
                    ' A DBNull cell becomes an empty string.
                    sValues.Add(If(TypeOf r(c) Is Date, CDate(r(c)).ToString("yyyy-MM-dd"), r(c).ToString.Replace(";", ",")))
                Next
                sw.WriteLine(String.Join(";", sValues))
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Line shapefile of the chords between the points' map positions; fields Tube, Mouth, Profile, Point,
    ''' Difference (field 5, which the map labels and classifies) and A. Returns the path written.
    ''' </summary>
    Private Function WriteChords(dt As DataTable, sFile As String, sAreaSel As String, iEPSG As Integer) As String
        Dim da As New MySqlDataAdapter("SELECT OID, Lon_dec, Lat_dec FROM Objects_pnts WHERE Area = @Area AND Lon_dec IS NOT NULL AND Lat_dec IS NOT NULL;", conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sAreaSel)
        Dim dtXY As New DataTable
        da.Fill(dtXY)
        Dim dXY As New Dictionary(Of Integer, DataRow)
        For Each r As DataRow In dtXY.Rows
            ' When the query returns an OID twice, the later row replaces the earlier one.
            dXY(CInt(r("OID"))) = r
        Next
        Dim sf As New Shapefile
        ' The ID field created here takes field index 0, so the attribute fields below start at
        ' index 1 and Difference lands at 5.
        sf.CreateNewWithShapeID("", ShpfileType.SHP_POLYLINE)
        For Each sField As String In {"Tube", "Mouth", "Profile", "Point"}
            sf.EditAddField(sField, FieldType.STRING_FIELD, 0, 50)
        Next
        ' Difference keeps 1 decimal and A keeps 3, each in a width of 12.
        sf.EditAddField("Difference", FieldType.DOUBLE_FIELD, 1, 12)
        sf.EditAddField("A", FieldType.DOUBLE_FIELD, 3, 12)
        For Each r As DataRow In dt.Rows
            ' A chord whose end point has no stored coordinates is skipped, so the layer can hold
            ' fewer lines than the CSV has rows.
            If Not dXY.ContainsKey(CInt(r("OID"))) OrElse Not dXY.ContainsKey(CInt(r("OID2"))) Then Continue For
            Dim shp As New Shape
            shp.Create(ShpfileType.SHP_POLYLINE)
            Dim n As Integer = 0
            For Each iOID As Integer In {CInt(r("OID")), CInt(r("OID2"))}
                ' Longitude goes to x and latitude to y. The line runs from OID (vertex 0) to OID2
                ' (vertex 1).
                shp.InsertPoint(New MapWinGIS.Point With {.x = CDbl(dXY(iOID)("Lon_dec")), .y = CDbl(dXY(iOID)("Lat_dec"))}, n)
                n += 1
            Next
            ' NumShapes appends the shape at the end, and the same index addresses its attribute
            ' row.
            Dim i As Integer = sf.NumShapes
            sf.EditInsertShape(shp, i)
            ' The order must match the fields added above.
            Dim oValues() As Object = {r("Tube").ToString, r("Mouth").ToString, r("Profile").ToString, r("Point").ToString, r("Difference"), r("A")}
            For f As Integer = 0 To oValues.Length - 1
                sf.EditCellValue(f + 1, i, oValues(f))
            Next
        Next
        sf.SaveAs(sFile)
        Dim prj As New GeoProjection
        ' A .prj is written only when a code is known and GeoProjection accepts it; otherwise the
        ' shapefile has no projection file.
        If iEPSG > 0 AndAlso prj.ImportFromEPSG(iEPSG) Then prj.WriteToFile(IO.Path.ChangeExtension(sFile, ".prj"))
        Return sFile
    End Function

End Class
