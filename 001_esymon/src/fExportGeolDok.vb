Imports System.IO
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet
Imports MySql.Data.MySqlClient

''' <summary>
''' Export of the geological documentation of faces: the documentations that match the filter
''' (area, type of monitoring, tunnel parameters, date), one row per documentation with one column
''' per stored parameter, shown in the grid and written to an XLSX or tab separated text file.
''' fExportDiscont inherits the filter and the export.
''' </summary>
Public Class fExportGeolDok

    ''' <summary>
    ''' The area name given to the constructor; after the areas are loaded it is put into cbArea as
    ''' the preselection, which in turn fills the type and tunnel combos.
    ''' </summary>
    Protected sArea As String = ""
    ''' <summary>The areas with a monitoring written by fGTMGeolDok, with their projection (Proj).</summary>
    Protected dtAreas As New DataTable
    ''' <summary>
    ''' Filter of the save dialog; fExportDiscont appends a shapefile entry to it in its
    ''' constructor, so any new entry added here stays before that one. SaveData picks the format by
    ''' the file extension, not by the filter index.
    ''' </summary>
    Protected sFilter As String = "Excel (*.xlsx)|*.xlsx|Text file (*.txt)|*.txt"
    ''' <summary>
    ''' Shared between SestavWhere, which fills it, and ReadData, which binds it to its query. So
    ''' ReadData is only correct right after SestavWhere, as in btView and btExport, where
    ''' SestavWhere() runs as the argument before ReadData starts.
    ''' </summary>
    Dim whereParams As New List(Of KeyValuePair(Of String, Object))

    ''' <summary>
    ''' An empty name means no area is preselected.
    ''' </summary>
    Public Sub New(Optional ByVal sAreaName As String = "")
        ' This call is required by the designer.
        InitializeComponent()
        ' Only stored here; the combo is filled in Load, so the selection has to wait until then.
        sArea = sAreaName
    End Sub

    Private Sub fExportGeolDok_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = LocRM.GetString("sLbl1_fExportGeolDok")
        gbAreaMonit.Text = LocRM.GetString("sLbl2_fExportDiscont")
        Label4.Text = LocRM.GetString("Area") & ":"
        Label5.Text = LocRM.GetString("TypMon") & ":"
        gbGTM.Text = LocRM.GetString("sLbl3_fExportDiscont")
        Label1.Text = LocRM.GetString("Tube") & ":"
        Label2.Text = LocRM.GetString("Mouth") & ":"
        Label3.Text = LocRM.GetString("Stope") & ":"
        chbDate.Text = LocRM.GetString("sLbl4_fExportDiscont")
        Label7.Text = LocRM.GetString("From") & ":"
        Label6.Text = LocRM.GetString("myTo") & ":"
        btView.Text = LocRM.GetString("sLbl8_fExportDiscont")
        btExport.Text = LocRM.GetString("sLbl9_fExportDiscont")
        tsmiSelectAll.Text = LocRM.GetString("sLbl10_fExportDiscont")
        tsmiCopyHead.Text = LocRM.GetString("sLbl11_fExportDiscont")
        tsmiCopyNoHead.Text = LocRM.GetString("sLbl12_fExportDiscont")
        ' CheckedChanged fires only on a change, so calling it here makes the pickers and labels
        ' match the checkbox's initial state.
        chbDate_CheckedChanged(chbDate, EventArgs.Empty)
        Try
            ' The views are per user, so the table names are built from UserName and can't be
            ' parameters. The join gives one row per type of monitoring, and DISTINCT folds those
            ' rows to one per area.
            Dim da As New MySqlDataAdapter("SELECT DISTINCT a.Area, a.Proj FROM `vUser_areas_" & UserName & "` a INNER JOIN `vTypMon_" & UserName & "` t ON a.Area = t.Area WHERE t.FormWrite = 'fGTMGeolDok' ORDER BY a.Area;", conn)
            da.Fill(dtAreas)
            For Each dr As DataRow In dtAreas.Rows
                cbArea.Items.Add(CStr(dr("Area")))
            Next
            If dtAreas.Rows.Count > 0 Then
                ' Setting SelectedItem raises cbArea_SelectedIndexChanged, which fills cbMonit and
                ' the tunnel combos for the preselected area.
                If sArea <> "" Then cbArea.SelectedItem = sArea
                myStatusLabel.ForeColor = System.Drawing.Color.Black
                myStatusLabel.Text = LocRM.GetString("Ready")
            Else
                myStatusLabel.ForeColor = System.Drawing.Color.Red
                myStatusLabel.Text = LocRM.GetString("sMsg1_fExportDiscont")
            End If
        Catch ex As Exception
            ShowError(ex, "fExportGeolDok_Load")
        End Try
    End Sub

    ''' <summary>
    ''' Protected so fExportDiscont reports through it too; Me.Name then names the derived form in
    ''' the report.
    ''' </summary>
    Protected Sub ShowError(ex As Exception, sSub As String)
        Dim VH As New VersionHelper
        Using f As New fErrorMessage(ex.Message, ex.ToString, "Class: " & Me.Name & "; Sub: " & sSub & ", Area: " & CStr(cbArea.SelectedItem) & ", User: " & UserName & getMacAddressHostName() & ", Version: " & VH.GetCurrentVersion())
            f.ShowDialog()
        End Using
    End Sub

    Private Sub cbArea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbArea.SelectedIndexChanged
        ' Ends early when the selection is cleared, so the queries below never run with a Nothing
        ' area.
        If IsNothing(cbArea.SelectedItem) Then Exit Sub
        ' The types of monitoring of the area written by fGTMGeolDok; a single one is chosen at once.
        Dim dt As New DataTable
        Dim da As New MySqlDataAdapter("SELECT DISTINCT myType FROM `vTypMon_" & UserName & "` WHERE Area = @Area AND FormWrite = 'fGTMGeolDok' ORDER BY myType;", conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", cbArea.SelectedItem)
        da.Fill(dt)
        cbMonit.SelectedItem = Nothing
        cbMonit.Items.Clear()
        For Each dr As DataRow In dt.Rows
            cbMonit.Items.Add(CStr(dr("myType")))
        Next
        ' With several types none is chosen; SestavWhere then adds no type condition and all types
        ' of the area are exported.
        If cbMonit.Items.Count = 1 Then cbMonit.SelectedIndex = 0
        myStatusLabel.ForeColor = If(cbMonit.Items.Count > 0, System.Drawing.Color.Black, System.Drawing.Color.Red)
        myStatusLabel.Text = If(cbMonit.Items.Count > 0, LocRM.GetString("Ready"), LocRM.GetString("sMsg2_fSearchObject"))
        ' The tunnel combos are refilled for each area, which drops any tube, mouth or stope
        ' chosen for the previous area.
        ReadTyp(cbTunnelTube, "vTypTube_")
        ReadTyp(cbTunnelMouth, "vTypMouth_")
        ReadTyp(cbStope, "vTypStope_")
    End Sub

    ''' <summary>
    ''' Fills a tunnel combo with the types of the area; the blank first item means no filter.
    ''' </summary>
    Private Sub ReadTyp(cb As ComboBox, sView As String)
        Dim dt As New DataTable
        ' No DISTINCT or ORDER BY, so the items come in the view's order. The blank item added
        ' below is skipped by AddCond in SestavWhere.
        Dim da As New MySqlDataAdapter("SELECT myType FROM `" & sView & UserName & "` WHERE Area = @Area;", conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", cbArea.SelectedItem)
        da.Fill(dt)
        cb.Items.Clear()
        cb.Items.Add("")
        For Each dr As DataRow In dt.Rows
            cb.Items.Add(CStr(dr("myType")))
        Next
    End Sub

    Private Sub chbDate_CheckedChanged(sender As Object, e As EventArgs) Handles chbDate.CheckedChanged
        dtpFrom.Enabled = chbDate.Checked
        dtpTo.Enabled = chbDate.Checked
        Label6.Enabled = chbDate.Checked
        Label7.Enabled = chbDate.Checked
    End Sub

    Private Sub tsmiSelectAll_Click(sender As Object, e As EventArgs) Handles tsmiSelectAll.Click
        dgvData.SelectAll()
    End Sub

    Private Sub tsmiCopyHead_Click(sender As Object, e As EventArgs) Handles tsmiCopyHead.Click
        dgvData.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        ' GetClipboardContent needs a selection, hence the check. True keeps the data on the
        ' clipboard after the program closes.
        If dgvData.GetCellCount(DataGridViewElementStates.Selected) > 0 Then Clipboard.SetDataObject(dgvData.GetClipboardContent, True)
    End Sub

    Private Sub tsmiCopyNoHead_Click(sender As Object, e As EventArgs) Handles tsmiCopyNoHead.Click
        dgvData.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        If dgvData.GetCellCount(DataGridViewElementStates.Selected) > 0 Then Clipboard.SetDataObject(dgvData.GetClipboardContent, True)
    End Sub

    Private Sub btView_Click(sender As Object, e As EventArgs) Handles btView.Click
        If IsNothing(cbArea.SelectedItem) Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        myStatusLabel.Text = LocRM.GetString("Processing")
        Try
            ' ReadData is overridable, so in fExportDiscont the grid shows that form's reshaped
            ' table rather than the raw one.
            dgvData.DataSource = ReadData(SestavWhere())
            GenerateNumOfRows(dgvData)
            myStatusLabel.Text = If(dgvData.Rows.Count > 0, LocRM.GetString("Ready"), LocRM.GetString("sMsg1_fExportDiscont"))
        Catch ex As Exception
            ShowError(ex, "btView_Click")
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click
        If IsNothing(cbArea.SelectedItem) Then Exit Sub
        SaveFileDialog1.FileName = ""
        SaveFileDialog1.Filter = sFilter
        If SaveFileDialog1.ShowDialog <> DialogResult.OK Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        myStatusLabel.Text = LocRM.GetString("Processing")
        Try
            ' The data are read again with the current filter instead of being taken from the
            ' grid, so the export does not depend on View having been pressed first.
            Dim dt As DataTable = ReadData(SestavWhere())
            If dt.Rows.Count = 0 Then
                MsgBox(LocRM.GetString("sMsg1_fExportDiscont"), MsgBoxStyle.Exclamation, Me.Text)
            Else
                SaveData(dt, SaveFileDialog1.FileName)
            End If
            myStatusLabel.Text = LocRM.GetString("Ready")
        Catch ex As Exception
            ShowError(ex, "btExport_Click")
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The filter as SQL (view alias v, Objects_pnts alias o); its values go to whereParams.
    ''' </summary>
    Private Function SestavWhere() As String
        whereParams.Clear()
        Dim lCond As New List(Of String)
        Dim AddCond = Sub(sCol As String, oVal As Object)
                          ' Nothing and "" both mean no condition, which covers an unchosen combo
                          ' and the blank tunnel item.
                          If IsNothing(oVal) OrElse CStr(oVal) = "" Then Exit Sub
                          ' The parameter name uses the count before the value is added, so the
                          ' names run @w0, @w1... in order. Example: area "A", no type, tube "T1"
                          ' gives "v.Area = @w0 AND o.Tube = @w1".
                          lCond.Add(sCol & " = @w" & whereParams.Count)
                          whereParams.Add(New KeyValuePair(Of String, Object)("@w" & whereParams.Count, oVal))
                      End Sub
        AddCond("v.Area", cbArea.SelectedItem)
        AddCond("o.Type", cbMonit.SelectedItem)
        AddCond("o.Tube", cbTunnelTube.SelectedItem)
        AddCond("o.Mouth", cbTunnelMouth.SelectedItem)
        AddCond("o.Stope", cbStope.SelectedItem)
        If chbDate.Checked Then
            ' Whole days, both ends included.
            lCond.Add("v.myDate >= @wFrom AND v.myDate < @wTo")
            whereParams.Add(New KeyValuePair(Of String, Object)("@wFrom", dtpFrom.Value.Date))
            ' The upper bound is the day after To at midnight and is exclusive. Example: From 1
            ' March, To 3 March keeps myDate from 1 March 00:00 up to, but not including, 4 March
            ' 00:00.
            whereParams.Add(New KeyValuePair(Of String, Object)("@wTo", dtpTo.Value.Date.AddDays(1)))
        End If
        ' Both callers exit when no area is chosen, so the v.Area condition is always present
        ' here.
        Return String.Join(" AND ", lCond)
    End Function

    ''' <summary>
    ''' One row per documentation (SID) with the face data, then one text column per parameter,
    ''' named as in FillTable4Report: Param_name for entity 'general', otherwise Entity_Param_name.
    ''' </summary>
    Protected Overridable Function ReadData(sWhere As String) As DataTable
        Dim dtRaw As New DataTable
        ' One row per stored parameter value, in long form. The ORDER BY decides the order in
        ' which each SID first appears, which becomes the row order of the result.
        Dim da As New MySqlDataAdapter("SELECT v.SID, v.OID, v.Object, o.Tube, o.Mouth, o.Stope, v.myDate, v.Staff, v.Geology, o.MetricPoint, o.Lon_dec AS X, o.Lat_dec AS Y, " &
            "v.Entity, v.Param_name, v.Value FROM `vSampleGeolDok_" & UserName & "` v INNER JOIN Objects_pnts o ON v.OID = o.OID WHERE " & sWhere & " ORDER BY v.myDate, v.Object, v.GDID;", conn)
        For Each wp In whereParams
            da.SelectCommand.Parameters.AddWithValue(wp.Key, wp.Value)
        Next
        da.Fill(dtRaw)
        ' Clone copies only the columns. Removing the three long-form columns leaves the face data
        ' columns, which are then filled once per SID.
        Dim dt As DataTable = dtRaw.Clone
        For Each sCol As String In {"Entity", "Param_name", "Value"}
            dt.Columns.Remove(sCol)
        Next
        ' Maps each SID to its output row, so every later parameter row of that documentation
        ' lands in the same row.
        Dim dRows As New Dictionary(Of Integer, DataRow)
        For Each oRow As DataRow In dtRaw.Rows
            Dim iSID As Integer = CInt(oRow("SID"))
            If Not dRows.ContainsKey(iSID) Then
                dRows(iSID) = dt.NewRow
                For Each col As DataColumn In dt.Columns
                    ' The face data are copied from the first row met for each SID only; values in
                    ' later rows of the same SID are not read.
                    If dtRaw.Columns.Contains(col.ColumnName) Then dRows(iSID)(col.ColumnName) = oRow(col.ColumnName)
                Next
                dt.Rows.Add(dRows(iSID))
            End If
            ' Example: Entity "J1" with Param_name "Order" gives "J1_Order", while "general" with
            ' "GSI" gives "GSI". fExportDiscont finds discontinuities by the "_Order" suffix.
            Dim sCol As String = If(oRow("Entity").ToString = "general", "", oRow("Entity").ToString & "_") & oRow("Param_name").ToString
            ' Parameter columns are added in the order they are first met and always as text, so
            ' the column set and order depend on the data read.
            If Not dt.Columns.Contains(sCol) Then dt.Columns.Add(sCol, GetType(String))
            ' If one SID has the same column twice, the later row in the query order overwrites
            ' the earlier value.
            dRows(iSID)(sCol) = oRow("Value")
        Next
        Return dt
    End Function

    ''' <summary>
    ''' Writes the table to an XLSX file (one sheet, header row of column names) or, for any other
    ''' extension, to a tab separated text file.
    ''' </summary>
    Protected Overridable Sub SaveData(dt As DataTable, sFile As String)
        If Path.GetExtension(sFile).ToLower = ".xlsx" Then
            Using doc = SpreadsheetDocument.Create(sFile, SpreadsheetDocumentType.Workbook)
                Dim wbPart = doc.AddWorkbookPart()
                wbPart.Workbook = New Workbook()
                Dim wsPart = wbPart.AddNewPart(Of WorksheetPart)()
                Dim sheetData As New SheetData()
                wsPart.Worksheet = New Worksheet(sheetData)
                ' A workbook needs a Sheets element pointing to the worksheet part by its id; here
                ' there is one sheet named "Data".
                wbPart.Workbook.AppendChild(New Sheets()).AppendChild(New Sheet() With {.Id = wbPart.GetIdOfPart(wsPart), .SheetId = 1UI, .Name = "Data"})
                Dim xRow As New Row()
                For Each col As DataColumn In dt.Columns
                    xRow.AppendChild(New Cell() With {.DataType = CellValues.String, .CellValue = New CellValue(col.ColumnName)})
                Next
                sheetData.AppendChild(xRow)
                For Each oRow As DataRow In dt.Rows
                    xRow = New Row()
                    For Each col As DataColumn In dt.Columns
                        Dim oVal As Object = oRow(col)
                        If IsDBNull(oVal) Then
                            ' An empty cell is still appended for DBNull, so later cells keep
                            ' their column position.
                            xRow.AppendChild(New Cell())
                        ElseIf TypeOf oVal Is Double OrElse TypeOf oVal Is Integer OrElse TypeOf oVal Is Long Then
                            ' Only the numeric .NET types become number cells. Parameter values
                            ' are stored in String columns, so they stay text even when they look
                            ' numeric.
                            xRow.AppendChild(New Cell() With {.DataType = CellValues.Number, .CellValue = New CellValue(CDbl(oVal))})
                        ElseIf TypeOf oVal Is Date Then
                            ' Dates are written as text in the same format fExportDiscont uses for
                            ' shapefile fields.
                            xRow.AppendChild(New Cell() With {.DataType = CellValues.String, .CellValue = New CellValue(CDate(oVal).ToString("yyyy-MM-dd HH:mm"))})
                        Else
                            xRow.AppendChild(New Cell() With {.DataType = CellValues.String, .CellValue = New CellValue(oVal.ToString)})
                        End If
                    Next
                    sheetData.AppendChild(xRow)
                Next
                wbPart.Workbook.Save()
            End Using
        Else
            ' False overwrites an existing file. The header and the rows below take the columns in
            ' the same table order.
            Using sw As New StreamWriter(sFile, False)
                sw.WriteLine(String.Join(vbTab, dt.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName)))
                For Each oRow As DataRow In dt.Rows
                    ' DBNull.ToString gives an empty string, so missing values become empty
                    ' fields. Dates are written in the current culture's format.
                    sw.WriteLine(String.Join(vbTab, oRow.ItemArray.Select(Function(o) o.ToString)))
                Next
            End Using
        End If
    End Sub

End Class
