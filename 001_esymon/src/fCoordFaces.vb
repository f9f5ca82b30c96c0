' Lets the user narrow geological documentation samples by area, monitoring type, optional tube,
' mouth or stope, and an optional date range. It then either shows the matching 'Thick_hang_wall'
' rows with X, Y and Z coordinates in a grid or writes them to a tab-separated text file. Choices
' cascade: loading fills the areas, an area fills its monitoring types, and a monitoring type
' fills the tube, mouth and stope lists. SestavWhere rebuilds the WHERE fragment and the shared
' whereParams list, and ReadCoordFaces binds that list, so SestavWhere must run right before each
' ReadCoordFaces call.
Imports System.Globalization
Imports MySql.Data.MySqlClient

Public Class fCoordFaces

    ''' <summary>
    ''' Area name handed in by the constructor; ReadArea_geol_dok preselects it once the area list
    ''' is filled.
    ''' </summary>
    Dim sArea As String = ""
    ''' <summary>
    ''' Parameter name/value pairs for the WHERE fragment. SestavWhere clears and refills them;
    ''' ReadCoordFaces binds them to its first query.
    ''' </summary>
    Dim whereParams As New List(Of KeyValuePair(Of String, Object))

    ''' <summary>
    ''' An empty sAreaName means no area is preselected on load.
    ''' </summary>
    Public Sub New(Optional ByVal sAreaName As String = "")

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        sArea = sAreaName
    End Sub

    ''' <summary>
    ''' Areas are read before the labels are localized. Preselecting an area inside
    ''' ReadArea_geol_dok raises cbArea_SelectedIndexChanged, so the dependent lists may already be
    ''' filled when Load finishes.
    ''' </summary>
    Private Sub fCoordFaces_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '/*** Načtení ploch, které mají monitoring s vazbou na FormWrite = 'fGTMGeolDok'
        Call ReadArea_geol_dok()

        Me.Text = LocRM.GetString("sLbl1_fCoordFaces")

        gbAreaMonit.Text = LocRM.GetString("sLbl2_fExportDiscont")
        myStatusLabel.Text = LocRM.GetString("Ready")
        Label4.Text = LocRM.GetString("Area") & ":"
        Label5.Text = LocRM.GetString("TypMon") & ":"
        gbGTM.Text = LocRM.GetString("sLbl3_fExportDiscont")
        Label1.Text = LocRM.GetString("Tube") & ":"
        Label2.Text = LocRM.GetString("Mouth") & ":"
        Label3.Text = LocRM.GetString("Stope") & ":"
        chbDate.Text = LocRM.GetString("sLbl4_fExportDiscont")
        Label7.Text = LocRM.GetString("From") & ":"
        Label6.Text = LocRM.GetString("myTo") & ":"
        btView.Text = LocRM.GetString("sLbl8_fExportDiscont") & " ->>"
        btExport.Text = LocRM.GetString("sLbl9_fExportDiscont")

        tsmiSelectAll.Text = LocRM.GetString("sLbl10_fExportDiscont")
        tsmiCopyHead.Text = LocRM.GetString("sLbl11_fExportDiscont")
        tsmiCopyNoHead.Text = LocRM.GetString("sLbl12_fExportDiscont")

        ' The date pickers and their labels stay disabled until chbDate is checked;
        ' chbDate_CheckedChanged keeps them in step after that.
        dtpFrom.Enabled = False
        dtpTo.Enabled = False
        Label6.Enabled = False
        Label7.Enabled = False
    End Sub

    ''' <summary>
    ''' Reloads the monitoring types for the chosen area. A red status message tells the user that
    ''' the area has no monitoring type usable by this form.
    ''' </summary>
    Private Sub cbArea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbArea.SelectedIndexChanged
        If Not IsNothing(cbArea.SelectedItem) Then
            '/*** Načtení typu monitoringu výběrem sArea
            Call ReadTypMonit_geol_dok(CStr(cbArea.SelectedItem))
            If cbMonit.Items.Count > 0 Then
                myStatusLabel.ForeColor = Color.Black
                myStatusLabel.Text = LocRM.GetString("Ready")
            Else
                myStatusLabel.ForeColor = Color.Red
                myStatusLabel.Text = LocRM.GetString("sMsg2_fSearchObject")
            End If
        End If
    End Sub

    ''' <summary>
    ''' A cleared selection empties the tube, mouth and stope lists. This happens when
    ''' ReadTypMonit_geol_dok resets cbMonit before reloading it, so stale filters from the previous
    ''' area do not survive.
    ''' </summary>
    Private Sub cbMonit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMonit.SelectedIndexChanged
        If Not IsNothing(cbMonit.SelectedItem) Then
            Call ReadTube()
            Call ReadMouth()
            Call ReadStope()
        Else
            cbTunnelTube.Items.Clear()
            cbTunnelTube.SelectedItem = Nothing
            cbTunnelMouth.Items.Clear()
            cbTunnelMouth.SelectedItem = Nothing
            cbStope.Items.Clear()
            cbStope.SelectedItem = Nothing
        End If
    End Sub

    Private Sub chbDate_CheckedChanged(sender As Object, e As EventArgs) Handles chbDate.CheckedChanged
        If chbDate.Checked = True Then
            dtpFrom.Enabled = True
            dtpTo.Enabled = True
            Label6.Enabled = True
            Label7.Enabled = True
        Else
            dtpFrom.Enabled = False
            dtpTo.Enabled = False
            Label6.Enabled = False
            Label7.Enabled = False
        End If
    End Sub

    Private Sub tsmiSelectAll_Click(sender As Object, e As EventArgs) Handles tsmiSelectAll.Click
        dgvData.SelectAll()
    End Sub

    Private Sub tsmiCopyHead_Click(sender As Object, e As EventArgs) Handles tsmiCopyHead.Click
        ' The copy mode must be set before GetClipboardContent, because that mode decides whether
        ' column headers are included.
        dgvData.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        Dim old As DataObject = dgvData.GetClipboardContent
        ' GetClipboardContent returns Nothing when no cells are selected, and the clipboard is
        ' then left as it was. Passing True keeps the data available after the application exits.
        If old IsNot Nothing Then Clipboard.SetDataObject(old, True)
    End Sub

    Private Sub tsmiCopyNoHead_Click(sender As Object, e As EventArgs) Handles tsmiCopyNoHead.Click
        dgvData.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        Dim old As DataObject = dgvData.GetClipboardContent
        If old IsNot Nothing Then Clipboard.SetDataObject(old, True)
    End Sub

    ''' <summary>
    ''' Nothing happens without a selected area, so the WHERE fragment always holds at least the
    ''' area condition.
    ''' </summary>
    Private Sub btView_Click(sender As Object, e As EventArgs) Handles btView.Click
        If Not IsNothing(cbArea.SelectedItem) Then

            Cursor.Current = Cursors.WaitCursor
            myStatusLabel.Text = LocRM.GetString("Processing")

            Dim mySampl As New DataTable

            ' SestavWhere is evaluated as the argument before ReadCoordFaces runs, so whereParams
            ' is current when the query binds it.
            mySampl = ReadCoordFaces(SestavWhere)
            dgvData.DataSource = mySampl
            Call GenerateNumOfRows(dgvData)

            myStatusLabel.Text = LocRM.GetString("Ready")
            Cursor.Current = Cursors.Default

        End If
    End Sub

    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click
        If Not IsNothing(cbArea.SelectedItem) Then

            SaveFileDialog1.FileName = ""
            SaveFileDialog1.Filter = "Text file (*.txt)|*.txt"

            If SaveFileDialog1.ShowDialog = DialogResult.OK Then

                Cursor.Current = Cursors.WaitCursor
                myStatusLabel.Text = LocRM.GetString("Processing")

                Dim mySampl As New DataTable,
                    myRadek As String = "",
                    myFile As System.IO.StreamWriter

                ' The export runs the same filtered query as btView, so the file matches what the
                ' grid would show for the current selections.
                mySampl = ReadCoordFaces(SestavWhere)
                myFile = My.Computer.FileSystem.OpenTextFileWriter(SaveFileDialog1.FileName, False)

                ' The header line uses the column names after ReadCoordFaces has translated them,
                ' joined by tabs.
                For jj = 0 To mySampl.Columns.Count - 1
                    myRadek += mySampl.Columns(jj).ColumnName & vbTab
                Next
                ' Every field is followed by a tab, so the last character is cut off the line.
                myRadek = Microsoft.VisualBasic.Left(myRadek, Len(myRadek) - 1) 'Remove the last tab
                myFile.WriteLine(myRadek)

                For Radek = 0 To mySampl.Rows.Count - 1 'Add radek a odstráň poslední tab
                    myRadek = ""
                    For Sloupec = 0 To mySampl.Columns.Count - 1
                        ' Values are written through their default string form, one row per line,
                        ' in column order.
                        myRadek += mySampl.Rows(Radek).Item(Sloupec) & vbTab
                    Next
                    myRadek = Microsoft.VisualBasic.Left(myRadek, Len(myRadek) - 1) 'Remove the last tab
                    myFile.WriteLine(myRadek)
                Next Radek
                ' Closing the writer flushes the text to the chosen file. False in
                ' OpenTextFileWriter means an existing file is overwritten rather than appended
                ' to.
                myFile.Close()

                myStatusLabel.Text = LocRM.GetString("Ready")
                Cursor.Current = Cursors.Default

            End If

        End If
    End Sub

#Region "---SUBY---------------------------------------------------------------"
    ''' <summary>
    ''' Reads the areas from the current user's views, whose names are built from UserName. The
    ''' inner join keeps only areas that have a monitoring type written by 'fGTMGeolDok'. Each
    ''' returned row adds its Area text to cbArea.
    ''' </summary>
    Private Sub ReadArea_geol_dok()
        '/*** Načtení ploch, které mají monitoring s vazbou na FormWrite = 'fGTMGeolDok'
        Dim mySQLQuery As String

        mySQLQuery = "SELECT `vUser_areas_" & UserName & "`.Area, epsg.EPSG AS epsgE, epsg.Descript AS epsgD, esri.EPSG AS esriE, esri.Descript AS esriD, myType AS TypMonit FROM `vUser_areas_" & UserName & "` LEFT JOIN epsg ON `vUser_areas_" & UserName & "`.Proj = epsg.EPSG LEFT JOIN esri ON `vUser_areas_" & UserName & "`.Proj = esri.EPSG INNER JOIN vTypMon_" & UserName & " ON `vUser_areas_" & UserName & "`.Area = vTypMon_" & UserName & ".Area WHERE FormWrite = 'fGTMGeolDok' GROUP BY Area, epsgE, epsgD, esriE, esriD, myType;"

        Dim mySQLcmd As New MySqlDataAdapter(mySQLQuery, conn)
        Dim myData As New DataTable

        myData.Clear()
        mySQLcmd.Fill(myData)

        ' With no rows, the area list stays empty and the status turns red. All later actions then
        ' do nothing, because they require a selected area.
        If myData.Rows.Count > 0 Then
            For i = 0 To myData.Rows.Count - 1
                cbArea.Items.Add(myData.Rows(i).Item("Area").ToString)
            Next
            If sArea <> "" Then
                cbArea.SelectedItem = sArea
            End If
            myStatusLabel.ForeColor = Color.Black
            myStatusLabel.Text = LocRM.GetString("Ready")
        Else
            myStatusLabel.ForeColor = Color.Red
            myStatusLabel.Text = LocRM.GetString("sMsg1_fExportDiscont")
        End If
    End Sub

    ''' <summary>
    ''' Lists the monitoring types of one area that have at least one object in Objects_pnts. The
    ''' inner join drops types with no objects. The area is bound as a parameter, while the view
    ''' name comes from UserName.
    ''' </summary>
    Private Sub ReadTypMonit_geol_dok(sArea As String)
        Dim mySQLQuery As String,
        myData As New DataTable

        mySQLQuery = "SELECT DISTINCT TID, myType, vTypMon_" & UserName & ".Area, FormWrite, FormRead, COUNT(OID) AS NumObjs FROM vTypMon_" & UserName & " INNER JOIN Objects_pnts ON vTypMon_" & UserName & ".myType = Objects_pnts.Type AND vTypMon_" & UserName & ".Area = Objects_pnts.Area WHERE vTypMon_" & UserName & ".Area = @Area AND FormWrite = 'fGTMGeolDok'GROUP BY TID, myType, vTypMon_" & UserName & ".Area, FormWrite, FormRead ORDER BY TID;"

        myData = New DataTable

        Dim mySQLcmd As New MySqlDataAdapter(mySQLQuery, conn)
        mySQLcmd.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        mySQLcmd.Fill(myData)

        ' Clearing the selection first raises cbMonit_SelectedIndexChanged with Nothing, which
        ' empties the tube, mouth and stope lists before the new types arrive.
        cbMonit.SelectedItem = Nothing
        cbMonit.Items.Clear()
        For i = 0 To myData.Rows.Count - 1
            cbMonit.Items.Add(myData.Rows(i).Item("myType"))
        Next

        ' A single type is selected automatically, which in turn loads the tube, mouth and stope
        ' lists.
        If myData.Rows.Count = 1 Then
            cbMonit.SelectedItem = myData.Rows(0).Item("myType")
        End If

    End Sub

    ''' <summary>
    ''' Requires a selected area, because SelectedItem.ToString is called on it. ReadMouth and
    ''' ReadStope follow the same pattern against their own per-user views.
    ''' </summary>
    Private Sub ReadTube()
        Dim mySQLQuery As String

        Dim sArea As String = cbArea.SelectedItem.ToString

        mySQLQuery = "Select myType FROM vTypTube_" & UserName & " WHERE Area = @Area;"

        Dim mySQLcmd As New MySqlDataAdapter(mySQLQuery, conn)
        mySQLcmd.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        Dim myData As New DataTable

        myData.Clear()
        mySQLcmd.Fill(myData)
        cbTunnelTube.Items.Clear()
        cbTunnelTube.SelectedItem = Nothing

        ' The leading empty entry means "no filter": SestavWhere skips a tube that is Nothing or
        ' "".
        cbTunnelTube.Items.Add("")
        For i = 0 To myData.Rows.Count - 1
            cbTunnelTube.Items.Add(myData.Rows(i).Item("myType"))
        Next
    End Sub

    Private Sub ReadMouth()
        Dim mySQLQuery As String

        Dim sArea As String = cbArea.SelectedItem.ToString

        mySQLQuery = "Select myType FROM vTypMouth_" & UserName & " WHERE Area = @Area;"

        Dim mySQLcmd As New MySqlDataAdapter(mySQLQuery, conn)
        mySQLcmd.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        Dim myData As New DataTable

        myData.Clear()
        mySQLcmd.Fill(myData)
        cbTunnelMouth.Items.Clear()
        cbTunnelMouth.SelectedItem = Nothing

        ' The empty first entry lets the user choose no mouth filter.
        cbTunnelMouth.Items.Add("")
        For i = 0 To myData.Rows.Count - 1
            cbTunnelMouth.Items.Add(myData.Rows(i).Item("myType"))
        Next
    End Sub

    Private Sub ReadStope()
        Dim mySQLQuery As String

        Dim sArea As String = cbArea.SelectedItem.ToString

        mySQLQuery = "Select myType FROM vTypStope_" & UserName & " WHERE Area = @Area;"

        Dim mySQLcmd As New MySqlDataAdapter(mySQLQuery, conn)
        mySQLcmd.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        Dim myData As New DataTable

        myData.Clear()
        mySQLcmd.Fill(myData)
        cbStope.Items.Clear()
        cbStope.SelectedItem = Nothing

        ' The empty first entry lets the user choose no stope filter.
        cbStope.Items.Add("")
        For i = 0 To myData.Rows.Count - 1
            cbStope.Items.Add(myData.Rows(i).Item("myType"))
        Next
    End Sub

    Private Function SestavWhere() As String
        whereParams.Clear()
        SestavWhere = " "
        If Not IsNothing(cbArea.SelectedItem) Then
            SestavWhere += "vSampleGeolDok_" & UserName & ".Area = @wArea "
            whereParams.Add(New KeyValuePair(Of String, Object)("@wArea", cbArea.SelectedItem))
        End If
        '*** Geol. Typ monitoringu
        If Not IsNothing(cbMonit.SelectedItem) Then
            If SestavWhere.Length > 1 Then
                SestavWhere += "AND Type = @wType "
            Else
                SestavWhere += "Type = @wType "
            End If
            whereParams.Add(New KeyValuePair(Of String, Object)("@wType", cbMonit.SelectedItem))
        End If
        '*** GTM
        If gbGTM.Enabled Then
            If Not IsNothing(cbTunnelTube.SelectedItem) AndAlso Not cbTunnelTube.SelectedItem = "" Then
                If SestavWhere.Length > 1 Then
                    SestavWhere += "AND Tube = @wTube "
                Else
                    SestavWhere += "Tube = @wTube "
                End If
                whereParams.Add(New KeyValuePair(Of String, Object)("@wTube", cbTunnelTube.SelectedItem))
            End If
            If Not IsNothing(cbTunnelMouth.SelectedItem) AndAlso Not cbTunnelMouth.SelectedItem = "" Then
                If SestavWhere.Length > 1 Then
                    SestavWhere += "AND Mouth = @wMouth "
                Else
                    SestavWhere += "Mouth = @wMouth "
                End If
                whereParams.Add(New KeyValuePair(Of String, Object)("@wMouth", cbTunnelMouth.SelectedItem))
            End If
            If Not IsNothing(cbStope.SelectedItem) AndAlso Not cbStope.SelectedItem = "" Then
                If SestavWhere.Length > 1 Then
                    SestavWhere += "AND Stope = @wStope "
                Else
                    SestavWhere += "Stope = @wStope "
                End If
                whereParams.Add(New KeyValuePair(Of String, Object)("@wStope", cbStope.SelectedItem))
            End If
        End If
        '* Datum
        If chbDate.Checked = True Then
            If SestavWhere.Length > 1 Then
                SestavWhere += "AND myDate >= '" & Format(dtpFrom.Value, "yyyy-MM-dd") & " 0:00:00' AND myDate <= '" & Format(dtpTo.Value, "yyyy-MM-dd") & " 23:59:59' "
            Else
                SestavWhere += "myDate >= '" & Format(dtpFrom.Value, "yyyy-MM-dd") & " 0:00:00' AND myDate <= '" & Format(dtpTo.Value, "yyyy-MM-dd") & " 23:59:59' "
            End If
        End If
    End Function

    ''' <summary>
    ''' sWhere is appended after the fixed Param_name condition, and whereParams must belong to the
    ''' same SestavWhere call. The Z column is added after the fill and is typed Double. It stays
    ''' empty for rows whose OID has no entry in ObjectsRL.
    ''' </summary>
    Private Function ReadCoordFaces(sWhere As String) As DataTable
        Dim myData As New DataTable

        Dim mySQLqueryAsoc As String = "SELECT SID, vSampleGeolDok_" & UserName & ".OID, Object AS BTX, Tube, Mouth, Stope, myDate, MetricPoint AS Tunnelmeter, Lon_dec AS X, Lat_dec AS Y, Value AS Thick_hang_wall FROM vSampleGeolDok_" & UserName & " INNER JOIN Objects_pnts ON vSampleGeolDok_" & UserName & ".OID = Objects_pnts.OID WHERE Param_name = 'Thick_hang_wall' AND " & sWhere & ";"
        Dim mySQLcmd As New MySqlDataAdapter(mySQLqueryAsoc, conn)
        For Each wp In whereParams
            mySQLcmd.SelectCommand.Parameters.AddWithValue(wp.Key, wp.Value)
        Next

        myData.Clear()
        mySQLcmd.Fill(myData)

        Dim myCol As New DataColumn
        myCol.ColumnName = "Z"
        myCol.DataType = Type.GetType("System.Double")
        myData.Columns.Add(myCol)

        If myData.Rows.Count > 0 Then

            ' Each Thick_hang_wall value is normalised to a Double through GetNumberFromString in
            ' the same pass that collects the OIDs.
            Dim OID As New List(Of String) '* List z OID
            For ii = 0 To myData.Rows.Count - 1
                OID.Add(myData.Rows(ii).Item("OID"))
                myData.Rows(ii).Item("Thick_hang_wall") = GetNumberFromString(myData.Rows(ii).Item("Thick_hang_wall"))
            Next ii
            ' Duplicate OIDs are removed so that each one gets exactly one placeholder. For
            ' example, three distinct OIDs build "In (@oid0, @oid1, @oid2)".
            Dim uniqueList = OID.Distinct().ToList '* List bez duplicit
            Dim OIDstr As String = "In ("
            For ii = 0 To uniqueList.Count - 1
                OIDstr += "@oid" & ii & ", "
            Next
            ' Cuts off the trailing ", " before closing the bracket. This step runs only when rows
            ' exist, so the list is never empty.
            OIDstr = Microsoft.VisualBasic.Left(OIDstr, Microsoft.VisualBasic.Len(OIDstr) - 2) & ")"

            '*** Add Z *** Načtení Z
            mySQLqueryAsoc = "SELECT OID, RL AS Z FROM ObjectsRL WHERE OID " & OIDstr & ";"
            Dim myData2 As New DataTable
            mySQLcmd = New MySqlDataAdapter(mySQLqueryAsoc, conn)
            For ii = 0 To uniqueList.Count - 1
                mySQLcmd.SelectCommand.Parameters.AddWithValue("@oid" & ii, uniqueList(ii))
            Next
            myData2.Clear()
            mySQLcmd.Fill(myData2)

            For ii = 0 To myData.Rows.Count - 1
                ' Matches ObjectsRL rows back to the sample row by OID. When several match, only
                ' the first one supplies Z.
                Dim drBi() As DataRow = myData2.Select("OID = " & myData.Rows(ii).Item("OID"))
                If drBi.Length > 0 Then
                    myData.Rows(ii).Item("Z") = drBi(0).Item("Z")
                End If
            Next
        End If

        '*** Překlad tabulky myData
        myData.Columns("myDate").ColumnName = LocRM.GetString("myDate")
        ' Columns are renamed to localized captions only after the Z lookup, because that lookup
        ' reads the "OID" column by its query name.
        myData.Columns("Tube").ColumnName = LocRM.GetString("Tube")
        myData.Columns("Mouth").ColumnName = LocRM.GetString("Mouth")
        myData.Columns("Stope").ColumnName = LocRM.GetString("Stope")
        myData.Columns("TunnelMeter").ColumnName = LocRM.GetString("TunnelMeter")
        myData.Columns("Thick_hang_wall").ColumnName = LocRM.GetString("Thick_hang_wall")

        ReadCoordFaces = myData
    End Function

    ''' <summary>
    ''' A value that IsNumeric already accepts under the current culture is converted directly.
    ''' Otherwise the separator is swapped to the culture's own. For example, with a "," culture,
    ''' "12.5" becomes "12,5" and converts to 12.5. Any failed conversion returns 0.0 instead of
    ''' raising an error.
    ''' </summary>
    Private Function GetNumberFromString(sInput As String) As Double
        Try
            If Not IsNumeric(sInput) Then
                If Not CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "." Then
                    sInput = sInput.Replace(".", ",")
                Else
                    sInput = sInput.Replace(",", ".")
                End If
                GetNumberFromString = CType(sInput, Double)
            Else
                GetNumberFromString = CType(sInput, Double)
            End If
        Catch ex As Exception
            GetNumberFromString = 0.0
        End Try
    End Function

#End Region
End Class
