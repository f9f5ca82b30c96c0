' Builds a wide table of environmental field readings: the user picks an area, a monitoring type,
' objects and parameters, and the result appears in a grid that can be copied to the clipboard.
' Choosing an area, from the list ReadArea fills, loads its monitoring types and a parameter list
' in the area's language. Choosing a type loads its objects. The export button checks the choices
' and calls CreateTab_OP_MN, which queries the user's sample-value view and pivots it into one row
' per date and one column per object, depth and parameter. dtAreaEPSG and dtParameters are shared
' between the loaders and the pivot, so an area must be chosen before exporting.
Imports System.ComponentModel
Imports MySql.Data.MySqlClient

Public Class fExportEnviroData
    ''' <summary>
    ''' Area rows with projection codes and language; cbArea_SelectedIndexChanged reads the chosen
    ''' area's Lang from here.
    ''' </summary>
    Private dtAreaEPSG As DataTable
    ''' <summary>
    ''' Language suffix of the chosen area, which selects the Parameter_ table that ReadParameters
    ''' reads.
    ''' </summary>
    Private sLangLocal As String
    ''' <summary>
    ''' Parameter rows for the current language; CreateTab_OP_MN looks up PID and unit here by
    ''' parameter name, so it has to be the same table that filled lvParameters.
    ''' </summary>
    Private dtParameters As DataTable
    ''' <summary>
    ''' True only until the end of the Load handler; the date pickers snap their values only while
    ''' it is set.
    ''' </summary>
    Private bUpload As Boolean = True
    ''' <summary>
    ''' One output column of the pivot: the object, depth and parameter it holds, plus its column
    ''' name, PID, unit and material. Being a structure, it is compared field by field by Distinct
    ''' in CreateTab_OP_MN, so repeated readings of one combination collapse into one column.
    ''' </summary>
    Private Structure ObjDepPar
        Property sObject() As String
        Property dDepth() As Double
        Property sParameter() As String
        Property iPID() As Long
        Property sUnit() As String
        Property sMaterial() As String
        Property sColName() As String
        Property dMyValue() As Double
        Property sMyType() As String
        Property sDescription() As String
        ''' <summary>
        ''' CreateTab_OP_MN does not call this constructor; it uses the default one and sets the
        ''' properties one by one.
        ''' </summary>
        Sub New(ObjName As String, Depth As Double, ParamName As String, PID As Long, UnitName As String, MaterialName As String,
                ColumnName As String, Optional MyValue As Double = -999, Optional MyType As String = "", Optional Description As String = "")
            sObject = ObjName
            dDepth = Depth
            sParameter = ParamName
            iPID = PID
            sUnit = UnitName
            sColName = ColumnName
            dMyValue = MyValue
            sMyType = MyType
            sDescription = Description
        End Sub
    End Structure
    ''' <summary>
    ''' Labels are localized first, then the areas are read and the date range defaults to the month
    ''' ending now.
    ''' </summary>
    Private Sub fExportEnviroData_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor

        Me.Text = LocRM.GetString("sLbl1_fExportEnviroData")

        gbAreaMonit.Text = LocRM.GetString("sLbl2_fExportDiscont")
        Label11.Text = LocRM.GetString("Area") & ":"
        Label12.Text = LocRM.GetString("TypMon") & ":"
        Label1.Text = LocRM.GetString("myObjects") & ":"
        chbSelAll.Text = LocRM.GetString("sLbl2_fAddDocs")
        Label2.Text = LocRM.GetString("Parameters") & ":"
        chbSelAll_par.Text = LocRM.GetString("sLbl2_fAddDocs")
        chbDate.Text = LocRM.GetString("sLbl4_fExportDiscont")
        Label10.Text = LocRM.GetString("From") & ":"
        Label9.Text = LocRM.GetString("myTo") & ":"
        chbShortDate.Text = LocRM.GetString("sLbl58_fBHinfo")
        btExport.Text = LocRM.GetString("sLbl9_fExportDiscont")
        myStatusLabel.Text = LocRM.GetString("Ready")

        tsmiSelectAll.Text = LocRM.GetString("sLbl10_fExportDiscont")
        tsmiCopyHead.Text = LocRM.GetString("sLbl11_fExportDiscont")
        tsmiCopyNoHead.Text = LocRM.GetString("sLbl12_fExportDiscont")

        ' Only the area list is filled here; types, objects and parameters stay empty until an
        ' area is picked.
        ReadArea()

        dtpFromExp.Value = Now.AddMonths(-1)
        dtpToExp.Value = Now

        dtpFromExp.Enabled = False
        dtpToExp.Enabled = False
        Label10.Enabled = False
        Label9.Enabled = False
        ' Setting Checked raises chbDate_CheckedChanged when the state changes, which enables the
        ' pickers and labels again, so the date filter starts switched on.
        chbDate.Checked = True

        Cursor.Current = Cursors.Default
        ' From here on the ValueChanged handlers leave the picked times unchanged.
        bUpload = False
    End Sub
    Private Sub cbArea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbArea.SelectedIndexChanged
        If Not IsNothing(cbArea.SelectedItem) Then
            ' Single quotes in the area are doubled for the DataTable filter; the item came from
            ' dtAreaEPSG, so a matching row exists.
            Dim foundRows() As DataRow = dtAreaEPSG.Select("Area = '" & cbArea.SelectedItem.ToString.Replace("'", "''") & "'")
            sLangLocal = foundRows(0)("Lang")
            ' ReadTypMonit empties the objects list and may auto-select a type, which reloads the
            ' objects through cbMonit_SelectedIndexChanged.
            ReadTypMonit(cbArea.SelectedItem)

            ' Parameters depend only on the area's language, not on the monitoring type.
            ReadParameters(sLangLocal)

            '--------------- Check for number of type m/area/ ---------------
            If cbMonit.Items.Count > 0 Then
                myStatusLabel.ForeColor = Color.Black
                myStatusLabel.Text = LocRM.GetString("Ready")
            Else
                myStatusLabel.ForeColor = Color.Red
                myStatusLabel.Text = LocRM.GetString("sMsg2_fExportKonverg")
            End If
        End If
    End Sub
    Private Sub cbMonit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMonit.SelectedIndexChanged
        If Not IsNothing(cbMonit.SelectedItem) Then
            ' Also runs when ReadTypMonit selects the only available type by itself.
            ReadObjects()
        End If
    End Sub
    Private Sub chbSelAll_CheckedChanged(sender As Object, e As EventArgs) Handles chbSelAll.CheckedChanged
        If chbSelAll.Checked Then
            For i As Integer = 0 To lvObjects.Items.Count - 1
                lvObjects.Items(i).Checked = True
            Next
        Else
            For i As Integer = 0 To lvObjects.Items.Count - 1
                lvObjects.Items(i).Checked = False
            Next
        End If
    End Sub
    Private Sub chbSelAll_par_CheckedChanged(sender As Object, e As EventArgs) Handles chbSelAll_par.CheckedChanged
        If chbSelAll_par.Checked Then
            For i As Integer = 0 To lvParameters.Items.Count - 1
                lvParameters.Items(i).Checked = True
            Next
        Else
            For i As Integer = 0 To lvParameters.Items.Count - 1
                lvParameters.Items(i).Checked = False
            Next
        End If
    End Sub

    Private Sub chbDate_CheckedChanged(sender As Object, e As EventArgs) Handles chbDate.CheckedChanged
        If chbDate.Checked Then
            dtpFromExp.Enabled = True
            dtpToExp.Enabled = True
            Label10.Enabled = True
            Label9.Enabled = True
        Else
            dtpFromExp.Enabled = False
            dtpToExp.Enabled = False
            Label10.Enabled = False
            Label9.Enabled = False
        End If
    End Sub
    Private Sub dtpFromExp_ValueChanged(sender As Object, e As EventArgs) Handles dtpFromExp.ValueChanged
        ' Drops the time part so the range starts at midnight of the chosen day.
        If bUpload = True Then
            dtpFromExp.Value = dtpFromExp.Value.Date
        End If
    End Sub

    Private Sub dtpToExp_ValueChanged(sender As Object, e As EventArgs) Handles dtpToExp.ValueChanged
        If bUpload = True Then
            ' Moves the end to 23:59:59 of the chosen day so CheckDate's inclusive upper bound
            ' covers the whole day; a pick at 10:15 becomes 23:59:59 of that day.
            dtpToExp.Value = dtpToExp.Value.Date.Add(New TimeSpan(23, 59, 59))
        End If
    End Sub
    ''' <summary>
    ''' Requires at least one object and one parameter, and asks before large exports: with no date
    ''' filter, or with a range over 365 days.
    ''' </summary>
    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click

        If lvObjects.CheckedItems.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg28_fInklinoEdit"), vbExclamation, LocRM.GetString("sLbl1_fExportEnviroData"))
            Exit Sub
        End If

        If lvParameters.CheckedItems.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg1_fExportEnviroData"), vbExclamation, LocRM.GetString("sLbl1_fExportEnviroData"))
            Exit Sub
        End If

        If chbDate.Checked = False Then
            If MsgBox(LocRM.GetString("sMsg2_fExportEnviroData"), vbYesNo, LocRM.GetString("sLbl1_fExportEnviroData")) = vbNo Then
                Exit Sub
            End If
        Else
            ' Measured between the two picker values; a start at midnight and an end 366 days
            ' later gives 366 and triggers the question.
            If (dtpToExp.Value - dtpFromExp.Value).TotalDays > 365 Then
                If MsgBox(LocRM.GetString("sMsg3_fExportEnviroData"), vbYesNo, LocRM.GetString("sLbl1_fExportEnviroData")) = vbNo Then
                    Exit Sub
                End If
            End If
        End If

        ' CreateTab_OP_MN returns Nothing when no readings match, which leaves the grid unbound
        ' and empty.
        DataGridView1.DataSource = CreateTab_OP_MN()

    End Sub
    Private Sub tsmiSelectAll_Click(sender As Object, e As EventArgs) Handles tsmiSelectAll.Click
        Dim item As ToolStripMenuItem = sender
        ' The menu is shared by several handlers; SourceControl is the control it was opened on,
        ' so only a DataGridView source is acted on.
        Dim parentMenu = CType(item.Owner, ContextMenuStrip)

        Dim ctl = TryCast(parentMenu.SourceControl, DataGridView)
        If Not IsNothing(ctl) Then
            ctl.SelectAll()
        End If
    End Sub

    Private Sub tsmiCopyHead_Click(sender As Object, e As EventArgs) Handles tsmiCopyHead.Click
        Dim item As ToolStripMenuItem = sender
        Dim parentMenu = CType(item.Owner, ContextMenuStrip)

        Dim ctl = TryCast(parentMenu.SourceControl, DataGridView)
        If Not IsNothing(ctl) Then
            ' The header row goes onto the clipboard together with the selected cells.
            ctl.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
            Dim oDataObj As DataObject = ctl.GetClipboardContent()
            If Not IsNothing(oDataObj) Then
                ' The second argument keeps the data on the clipboard after the application exits.
                Clipboard.SetDataObject(oDataObj, True)
            End If
        End If
    End Sub
    Private Sub tsmiCopyNoHead_Click(sender As Object, e As EventArgs) Handles tsmiCopyNoHead.Click
        Dim item As ToolStripMenuItem = sender
        Dim parentMenu = CType(item.Owner, ContextMenuStrip)

        Dim ctl = TryCast(parentMenu.SourceControl, DataGridView)
        If Not IsNothing(ctl) Then
            ' Same as tsmiCopyHead_Click, but only the cell values are copied.
            ctl.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            Dim oDataObj As DataObject = ctl.GetClipboardContent()
            If Not IsNothing(oDataObj) Then
                Clipboard.SetDataObject(oDataObj, True)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Loads the user's areas from a view named after UserName, left-joined to the epsg and esri
    ''' tables on the projection code; GROUP BY merges identical result rows.
    ''' </summary>
    Private Sub ReadArea()
        ' The test passes with or without a selection, because VB treats Nothing as equal to an
        ' empty string, so the list is rebuilt on every call.
        If Not IsNothing(cbArea.SelectedItem) OrElse cbArea.SelectedItem = "" Then
            cbArea.Items.Clear()
            Dim sql As String = "SELECT Area, epsg.EPSG AS epsgE, epsg.Descript AS epsgD, esri.EPSG AS esriE, esri.Descript AS esriD, Lang 
                FROM `vUser_areas_" & UserName & "` LEFT JOIN epsg ON `vUser_areas_" & UserName & "`.Proj = epsg.EPSG LEFT JOIN esri ON `vUser_areas_" & UserName & "`.Proj = esri.EPSG 
                GROUP BY Area, epsgE, epsgD, esriE, esriD, Lang;"

            Dim da = New MySqlDataAdapter(sql, conn)

            dtAreaEPSG = New DataTable
            dtAreaEPSG.Clear()
            da.Fill(dtAreaEPSG)

            For i = 0 To dtAreaEPSG.Rows.Count - 1
                cbArea.Items.Add(dtAreaEPSG.Rows(i).Item("Area").ToString)
            Next
        End If

    End Sub
    ''' <summary>
    ''' Fills cbMonit with the area's monitoring types whose FormWrite is fHGEdit, read from the
    ''' user's type view with the area as a query parameter.
    ''' </summary>
    Private Sub ReadTypMonit(sArea As String)
        Dim sql As String

        Dim ds As New DataTable
        sql = "Select myType FROM vTypMon_" & UserName & " WHERE Area = @Area AND FormWrite = 'fHGEdit';"
        ds = New DataTable

        Dim da = New MySqlDataAdapter(sql, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        da.Fill(ds)

        ' The selection is cleared before the items, and the objects are emptied because they
        ' belonged to the previous type.
        cbMonit.SelectedItem = Nothing
        cbMonit.Items.Clear()
        lvObjects.Items.Clear()

        If ds.Rows.Count = 0 Then
            myStatusLabel.Text = LocRM.GetString("sMsg1_fHGEdit")
            myStatusLabel.ForeColor = Color.Red
        Else

            For i = 0 To ds.Rows.Count - 1
                cbMonit.Items.Add(ds.Rows(i).Item("myType"))
            Next

            myStatusLabel.Text = LocRM.GetString("Ready")
            myStatusLabel.ForeColor = Color.Black
        End If

        ' With exactly one type it is selected at once, which loads its objects, and the box is
        ' locked; with none the box stays enabled but empty.
        If ds.Rows.Count = 1 Then
            cbMonit.SelectedItem = cbMonit.Items(0)
            cbMonit.Enabled = False
        Else
            cbMonit.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Lists the points of the chosen area and type; the first column, OID, is what CreateTab_OP_MN
    ''' later sends as the object filter.
    ''' </summary>
    Private Sub ReadObjects()
        Dim sql As String = "SELECT OID, Short_name, Depth FROM Objects_pnts WHERE Area = @Area AND Type = @Type;"

        Dim da = New MySqlDataAdapter(sql, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", cbArea.SelectedItem)
        da.SelectCommand.Parameters.AddWithValue("@Type", cbMonit.SelectedItem)

        Dim dt As New DataTable
        dt.Clear()
        da.Fill(dt)

        ' Clear removes the columns as well as the items, so the columns are added again on every
        ' call.
        lvObjects.Clear()

        lvObjects.View = View.Details
        lvObjects.CheckBoxes = True
        lvObjects.LabelEdit = False
        lvObjects.AllowColumnReorder = False
        lvObjects.FullRowSelect = True
        lvObjects.GridLines = True
        lvObjects.MultiSelect = False


        ' A width of -2 sizes each column to its header text.
        lvObjects.Columns.Add(LocRM.GetString("OID"), -2, HorizontalAlignment.Left)
        lvObjects.Columns.Add(LocRM.GetString("myName"), -2, HorizontalAlignment.Left)
        lvObjects.Columns.Add(LocRM.GetString("Depth"), -2, HorizontalAlignment.Left)

        If (dt.Rows.Count > 0) Then

            For i As Integer = 0 To dt.Rows.Count - 1
                Dim lvi As New ListViewItem(dt.Rows(i).Item("OID").ToString)
                lvi.SubItems.Add(dt.Rows(i).Item("Short_name"))
                ' An object with no depth gets no third sub-item, so its Depth cell stays blank.
                If Not IsDBNull(dt.Rows(i).Item("Depth")) Then
                    lvi.SubItems.Add(dt.Rows(i).Item("Depth"))
                End If

                lvObjects.Items.Add(lvi)
            Next

            lvObjects.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
            lvObjects.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)

        Else

            lvObjects.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
        End If
    End Sub
    ''' <summary>
    ''' Reads only the field parameters named in the IN clause from Parameter_ plus the language
    ''' suffix; the rows stay in dtParameters for the pivot.
    ''' </summary>
    Private Sub ReadParameters(sLanguage As String)
        Dim sql As String = "SELECT PID, Param_orig, Param_name, Uni_name, Unit_water FROM Parameter_" & sLanguage &
            " WHERE Uni_name In('Waterlevel', 'Waterlevel_abs', 'Flow_rate', 'Temp_field', 'Cond_field', 'TDS_field', 'pH_field', 'ORP_field', 'Dis_oxygen_field', 'Pressure');"

        Dim da = New MySqlDataAdapter(sql, conn)

        dtParameters = New DataTable
        dtParameters.Clear()
        da.Fill(dtParameters)
        lvParameters.Clear()
        lvParameters.Columns.Clear()
        lvParameters.View = View.Details
        lvParameters.CheckBoxes = True
        lvParameters.LabelEdit = False
        lvParameters.AllowColumnReorder = False
        lvParameters.FullRowSelect = True
        lvParameters.GridLines = True
        lvParameters.MultiSelect = False

        lvParameters.Columns.Add("PID", 65, HorizontalAlignment.Left)
        lvParameters.Columns.Add(LocRM.GetString("Parameter"), 150, HorizontalAlignment.Left)
        lvParameters.Columns.Add(LocRM.GetString("Unit"), 100, HorizontalAlignment.Left)
        For i As Integer = 0 To dtParameters.Rows.Count - 1
            Dim lvi As New ListViewItem(dtParameters.Rows(i).Item("PID").ToString)
            Dim lvsi As New ListViewItem.ListViewSubItem
            ' Sub-item 1 holds Param_name; CreateTab_OP_MN filters readings by this text, not by
            ' PID.
            lvsi.Text = dtParameters.Rows(i).Item("Param_name")
            lvi.SubItems.Add(lvsi)
            lvsi = New ListViewItem.ListViewSubItem
            ' Unit_water is the only Unit_ column this query loads, so it is also the only unit
            ' CreateTab_OP_MN can find.
            lvsi.Text = dtParameters.Rows(i).Item("Unit_water").ToString
            lvi.SubItems.Add(lvsi)
            lvParameters.Items.AddRange(New ListViewItem() {lvi})
        Next

        lvParameters.SmallImageList = New ImageList
        lvParameters.LargeImageList = New ImageList

    End Sub
    ''' <summary>
    ''' Builds an inclusive myDate range clause for the given table, with both ends as yyyy-MM-dd
    ''' HH:mm:ss literals. When the start is not earlier than the end it returns an empty string,
    ''' and the export then runs with no date limit.
    ''' </summary>
    Private Function CheckDate(sTable As String) As String
        If dtpFromExp.Value >= dtpToExp.Value Then Return ""
        Return " AND " & "((" & sTable & ".myDate)>='" & Format(dtpFromExp.Value, "yyyy-MM-dd HH:mm:ss") & "') AND ((" & sTable & ".myDate)<='" & Format(dtpToExp.Value, "yyyy-MM-dd HH:mm:ss") & "')"
    End Function
    ''' <summary>
    ''' Queries the readings of the checked objects and parameters and pivots the long result, one
    ''' row per reading, into dtOut: one DateTime column plus one text column per object, depth and
    ''' parameter. At least one object and one parameter must be checked, as btExport_Click ensures,
    ''' or the IN lists below end up empty.
    ''' </summary>
    Private Function CreateTab_OP_MN() As DataTable
        Dim sCriteria As String = ""
        If chbDate.Checked Then
            ' The clause names the same per-user view that the main query reads.
            sCriteria = CheckDate("`vSampleValue_" & UserName & "`")
        End If

        Cursor.Current = Cursors.WaitCursor
        myStatusLabel.Text = LocRM.GetString("Processing")
        StatusStrip1.Refresh()

        '-----------------Objects-----------------
        Dim lObjectIDs As New List(Of String)
        ' Adds one named parameter per checked object; two items give "In (@oid0, @oid1, ", and
        ' cutting the last two characters leaves "In (@oid0, @oid1)".
        Dim ObjectID As String = "In ("
        For Each objData As ListViewItem In lvObjects.CheckedItems
            ObjectID = ObjectID & "@oid" & lObjectIDs.Count & ", "
            lObjectIDs.Add(objData.SubItems(0).Text)
        Next
        ObjectID = Strings.Left(ObjectID, Strings.Len(ObjectID) - 2) & ")"

        '-----------------Parameters-----------------
        Dim lParamNames As New List(Of String)
        Dim sParameter As String = "In ("
        ' Parameters are matched by their shown name, sub-item 1, which is Param_name.
        For Each paramData As ListViewItem In lvParameters.CheckedItems
            sParameter = sParameter & "@par" & lParamNames.Count & ", "
            lParamNames.Add(paramData.SubItems(1).Text)
        Next
        sParameter = Strings.Left(sParameter, Strings.Len(sParameter) - 2) & ")"

        '-----------------Processing-----------------
        Dim sql As String = "SELECT Object, Depth, Parameter, myDate, Operator, ValPar, Material FROM `vSampleValue_" & UserName & "` WHERE OID " & ObjectID & " AND Area = @Area" &
            " AND Parameter " & sParameter & " " & sCriteria & " ORDER BY Object, Depth, Parameter, myDate;"

        ' With short dates myDate comes back as yyyy-MM-dd text, so readings from the same day
        ' turn into one date when converted below.
        If chbShortDate.Checked Then
            sql = "SELECT Object, Depth, Parameter, DATE_FORMAT(myDate, '%Y-%m-%d') AS myDate, Operator, ValPar, Material FROM `vSampleValue_" & UserName & "` WHERE OID " & ObjectID & " AND Area = @Area" &
            " AND Parameter " & sParameter & " " & sCriteria & " ORDER BY Object, Depth, Parameter, myDate;"
        End If

        Dim da = New MySqlDataAdapter(sql, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", cbArea.SelectedItem)
        For iPar As Integer = 0 To lObjectIDs.Count - 1
            da.SelectCommand.Parameters.AddWithValue("@oid" & iPar, lObjectIDs(iPar))
        Next
        For iPar As Integer = 0 To lParamNames.Count - 1
            da.SelectCommand.Parameters.AddWithValue("@par" & iPar, lParamNames(iPar))
        Next

        Dim dtInp As New DataTable
        dtInp.Clear()
        da.Fill(dtInp)

        ' No readings: the status shows a message and Nothing goes back to the caller.
        If dtInp.Rows.Count = 0 Then
            myStatusLabel.Text = LocRM.GetString("sMsg4_fBHinfo")
            StatusStrip1.Refresh()
            Return Nothing
        End If


        Dim lObjDepPar As New List(Of ObjDepPar)
        Dim lDates As New List(Of DateTime)
        For i As Integer = 0 To dtInp.Rows.Count - 1

            Dim tmpObjDepPar As New ObjDepPar
            tmpObjDepPar.sObject = dtInp.Rows(i).Item("Object")
            If Not IsDBNull(dtInp.Rows(i).Item("Depth")) Then
                tmpObjDepPar.dDepth = dtInp.Rows(i).Item("Depth")
                ' The text form of the depth is used in the column name with both decimal
                ' separators made underscores; object B1 at depth 2.5 with parameter pH gives
                ' B1_2_5_pH.
                Dim sDepth As String = dtInp.Rows(i).Item("Depth")
                sDepth = sDepth.Replace(",", "_")
                sDepth = sDepth.Replace(".", "_")
                tmpObjDepPar.sColName = dtInp.Rows(i).Item("Object") & "_" & sDepth & "_" & dtInp.Rows(i).Item("Parameter")
            Else
                ' A missing depth is written back into dtInp as -999 so that the Depth-to-dDepth
                ' comparison in the pivot loop also matches these rows; their columns are named
                ' Object_Parameter.
                dtInp.Rows(i).Item("Depth") = -999
                tmpObjDepPar.dDepth = -999
                tmpObjDepPar.sColName = dtInp.Rows(i).Item("Object") & "_" & dtInp.Rows(i).Item("Parameter")
            End If
            tmpObjDepPar.sParameter = dtInp.Rows(i).Item("Parameter")
            ' The parameter names in the result come from lvParameters, which ReadParameters
            ' filled from dtParameters, so the lookup finds a row.
            Dim foundRows() As DataRow = dtParameters.Select("Param_name = '" & dtInp.Rows(i).Item("Parameter") & "'")
            tmpObjDepPar.iPID = foundRows(0).Item("PID")
            Dim sMaterial As String = dtInp.Rows(i).Item("Material")
            ' The unit column is chosen by material, so a material of Water looks for Unit_water;
            ' a missing column or a null unit gives an empty unit.
            If Not dtParameters.Columns.Contains("Unit_" & sMaterial.ToLower) OrElse IsDBNull(foundRows(0).Item("Unit_" & sMaterial.ToLower)) Then
                tmpObjDepPar.sUnit = ""
            Else
                tmpObjDepPar.sUnit = foundRows(0).Item("Unit_" & sMaterial.ToLower)
            End If
            tmpObjDepPar.sMaterial = sMaterial.ToLower

            lObjDepPar.Add(tmpObjDepPar)
            lDates.Add(dtInp.Rows(i).Item("myDate"))

        Next

        lObjDepPar = lObjDepPar.Distinct().ToList
        lDates = lDates.Distinct.ToList
        ' Year, then date, then time of day together give plain chronological order, so output
        ' rows run from earliest to latest.
        lDates = lDates.OrderBy(Function(x) x.Year).ThenBy(Function(x) x.Date).ThenBy(Function(x) x.TimeOfDay).ToList

        Dim dtOut As New DataTable
        dtOut.Clear()

        Dim column As DataColumn
        column = New DataColumn()
        ' The localized name is reused below to set each row's date.
        column.ColumnName = LocRM.GetString("myDate")
        column.DataType = System.Type.GetType("System.DateTime")
        dtOut.Columns.Add(column)

        For i As Integer = 0 To lObjDepPar.Count - 1
            column = New DataColumn()
            column.ColumnName = lObjDepPar.Item(i).sColName
            ' Values are stored as text so that an operator such as < can stay in front of the
            ' number.
            column.DataType = System.Type.GetType("System.String")
            dtOut.Columns.Add(column)
        Next


        For i As Integer = 0 To lDates.Count - 1
            ' Takes every reading with exactly this date and time; a combination with no reading
            ' at that time leaves its cell empty.
            Dim selRows() As DataRow = dtInp.Select("myDate = #" & lDates.Item(i).ToString("yyyy-MM-dd HH:mm:ss") & "#")
            Dim drOut As DataRow = dtOut.NewRow

            drOut(LocRM.GetString("myDate")) = lDates.Item(i)

            For iSelRows As Integer = 0 To selRows.Count - 1
                For iOutCol As Integer = 0 To lObjDepPar.Count - 1
                    ' A reading goes into the column whose object, depth and parameter all match;
                    ' when two readings hit one cell, the later one overwrites the earlier.
                    If selRows(iSelRows).Item("Object") = lObjDepPar.Item(iOutCol).sObject AndAlso
                        selRows(iSelRows).Item("Depth") = lObjDepPar.Item(iOutCol).dDepth AndAlso
                        selRows(iSelRows).Item("Parameter") = lObjDepPar.Item(iOutCol).sParameter Then
                        '--------------- check print = --------------
                        If selRows(iSelRows).Item("Operator") = "=" Then
                            ' An = operator writes the bare value; any other operator becomes a
                            ' prefix, so < with value 0.5 gives <0.5.
                            drOut(lObjDepPar.Item(iOutCol).sColName) = selRows(iSelRows).Item("ValPar")
                        Else
                            drOut(lObjDepPar.Item(iOutCol).sColName) = selRows(iSelRows).Item("Operator") & selRows(iSelRows).Item("ValPar")
                        End If
                        '---------------------------------------------
                    End If
                Next
            Next

            dtOut.Rows.Add(drOut)
        Next

        ' Resets the status and cursor once the table is complete.
        myStatusLabel.Text = LocRM.GetString("Ready")
        Cursor.Current = Cursors.Default
        StatusStrip1.Refresh()
        Return dtOut
    End Function
End Class
