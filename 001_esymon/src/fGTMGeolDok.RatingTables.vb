' Builds the rating tables of a rock-mass rating form: each Sestav routine replaces one form-level
' DataTable with a new one, fills its fixed category rows and binds it to its own DataGridView.
' The R3, R4 and R6 tables pair read-only descriptive and Rating columns with blank F1 to F7
' columns left editable, so the user fills those while the reference values stay locked. The R5
' groundwater table has its own layout, with one editable column. The RMR table lists the six
' parameters plus a total line, and the class table shows class names with their score bands. None
' of the routines reads another's table, so they do not depend on each other's order.
Partial Public Class fGTMGeolDok
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds dtR3 from scratch on every call, so anything typed into the F columns of the
    ''' earlier table is lost once the grid is rebound. The layout is two descriptive columns, seven
    ''' input columns F1 to F7 and Rating, ten in all.
    ''' </summary>
    Private Sub SestavR3Tab()
        Dim dc As DataColumn
        Dim dr As DataRow

        ' Assigning a new DataTable drops the reference to the previous one; the grid keeps
        ' showing the old table until DataSource is set again near the end of this routine.
        dtR3 = New DataTable

        ' Every column is typed String, including Rating, because ratings such as "12-19" are
        ' ranges and the size bands use comma decimals, so these cells are not single parseable
        ' numbers.
        dc = New DataColumn()
        dc.ColumnName = "Spacing"
        dc.DataType = System.Type.GetType("System.String")
        dtR3.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "Size"
        dc.DataType = System.Type.GetType("System.String")
        dtR3.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F1"
        dc.DataType = System.Type.GetType("System.String")
        dtR3.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F2"
        dc.DataType = System.Type.GetType("System.String")
        dtR3.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F3"
        dc.DataType = System.Type.GetType("System.String")
        dtR3.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F4"
        dc.DataType = System.Type.GetType("System.String")
        dtR3.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F5"
        dc.DataType = System.Type.GetType("System.String")
        dtR3.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F6"
        dc.DataType = System.Type.GetType("System.String")
        dtR3.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F7"
        dc.DataType = System.Type.GetType("System.String")
        dtR3.Columns.Add(dc)

        ' Rating is the last column added, which fixes its index at 9 for the row writes and the
        ' ReadOnly call below.
        dc = New DataColumn()
        dc.ColumnName = "Rating"
        dc.DataType = System.Type.GetType("System.String")
        dtR3.Columns.Add(dc)

        ' Only the descriptive cells (0 and 1) and Rating (9) are filled. F1 to F7 are left unset
        ' and therefore hold DBNull, not empty strings, until the user types into them.
        dr = dtR3.NewRow
        dr(0) = "Very Large"
        dr(1) = ">2 m"
        dr(9) = "20"
        dtR3.Rows.Add(dr)

        dr = dtR3.NewRow
        dr(0) = "Large"
        dr(1) = "0,6 - 2 m"
        dr(9) = "12-19"
        dtR3.Rows.Add(dr)

        dr = dtR3.NewRow
        dr(0) = "Moderate"
        dr(1) = "20-60 cm"
        dr(9) = "8-12"
        dtR3.Rows.Add(dr)

        dr = dtR3.NewRow
        dr(0) = "Small"
        dr(1) = "6-20 cm"
        dr(9) = "6-8"
        dtR3.Rows.Add(dr)

        dr = dtR3.NewRow
        dr(0) = "Very Small"
        dr(1) = "<6 cm"
        dr(9) = "5"
        dtR3.Rows.Add(dr)

        dgvR3.DataSource = dtR3

        ' AllCells sizes each column to its widest cell including the header, so long labels widen
        ' the column instead of being clipped.
        dgvR3.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

        ' Locks the category, size band and rating columns; indexes 2 to 8 (F1 to F7) stay
        ' editable. Inserting a column before Rating would push it to index 10, leaving Rating
        ' editable while an input column gets locked instead.
        dgvR3.Columns(0).ReadOnly = True
        dgvR3.Columns(1).ReadOnly = True
        dgvR3.Columns(9).ReadOnly = True
    End Sub

    ''' <summary>
    ''' Builds the persistence table with the same ten-column layout as dtR3: Persistence, Length,
    ''' F1 to F7, Rating. Ratings run from 6 for traces under 1 m down to 0 for traces over 20 m,
    ''' each a single value held as text.
    ''' </summary>
    Private Sub SestavR4Tab_disc()
        Dim dc As DataColumn
        Dim dr As DataRow

        dtR4_disc = New DataTable

        dc = New DataColumn()
        dc.ColumnName = "Persistence"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_disc.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "Length"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_disc.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F1"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_disc.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F2"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_disc.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F3"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_disc.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F4"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_disc.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F5"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_disc.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F6"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_disc.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F7"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_disc.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "Rating"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_disc.Columns.Add(dc)

        dr = dtR4_disc.NewRow
        dr(0) = "Very Low"
        dr(1) = "<1 m"
        dr(9) = "6"
        dtR4_disc.Rows.Add(dr)

        dr = dtR4_disc.NewRow
        dr(0) = "Low"
        dr(1) = "1-3 m"
        dr(9) = "4"
        dtR4_disc.Rows.Add(dr)

        dr = dtR4_disc.NewRow
        dr(0) = "Moderate"
        dr(1) = "3-10 m"
        dr(9) = "2"
        dtR4_disc.Rows.Add(dr)

        dr = dtR4_disc.NewRow
        dr(0) = "High"
        dr(1) = "10-20 m"
        dr(9) = "1"
        dtR4_disc.Rows.Add(dr)

        dr = dtR4_disc.NewRow
        dr(0) = "Very High"
        dr(1) = ">20 m"
        dr(9) = "0"
        dtR4_disc.Rows.Add(dr)

        dgvR4_disc.DataSource = dtR4_disc

        dgvR4_disc.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

        ' Same lock pattern as dgvR3: columns 0, 1 and 9 are read-only. For the five rows, only
        ' the 35 F cells (5 rows times 7 columns) accept input.
        dgvR4_disc.Columns(0).ReadOnly = True
        dgvR4_disc.Columns(1).ReadOnly = True
        dgvR4_disc.Columns(9).ReadOnly = True

    End Sub

    ''' <summary>
    ''' Separation table, same ten-column layout again. The Distance column holds aperture bands
    ''' from "none" to "&gt;5 mm", and Rating falls 6, 5, 4, 1, 0 down the rows.
    ''' </summary>
    Private Sub SestavR4Tab_sep()
        Dim dc As DataColumn
        Dim dr As DataRow

        dtR4_sep = New DataTable

        dc = New DataColumn()
        dc.ColumnName = "Separation"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_sep.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "Distance"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_sep.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F1"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_sep.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F2"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_sep.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F3"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_sep.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F4"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_sep.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F5"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_sep.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F6"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_sep.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F7"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_sep.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "Rating"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_sep.Columns.Add(dc)

        ' Rows are added from best to worst condition. The grid shows them in that insertion order
        ' because no sort is applied here.
        dr = dtR4_sep.NewRow
        dr(0) = "Very Closed"
        dr(1) = "none"
        dr(9) = "6"
        dtR4_sep.Rows.Add(dr)

        dr = dtR4_sep.NewRow
        dr(0) = "Closed"
        dr(1) = "<0,1 mm"
        dr(9) = "5"
        dtR4_sep.Rows.Add(dr)

        dr = dtR4_sep.NewRow
        dr(0) = "Moderate Open"
        dr(1) = "0,1-1,0 mm"
        dr(9) = "4"
        dtR4_sep.Rows.Add(dr)

        dr = dtR4_sep.NewRow
        dr(0) = "Open"
        dr(1) = "1-5 mm"
        dr(9) = "1"
        dtR4_sep.Rows.Add(dr)

        dr = dtR4_sep.NewRow
        dr(0) = "Very Open"
        dr(1) = ">5 mm"
        dr(9) = "0"
        dtR4_sep.Rows.Add(dr)

        dgvR4_sep.DataSource = dtR4_sep

        dgvR4_sep.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

        dgvR4_sep.Columns(0).ReadOnly = True
        dgvR4_sep.Columns(1).ReadOnly = True
        dgvR4_sep.Columns(9).ReadOnly = True
    End Sub

    ''' <summary>
    ''' Roughness table. The second column is named Coefficient, and each of its cells holds two
    ''' adjacent bands separated by a space, for instance "16-18 18-20" for Very Rough, stored as
    ''' one text value rather than two cells.
    ''' </summary>
    Private Sub SestavR4Tab_roug()
        Dim dc As DataColumn
        Dim dr As DataRow

        dtR4_roug = New DataTable

        dc = New DataColumn()
        dc.ColumnName = "Roughness"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_roug.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "Coefficient"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_roug.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F1"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_roug.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F2"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_roug.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F3"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_roug.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F4"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_roug.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F5"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_roug.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F6"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_roug.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F7"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_roug.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "Rating"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_roug.Columns.Add(dc)

        dr = dtR4_roug.NewRow
        dr(0) = "Very Rough"
        dr(1) = "16-18 18-20"
        dr(9) = "6"
        dtR4_roug.Rows.Add(dr)

        dr = dtR4_roug.NewRow
        dr(0) = "Rough"
        dr(1) = "12-14 14-16"
        dr(9) = "5"
        dtR4_roug.Rows.Add(dr)

        dr = dtR4_roug.NewRow
        dr(0) = "Slightly Rough"
        dr(1) = "8-10 10-12"
        dr(9) = "3"
        dtR4_roug.Rows.Add(dr)

        dr = dtR4_roug.NewRow
        dr(0) = "Smooth"
        dr(1) = "4-6 6-8"
        dr(9) = "1"
        dtR4_roug.Rows.Add(dr)

        dr = dtR4_roug.NewRow
        dr(0) = "Slickensided"
        dr(1) = "0-2 2-4"
        dr(9) = "0"
        dtR4_roug.Rows.Add(dr)

        dgvR4_roug.DataSource = dtR4_roug

        dgvR4_roug.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

        dgvR4_roug.Columns(0).ReadOnly = True
        dgvR4_roug.Columns(1).ReadOnly = True
        dgvR4_roug.Columns(9).ReadOnly = True
    End Sub

    ''' <summary>
    ''' The infilling table has only one descriptive column, so its layout is Infilling, F1 to F7,
    ''' Rating. That is nine columns with Rating at index 8, not 9 as in the tables above.
    ''' </summary>
    Private Sub SestavR4Tab_inf()
        Dim dc As DataColumn
        Dim dr As DataRow

        dtR4_inf = New DataTable

        dc = New DataColumn()
        dc.ColumnName = "Infilling"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_inf.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F1"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_inf.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F2"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_inf.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F3"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_inf.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F4"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_inf.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F5"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_inf.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F6"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_inf.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F7"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_inf.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "Rating"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_inf.Columns.Add(dc)

        ' Rows go from no infilling (6) through hard and then soft fillings, each split at 5 mm,
        ' down to 0 for soft filling over 5 mm.
        dr = dtR4_inf.NewRow
        dr(0) = "None"
        ' Index 8 here is Rating. Writing to index 9, as in the ten-column tables, would throw,
        ' because this table has only nine columns.
        dr(8) = "6"
        dtR4_inf.Rows.Add(dr)

        dr = dtR4_inf.NewRow
        dr(0) = "Hard filling <5 mm"
        dr(8) = "5"
        dtR4_inf.Rows.Add(dr)

        dr = dtR4_inf.NewRow
        dr(0) = "Hard filling >5 mm"
        dr(8) = "3"
        dtR4_inf.Rows.Add(dr)

        dr = dtR4_inf.NewRow
        dr(0) = "Soft filling <5 mm"
        dr(8) = "1"
        dtR4_inf.Rows.Add(dr)

        dr = dtR4_inf.NewRow
        dr(0) = "Soft filling >5 mm"
        dr(8) = "0"
        dtR4_inf.Rows.Add(dr)

        dgvR4_inf.DataSource = dtR4_inf

        dgvR4_inf.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

        ' Only columns 0 and 8 are locked, leaving indexes 1 to 7 (F1 to F7) editable. Copying the
        ' 0/1/9 pattern of the other grids here would lock F1 and fail on the nonexistent index 9.
        dgvR4_inf.Columns(0).ReadOnly = True
        dgvR4_inf.Columns(8).ReadOnly = True
    End Sub

    ''' <summary>
    ''' The weathering table uses the nine-column layout of dtR4_inf, with grades from Unweathered
    ''' (6) down to Decomposed (0) stored at index 8.
    ''' </summary>
    Private Sub SestavR4Tab_wea()
        Dim dc As DataColumn
        Dim dr As DataRow

        dtR4_wea = New DataTable

        dc = New DataColumn()
        dc.ColumnName = "Weathering"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_wea.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F1"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_wea.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F2"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_wea.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F3"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_wea.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F4"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_wea.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F5"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_wea.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F6"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_wea.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F7"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_wea.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "Rating"
        dc.DataType = System.Type.GetType("System.String")
        dtR4_wea.Columns.Add(dc)

        dr = dtR4_wea.NewRow
        dr(0) = "Unweathered"
        dr(8) = "6"
        dtR4_wea.Rows.Add(dr)

        dr = dtR4_wea.NewRow
        dr(0) = "Slightly weathered"
        dr(8) = "5"
        dtR4_wea.Rows.Add(dr)

        dr = dtR4_wea.NewRow
        dr(0) = "Moderately weathered"
        dr(8) = "3"
        dtR4_wea.Rows.Add(dr)

        dr = dtR4_wea.NewRow
        dr(0) = "Highly weathered"
        dr(8) = "1"
        dtR4_wea.Rows.Add(dr)

        dr = dtR4_wea.NewRow
        dr(0) = "Decomposed"
        dr(8) = "0"
        dtR4_wea.Rows.Add(dr)

        dgvR4_wea.DataSource = dtR4_wea

        dgvR4_wea.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

        dgvR4_wea.Columns(0).ReadOnly = True
        dgvR4_wea.Columns(8).ReadOnly = True
    End Sub

    ''' <summary>
    ''' Groundwater table with its own five-column layout and no F columns: condition, inflow band,
    ''' pressure band, a Joint water pressure column and Rating. The two band columns follow the
    ''' same five-step scale; for example, Wet pairs 10-25 with 0,1-0,2.
    ''' </summary>
    Private Sub SestavR5Tab()
        Dim dc As DataColumn
        Dim dr As DataRow

        dtR5 = New DataTable

        ' Column names here contain spaces and parentheses, so any lookup by name must use these
        ' exact strings.
        dc = New DataColumn()
        dc.ColumnName = "General Conditions"
        dc.DataType = System.Type.GetType("System.String")
        dtR5.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "Inflow per 10m tunnel length (l/m)"
        dc.DataType = System.Type.GetType("System.String")
        dtR5.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "Joint water pressure range"
        dc.DataType = System.Type.GetType("System.String")
        dtR5.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "Joint water pressure"
        dc.DataType = System.Type.GetType("System.String")
        dtR5.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "Rating"
        dc.DataType = System.Type.GetType("System.String")
        dtR5.Columns.Add(dc)

        ' Column 3 is seeded with an empty string on every row, so it starts as "" rather than
        ' DBNull like the F columns elsewhere. Column 4 holds the rating, from 15 for Dry down to
        ' 0 for Flowing.
        dr = dtR5.NewRow
        dr(0) = "Dry"
        dr(1) = "None"
        dr(2) = "0"
        dr(3) = ""
        dr(4) = "15"
        dtR5.Rows.Add(dr)

        dr = dtR5.NewRow
        dr(0) = "Damp"
        dr(1) = "<10"
        dr(2) = "<0,1"
        dr(3) = ""
        dr(4) = "10"
        dtR5.Rows.Add(dr)

        dr = dtR5.NewRow
        dr(0) = "Wet"
        dr(1) = "10-25"
        dr(2) = "0,1-0,2"
        dr(3) = ""
        dr(4) = "7"
        dtR5.Rows.Add(dr)

        dr = dtR5.NewRow
        dr(0) = "Dripping"
        dr(1) = "25-125"
        dr(2) = "0,2-0,5"
        dr(3) = ""
        dr(4) = "4"
        dtR5.Rows.Add(dr)

        dr = dtR5.NewRow
        dr(0) = "Flowing"
        dr(1) = ">125"
        dr(2) = ">0,5"
        dr(3) = ""
        dr(4) = "0"
        dtR5.Rows.Add(dr)

        dgvR5.DataSource = dtR5

        dgvR5.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

        ' The loop locks indexes 0, 1 and 2, and index 4 is locked separately. That leaves column
        ' 3 (Joint water pressure) as the only editable column in this grid.
        For i As Integer = 0 To 2
            dgvR5.Columns(i).ReadOnly = True
        Next

        dgvR5.Columns(4).ReadOnly = True
    End Sub

    ''' <summary>
    ''' Orientation adjustment table with the ten-column layout; all its ratings are 0 or negative,
    ''' down to -12. Most strike cases appear twice, once per dip band, so the text in column 0
    ''' repeats and a row is told apart only by columns 0 and 1 together.
    ''' </summary>
    Private Sub SestavR6Tab()
        Dim dc As DataColumn
        Dim dr As DataRow

        dtR6 = New DataTable

        dc = New DataColumn()
        dc.ColumnName = "Strike and dip orientations"
        dc.DataType = System.Type.GetType("System.String")
        dtR6.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "Dip"
        dc.DataType = System.Type.GetType("System.String")
        dtR6.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F1"
        dc.DataType = System.Type.GetType("System.String")
        dtR6.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F2"
        dc.DataType = System.Type.GetType("System.String")
        dtR6.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F3"
        dc.DataType = System.Type.GetType("System.String")
        dtR6.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F4"
        dc.DataType = System.Type.GetType("System.String")
        dtR6.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F5"
        dc.DataType = System.Type.GetType("System.String")
        dtR6.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F6"
        dc.DataType = System.Type.GetType("System.String")
        dtR6.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "F7"
        dc.DataType = System.Type.GetType("System.String")
        dtR6.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "Rating"
        dc.DataType = System.Type.GetType("System.String")
        dtR6.Columns.Add(dc)

        dr = dtR6.NewRow
        dr(0) = "Strike perpendicular to tunnel axis / Drive with dip"
        dr(1) = "45-90°"
        ' F1 to F7 (indexes 2 to 8) are explicitly set to empty strings here. Code reading them
        ' therefore sees "" instead of the DBNull held by the unset F cells of dtR3 and the R4
        ' tables.
        dr(2) = ""
        dr(3) = ""
        dr(4) = ""
        dr(5) = ""
        dr(6) = ""
        dr(7) = ""
        dr(8) = ""
        ' Drive with dip at 45-90° is rated 0, the only row in this table without a negative
        ' value.
        dr(9) = "0"
        dtR6.Rows.Add(dr)

        dr = dtR6.NewRow
        dr(0) = "Strike perpendicular to tunnel axis / Drive with dip"
        dr(1) = "20-45°"
        dr(2) = ""
        dr(3) = ""
        dr(4) = ""
        dr(5) = ""
        dr(6) = ""
        dr(7) = ""
        dr(8) = ""
        dr(9) = "-2"
        dtR6.Rows.Add(dr)

        dr = dtR6.NewRow
        dr(0) = "Strike perpendicular to tunnel axis / Drive against dip"
        dr(1) = "45-90°"
        dr(2) = ""
        dr(3) = ""
        dr(4) = ""
        dr(5) = ""
        dr(6) = ""
        dr(7) = ""
        dr(8) = ""
        dr(9) = "-5"
        dtR6.Rows.Add(dr)

        dr = dtR6.NewRow
        dr(0) = "Strike perpendicular to tunnel axis / Drive against dip"
        dr(1) = "20-45°"
        dr(2) = ""
        dr(3) = ""
        dr(4) = ""
        dr(5) = ""
        dr(6) = ""
        dr(7) = ""
        dr(8) = ""
        dr(9) = "-10"
        dtR6.Rows.Add(dr)

        dr = dtR6.NewRow
        dr(0) = "Strike parallel to tunnel axis"
        dr(1) = "45-90°"
        dr(2) = ""
        dr(3) = ""
        dr(4) = ""
        dr(5) = ""
        dr(6) = ""
        dr(7) = ""
        dr(8) = ""
        dr(9) = "-12"
        dtR6.Rows.Add(dr)

        dr = dtR6.NewRow
        dr(0) = "Strike parallel to tunnel axis"
        dr(1) = "20-45°"
        dr(2) = ""
        dr(3) = ""
        dr(4) = ""
        dr(5) = ""
        dr(6) = ""
        dr(7) = ""
        dr(8) = ""
        dr(9) = "-5"
        dtR6.Rows.Add(dr)

        dr = dtR6.NewRow
        dr(0) = "Irrespective of strike"
        dr(1) = "0-20°"
        dr(2) = ""
        dr(3) = ""
        dr(4) = ""
        dr(5) = ""
        dr(6) = ""
        dr(7) = ""
        dr(8) = ""
        dr(9) = "-5"
        dtR6.Rows.Add(dr)


        dgvR6.DataSource = dtR6

        dgvR6.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        ' WrapMode is set on the default cell style, so every cell of this grid inherits it unless
        ' a column or cell style overrides it.
        dgvR6.DefaultCellStyle.WrapMode = DataGridViewTriState.True

        ' The loop locks the two descriptive columns 0 and 1, and Rating at 9 is locked after it;
        ' indexes 2 to 8 stay editable, as in dgvR3.
        For i As Integer = 0 To 1
            dgvR6.Columns(i).ReadOnly = True
        Next

        dgvR6.Columns(9).ReadOnly = True
    End Sub

    ''' <summary>
    ''' Summary table with one row per parameter, R1 to R6, and a seventh row for the overall RMR
    ''' value. Only the Parameters text is filled, so Rating stays DBNull on all seven rows and must
    ''' be null-checked before conversion.
    ''' </summary>
    Private Sub SestavRMRTab()
        Dim dc As DataColumn
        Dim dr As DataRow

        dtRMR = New DataTable

        dc = New DataColumn()
        dc.ColumnName = "Parameters"
        dc.DataType = System.Type.GetType("System.String")
        dtRMR.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "Rating"
        ' Rating is Double here, unlike the String ratings of the input tables, so only numeric
        ' values fit. Assigning a range text such as "12-19" to it would fail with a conversion
        ' error.
        dc.DataType = System.Type.GetType("System.Double")
        dtRMR.Columns.Add(dc)

        ' Row positions are fixed by this insertion order: R1 is row 0 through R6 at row 5, and
        ' the RMR line is row 6.
        dr = dtRMR.NewRow
        dr(0) = "R1: Strength of intact rock"
        dtRMR.Rows.Add(dr)

        dr = dtRMR.NewRow
        dr(0) = "R2: Drill core Rock Quality Designation (R.Q.D.)"
        dtRMR.Rows.Add(dr)

        dr = dtRMR.NewRow
        dr(0) = "R3: Spacing of discontinuities"
        dtRMR.Rows.Add(dr)

        dr = dtRMR.NewRow
        dr(0) = "R4: Condition of discontinuities"
        dtRMR.Rows.Add(dr)

        dr = dtRMR.NewRow
        dr(0) = "R5: Groundwater"
        dtRMR.Rows.Add(dr)

        dr = dtRMR.NewRow
        dr(0) = "R6: Rating adjustment for discontinuity orientation"
        dtRMR.Rows.Add(dr)

        dr = dtRMR.NewRow
        dr(0) = "RMR System (1989)"
        dtRMR.Rows.Add(dr)

        dgvRMR.DataSource = dtRMR

        dgvRMR.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        dgvRMR.DefaultCellStyle.WrapMode = DataGridViewTriState.True

        ' Both columns are read-only, so the grid only displays this table. Values written to
        ' dtRMR from code still appear through the binding.
        dgvRMR.Columns(0).ReadOnly = True
        dgvRMR.Columns(1).ReadOnly = True
    End Sub

    ''' <summary>
    ''' Classification table laid out with one column per class. Row 0 holds the verbal description
    ''' and row 1 the score band, for example Class III is Fair rock with 60-41.
    ''' </summary>
    Private Sub SestavClassTab()
        Dim dc As DataColumn
        Dim dr As DataRow

        dtClass = New DataTable

        dc = New DataColumn()
        dc.ColumnName = "Class I"
        dc.DataType = System.Type.GetType("System.String")
        dtClass.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "Class II"
        dc.DataType = System.Type.GetType("System.String")
        dtClass.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "Class III"
        dc.DataType = System.Type.GetType("System.String")
        dtClass.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "Class IV"
        dc.DataType = System.Type.GetType("System.String")
        dtClass.Columns.Add(dc)

        dc = New DataColumn()
        dc.ColumnName = "Class V"
        dc.DataType = System.Type.GetType("System.String")
        dtClass.Columns.Add(dc)


        dr = dtClass.NewRow
        dr(0) = "Very good rock"
        dr(1) = "Good rock"
        dr(2) = "Fair rock"
        dr(3) = "Poor rock"
        dr(4) = "Very poor rock"
        dtClass.Rows.Add(dr)

        ' Bands are stored as text running from high to low. Class V is written as "<20", while
        ' the other classes are closed ranges.
        dr = dtClass.NewRow
        dr(0) = "100-81"
        dr(1) = "80-61"
        dr(2) = "60-41"
        dr(3) = "40-21"
        dr(4) = "<20"
        dtClass.Rows.Add(dr)

        DataGridView1.DataSource = dtClass

        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        DataGridView1.DefaultCellStyle.WrapMode = DataGridViewTriState.True

        ' The upper bound comes from ColumnCount after binding, so all five generated columns,
        ' indexes 0 to 4, are locked. With no columns, the loop would not run at all.
        For i As Integer = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(i).ReadOnly = True
        Next
    End Sub

End Class
