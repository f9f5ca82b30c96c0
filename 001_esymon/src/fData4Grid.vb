' Lets the user pick an area, a sample material, one parameter and one or more sampling dates from
' a MySQL database, then shows the matching point measurements in a grid or writes them to a point
' shapefile. Control runs in a fixed order: loading fills the area list, choosing an area loads
' the materials and parameters, choosing a parameter loads the dates with their object counts, and
' the table or layer button validates the choice and queries the values. The form-level tables
' dtAreaEPSG, dtParametry and dtDates carry each step's result to the next. The shapefile is
' tagged with the area's projection, reprojected to EPSG 3857 and saved with a matching .prj file.
Imports System.Globalization
Imports System.IO
Imports MySql.Data.MySqlClient
Imports MapWinGIS
Imports DocumentFormat.OpenXml
Public Class fData4Grid
    ''' <summary>
    ''' Stays True until cbArea_SelectedIndexChanged has finished once. While it is True, the
    ''' material, parameter, ignore-hours and apply-dates handlers return at once, because the
    ''' parameter list they read does not exist yet.
    ''' </summary>
    Dim bPrvni As Boolean = True
    ''' <summary>
    ''' Parameters available in the current area, one row per parameter and material, filled by
    ''' ReadPar in the column order Ord, PID, Param_name, Param_orig, Unit_water, Unit_air,
    ''' Unit_soil, Material. PrintListView reads the three unit columns by position 4, 5 and 6, so
    ''' both ReadPar paths must keep that order.
    ''' </summary>
    Dim dtParametry As DataTable
    ''' <summary>
    ''' Set around every bulk refill of lvDatum so that adding the date rows does not toggle
    ''' cbAggregate, and reset to False once the list is built.
    ''' </summary>
    Dim bIgnoreItemChecked As Boolean = False ' promenna vynechavajici zpracovani udalosti "lvDatum_ItemChecked"
    ''' <summary>
    ''' One row per area the user may see, holding its language suffix (Lang), default EPSG code
    ''' (Proj), an optional proj4 string (OptionalSTR) and a target EPSG code (Proj2Conv). Every
    ''' lookup selects by Area and reads row 0, so each area name shown in cbArea must have a row
    ''' here.
    ''' </summary>
    Private dtAreaEPSG As DataTable
    ''' <summary>
    ''' Localizes the captions and sets the default filters: ignore hours and date range on, with
    ''' the range running from one month ago to today. It then fills the aggregation list and the
    ''' areas, and preselects the home area, which starts the parameter load through
    ''' cbArea_SelectedIndexChanged.
    ''' </summary>
    Private Sub fData4Grid_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Jazyk
        Me.Text = LocRM.GetString("sLbl1_fData4Grid")
        Me.Label1.Text = LocRM.GetString("Material")
        Me.Label2.Text = LocRM.GetString("Parameter")
        Me.Label7.Text = LocRM.GetString("sLbl6_fData4Grid") + ":"
        Me.Label3.Text = LocRM.GetString("myObjects")
        Me.Label6.Text = LocRM.GetString("myDate")
        Me.Label4.Text = LocRM.GetString("sLbl17_fBHinfo")
        Me.Label5.Text = LocRM.GetString("Area")
        Me.Label8.Text = LocRM.GetString("From")
        Me.Label9.Text = LocRM.GetString("myTo")
        Me.chbIgnoreHours.Text = LocRM.GetString("sLbl58_fBHinfo")
        Me.chbDate.Text = LocRM.GetString("sLbl8_fData4Grid")
        Me.btApplyDates.Text = LocRM.GetString("myApply")


        Me.chbIgnoreHours.Checked = True
        Me.chbDate.Checked = True
        Me.dtpFrom.Value = Now.Date.AddMonths(-1)
        Me.dtpTo.Value = Now.Date
        ' The localized aggregation list is one comma-separated string whose first entry is
        ' skipped, so entries 1 to 5 (zero-based) of a six-entry string land at combo indices 0 to
        ' 4. CreateTable reads index 0 as minimum, 1 as average, 2 as maximum, 3 as first value
        ' and 4 as last value.
        Dim SplitArray As String() = LocRM.GetString("sLbl18_fBHinfo").Split(New Char() {","c})
        For i As Integer = 1 To SplitArray.Length - 1 'Vynechám hodnotu bez agregace
            cbAggregate.Items.Add(SplitArray(i))
        Next
        Me.btShowTable.Text = LocRM.GetString("sLbl3_fData4Grid")
        Me.btMakeLayer.Text = LocRM.GetString("sLbl4_fData4Grid")
        Me.chbOnlyMultiple.Text = LocRM.GetString("sLbl5_fData4Grid")
        Me.btClose.Text = LocRM.GetString("Close")
        Me.tsmiSelectAll.Text = LocRM.GetString("sLbl10_fExportDiscont")
        Me.tsmiCopyHead.Text = LocRM.GetString("sLbl11_fExportDiscont")
        Me.tsmiCopyNoHead.Text = LocRM.GetString("sLbl12_fExportDiscont")

        'Načtení oblastí
        Call ReadArea()

        'Výběr "HomeArea"
        If IsNothing(AreaName) Or AreaName = "" Then
        Else
            'Načtení domácí oblasti
            sLocalAreaName = AreaName
            ' Requires the global AreaName to be one of the areas ReadArea loaded; otherwise
            ' Select returns no rows and reading row 0 throws.
            Dim drsArea() As DataRow = dtAreaEPSG.Select("Area = '" & sLocalAreaName & "'")
            sLocalLang = drsArea(0)("Lang")
            ' Assigning SelectedItem raises cbArea_SelectedIndexChanged, which reads the language
            ' again and loads the parameters for this area. If no item matches, nothing is
            ' selected and the lists stay empty until the user picks an area.
            For i As Integer = 0 To Me.cbArea.Items.Count - 1
                If Me.cbArea.Items(i).ToString() = sLocalAreaName Then
                    Me.cbArea.SelectedItem = Me.cbArea.Items(i)
                End If
            Next
        End If

        ' "Only multiple" means dates with at least this many objects, so the threshold cannot
        ' drop below 2.
        Me.nudRecords.Minimum = 2
    End Sub

    Private sLocalAreaName As String
    ''' <summary>
    ''' Language suffix taken from the area's Lang column. It is appended to the Parameter_ and
    ''' OrderParam_ table names, so parameter names and their ordering come from the matching
    ''' language tables.
    ''' </summary>
    Private sLocalLang As String
    ''' <summary>
    ''' Dates for the selected parameter, with columns Parameter, my_Date and ObjCount and one row
    ''' per day or per exact timestamp. ReadDate fills it, and the "only multiple" handlers reuse it
    ''' without a new query.
    ''' </summary>
    Private dtDates As DataTable
    ''' <summary>
    ''' Reloads everything that depends on the area: the language, the parameter table, the distinct
    ''' materials and the parameter list for the first material. lvDatum is disabled so that dates
    ''' left from the previous area cannot be checked until a parameter is picked again.
    ''' </summary>
    Private Sub cbArea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbArea.SelectedIndexChanged
        If IsNothing(Me.cbArea.SelectedItem) OrElse Me.cbArea.SelectedItem = "" Then
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor

        sLocalAreaName = Me.cbArea.SelectedItem
        Dim drsArea() As DataRow = dtAreaEPSG.Select("Area = '" & sLocalAreaName & "'")
        sLocalLang = drsArea(0)("Lang")

        ' ReadPar replaces dtParametry, so the material list below is rebuilt from the new table.
        Call ReadPar()

        Me.cbMatrice.Items.Clear()
        If dtParametry.Rows.Count > 0 Then
            ' Materials are collected in row order and deduplicated with Distinct, which keeps
            ' each first occurrence. The combo therefore lists materials in the order they first
            ' appear in dtParametry.
            Dim myList As New List(Of String)
            For i As Integer = 0 To dtParametry.Rows.Count - 1
                myList.Add(dtParametry.Rows(i)("Material"))
            Next
            'DISTINCT
            myList = myList.Distinct.ToList
            For Each sMyItem As String In myList
                Me.cbMatrice.Items.Add(sMyItem)
            Next
            ' Setting the index raises cbMatrice_SelectedIndexChanged. On the first load that
            ' handler returns because bPrvni is still True, which is why PrintListView is also
            ' called directly here.
            Me.cbMatrice.SelectedIndex = 0
            Call PrintListView(Me.cbMatrice.SelectedItem, dtParametry)
        End If
        Me.lvDatum.Enabled = False
        ' From here on the material, parameter and date handlers are active.
        bPrvni = False

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' When the filter box holds text, clearing it is enough: tbParamSelect_TextChanged then sees
    ''' empty text and redraws the full list for the new material, so the list is drawn once either
    ''' way.
    ''' </summary>
    Private Sub cbMatrice_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMatrice.SelectedIndexChanged
        If bPrvni Then Exit Sub
        If Me.tbParamSelect.Text = "" Then
            Call PrintListView(Me.cbMatrice.SelectedItem, dtParametry)
        Else
            Me.tbParamSelect.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Narrows the parameter list to names that start with the typed text. The result stays within
    ''' the current material because PrintListView filters by Material again. For example, typing Ni
    ''' selects rows with Param_name like 'Ni%'.
    ''' </summary>
    Private Sub tbParamSelect_TextChanged(sender As Object, e As EventArgs) Handles tbParamSelect.TextChanged
        If IsNothing(dtParametry) Then Exit Sub
        If Me.tbParamSelect.Text = "" Then
            Call PrintListView(Me.cbMatrice.SelectedItem, dtParametry)
        Else
            ' The text goes through EscapeLikeValue so that a typed quote or wildcard character is
            ' matched literally in the DataTable expression.
            Dim rRecords() As DataRow = dtParametry.Select("Param_name like '" & EscapeLikeValue(Me.tbParamSelect.Text) & "%'")
            If rRecords.Count > 0 Then
                Call PrintListView(Me.cbMatrice.SelectedItem, rRecords.CopyToDataTable)
            Else
                ' CopyToDataTable throws on an empty row set, so a no-match result is shown by
                ' passing an empty clone with the same columns; only the headers remain.
                Dim dtTemp As New DataTable
                dtTemp = dtParametry.Clone
                Call PrintListView(Me.cbMatrice.SelectedItem, dtTemp)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Aggregation only applies to several dates, so the combo is enabled at two or more checked
    ''' dates and disabled otherwise. Its selected item is kept either way, and CreateTable may
    ''' still use it for a single date.
    ''' </summary>
    Private Sub lvDatum_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles lvDatum.ItemChecked
        If bIgnoreItemChecked Then Exit Sub 'zpracovani udalosti 'lvDatum_ItemChecked()' je vynechano, pokud je nastavena promenna 'bIgnoreItemChecked=True'
        If Me.lvDatum.CheckedItems.Count > 1 Then
            Me.cbAggregate.Enabled = True
        Else
            'Vyndavam agregace
            Me.cbAggregate.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' The parameter name is read from the second column (SubItems(1)), since PrintListView puts
    ''' PID in the first. Dates are then queried again for this parameter and the current material.
    ''' </summary>
    Private Sub lvParametr_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvParametr.SelectedIndexChanged
        If Me.lvParametr.SelectedItems.Count = 0 Then Exit Sub
        If bPrvni Then Exit Sub

        Cursor.Current = Cursors.WaitCursor

        Call ReadDate(Me.lvParametr.SelectedItems(0).SubItems(1).Text, Me.cbMatrice.GetItemText(Me.cbMatrice.SelectedItem))

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Rebuilds lvDatum from the cached dtDates without a new query. With the box checked, only
    ''' dates whose ObjCount reaches nudRecords are listed, sorted by date. For example, with a
    ''' threshold of 2, dates counting 1 and 3 objects leave only the second. Rebuilding drops any
    ''' checks made before.
    ''' </summary>
    Private Sub chbOnlyMultiple_CheckedChanged(sender As Object, e As EventArgs) Handles chbOnlyMultiple.CheckedChanged
        If Me.chbOnlyMultiple.Checked Then Me.nudRecords.Enabled = True Else Me.nudRecords.Enabled = False

        If IsNothing(dtDates) OrElse dtDates.Rows.Count = 0 Then Exit Sub
        Cursor.Current = Cursors.WaitCursor

        Dim rRecords() As DataRow
        If Me.chbOnlyMultiple.Checked Then
            rRecords = dtDates.Select("ObjCount >= " & Me.nudRecords.Value, "my_Date ASC")
        Else
            ' ObjCount IS NOT NULL matches every row that has a count, so no threshold is applied.
            rRecords = dtDates.Select("ObjCount IS NOT NULL", "my_Date ASC")
        End If

        Me.lvDatum.Enabled = True
        Me.lvDatum.Clear()
        Me.lvDatum.View = View.Details
        Me.lvDatum.LabelEdit = False
        Me.lvDatum.AllowColumnReorder = True
        Me.lvDatum.CheckBoxes = True
        Me.lvDatum.FullRowSelect = True
        Me.lvDatum.GridLines = True
        Me.lvDatum.Columns.Add(LocRM.GetString("myDate"), 150, HorizontalAlignment.Left)
        Me.lvDatum.Columns.Add(LocRM.GetString("sMsg23_fBHinfo"), 200, HorizontalAlignment.Left)

        bIgnoreItemChecked = True 'do promenne 'bIgnoreItemChecked' nastavuji hodnotu 'True', aby nedoslo ke spusteni udalosti "lvDatum_ItemChanged()"
        Dim listItemDat As New ListViewItem
        For A As Integer = 0 To rRecords.Count - 1
            ' The date text uses the culture's SortableDateTimePattern, a fixed year-month-day, T,
            ' time form, so CreateTable and btMakeLayer can parse it back with CDate whatever the
            ' culture. A day-only my_Date shows as midnight of that day.
            listItemDat = New ListViewItem(Format(CDate(rRecords(A)("my_Date")), CultureInfo.CurrentCulture.DateTimeFormat.SortableDateTimePattern.ToString()), 0)
            Dim lvsi As New ListViewItem.ListViewSubItem
            ' The second column shows how many distinct object and depth combinations were sampled
            ' on that date.
            lvsi.Text = rRecords(A)("ObjCount")
            listItemDat.SubItems.Add(lvsi)
            Me.lvDatum.Items.Add(listItemDat)
        Next

        ' Setup Image Lists
        Me.lvDatum.SmallImageList = New ImageList
        Me.lvDatum.LargeImageList = New ImageList

        ' Add checkboxes to list
        Me.lvDatum.CheckBoxes = True


        ' Add MultiSelect
        Me.lvDatum.MultiSelect = True
        bIgnoreItemChecked = False

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Performs the same rebuild as chbOnlyMultiple_CheckedChanged when the threshold changes. With
    ''' the box unchecked, no threshold is applied and the list is only rebuilt.
    ''' </summary>
    Private Sub nudRecords_ValueChanged(sender As Object, e As EventArgs) Handles nudRecords.ValueChanged
        If IsNothing(dtDates) OrElse dtDates.Rows.Count = 0 Then Exit Sub
        Cursor.Current = Cursors.WaitCursor

        Dim rRecords() As DataRow
        If Me.chbOnlyMultiple.Checked Then
            rRecords = dtDates.Select("ObjCount >= " & Me.nudRecords.Value, "my_Date ASC")
        Else
            rRecords = dtDates.Select("ObjCount IS NOT NULL", "my_Date ASC")
        End If

        Me.lvDatum.Enabled = True
        Me.lvDatum.Clear()
        Me.lvDatum.View = View.Details
        Me.lvDatum.LabelEdit = False
        Me.lvDatum.AllowColumnReorder = True
        Me.lvDatum.CheckBoxes = True
        Me.lvDatum.FullRowSelect = True
        Me.lvDatum.GridLines = True
        Me.lvDatum.Columns.Add(LocRM.GetString("myDate"), 150, HorizontalAlignment.Left)
        Me.lvDatum.Columns.Add(LocRM.GetString("sMsg23_fBHinfo"), 200, HorizontalAlignment.Left)

        bIgnoreItemChecked = True 'do promenne 'bIgnoreItemChecked' nastavuji hodnotu 'True', aby nedoslo ke spusteni udalosti "lvDatum_ItemChanged()"
        Dim listItemDat As New ListViewItem
        For A As Integer = 0 To rRecords.Count - 1
            listItemDat = New ListViewItem(Format(CDate(rRecords(A)("my_Date")), CultureInfo.CurrentCulture.DateTimeFormat.SortableDateTimePattern.ToString()), 0)
            Dim lvsi As New ListViewItem.ListViewSubItem
            lvsi.Text = rRecords(A)("ObjCount")
            listItemDat.SubItems.Add(lvsi)
            Me.lvDatum.Items.Add(listItemDat)
        Next
        ' Setup Image Lists
        Me.lvDatum.SmallImageList = New ImageList
        Me.lvDatum.LargeImageList = New ImageList
        ' Add checkboxes to list
        Me.lvDatum.CheckBoxes = True
        ' Add MultiSelect
        Me.lvDatum.MultiSelect = True
        bIgnoreItemChecked = False
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Switching between whole days and exact timestamps changes how ReadDate groups the dates. The
    ''' dates are therefore queried again, and the list is rebuilt with the current "only multiple"
    ''' filter.
    ''' </summary>
    Private Sub chbIgnoreHours_CheckedChanged(sender As Object, e As EventArgs) Handles chbIgnoreHours.CheckedChanged
        If Me.lvParametr.SelectedItems.Count = 0 Then Exit Sub
        If bPrvni Then Exit Sub

        Cursor.Current = Cursors.WaitCursor

        Call ReadDate(Me.lvParametr.SelectedItems(0).SubItems(1).Text, Me.cbMatrice.GetItemText(Me.cbMatrice.SelectedItem))
        Dim rRecords() As DataRow
        If Me.chbOnlyMultiple.Checked Then
            rRecords = dtDates.Select("ObjCount >= " & Me.nudRecords.Value, "my_Date ASC")
        Else
            rRecords = dtDates.Select("ObjCount IS NOT NULL", "my_Date ASC")
        End If

        Me.lvDatum.Enabled = True
        Me.lvDatum.Clear()
        Me.lvDatum.View = View.Details
        Me.lvDatum.LabelEdit = False
        Me.lvDatum.AllowColumnReorder = True
        Me.lvDatum.CheckBoxes = True
        Me.lvDatum.FullRowSelect = True
        Me.lvDatum.GridLines = True
        Me.lvDatum.Columns.Add(LocRM.GetString("myDate"), 150, HorizontalAlignment.Left)
        Me.lvDatum.Columns.Add(LocRM.GetString("sMsg23_fBHinfo"), 200, HorizontalAlignment.Left)

        bIgnoreItemChecked = True 'do promenne 'bIgnoreItemChecked' nastavuji hodnotu 'True', aby nedoslo ke spusteni udalosti "lvDatum_ItemChanged()"
        Dim listItemDat As New ListViewItem
        For A As Integer = 0 To rRecords.Count - 1
            listItemDat = New ListViewItem(Format(CDate(rRecords(A)("my_Date")), CultureInfo.CurrentCulture.DateTimeFormat.SortableDateTimePattern.ToString()), 0)
            Dim lvsi As New ListViewItem.ListViewSubItem
            lvsi.Text = rRecords(A)("ObjCount")
            listItemDat.SubItems.Add(lvsi)
            Me.lvDatum.Items.Add(listItemDat)
        Next
        ' Setup Image Lists
        Me.lvDatum.SmallImageList = New ImageList
        Me.lvDatum.LargeImageList = New ImageList
        ' Add checkboxes to list
        Me.lvDatum.CheckBoxes = True
        ' Add MultiSelect
        Me.lvDatum.MultiSelect = True
        bIgnoreItemChecked = False
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Only enables or disables the range controls. The range takes effect on the next ReadDate,
    ''' through btApplyDates or a new parameter choice, and while unchecked ReadDate leaves the
    ''' range condition out.
    ''' </summary>
    Private Sub chbDate_CheckedChanged(sender As Object, e As EventArgs) Handles chbDate.CheckedChanged
        If Me.chbDate.Checked Then
            Me.Label8.Enabled = True
            Me.dtpFrom.Enabled = True
            Me.Label9.Enabled = True
            Me.dtpTo.Enabled = True
            Me.btApplyDates.Enabled = True
        Else
            Me.Label8.Enabled = False
            Me.dtpFrom.Enabled = False
            Me.Label9.Enabled = False
            Me.dtpTo.Enabled = False
            Me.btApplyDates.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Queries the dates again with the range currently set in dtpFrom and dtpTo.
    ''' </summary>
    Private Sub btApplyDates_Click(sender As Object, e As EventArgs) Handles btApplyDates.Click
        If Me.lvParametr.SelectedItems.Count = 0 Then Exit Sub
        If bPrvni Then Exit Sub

        Cursor.Current = Cursors.WaitCursor

        Call ReadDate(Me.lvParametr.SelectedItems(0).SubItems(1).Text, Me.cbMatrice.GetItemText(Me.cbMatrice.SelectedItem))

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Validates the choice, queries the values through CreateTable and binds them to the grid.
    ''' Only the first column, the Boolean Use column added by CreateTable, stays editable, so the
    ''' user can exclude rows before making a layer. If CreateTable returns Nothing because the
    ''' aggregation choice was cancelled, the grid is unbound.
    ''' </summary>
    Private Sub btShowTable_Click(sender As Object, e As EventArgs) Handles btShowTable.Click
        If Kontrola() = False Then Exit Sub
        Dim dtNewGridTable As DataTable = New DataTable
        dtNewGridTable.Clear()
        dtNewGridTable = CreateTable()
        DataGridView1.DataSource = dtNewGridTable

        For i As Integer = 1 To DataGridView1.Columns.Count - 1  'vynechavám sloupec Use
            DataGridView1.Columns(i).ReadOnly = True 'Nastavení Read pouze
        Next
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

        GenerateNumOfRows(DataGridView1)
    End Sub
    ''' <summary>
    ''' Builds a point shapefile either from the grid, using only rows whose Use box is checked, or
    ''' from a fresh CreateTable result when no table has been shown. Points take the X and Y
    ''' columns, and each column from the second on becomes an attribute field. The file is
    ''' reprojected to EPSG 3857 before saving.
    ''' </summary>
    Private Sub btMakeLayer_Click(sender As Object, e As EventArgs) Handles btMakeLayer.Click
        Dim dtExport As New DataTable
        dtExport.Clear()
        If IsNothing(DataGridView1.DataSource) Then
            If Kontrola() = False Then Exit Sub
            dtExport = CreateTable()
            If IsNothing(dtExport) Then Exit Sub
        Else
            'Create datatable from datagridview
            Dim column As DataColumn
            ' Copies the grid's column names and value types, so the layout matches what
            ' CreateTable produced, including X, Y and the localized object column read below.
            For i As Integer = 0 To DataGridView1.Columns.Count - 1
                column = New DataColumn
                column.ColumnName = DataGridView1.Columns(i).Name
                column.DataType = DataGridView1.Columns(i).ValueType
                dtExport.Columns.Add(column)
            Next
            For i As Integer = 0 To DataGridView1.Rows.Count - 1
                ' Cells(0) is the Use checkbox; unchecked rows are left out of the layer.
                If DataGridView1.Rows(i).Cells(0).Value = True Then
                    Dim row As DataRow = dtExport.NewRow
                    For j As Integer = 0 To DataGridView1.Columns.Count - 1
                        row(j) = DataGridView1.Rows(i).Cells(j).Value
                    Next
                    dtExport.Rows.Add(row)
                End If
            Next
        End If

        If dtExport.Rows.Count > 0 Then
            'Definuji a tvořím shapefile
            Dim strDates As String = ""
            ' Builds a comma-separated list of the checked dates as yyyy-MM-dd for the file name.
            ' Two checked dates give "first,second" once the trailing comma is cut.
            For Each lvs As ListViewItem In Me.lvDatum.CheckedItems
                strDates += Format(CDate(lvs.Text), "yyyy-MM-dd") & ","
            Next
            If strDates <> "" Then strDates = Strings.Left(strDates, Len(strDates) - 1)


            ' The shapefile is created with a ShapeID field as its first field and no file name,
            ' so it is built in memory. Because of that first field, field index c below lines up
            ' with dtExport column c; column 0, the Use flag, is not exported.
            Dim myShapefile As New MapWinGIS.Shapefile
            myShapefile.CreateNewWithShapeID("", MapWinGIS.ShpfileType.SHP_POINT)
            myShapefile.StartEditingShapes(True)
            Dim bMW As Boolean
            Dim fieldType As MapWinGIS.FieldType

            ' Select Case True takes the first branch whose test holds. Double columns become
            ' double fields, and Int16, Int32 and Int64 columns (type names starting with
            ' System.Int) become integer fields. Every other type, including the text returned by
            ' the first-value and last-value aggregations and DateTime, becomes a string field.
            ' Each field gets precision 6 and width 10.
            For i As Integer = 1 To dtExport.Columns.Count - 1
                bMW = True
                Select Case bMW
                    Case dtExport.Columns(i).DataType.ToString().ToLower() = "system.double"
                        fieldType = MapWinGIS.FieldType.DOUBLE_FIELD
                    Case dtExport.Columns(i).DataType.ToString().ToLower() Like "system.int*"
                        fieldType = MapWinGIS.FieldType.INTEGER_FIELD
                    Case Else
                        fieldType = MapWinGIS.FieldType.STRING_FIELD
                End Select
                myShapefile.EditAddField(dtExport.Columns(i).ColumnName, fieldType, 6, 10)
            Next

            ' Reads the projection settings of the current area. Without an OptionalSTR the
            ' coordinates are written unchanged and tagged with the area's Proj code. With a proj4
            ' string, each point is transformed from it to the Proj2Conv code, and projbase
            ' switches to that code so the file is tagged with the target system.
            Dim dr() As DataRow = dtAreaEPSG.Select("Area = '" & sLocalAreaName & "'")
            Dim optionalstr As String = ""

            If Not IsDBNull(dr(0)("OptionalSTR")) Then optionalstr = dr(0)("OptionalSTR")
            'DB byla dříve původně navržena tak, že se z nastavení většinou bere pouze jedna proj, kde-kolv druhá a kde-kdo nemá ani tu první. Zároveň nemají pak ani EPSG. K tomu se nam hodi optionalstr
            Dim projbase As Integer = dr(0)("Proj") 'S tímto signalizuji, že z této DB beru data, snad vždy 4326

            ' Creates one point shape per exported row, with shape index equal to row index j, and
            ' fills its attribute cells right after inserting it.
            For j As Integer = 0 To dtExport.Rows.Count - 1
                Dim point As New MapWinGIS.Point
                Dim myshape As MapWinGIS.Shape
                If optionalstr = "" Then
                    point.x = dtExport.Rows(j)("X")
                    point.y = dtExport.Rows(j)("Y")
                    ' The key is the object name, taken from the column that CreateTable renamed
                    ' to the localized myObject text.
                    point.Key = dtExport.Rows(j)(LocRM.GetString("myObject"))
                Else
                    Dim bdconv As Integer = -999
                    ' bdconv stays -999 when Proj2Conv is null.
                    If Not IsDBNull(dr(0)("Proj2Conv")) Then bdconv = dr(0)("Proj2Conv") 'v dr(0)("Proj2Conv") mám proj. do které chci převádět data, v bdproj je ta původní

                    Dim source As New MapWinGIS.GeoProjection
                    source.ImportFromProj4(optionalstr)
                    Dim target As New MapWinGIS.GeoProjection
                    target.ImportFromEPSG(bdconv)

                    ' Each row builds its own source and target projections and starts and stops
                    ' the transformation around a single point. Transform updates x and y in
                    ' place.
                    source.StartTransform(target)
                    Dim x As Double = dtExport.Rows(j)("X")
                    Dim y As Double = dtExport.Rows(j)("Y")
                    source.Transform(x, y)
                    source.StopTransform()
                    point.x = x
                    point.y = y
                    point.Key = dtExport.Rows(j)(LocRM.GetString("myObject"))
                    projbase = bdconv
                End If

                myshape = New MapWinGIS.Shape
                myshape.Create(ShpfileType.SHP_POINT)
                myshape.InsertPoint(point, 0)


                myShapefile.EditInsertShape(myshape, j)
                For c As Integer = 1 To dtExport.Columns.Count - 1
                    ' Null attribute values are written as 0 into numeric fields and as an empty
                    ' string into other fields.
                    If IsDBNull(dtExport.Rows(j)(c)) Then
                        If dtExport.Columns(c).DataType.ToString().ToLower() = "system.double" Or dtExport.Columns(c).DataType.ToString().ToLower() Like "system.int*" Then
                            myShapefile.EditCellValue(c, j, 0)
                        Else
                            myShapefile.EditCellValue(c, j, "")
                        End If
                    Else
                        myShapefile.EditCellValue(c, j, dtExport.Rows(j)(c))
                    End If
                Next
            Next


            'projekce
            Dim projOUT As New MapWinGIS.GeoProjection
            ' Tags the built shapefile with projbase so that Reproject knows the source system.
            ' Reproject returns a new shapefile in EPSG 3857 (Web Mercator) and the number of
            ' reprojected shapes in reprojectedCount; only that copy is saved.
            Call projOUT.ImportFromEPSG(projbase)
            myShapefile.GeoProjection = projOUT
            'projekce pro mapwindow
            Dim proj3857 As New GeoProjection
            proj3857.ImportFromEPSG(3857)
            Dim reprojectedCount As Integer
            Dim myMWinshapefile As MapWinGIS.Shapefile = myShapefile.Reproject(proj3857, reprojectedCount)


            'Uložení shapefile
            Me.SaveFileDialog1.Filter = "Shapefile (*.shp)|*.shp"
            ' strShapeName first proposes "parameter, dates, area" as the file name. After saving,
            ' it holds the full path of the written .shp in both branches.
            strShapeName = Me.lvParametr.SelectedItems(0).SubItems(1).Text & ", " & strDates & ", " & sLocalAreaName
            Me.SaveFileDialog1.FileName = strShapeName & ".shp"

            If Me.SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                myMWinshapefile.SaveAs(Me.SaveFileDialog1.FileName)
                ' The .prj file is written next to the .shp with the same base name and describes
                ' EPSG 3857, the system of the saved copy.
                proj3857.WriteToFile(System.IO.Path.Combine(Path.GetDirectoryName(Me.SaveFileDialog1.FileName), Path.GetFileNameWithoutExtension(Me.SaveFileDialog1.FileName) & ".prj"))
                strShapeName = Me.SaveFileDialog1.FileName
            Else
                ' Cancelling the dialog still saves the layer, under the proposed name in
                ' sAppLocalTemp.
                strShapeName = sAppLocalTemp & "\" & strShapeName & ".shp"
                myMWinshapefile.SaveAs(strShapeName)
                proj3857.WriteToFile(System.IO.Path.Combine(Path.GetDirectoryName(strShapeName), Path.GetFileNameWithoutExtension(strShapeName) & ".prj"))
            End If
            myShapefile.Close()
            myMWinshapefile.Close()
            ' Both save paths end here with DialogResult OK.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            MsgBox(LocRM.GetString("sMsg1_fData4Grid"), vbExclamation, LocRM.GetString("sLbl1_fData4Grid"))
        End If
    End Sub
    Private Sub tsmiSelectAll_Click(sender As Object, e As EventArgs) Handles tsmiSelectAll.Click
        DataGridView1.SelectAll()
    End Sub

    Private Sub tsmiCopyHead_Click(sender As Object, e As EventArgs) Handles tsmiCopyHead.Click
        ' set copy with headers mode
        DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        ' get content in cliboard
        Dim myDataObject As DataObject = DataGridView1.GetClipboardContent()
        ' copy it in the clippboard
        If myDataObject IsNot Nothing Then Clipboard.SetDataObject(myDataObject, True)
    End Sub

    Private Sub tsmiCopyNoHead_Click(sender As Object, e As EventArgs) Handles tsmiCopyNoHead.Click
        ' set copy without headers mode
        DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        ' get content in cliboard
        Dim myDataObject As DataObject = DataGridView1.GetClipboardContent()
        ' copy it in the clippboard
        If myDataObject IsNot Nothing Then Clipboard.SetDataObject(myDataObject, True)
    End Sub

    Private Sub btClose_Click(sender As Object, e As EventArgs) Handles btClose.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    'Funkce
    Private Function EscapeLikeValue(sValue As String) As String
        ' Escapes text for a DataTable LIKE expression. The characters [, ], % and * are wrapped
        ' in brackets so they match literally, and a single quote is doubled because the value
        ' sits inside quotes. For example, a%b'c becomes a[%]b''c.
        Dim sb As New System.Text.StringBuilder
        For Each ch As Char In sValue
            Select Case ch
                Case "["c, "]"c, "%"c, "*"c
                    sb.Append("[").Append(ch).Append("]")
                Case "'"c
                    sb.Append("''")
                Case Else
                    sb.Append(ch)
            End Select
        Next
        Return sb.ToString()
    End Function
    ''' <summary>
    ''' Loads the areas visible to the current user from a view named with UserName, joined to the
    ''' epsg and esri tables on the Proj code. GROUP BY over all selected columns collapses
    ''' duplicate rows, and each area name is added to cbArea in query order.
    ''' </summary>
    Private Sub ReadArea()
        'Načtení oblastí
        Dim zacatSQL As String ' uvozovky, ridici cast, ...
        zacatSQL = "SELECT Area, Lang, Proj, OptionalSTR, Proj2Conv, epsg.EPSG AS epsgE, epsg.Descript AS epsgD, esri.EPSG AS esriE, esri.Descript AS esriD 
                FROM `vUser_areas_" & UserName &
                "` LEFT JOIN epsg ON `vUser_areas_" & UserName & "`.Proj = epsg.EPSG LEFT JOIN esri ON `vUser_areas_" & UserName & "`.Proj = esri.EPSG 
                GROUP BY Area, Lang, Proj, OptionalSTR, Proj2Conv, epsgE, epsgD, esriE, esriD;"

        Dim planOblasti As MySqlDataAdapter = New MySqlDataAdapter(zacatSQL, conn) 'querry
        dtAreaEPSG = New DataTable
        dtAreaEPSG.Clear()
        planOblasti.Fill(dtAreaEPSG)
        For it = 0 To dtAreaEPSG.Rows.Count - 1
            Me.cbArea.Items.Add(dtAreaEPSG.Rows(it)("Area").ToString())
        Next
    End Sub
    ''' <summary>
    ''' Fills dtParametry on one of two paths. The first asks the user's sample view for the
    ''' distinct parameter and material pairs in the area, limited by a MySQL execution-time hint of
    ''' iConnectionTimeout seconds written in milliseconds (30 gives 30000). If that fill throws for
    ''' any reason, the second path takes every parameter of the language tables crossed with every
    ''' material except Geology. The list can then show parameters that have no data in the area.
    ''' </summary>
    Private Sub ReadPar()
        Dim drs() As DataRow
        Dim zacatSQL As String ' uvozovky, ridici cast, ...
        Dim AreaSQL As String ' restrikce oblasti
        Dim filtrSQL As String
        Dim litem As New ListViewItem
        Dim imLSmall As New ImageList ' images
        Dim imLLarge As New ImageList ' images

        AreaSQL = " AND `vSampleValue_" & UserName & "`.Area='" & sLocalAreaName & "'"

        zacatSQL = "SELECT OrderParam_" & sLocalLang & ".Ord, Parameter_" & sLocalLang & ".PID, Parameter_" & sLocalLang & ".Param_name, Parameter_" & sLocalLang & ".Param_orig, Parameter_" & sLocalLang & ".Unit_water, Parameter_" & sLocalLang & ".Unit_air, Parameter_" & sLocalLang & ".Unit_soil" &
            " FROM `vSampleValue_" & UserName & "` INNER JOIN Objects_pnts ON `vSampleValue_" & UserName & "`.Object = Objects_pnts.Short_name" &
            " INNER JOIN Parameter_" & sLocalLang & " ON `vSampleValue_" & UserName & "`.Parameter = Parameter_" & sLocalLang & ".Param_name" &
            " INNER JOIN OrderParam_" & sLocalLang & " ON Parameter_" & sLocalLang & ".PID = OrderParam_" & sLocalLang & ".PID" &
            " WHERE `vSampleValue_" & UserName & "`.ValPar Is Not Null " & AreaSQL & "GROUP BY OrderParam_" & sLocalLang & ".Ord, Parameter_" & sLocalLang & ".PID, Parameter_" & sLocalLang & ".Param_name, Parameter_" & sLocalLang & ".Param_orig, Parameter_" & sLocalLang & ".Unit_water, Parameter_" & sLocalLang & ".Unit_air, Parameter_" & sLocalLang & ".Unit_soil" &
            " ORDER BY OrderParam_" & sLocalLang & ".Ord;"
        'original
        zacatSQL = "SELECT /*+ MAX_EXECUTION_TIME(" & iConnectionTimeout * 1000 & ") */ DISTINCT Parameter AS Param_name, Material FROM `vSampleValue_" & UserName & "` WHERE `vSampleValue_" & UserName & "`.Area = @area;"

        dtParametry = New DataTable
        dtParametry.Clear()
        Dim querryPar As MySqlDataAdapter = New MySqlDataAdapter(zacatSQL, conn) 'querry
        querryPar.SelectCommand.Parameters.AddWithValue("@area", sLocalAreaName)
        Dim bTimeout As Boolean = False
        Try
            querryPar.Fill(dtParametry)
        Catch ex As Exception
            bTimeout = True
        End Try
        If bTimeout Then
            ' The comma join between Material and Parameter_ pairs every material row with every
            ' parameter. The selected columns already come in the layout the other branch builds
            ' by hand.
            zacatSQL = "SELECT OrderParam_" & sLocalLang & ".Ord, Parameter_" & sLocalLang & ".PID, Parameter_" & sLocalLang & ".Param_name, Parameter_" & sLocalLang & ".Param_orig, Parameter_" & sLocalLang & ".Unit_water, Parameter_" & sLocalLang & ".Unit_air, Parameter_" & sLocalLang & ".Unit_soil, Material" &
                " FROM Material, Parameter_" & sLocalLang &
                " INNER JOIN OrderParam_" & sLocalLang & " ON Parameter_" & sLocalLang & ".PID = OrderParam_" & sLocalLang & ".PID" &
                " WHERE Not Material.Material = 'Geology'" &
                " ORDER BY OrderParam_" & sLocalLang & ".Ord;"
            querryPar = New MySqlDataAdapter(zacatSQL, conn) 'querry
            dtParametry = New DataTable
            dtParametry.Clear()
            querryPar.Fill(dtParametry)
        Else
            Dim dc As System.Data.DataColumn

            ' The first query returns only Param_name and Material, so the missing columns are
            ' added and moved into the fallback's layout. Inserting Ord at 0 and PID at 1 gives
            ' Ord, PID, Param_name, Material. Appending four columns gives Ord, PID, Param_name,
            ' Material, Param_orig, Unit_water, Unit_air, Unit_soil. Moving Material last leaves
            ' Unit_water, Unit_air and Unit_soil at positions 4, 5 and 6.
            Dim empcode As System.Data.DataColumn = dtParametry.Columns.Add("Ord", System.Type.GetType("System.Double")) 'vlozeni sloupce
            empcode.SetOrdinal(0)
            Dim dESC As System.Data.DataColumn = dtParametry.Columns.Add("PID", System.Type.GetType("System.Double"))
            dESC.SetOrdinal(1)
            dc = dtParametry.Columns.Add("Param_orig", System.Type.GetType("System.String"))
            dc = dtParametry.Columns.Add("Unit_water", System.Type.GetType("System.String"))
            dc = dtParametry.Columns.Add("Unit_air", System.Type.GetType("System.String"))
            dc = dtParametry.Columns.Add("Unit_soil", System.Type.GetType("System.String"))
            dtParametry.Columns("Material").SetOrdinal(dtParametry.Columns.Count - 1)

            ' Reads the full catalogue of the language's parameters with their order; it is used
            ' only to fill in the added columns.
            zacatSQL = "SELECT OrderParam_" & sLocalLang & ".Ord, Parameter_" & sLocalLang & ".PID, Parameter_" & sLocalLang & ".Param_name, Parameter_" & sLocalLang & ".Param_orig, Parameter_" & sLocalLang & ".Unit_water, Parameter_" & sLocalLang & ".Unit_air, Parameter_" & sLocalLang & ".Unit_soil" &
            " FROM Parameter_" & sLocalLang &
            " INNER JOIN OrderParam_" & sLocalLang & " ON Parameter_" & sLocalLang & ".PID = OrderParam_" & sLocalLang & ".PID" &
            " ORDER BY OrderParam_" & sLocalLang & ".Ord;"


            'NACTENI PARAMETRU
            Dim dtpa As New DataTable
            querryPar = New MySqlDataAdapter(zacatSQL, conn) 'querry
            dtpa.Clear()
            querryPar.Fill(dtpa)

            ' Each parameter row is matched by name in the catalogue, with quotes doubled for the
            ' Select expression. Only non-null catalogue values are copied, so a parameter missing
            ' from the catalogue keeps null Ord, PID and units and shows an empty PID cell in the
            ' list.
            For i As Integer = 0 To Me.dtParametry.Rows.Count - 1
                filtrSQL = "Param_name = " & "'" & Me.dtParametry.Rows(i)("Param_name").ToString().Replace("'", "''") & "'"
                drs = dtpa.Select(filtrSQL)
                If drs.Count > 0 Then
                    If Not IsDBNull(drs(0)("Ord")) Then Me.dtParametry.Rows(i)("Ord") = drs(0)("Ord")
                    If Not IsDBNull(drs(0)("PID")) Then Me.dtParametry.Rows(i)("PID") = drs(0)("PID")
                    If Not IsDBNull(drs(0)("Param_orig")) Then Me.dtParametry.Rows(i)("Param_orig") = drs(0)("Param_orig")
                    If Not IsDBNull(drs(0)("Unit_water")) Then Me.dtParametry.Rows(i)("Unit_water") = drs(0)("Unit_water")
                    If Not IsDBNull(drs(0)("Unit_air")) Then Me.dtParametry.Rows(i)("Unit_air") = drs(0)("Unit_air")
                    If Not IsDBNull(drs(0)("Unit_soil")) Then Me.dtParametry.Rows(i)("Unit_soil") = drs(0)("Unit_soil")
                End If
            Next
        End If 'Konec načtení parametrů
    End Sub
    ''' <summary>
    ''' Draws lvParametr for one material from the given table, sorted by Ord, with columns PID,
    ''' parameter name and the unit that fits the material. The material's MID from the Material
    ''' table picks the unit column by position: 1 for Unit_water (4), 2 for Unit_air (5), 3 for
    ''' Unit_soil (6). Any other MID leaves the unit cell empty. Row 0 of the Material result is
    ''' read for every item, so the material needs a row there whenever drs is non-empty.
    ''' </summary>
    Private Sub PrintListView(sMatrice As String, dtInput As DataTable)
        Dim drs() As DataRow = dtInput.Select("Material = '" & sMatrice & "'", "Ord ASC")

        ' The list is cleared and rebuilt on every call. At the end, checkboxes are switched off
        ' and multi-select is disabled, so exactly one parameter can be selected, which the
        ' handlers read as SelectedItems(0).
        Me.lvParametr.Clear()
        Me.lvParametr.View = View.Details
        Me.lvParametr.LabelEdit = False
        Me.lvParametr.AllowColumnReorder = True
        Me.lvParametr.CheckBoxes = True
        Me.lvParametr.FullRowSelect = True
        Me.lvParametr.GridLines = True
        Me.lvParametr.Columns.Add("PID", 65, HorizontalAlignment.Left)
        Me.lvParametr.Columns.Add(LocRM.GetString("sLbl1_fBHinfo"), 150, HorizontalAlignment.Left)
        Me.lvParametr.Columns.Add(LocRM.GetString("Unit") & " " & LocRM.GetString(sMatrice), 100, HorizontalAlignment.Left)
        Dim dtM As New DataTable
        Dim bStrSQL As String = "SELECT * FROM Material WHERE Material=@material;"
        Dim querry As MySqlDataAdapter = New MySqlDataAdapter(bStrSQL, conn) 'querry
        querry.SelectCommand.Parameters.AddWithValue("@material", sMatrice)
        dtM.Clear()
        querry.Fill(dtM)

        For A As Integer = 0 To drs.GetUpperBound(0)
            Dim litem1 As New ListViewItem(drs(A)("PID").ToString())
            Dim lvsi As New ListViewItem.ListViewSubItem
            lvsi.Text = drs(A)("Param_name")
            litem1.SubItems.Add(lvsi)
            lvsi = New ListViewItem.ListViewSubItem
            Select Case dtM.Rows(0)("MID").ToString()
                Case "1"
                    lvsi.Text = drs(A)(4).ToString
                Case "2"
                    lvsi.Text = drs(A)(5).ToString
                Case "3"
                    lvsi.Text = drs(A)(6).ToString
            End Select
            litem1.SubItems.Add(lvsi)
            Me.lvParametr.Items.AddRange(New ListViewItem() {litem1})
        Next
        ' Setup Image Lists
        Dim imLSmall As New ImageList
        Dim imLLarge As New ImageList
        Me.lvParametr.SmallImageList = imLSmall
        Me.lvParametr.LargeImageList = imLLarge

        ' Add checkboxes to list
        Me.lvParametr.CheckBoxes = False

        ' Add MultiSelect
        Me.lvParametr.MultiSelect = False
    End Sub

    ''' <summary>
    ''' Queries the sampling dates for one parameter and material and fills dtDates and lvDatum. The
    ''' SQL depends on two check boxes. Ignoring hours groups by day (DATE_FORMAT to
    ''' year-month-day), otherwise by the full timestamp. The date box adds the range from dtpFrom
    ''' to the end of the dtpTo day. Only samples with a value at objects with latitude and
    ''' longitude count.
    ''' </summary>
    Private Sub ReadDate(sParameter As String, sMaterial As String)
        Dim myDataT As MySqlDataAdapter ' query
        Dim sqlSTR As String 'zapis sql
        Dim AreaSQL As String

        Dim imLSmall As New ImageList ' images
        Dim imLLarge As New ImageList ' images
        Dim litem As New ListViewItem

        If sLocalAreaName = "" Then
            AreaSQL = ""
        Else
            AreaSQL = " AND `vSampleValue_" & UserName & "`.Area=@area "
        End If

        If Me.chbIgnoreHours.Checked = True Then
            If Me.chbDate.Checked Then
                ' ObjCount counts distinct object names joined by "_" to the depth when a depth is
                ' set. For instance, object B1 at depths 1 and 2 plus B2 without a depth gives the
                ' keys B1_1, B1_2 and B2, so the count is 3.
                sqlSTR = "SELECT Parameter, DATE_FORMAT(myDate, '%Y-%m-%d') AS my_Date, Count(DISTINCT CONCAT(Object, IF(`vSampleValue_" & UserName & "`.Depth is null, '', CONCAT('_', `vSampleValue_" & UserName & "`.Depth)))) As ObjCount" &
                    " FROM `vSampleValue_" & UserName & "`" &
                    " INNER JOIN Objects_pnts ON `vSampleValue_" & UserName & "`.OID = Objects_pnts.OID" &
                    " WHERE `vSampleValue_" & UserName & "`.ValPar Is Not Null AND `vSampleValue_" & UserName & "`.Material=@material AND Parameter=@parameter AND Objects_pnts.Lat_dec IS NOT NULL AND Objects_pnts.Lon_dec IS NOT NULL " & AreaSQL & " AND (`vSampleValue_" & UserName & "`.myDate >= @dateFrom AND `vSampleValue_" & UserName & "`.myDate <= @dateTo) GROUP BY Parameter, my_Date ORDER BY my_Date;"
            Else
                sqlSTR = "SELECT Parameter, DATE_FORMAT(myDate, '%Y-%m-%d') AS my_Date, Count(DISTINCT CONCAT(Object, IF(`vSampleValue_" & UserName & "`.Depth is null, '', CONCAT('_', `vSampleValue_" & UserName & "`.Depth)))) As ObjCount" &
                    " FROM `vSampleValue_" & UserName & "`" &
                    " INNER JOIN Objects_pnts ON `vSampleValue_" & UserName & "`.OID = Objects_pnts.OID" &
                    " WHERE `vSampleValue_" & UserName & "`.ValPar Is Not Null AND `vSampleValue_" & UserName & "`.Material=@material AND Parameter=@parameter AND Objects_pnts.Lat_dec IS NOT NULL AND Objects_pnts.Lon_dec IS NOT NULL " & AreaSQL & "GROUP BY Parameter, my_Date ORDER BY my_Date;"
            End If
        Else
            If Me.chbDate.Checked Then
                sqlSTR = "SELECT Parameter, DATE_FORMAT(myDate, '%Y-%m-%d %H:%i:%s') AS my_Date, Count(DISTINCT CONCAT(Object, IF(`vSampleValue_" & UserName & "`.Depth is null, '', CONCAT('_', `vSampleValue_" & UserName & "`.Depth)))) As ObjCount" &
                " FROM `vSampleValue_" & UserName & "`" &
                " INNER JOIN Objects_pnts ON `vSampleValue_" & UserName & "`.OID = Objects_pnts.OID" &
                " WHERE `vSampleValue_" & UserName & "`.ValPar Is Not Null AND `vSampleValue_" & UserName & "`.Material=@material AND Parameter=@parameter AND Objects_pnts.Lat_dec IS NOT NULL AND Objects_pnts.Lon_dec IS NOT NULL " & AreaSQL & " AND (`vSampleValue_" & UserName & "`.myDate >= @dateFrom AND `vSampleValue_" & UserName & "`.myDate <= @dateTo) GROUP BY Parameter, my_Date ORDER BY my_Date;"
            Else
                sqlSTR = "SELECT Parameter, DATE_FORMAT(myDate, '%Y-%m-%d %H:%i:%s') AS my_Date, Count(DISTINCT CONCAT(Object, IF(`vSampleValue_" & UserName & "`.Depth is null, '', CONCAT('_', `vSampleValue_" & UserName & "`.Depth)))) As ObjCount" &
                    " FROM `vSampleValue_" & UserName & "`" &
                    " INNER JOIN Objects_pnts ON `vSampleValue_" & UserName & "`.OID = Objects_pnts.OID" &
                    " WHERE `vSampleValue_" & UserName & "`.ValPar Is Not Null AND `vSampleValue_" & UserName & "`.Material=@material AND Parameter=@parameter AND Objects_pnts.Lat_dec IS NOT NULL AND Objects_pnts.Lon_dec IS NOT NULL " & AreaSQL & "GROUP BY Parameter, my_Date ORDER BY my_Date;"
            End If
        End If

        myDataT = New MySqlDataAdapter(sqlSTR, conn)
        myDataT.SelectCommand.Parameters.AddWithValue("@area", sLocalAreaName)
        myDataT.SelectCommand.Parameters.AddWithValue("@material", sMaterial)
        myDataT.SelectCommand.Parameters.AddWithValue("@parameter", sParameter)
        myDataT.SelectCommand.Parameters.AddWithValue("@dateFrom", Format(Me.dtpFrom.Value, "yyyy-MM-dd"))
        ' Appending 23:59:59 includes the whole last day, while the bare start date compares as
        ' midnight of the first day.
        myDataT.SelectCommand.Parameters.AddWithValue("@dateTo", Format(Me.dtpTo.Value, "yyyy-MM-dd") & " 23:59:59")
        dtDates = New DataTable

        dtDates.Clear()

        ' If the query fails, the user gets a message that mentions the ignore-hours option and
        ' lvDatum is left as it was, although dtDates is already a new, empty table.
        Try
            myDataT.Fill(dtDates)
        Catch ex As Exception
            MsgBox(LocRM.GetString("sMsg2_fData4Grid") & " '" & LocRM.GetString("sLbl58_fBHinfo") & "'.", vbExclamation, LocRM.GetString("sLbl1_fData4Grid"))
            Exit Sub
        End Try

        Me.lvDatum.Enabled = True
        Me.lvDatum.Clear()
        Me.lvDatum.View = View.Details
        Me.lvDatum.LabelEdit = False
        Me.lvDatum.AllowColumnReorder = True
        Me.lvDatum.CheckBoxes = True
        Me.lvDatum.FullRowSelect = True
        Me.lvDatum.GridLines = True
        Me.lvDatum.Columns.Add(LocRM.GetString("myDate"), 150, HorizontalAlignment.Left)
        Me.lvDatum.Columns.Add(LocRM.GetString("sMsg23_fBHinfo"), 200, HorizontalAlignment.Left)

        bIgnoreItemChecked = True

        ' Applies the same "only multiple" threshold as the filter handlers, row by row, comparing
        ' ObjCount numerically with the NumericUpDown value.
        For A As Integer = 0 To dtDates.Rows.Count - 1
            If Me.chbOnlyMultiple.Checked Then
                If dtDates.Rows(A)("ObjCount") >= Me.nudRecords.Value Then
                    litem = New ListViewItem(Format(CDate(dtDates.Rows(A)("my_Date")), CultureInfo.CurrentCulture.DateTimeFormat.SortableDateTimePattern.ToString()), 0)
                    Dim lvsi As New ListViewItem.ListViewSubItem
                    lvsi.Text = dtDates.Rows(A)("ObjCount")
                    litem.SubItems.Add(lvsi)
                    Me.lvDatum.Items.Add(litem)
                End If
            Else
                litem = New ListViewItem(Format(CDate(dtDates.Rows(A)("my_Date")), CultureInfo.CurrentCulture.DateTimeFormat.SortableDateTimePattern.ToString()), 0)
                Dim lvsi As New ListViewItem.ListViewSubItem
                lvsi.Text = dtDates.Rows(A)("ObjCount")
                litem.SubItems.Add(lvsi)
                Me.lvDatum.Items.Add(litem)
            End If
        Next
        ' Setup Image Lists
        Me.lvDatum.SmallImageList = imLSmall
        Me.lvDatum.LargeImageList = imLLarge
        ' Add checkboxes to list
        Me.lvDatum.CheckBoxes = True
        ' Add MultiSelect
        Me.lvDatum.MultiSelect = True
        bIgnoreItemChecked = False

    End Sub

    ''' <summary>
    ''' Checks, in this order, that a parameter is selected, that at least one date is checked and,
    ''' for two or more dates, that an aggregation is chosen. It shows the matching message and
    ''' returns False at the first failure. A single date passes without an aggregation, and
    ''' CreateTable asks for one later if needed.
    ''' </summary>
    Private Function Kontrola() As Boolean
        If Me.lvParametr.SelectedItems.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg5_fBHinfo"), vbExclamation, LocRM.GetString("sLbl1_fData4Grid"))
            Kontrola = False
        Else
            If Me.lvDatum.CheckedItems.Count = 0 Then
                MsgBox(LocRM.GetString("sMsg24_fBHinfo"), vbExclamation, LocRM.GetString("sLbl1_fData4Grid"))
                Kontrola = False
            Else
                If Me.lvDatum.CheckedItems.Count > 1 And IsNothing(Me.cbAggregate.SelectedItem) Then
                    MsgBox(LocRM.GetString("sMsg25_fBHinfo"), vbExclamation, LocRM.GetString("sLbl1_fData4Grid"))
                    Kontrola = False
                Else
                    Kontrola = True
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Builds the value table for the selected parameter, material, area and checked dates. With
    ''' one date the rows are single samples with a constant count of 1. With several dates they are
    ''' grouped per object, coordinates, depth and type and reduced by the chosen aggregation.
    ''' Columns are then renamed for display and a Use flag is added. Returns Nothing when the user
    ''' cancels the aggregation choice.
    ''' </summary>
    Private Function CreateTable() As DataTable
        Dim dtTable As New DataTable
        Dim myDataT As MySqlDataAdapter ' query
        Dim sqlSTR As String 'zapis sql
        Dim AreaSQL As String
        If sLocalAreaName = "" Then
            AreaSQL = ""
        Else
            AreaSQL = " AND `vSampleValue_" & UserName & "`.Area=@area "
        End If
        Dim sPar As String = Me.lvParametr.SelectedItems(0).SubItems(1).Text
        Dim sMatrice As String = Me.cbMatrice.GetItemText(Me.cbMatrice.SelectedItem)

        Dim sFilter As String
        ' The localized count label is used directly as a column alias in every query below.
        Dim sPoc As String = LocRM.GetString("sLbl2_fData4Grid")
        If Me.lvDatum.CheckedItems.Count = 1 Then
            If Me.chbIgnoreHours.Checked = True Then
                ' When hours are ignored, the single date becomes a range from midnight to
                ' 23:59:59 of that day, so every sample taken that day matches.
                sFilter = "(myDate >= '" & Format(CDate(Me.lvDatum.CheckedItems(0).Text), "yyyy-MM-dd") & " 0:00:00" & "' AND myDate <= '" & Format(CDate(Me.lvDatum.CheckedItems(0).Text), "yyyy-MM-dd") & " 23:59:59" & "')"
                ' The unit column name is built from the material in lower case, so it resolves to
                ' Unit_water, Unit_air or Unit_soil only when the material name matches one of
                ' those suffixes. The parameter text reads "name (unit)", or "name (-)" when the
                ' unit is null.
                sqlSTR = "SELECT `vSampleValue_" & UserName & "`.Object, Lat_dec, Lon_dec, `vSampleValue_" & UserName & "`.Depth, myDate, myType, CONCAT(Parameter_" & sLocalLang & ".Param_name, ' (', if(Parameter_" & sLocalLang & ".Unit_" & sMatrice.ToLower & " is null, '-', Parameter_" & sLocalLang & ".Unit_" & sMatrice.ToLower & "), ')') AS Parameter, Operator, ValPar, 1 AS " & sPoc &
                    " FROM `vSampleValue_" & UserName & "` INNER JOIN Objects_pnts ON `vSampleValue_" & UserName & "`.OID = Objects_pnts.OID INNER JOIN Parameter_" & sLocalLang & " ON `vSampleValue_" & UserName & "`.Parameter = Parameter_" & sLocalLang & ".Param_name" &
                    " WHERE `vSampleValue_" & UserName & "`.ValPar IS NOT NULL AND `vSampleValue_" & UserName & "`.Parameter = @parameter AND " & sFilter & " AND Material = @material AND Objects_pnts.Lat_dec IS NOT NULL AND Objects_pnts.Lon_dec IS NOT NULL " & AreaSQL &
                    " ORDER BY myDate;"
            Else
                ' When hours are not ignored, the checked text is turned back into an exact
                ' timestamp and matched with equality.
                sFilter = Format(CDate(Me.lvDatum.CheckedItems(0).Text), "yyyy-MM-dd HH:mm:ss")
                sqlSTR = "SELECT `vSampleValue_" & UserName & "`.Object, Lat_dec, Lon_dec, `vSampleValue_" & UserName & "`.Depth, myDate, myType, CONCAT(Parameter_" & sLocalLang & ".Param_name, ' (', if(Parameter_" & sLocalLang & ".Unit_" & sMatrice.ToLower & " is null, '-', Parameter_" & sLocalLang & ".Unit_" & sMatrice.ToLower & "), ')') AS Parameter, Operator, ValPar, 1 AS " & sPoc &
                      " FROM `vSampleValue_" & UserName & "` INNER JOIN Objects_pnts ON `vSampleValue_" & UserName & "`.OID = Objects_pnts.OID INNER JOIN Parameter_" & sLocalLang & " ON `vSampleValue_" & UserName & "`.Parameter = Parameter_" & sLocalLang & ".Param_name" &
                      " WHERE `vSampleValue_" & UserName & "`.ValPar IS NOT NULL AND `vSampleValue_" & UserName & "`.Parameter = @parameter AND myDate = '" & sFilter & "' AND Material = @material AND Objects_pnts.Lat_dec IS NOT NULL AND Objects_pnts.Lon_dec IS NOT NULL " & AreaSQL &
                      " ORDER BY myDate;"
            End If
        Else
            If Me.chbIgnoreHours.Checked = True Then
                sFilter = "("
                For Each lvs As ListViewItem In Me.lvDatum.CheckedItems
                    sFilter += "(myDate >= '" & Format(CDate(lvs.Text), "yyyy-MM-dd") & " 0:00:00" & "' AND myDate <= '" & Format(CDate(lvs.Text), "yyyy-MM-dd") & " 23:59:59" & "') OR "
                Next
                ' Each checked day adds a range followed by " OR ", and cutting the last four
                ' characters removes the final separator. Two days give ((range one) OR (range
                ' two)).
                sFilter = Strings.Left(sFilter, Len(sFilter) - 4) & ")"
            Else
                sFilter = "myDate In ("
                For Each lvs As ListViewItem In Me.lvDatum.CheckedItems
                    sFilter += "'" & Format(CDate(lvs.Text), "yyyy-MM-dd HH:mm:ss") & "',"
                Next
                ' Exact timestamps go into an IN list, and the last comma is removed before the
                ' closing parenthesis.
                sFilter = Strings.Left(sFilter, Len(sFilter) - 1) & ")"
            End If

            Dim sDates As String = ""
            Dim sOperators As String = ""
            Dim sValPar As String = ""
            ' Indices 0 to 2 take the minimum, average or maximum of ValPar and list every
            ' distinct date and operator. Indices 3 and 4 order each group's values by date,
            ' ascending or descending, concatenate them and keep the part before the first comma,
            ' which is the earliest or latest sample. Those two return text, because the values
            ' are cast to CHAR.
            Select Case Me.cbAggregate.SelectedIndex
                Case 0
                    sDates = "Group_concat(Distinct myDate) As Dates"
                    sOperators = "Group_concat(Distinct Operator) As Operators"
                    sValPar = "Min(ValPar) As MinOfValPar"
                Case 1
                    sDates = "Group_concat(Distinct myDate) As Dates"
                    sOperators = "Group_concat(Distinct Operator) As Operators"
                    sValPar = "Avg(ValPar) As AvgOfValPar"
                Case 2
                    sDates = "Group_concat(Distinct myDate) As Dates"
                    sOperators = "Group_concat(Distinct Operator) As Operators"
                    sValPar = "Max(ValPar) As MaxOfValPar"
                Case 3
                    sDates = "SUBSTRING_INDEX(GROUP_CONCAT(CAST(myDate AS CHAR) ORDER BY myDate),',',1) As Dates"
                    sOperators = "SUBSTRING_INDEX(GROUP_CONCAT(CAST(Operator AS CHAR) ORDER BY myDate),',',1) As Operators"
                    sValPar = "SUBSTRING_INDEX(GROUP_CONCAT(CAST(ValPar AS CHAR) ORDER BY myDate),',',1) As FirstValPar"
                Case 4
                    sDates = "SUBSTRING_INDEX(GROUP_CONCAT(CAST(myDate AS CHAR) ORDER BY myDate Desc),',',1) As Dates"
                    sOperators = "SUBSTRING_INDEX(GROUP_CONCAT(CAST(Operator AS CHAR) ORDER BY myDate Desc),',',1) As Operators"
                    sValPar = "SUBSTRING_INDEX(GROUP_CONCAT(CAST(ValPar AS CHAR) ORDER BY myDate Desc),',',1) As LastValPar"
            End Select

            ' Count(Distinct ValPar) under the count alias gives the number of different values in
            ' each group, so two samples with the same value count once.
            sqlSTR = "SELECT `vSampleValue_" & UserName & "`.Object, Lat_dec, Lon_dec, `vSampleValue_" & UserName & "`.Depth, myType, " & sDates & ", CONCAT(Parameter_" & sLocalLang & ".Param_name, ' (', if(Parameter_" & sLocalLang & ".Unit_" & sMatrice.ToLower & " is null, '-', Parameter_" & sLocalLang & ".Unit_" & sMatrice.ToLower & "), ')') AS Parameter, " & sOperators & ", " & sValPar & ", Count(Distinct ValPar) AS " & sPoc &
                    " FROM `vSampleValue_" & UserName & "` INNER JOIN Objects_pnts ON `vSampleValue_" & UserName & "`.OID = Objects_pnts.OID INNER JOIN Parameter_" & sLocalLang & " ON `vSampleValue_" & UserName & "`.Parameter = Parameter_" & sLocalLang & ".Param_name" &
                    " WHERE `vSampleValue_" & UserName & "`.ValPar IS NOT NULL AND `vSampleValue_" & UserName & "`.Parameter = @parameter AND " & sFilter & " AND Material = @material AND Objects_pnts.Lat_dec IS NOT NULL AND Objects_pnts.Lon_dec IS NOT NULL " & AreaSQL &
                    "GROUP BY `vSampleValue_" & UserName & "`.Object, Lat_dec, Lon_dec, `vSampleValue_" & UserName & "`.Depth, myType, Parameter_" & sLocalLang & ".Param_name, Parameter_" & sLocalLang & ".Unit_" & sMatrice.ToLower & ";"
        End If
        myDataT = New MySqlDataAdapter(sqlSTR, conn)
        myDataT.SelectCommand.Parameters.AddWithValue("@parameter", sPar)
        myDataT.SelectCommand.Parameters.AddWithValue("@material", sMatrice)
        myDataT.SelectCommand.Parameters.AddWithValue("@area", sLocalAreaName)
        dtTable.Clear()
        myDataT.Fill(dtTable)
        ' With one checked date, getting more rows than that date's ObjCount means some object and
        ' depth was sampled more than once, for example several times in a day when hours are
        ' ignored. ObjCount 3 with 5 rows triggers this. The query is then repeated with grouping,
        ' after asking for an aggregation if none is chosen. The text count is converted for the
        ' comparison.
        If Me.lvDatum.CheckedItems.Count = 1 AndAlso dtTable.Rows.Count > Me.lvDatum.CheckedItems(0).SubItems(1).Text Then
            If IsNothing(Me.cbAggregate.SelectedItem) Then
                Dim SplitArray As String() = LocRM.GetString("sLbl18_fBHinfo").Split(New Char() {","c})
                ' The dialog offers the same list as cbAggregate, without its first entry, so
                ' assigning the chosen text by value selects the matching index.
                SplitArray = SplitArray.Where(Function(s) s <> SplitArray(0)).ToArray() 'Vynechám hodnotu bez agregace
                Dim fs As New fSelect(SplitArray, LocRM.GetString("sLbl7_fData4Grid"), False)
                If fs.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    Me.cbAggregate.SelectedItem = fs.SelectedItems.Rows(0)(1)
                Else
                    ' btMakeLayer stops when it receives Nothing, while btShowTable binds it and
                    ' so empties the grid.
                    Return Nothing
                End If
            End If 'Pokilal nekdo ty moje agregace nechat nacist zakazat, nebo hodit doprostred? tak uz je to vse byte pulka jak u facebooka

            Dim sDates As String = ""
            Dim sOperators As String = ""
            Dim sValPar As String = ""
            Select Case Me.cbAggregate.SelectedIndex
                Case 0
                    sDates = "Group_concat(Distinct myDate) As Dates"
                    sOperators = "Group_concat(Distinct Operator) As Operators"
                    sValPar = "Min(ValPar) As MinOfValPar"
                Case 1
                    sDates = "Group_concat(Distinct myDate) As Dates"
                    sOperators = "Group_concat(Distinct Operator) As Operators"
                    sValPar = "Avg(ValPar) As AvgOfValPar"
                Case 2
                    sDates = "Group_concat(Distinct myDate) As Dates"
                    sOperators = "Group_concat(Distinct Operator) As Operators"
                    sValPar = "Max(ValPar) As MaxOfValPar"
                Case 3
                    sDates = "SUBSTRING_INDEX(GROUP_CONCAT(CAST(myDate AS CHAR) ORDER BY myDate),',',1) As Dates"
                    sOperators = "SUBSTRING_INDEX(GROUP_CONCAT(CAST(Operator AS CHAR) ORDER BY myDate),',',1) As Operators"
                    sValPar = "SUBSTRING_INDEX(GROUP_CONCAT(CAST(ValPar AS CHAR) ORDER BY myDate),',',1) As FirstValPar"
                Case 4
                    sDates = "SUBSTRING_INDEX(GROUP_CONCAT(CAST(myDate AS CHAR) ORDER BY myDate Desc),',',1) As Dates"
                    sOperators = "SUBSTRING_INDEX(GROUP_CONCAT(CAST(Operator AS CHAR) ORDER BY myDate Desc),',',1) As Operators"
                    sValPar = "SUBSTRING_INDEX(GROUP_CONCAT(CAST(ValPar AS CHAR) ORDER BY myDate Desc),',',1) As LastValPar"
            End Select
            ' Runs the same grouped query as for several dates, restricted to the single day or
            ' the single timestamp.
            If Me.chbIgnoreHours.Checked = True Then
                sFilter = "(myDate >= '" & Format(CDate(Me.lvDatum.CheckedItems(0).Text), "yyyy-MM-dd") & " 0:00:00" & "' AND myDate <= '" & Format(CDate(Me.lvDatum.CheckedItems(0).Text), "yyyy-MM-dd") & " 23:59:59" & "')"
                sqlSTR = "SELECT `vSampleValue_" & UserName & "`.Object, Lat_dec, Lon_dec, `vSampleValue_" & UserName & "`.Depth, myType, " & sDates & ", CONCAT(Parameter_" & sLocalLang & ".Param_name, ' (', if(Parameter_" & sLocalLang & ".Unit_" & sMatrice.ToLower & " is null, '-', Parameter_" & sLocalLang & ".Unit_" & sMatrice.ToLower & "), ')') AS Parameter, " & sOperators & ", " & sValPar & ", Count(Distinct ValPar) AS " & sPoc &
                    " FROM `vSampleValue_" & UserName & "` INNER JOIN Objects_pnts ON `vSampleValue_" & UserName & "`.OID = Objects_pnts.OID INNER JOIN Parameter_" & sLocalLang & " ON `vSampleValue_" & UserName & "`.Parameter = Parameter_" & sLocalLang & ".Param_name" &
                    " WHERE `vSampleValue_" & UserName & "`.ValPar IS NOT NULL AND `vSampleValue_" & UserName & "`.Parameter = @parameter AND " & sFilter & " AND Material = @material AND Objects_pnts.Lat_dec IS NOT NULL AND Objects_pnts.Lon_dec IS NOT NULL " & AreaSQL &
                    "GROUP BY `vSampleValue_" & UserName & "`.Object, Lat_dec, Lon_dec, `vSampleValue_" & UserName & "`.Depth, myType, Parameter_" & sLocalLang & ".Param_name, Parameter_" & sLocalLang & ".Unit_" & sMatrice.ToLower & ";"
            Else
                sFilter = Format(CDate(Me.lvDatum.CheckedItems(0).Text), "yyyy-MM-dd HH:mm:ss")
                sqlSTR = "SELECT `vSampleValue_" & UserName & "`.Object, Lat_dec, Lon_dec, `vSampleValue_" & UserName & "`.Depth, myType, " & sDates & ", CONCAT(Parameter_" & sLocalLang & ".Param_name, ' (', if(Parameter_" & sLocalLang & ".Unit_" & sMatrice.ToLower & " is null, '-', Parameter_" & sLocalLang & ".Unit_" & sMatrice.ToLower & "), ')') AS Parameter, " & sOperators & ", " & sValPar & ", Count(Distinct ValPar) AS " & sPoc &
                    " FROM `vSampleValue_" & UserName & "` INNER JOIN Objects_pnts ON `vSampleValue_" & UserName & "`.OID = Objects_pnts.OID INNER JOIN Parameter_" & sLocalLang & " ON `vSampleValue_" & UserName & "`.Parameter = Parameter_" & sLocalLang & ".Param_name" &
                    " WHERE `vSampleValue_" & UserName & "`.ValPar IS NOT NULL AND `vSampleValue_" & UserName & "`.Parameter = @parameter AND myDate = '" & sFilter & "' AND Material = @material AND Objects_pnts.Lat_dec IS NOT NULL AND Objects_pnts.Lon_dec IS NOT NULL " & AreaSQL &
                    "GROUP BY `vSampleValue_" & UserName & "`.Object, Lat_dec, Lon_dec, `vSampleValue_" & UserName & "`.Depth, myType, Parameter_" & sLocalLang & ".Param_name, Parameter_" & sLocalLang & ".Unit_" & sMatrice.ToLower & ";"
            End If
            myDataT = New MySqlDataAdapter(sqlSTR, conn)
            myDataT.SelectCommand.Parameters.AddWithValue("@parameter", sPar)
            myDataT.SelectCommand.Parameters.AddWithValue("@material", sMatrice)
            myDataT.SelectCommand.Parameters.AddWithValue("@area", sLocalAreaName)
            dtTable = New DataTable
            dtTable.Clear()
            myDataT.Fill(dtTable)
        End If
        ' Latitude becomes Y and longitude X, the names btMakeLayer reads for point coordinates,
        ' and the object column takes the localized name used as the point key. myDate exists only
        ' in single-sample results and Dates only in grouped ones, hence the Contains checks.
        dtTable.Columns("Object").ColumnName = LocRM.GetString("myObject")
        dtTable.Columns("Lat_dec").ColumnName = "Y"
        dtTable.Columns("Lon_dec").ColumnName = "X"
        dtTable.Columns("Depth").ColumnName = LocRM.GetString("Depth")
        If (dtTable.Columns.Contains("myDate")) Then dtTable.Columns("myDate").ColumnName = LocRM.GetString("myDate")
        If (dtTable.Columns.Contains("Dates")) Then dtTable.Columns("Dates").ColumnName = LocRM.GetString("myDates")
        dtTable.Columns("Parameter").ColumnName = LocRM.GetString("Parameter")
        dtTable.Columns("myType").ColumnName = LocRM.GetString("myType")

        ' The Boolean Use column defaults to True and is placed first. btShowTable leaves only
        ' this column editable, and btMakeLayer exports only rows where it is True and does not
        ' write it as a field.
        Dim dc As DataColumn = New DataColumn()
        dc.ColumnName = LocRM.GetString("Use")
        dc.DataType = Type.GetType("System.Boolean")
        dc.DefaultValue = True
        dtTable.Columns.Add(dc)
        dc.SetOrdinal(0)
        Return dtTable
    End Function
End Class
