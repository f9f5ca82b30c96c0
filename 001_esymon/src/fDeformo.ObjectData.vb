' Handles the object data behind this form: it deletes document records attached to the current
' object (iOID), reads object details and displacement parameter names, loads measured values, and
' draws a vertical depth profile with ZedGraph. All of it goes through the shared MySQL connection
' conn and the object id iOID. ZiskejTabulkuDat builds dsInputTables with a raw "Differential"
' table and a cumulative "Integral" copy, fills the date and parameter lists, and sets dDepth.
' DrawProfileGraph_vertical reads dtParameters, which ReadParameters fills, so ReadParameters has
' to run first. It also falls back to dDepth for the depth axis when no depth is passed.
Imports System.IO
Imports MySql.Data.MySqlClient
Imports ZedGraph

Partial Public Class fDeformo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Finds the grid through the menu's owner and that menu's SourceControl, so one handler serves
    ''' whichever grid opened the menu. It assumes a DataGridView opened it. After the user
    ''' confirms, it matches the selected names in Documents, deletes those rows, removes their FTP
    ''' files, writes a Deleted_data entry and drops the rows from the grid.
    ''' </summary>
    Private Sub tsmiDelete_Click(sender As Object, e As EventArgs) Handles tsmiDelete.Click
        Dim tsmi As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim cms As ContextMenuStrip = CType(tsmi.Owner, ContextMenuStrip)
        Dim dgv As DataGridView = CType(cms.SourceControl, DataGridView)

        If dgv.SelectedRows.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg42_fBHinfo"), CType(MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, MsgBoxStyle), LocRM.GetString("sLbl1_fDeformoEdit"))
            Exit Sub
        End If

        Dim sMsg As String
        sMsg = LocRM.GetString("sMsg39_fBHinfo") & ":" & vbCrLf
        Dim dgr2 As DataGridViewRow
        For Each dgr2 In dgv.SelectedRows
            ' The grid's new-row placeholder holds no document, so it is left out of the
            ' confirmation list here and of every later loop.
            If Not dgr2.IsNewRow Then sMsg += dgr2.Cells(0).Value & vbCrLf
        Next

        sMsg += "?"

        If MsgBox(sMsg, MsgBoxStyle.YesNo, LocRM.GetString("sLbl1_fDeformoEdit")) = MsgBoxResult.No Then Exit Sub

        Dim sSQL As String
        Dim objCommand As MySqlCommand

        ' kontrola MySQL spojení
        If Not (CheckAndUpdateMySQLConnection(conn)) Then
            Exit Sub
        End If

        myStatusLabel.Text = LocRM.GetString("sMsg14_fDocuments")
        StatusStrip1.Refresh()
        Cursor.Current = Cursors.WaitCursor

        ' tvorba části příkazu SQL 
        Dim str_in As String = "In ("
        Dim str_txt As String = ""
        Dim lDocNames As New List(Of String)

        ' Placeholders are numbered from lDocNames.Count before each Add, so @docN always matches
        ' lDocNames(N). Two rows "a.pdf" and "b.pdf" give "In (@doc0, @doc1, " with names "a" and
        ' "b".
        For Each Dgr As DataGridViewRow In dgv.SelectedRows
            If Not Dgr.IsNewRow Then
                str_in += "@doc" & lDocNames.Count & ", "
                ' Doc_name is compared without the file extension. str_txt keeps the full cell
                ' text for the log entry.
                lDocNames.Add(Path.GetFileNameWithoutExtension(CStr(Dgr.Cells(0).Value)))
                str_txt += Dgr.Cells(0).Value & ", "
            End If
        Next

        ' Drops the trailing ", ", so "In (@doc0, @doc1, " becomes "In (@doc0, @doc1)". The same
        ' trim is used for str_txt and, further down, for the DID list.
        str_in = Strings.Left(str_in, Len(str_in) - 2) + ")"
        str_txt = Strings.Left(str_txt, Len(str_txt) - 2)

        ' hledání záznamu v tabulce DOCUMENTS
        sSQL = "SELECT DID, Doc_link, Doc_name, OID, Short_name FROM Documents WHERE Doc_name " & str_in & ";"
        Dim da = New MySqlDataAdapter(sSQL, conn)
        For iP As Integer = 0 To lDocNames.Count - 1
            da.SelectCommand.Parameters.AddWithValue("@doc" & iP, lDocNames(iP))
        Next
        Dim dt = New DataTable()

        dt.Clear()
        da.Fill(dt)

        If dt.Rows.Count > 0 Then

            ' výpis OID do pomocného pole
            Dim myOIDList As New List(Of Integer)
            Dim iR As Integer
            For iR = 0 To dt.Rows.Count - 1
                myOIDList.Add(CInt(dt.Rows(iR).Item("OID")))
            Next
            ' Duplicates are collapsed so the single Remove(iOID) clears the current object.
            ' Anything left means a matching name belongs to another object, and then nothing is
            ' deleted. For example, OIDs 5, 5, 7 with iOID 5 reduce to 7, so the delete is
            ' refused.
            myOIDList = myOIDList.Distinct().ToList()

            ' vymazání vlastní polohy (OID) ze seznamu OID
            myOIDList.Remove(iOID)

            If myOIDList.Count > 0 Then
                MsgBox(LocRM.GetString("sMsg41_fBHinfo"), CType(MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, MsgBoxStyle), LocRM.GetString("sLbl1_fDeformoEdit"))
                myStatusLabel.Text = LocRM.GetString("Ready")
                StatusStrip1.Refresh()
                Cursor.Current = Cursors.Default
                Exit Sub
            End If

            ' vymazání záznamu z DB
            str_in = "In ("
            Dim lr As Integer
            For lr = 0 To dt.Rows.Count - 1

                ' The DELETE uses the DIDs of the rows just read, so it removes only the documents
                ' the name lookup found.
                str_in += dt.Rows(lr).Item("DID") & ", "
            Next
            str_in = Strings.Left(str_in, Len(str_in) - 2) + ")"

            ' vymazání záznamů
            sSQL = "DELETE FROM Documents WHERE DID " + str_in + ";"

            objCommand = New MySqlCommand(sSQL, conn)

            Try
                ' ExecuteNonQuery needs an open connection. Closing it right after returns conn to
                ' the closed state the adapter fills work with.
                conn.Open()
                objCommand.ExecuteNonQuery()
                conn.Close()

            Catch ex As Exception

                ' On a failed delete the error dialog gets context, the status is reset, and the
                ' sub exits before any FTP file or log entry is touched.
                Dim vh As New VersionHelper()
                Dim sMsgSub = "Class: fDeformo; Sub: tsmiDelete_Click, SQL: " & sSQL & ", Area: " &
                              AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & vh.GetCurrentVersion()

                Using fmErrMsg As New fErrorMessage(ex.Message, ex.ToString, sMsgSub)
                    fmErrMsg.ShowDialog()
                End Using

                If conn.State = ConnectionState.Open Then conn.Close()
                myStatusLabel.Text = LocRM.GetString("Ready")
                StatusStrip1.Refresh()
                Cursor.Current = Cursors.Default
                Exit Sub
            End Try

            ' File removal runs only after the database rows are gone. A link is deleted only when
            ' the existence check reports the file as present.
            For lr = 0 To dt.Rows.Count - 1
                If CheckIfFtpFileExists(CStr(dt.Rows(lr).Item("Doc_link"))) Then
                    DeleteFile(CStr(dt.Rows(lr).Item("Doc_link")))
                End If
            Next

            ' This entry is written in its own Try, after the DELETE has succeeded. It records
            ' every selected name.
            sSQL = "INSERT INTO Deleted_data ( myUser, Area, myTable, myColumn, Record, myDate ) VALUES ( " &
                "@user, @area, 'Documents', @column, @record, @date );"

            Try
                objCommand = New MySqlCommand(sSQL, conn)
                objCommand.Parameters.AddWithValue("@user", UserName)
                objCommand.Parameters.AddWithValue("@area", AreaName)
                ' The column field stores the current OID and the record field stores the full
                ' file names, for example "Files: a.pdf, b.pdf".
                objCommand.Parameters.AddWithValue("@column", "OID: " & CStr(iOID))
                objCommand.Parameters.AddWithValue("@record", "Files: " & str_txt)
                ' Now is written as text in the "yyyy-MM-dd HH:mm:ss" layout that MySQL accepts
                ' for a datetime.
                objCommand.Parameters.AddWithValue("@date", Format(Now(), "yyyy-MM-dd HH:mm:ss"))
                conn.Open()
                objCommand.ExecuteNonQuery()
                conn.Close()

            Catch ex As Exception

                ' A failed log insert is only reported. The sub does not exit here, so the grid
                ' rows are still removed, since their database rows are already deleted.
                Dim vh As New VersionHelper()
                Dim sMsgSub = "Class: fDeformo; Sub: tsmiDelete_Click, SQL: " & sSQL & ", Area: " &
                              AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & vh.GetCurrentVersion()

                Using fmErrMsg As New fErrorMessage(ex.Message, ex.ToString, sMsgSub)
                    fmErrMsg.ShowDialog()
                End Using

                If conn.State = ConnectionState.Open Then conn.Close()
            End Try

            ' vymazání záznamu v DataGridView
            Dim dgr3 As DataGridViewRow
            ' Grid rows are removed only when the lookup matched something. With no match the grid
            ' stays as it is, but the finished status below is still shown.
            For Each dgr3 In dgv.SelectedRows
                If Not dgr3.IsNewRow Then
                    dgv.Rows.RemoveAt(dgr3.Index)
                End If
            Next
        End If

        myStatusLabel.Text = LocRM.GetString("sMsg15_fDocuments")
        StatusStrip1.Refresh()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Returns Short_name, Depth (an empty string when NULL) and the latest RL (an empty string
    ''' when the object has no row in ObjectsRL yet), in that order. The OID must have a row in
    ''' Objects_pnts, otherwise dt.Rows(0) fails.
    ''' </summary>
    Private Function GetObjectInfo() As List(Of String)

        Dim oInfo As New List(Of String)
        Dim sSQL As String
        Dim da As MySqlDataAdapter
        Dim dt As DataTable

        ' načtení Short_name, Depth
        sSQL = "SELECT Short_name, Depth " &
               "FROM Objects_pnts " &
               "WHERE OID = " & Me.iOID & ";"

        da = New MySqlDataAdapter(sSQL, conn)
        dt = New DataTable()
        dt.Clear()
        da.Fill(dt)

        oInfo.Add(dt.Rows(0).Item("Short_name"))
        If (Not IsDBNull(dt.Rows(0).Item("Depth"))) Then
            oInfo.Add(dt.Rows(0).Item("Depth"))
        Else
            oInfo.Add("")
        End If

        ' Sorting by myDate descending puts the newest RL in row 0, and that row is the one read
        ' below.
        sSQL = "SELECT RL " &
               "FROM ObjectsRL " &
               "WHERE OID = " & Me.iOID & " ORDER BY myDate DESC;"

        da = New MySqlDataAdapter(sSQL, conn)
        dt = New DataTable()
        dt.Clear()
        da.Fill(dt)

        If dt.Rows.Count > 0 Then
            oInfo.Add(dt.Rows(0).Item("RL"))
        Else
            oInfo.Add("")
        End If

        Return oInfo

    End Function

    ''' <summary>
    ''' The table name is built from the language code, so sLanguage "en" reads Parameter_en. Only
    ''' displacement rows are kept, and the DataTable replaces dtParameters.
    ''' DrawProfileGraph_vertical takes the axis title from it.
    ''' </summary>
    Private Sub ReadParameters(ByVal sLanguage As String)

        Dim sSQL As String
        Dim da As MySqlDataAdapter
        Dim dt As DataTable

        sSQL = "SELECT Param_orig, Param_name, Uni_name, Unit_soil FROM Parameter_" & sLanguage & " WHERE Uni_name In('displacement');"

        da = New MySqlDataAdapter(sSQL, conn)
        dt = New DataTable()
        dt.Clear()
        da.Fill(dt)

        Me.dtParameters = dt

    End Sub

    ''' <summary>
    ''' Copies Area, Type and Short_name of the current object into sArea, sMonitor and sBHname.
    ''' When the object has no row, those fields and the Operating selection keep their previous
    ''' values.
    ''' </summary>
    Public Sub ZjistiAreaTypMonit()

        Dim sSQL As String
        Dim da As MySqlDataAdapter
        Dim dt As DataTable

        sSQL = "SELECT Short_name, Area, Type, Operating " &
               "FROM Objects_pnts " &
               "WHERE OID = " & iOID & ";"

        da = New MySqlDataAdapter(sSQL, conn)
        dt = New DataTable()
        dt.Clear()
        da.Fill(dt)

        If dt.Rows.Count > 0 Then
            sArea = dt.Rows(0).Item("Area")
            sMonitor = dt.Rows(0).Item("Type")
            sBHname = dt.Rows(0).Item("Short_name")

            ' The Operating selector is set only when exactly one row came back.
            If dt.Rows.Count = 1 Then
                ' Operating may come back as a boolean or a number, so both True and 1 select
                ' index 0. Any other value selects index 1.
                If dt.Rows(0).Item("Operating") = True OrElse dt.Rows(0).Item("Operating") = 1 Then
                    tsmiOperating.SelectedIndex = 0
                Else
                    tsmiOperating.SelectedIndex = 1
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Rows come from a per-user view for iOID, ordered by myDate, Parameter and Depth. The
    ''' integral loop below depends on that order. Each call replaces dsInputTables and adds entries
    ''' to cbDate and cbParameter.
    ''' </summary>
    Private Sub ZiskejTabulkuDat()
        'načtení tabulky záznamů
        Dim sSQL As String = "SELECT OID, Object, myDate, " &
                             "DATE_FORMAT(myDate,'%Y-%m-%d_%H-%i-%s') AS myDate_str, Parameter, Depth, ValPar" &
                             " FROM vSampleValue_" & UserName & " WHERE OID = " & iOID & " ORDER BY myDate, Parameter, Depth;"
        Dim da As MySqlDataAdapter = New MySqlDataAdapter(sSQL, conn)
        dsInputTables = New DataSet
        Dim dt As New DataTable
        Dim dt2 As New DataTable

        dt.Clear()
        da.Fill(dt)

        dt.TableName = "Differential"
        ' kontrola, jestli někde nastala chyba
        If dt.Rows.Count = 0 Then
            ' With no measurements the form is closed. Exit Sub is still needed because Close does
            ' not stop this method, and the code below indexes the last row.
            MsgBox(LocRM.GetString("sMsg85_fGTMGeolDok"), CType(MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, MsgBoxStyle), LocRM.GetString("sLbl1_fDeformoEdit"))
            Me.Close()
            Exit Sub
        End If
        dsInputTables.Tables.Add(dt)


        'Query for add Integral data
        dt2.Clear()
        ' Copy takes both schema and data, so dt keeps the raw values while dt2 receives the
        ' running sums.
        dt2 = dt.Copy
        'od konce sčítá hodnoty ValPar pro stejné datum
        Dim CheckDate As String = dt.Rows(dt.Rows.Count - 1).Item("myDate")
        Dim CheckParam As String = CStr(dt.Rows(dt.Rows.Count - 1).Item("Parameter"))
        ' Builds cumulative displacement from the bottom up. Each row gets its own ValPar plus the
        ' already summed value of the row below, so rows must stay ordered by myDate and Depth.
        ' For one date with depths 1, 2, 3 m and ValPar 0.5, 0.2, 0.1, the Integral values are
        ' 0.8, 0.3, 0.1. The running sum restarts when myDate or Parameter changes.
        For i As Integer = dt.Rows.Count - 1 To 0 Step -1
            Dim fINT As Double = 0
            If CheckDate = dt.Rows(i).Item("myDate") AndAlso CheckParam = CStr(dt.Rows(i).Item("Parameter")) Then
                If i < (dt.Rows.Count - 1) Then
                    ' This reads the row below from dt2, which already holds its summed value, not
                    ' the raw one in dt.
                    fINT = dt2.Rows(i + 1).Item("ValPar")
                End If
            End If
            dt2.Rows(i).Item("ValPar") = dt.Rows(i).Item("ValPar") + fINT
            CheckDate = dt.Rows(i).Item("myDate")
            CheckParam = CStr(dt.Rows(i).Item("Parameter"))
        Next

        dt2.TableName = "Integral"
        dsInputTables.Tables.Add(dt2)

        ' zjištění minima a maxima datumu...
        Dim lDates As New List(Of DateTime)
        Dim lParams As New List(Of String)
        For radek As Integer = 0 To dt.Rows.Count - 1
            lDates.Add(DateTime.Parse(dt.Rows(radek).Item("myDate")))
            lParams.Add(CStr(dt.Rows(radek).Item("Parameter")))
        Next

        Dim lUniqueDates As List(Of DateTime) = lDates.Distinct().ToList()
        ' A blank first entry is added to both combo boxes. The selection at the end relies on it.
        cbDate.Items.Add("")
        For datum As Integer = 0 To lUniqueDates.Count - 1
            cbDate.Items.Add(Format(lUniqueDates(datum), "yyyy-MM-dd HH:mm:ss"))
        Next

        ' zjištění minima a maxima data...
        dtpFrom.Value = lDates.Min()
        dtpTo.Value = lDates.Max()
        dMinDate = lDates.Min()
        dMaxDate = lDates.Max()

        ' zjištění dostupných parametrů...
        Dim lUniqueParams As List(Of String) = lParams.Distinct().ToList()
        cbParameter.Items.Add("")
        For datum As Integer = 0 To lUniqueParams.Count - 1
            cbParameter.Items.Add(lUniqueParams(datum))
        Next

        ' automatické zjištění maximální hloubky
        If dDepth = 0 Then
            For i As Integer = 0 To dt.Rows.Count - 1
                If dDepth < dt.Rows(i).Item("Depth") Then
                    dDepth = CDbl(dt.Rows(i).Item("Depth"))
                End If
            Next
            tbDepth.Text = dDepth
        End If

        ' nastavíme jen tak, aby tlačítko bylo možné "zmáčknout"...
        cbDate.SelectedItem = cbDate.Items(0)
        ' Index 0 is the blank entry, and index 1 is the first real parameter. It always exists
        ' because the table has at least one row at this point.
        cbParameter.SelectedItem = cbParameter.Items(1)

    End Sub

    ''' <summary>
    ''' Column 0 of dt is depth on the Y axis, and every later column becomes one curve of X values
    ''' named after the column. LocDepth at its default -999 counts as not given, so the Y range
    ''' then comes from dDepth.
    ''' </summary>
    Private Sub DrawProfileGraph_vertical(ZGC As ZedGraphControl, dt As DataTable, sBHname As String, Optional LocDepth As Double = -999.0)
        ' plná funkce výkresu grafu

        Dim myPane As GraphPane = ZGC.GraphPane
        Dim i As Integer = 0
        Dim colx As Color = New Color
        Dim bShowInLegend As Boolean = True

        Dim axY As New YAxis
        Dim axY2 As New Y2Axis

        myPane.CurveList.Clear()
        ZGC.ZoomOutAll(myPane)
        myPane.Title.Text = sBHname

        myPane.IsFontsScaled = False

        ' Requires at least one displacement row in dtParameters, otherwise dRow(0) fails.
        Dim dRow() As DataRow = dtParameters.Select("Uni_name = 'displacement'")
        myPane.XAxis.Title.Text = dRow(0).Item("Param_name") & " (mm)"

        Try
            ' Fresh Y and Y2 axes replace the old ones, so scale settings from an earlier drawing
            ' are not carried over.
            myPane.YAxisList.Clear()
            myPane.Y2AxisList.Clear()
            myPane.YAxisList.Add(axY)
            myPane.Y2AxisList.Add(axY2)
            ZGC.Refresh()

        Catch exES As Exception
            MsgBox(exES.Message)

        End Try

        Dim iysr As Integer = 1
        Dim iysl As Integer = dt.Columns.Count - 1
        Dim DblMinXosa As New List(Of Double)
        Dim curveSymbol As SymbolType
        For adresal As Integer = iysr To iysl
            Dim pointList As New PointPairList
            ' Null cells become Double.MaxValue, which ZedGraph treats as a missing point, so a
            ' curve shows a gap there instead of a value.
            Dim curvePoint As New PointPair
            Dim bVisible As Boolean

            ' For the first 210 curves, each block of 21 reuses myColor(0) to myColor(20) with its
            ' own symbol. For example, the curve with i = 21 gets myColor(0) and a diamond. Curves
            ' past i = 209 are all red diamonds.
            Select Case True
                Case i <= 20
                    colx = myColor(i)
                    curveSymbol = SymbolType.Square
                Case i > 20 And i <= 41
                    colx = myColor(i - 21)
                    curveSymbol = SymbolType.Diamond
                Case i > 41 And i <= 62
                    colx = myColor(i - 42)
                    curveSymbol = SymbolType.Triangle
                Case i > 62 And i <= 83
                    colx = myColor(i - 63)
                    curveSymbol = SymbolType.Circle
                Case i > 83 And i <= 104
                    colx = myColor(i - 84)
                    curveSymbol = SymbolType.XCross
                Case i > 104 And i <= 125
                    colx = myColor(i - 105)
                    curveSymbol = SymbolType.Plus
                Case i > 125 And i <= 146
                    colx = myColor(i - 126)
                    curveSymbol = SymbolType.Star
                Case i > 146 And i <= 167
                    colx = myColor(i - 147)
                    curveSymbol = SymbolType.TriangleDown
                Case i > 167 And i <= 188
                    colx = myColor(i - 168)
                    curveSymbol = SymbolType.HDash
                Case i > 188 And i <= 209
                    colx = myColor(i - 189)
                    curveSymbol = SymbolType.VDash
                Case Else
                    colx = System.Drawing.Color.Red
                    curveSymbol = SymbolType.Diamond
            End Select
            i += 1

            bVisible = True

            Dim iy As Integer
            For iy = 0 To dt.Rows.Count - 1

                If IsDBNull(dt.Rows(iy).Item(adresal)) Then
                    curvePoint.X = Double.MaxValue
                Else
                    curvePoint.X = CDbl(dt.Rows(iy).Item(adresal))
                    ' Only non-null X values from all curves are collected. They set the shared X
                    ' axis range below.
                    DblMinXosa.Add(CDbl(dt.Rows(iy).Item(adresal)))
                End If

                If IsDBNull(dt.Rows(iy).Item(0)) Then
                    curvePoint.Y = Double.MaxValue
                Else
                    curvePoint.Y = CDbl(dt.Rows(iy).Item(0))
                End If

                pointList.Add(curvePoint)
            Next

            Dim yAxis2CurveItem As LineItem = myPane.AddCurve(dt.Columns(adresal).ColumnName, pointList, colx, curveSymbol)
            yAxis2CurveItem.Tag = dt.Columns(adresal).ColumnName

            yAxis2CurveItem.Symbol.Type = curveSymbol
            yAxis2CurveItem.Symbol.Fill = New Fill(Color.White)

            Try
                yAxis2CurveItem.Line.Color = colx
                yAxis2CurveItem.Symbol.Border.Color = colx

            Catch Esch As Exception
                MsgBox(Esch.Message)
            End Try

            yAxis2CurveItem.Line.Width = 1.0F
            yAxis2CurveItem.Symbol.Size = 4.0F
            yAxis2CurveItem.Symbol.Border.Width = 1.0F

        Next

        myPane.XAxis.Type = AxisType.Linear
        myPane.XAxis.Scale.FontSpec.Angle = 30
        myPane.XAxis.MajorGrid.IsVisible = True
        myPane.XAxis.MajorGrid.IsZeroLine = True
        myPane.XAxis.Scale.IsVisible = True

        myPane.YAxis.Title.Text = LocRM.GetString("Depth") & " (m)"
        myPane.YAxis.MajorTic.IsOpposite = False
        myPane.YAxis.MinorTic.IsOpposite = False
        ' The reversed scale puts depth 0 at the top, with depth growing downward as in a
        ' borehole.
        myPane.YAxis.Scale.IsReverse = True
        myPane.YAxis.MajorGrid.IsZeroLine = True
        myPane.YAxis.MajorGrid.IsVisible = True

        myPane.YAxis.Scale.Align = AlignP.Inside

        ZGC.AxisChange()


        ' When every value is zero the axis is fixed to 0..1. Otherwise the range is widened to
        ' whole numbers with Floor and Ceiling.
        If (DblMinXosa.Min = 0) And DblMinXosa.Max = 0 Then
            myPane.XAxis.Scale.Min = 0
            myPane.XAxis.Scale.Max = 1
        Else
            myPane.XAxis.Scale.Min = Math.Floor(DblMinXosa.Min)
            myPane.XAxis.Scale.Max = Math.Ceiling(DblMinXosa.Max)
        End If

        Dim dbMin As Double = myPane.XAxis.Scale.Min, dbMax As Double = myPane.XAxis.Scale.Max
        ' Makes the X axis symmetric around zero using the larger magnitude. For example, values
        ' from -3.2 to 1.5 give -4..2 after rounding, and that becomes -4..4. When both ends have
        ' the same magnitude the range is left as is.
        If Math.Abs(dbMin) > Math.Abs(dbMax) Then
            myPane.XAxis.Scale.Min = dbMin
            myPane.XAxis.Scale.Max = Math.Abs(dbMin)
        ElseIf Math.Abs(dbMin) < Math.Abs(dbMax) Then
            myPane.XAxis.Scale.Min = -1 * dbMax
            myPane.XAxis.Scale.Max = dbMax
        End If

        If myPane.XAxis.Scale.Max = 0 Then
            myPane.XAxis.Scale.MinorStep = 1
            myPane.XAxis.Scale.MajorStep = 0.1
            myPane.XAxis.Scale.MinorStepAuto = True
            myPane.XAxis.Scale.MajorStepAuto = True
        Else
            ' Both step sizes are derived from the axis maximum. The two lines after the If turn
            ' automatic stepping off, so these values take effect.
            myPane.XAxis.Scale.MinorStep = CalculateMinorStep(myPane.XAxis.Scale.Max)
            myPane.XAxis.Scale.MajorStep = CalculateMajorStep(myPane.XAxis.Scale.Max)
        End If
        myPane.XAxis.Scale.MinorStepAuto = False
        myPane.XAxis.Scale.MajorStepAuto = False

        'Če zadanjo izris grafa vključimo sledečo kodo se mi pri izmerah <0.1 preveč zaokroži in izriše vrednost 0.0
        If (myPane.XAxis.Scale.Max > 0.1) And (myPane.XAxis.Scale.Max < 10) Then
            myPane.XAxis.Scale.Format = "f1"
            myPane.XAxis.Scale.FormatAuto = False
        Else
            myPane.XAxis.Scale.FormatAuto = True
        End If

        ' The depth axis starts at 0 and ends 10% past the deepest point, so LocDepth 20 gives a
        ' maximum of 22.
        myPane.YAxis.Scale.Min = 0
        If LocDepth > 0 Then
            myPane.YAxis.Scale.Max = LocDepth * 1.1
        Else
            myPane.YAxis.Scale.Max = dDepth * 1.1
        End If

        ZGC.Invalidate()

        ' Hovering over a point shows its value.
        ZGC.IsShowPointValues = True
        ZGC.PointDateFormat = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern

    End Sub
End Class
