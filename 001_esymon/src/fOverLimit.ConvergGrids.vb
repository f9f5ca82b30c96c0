' Drives the convergence and survey parts of the over-limit form. Warning limits for the selected
' area and monitoring type are read from the database into dtLimits and shown as a coloured
' legend, and the colour list cColors built there is reused to paint the A (%) column of the
' warning grids. The warning grid and its top-ten view are filled from a copy of the bound table,
' which is filtered in memory with a DataTable filter expression built from the form's filter
' controls. Shared helpers move progress, status and grid updates onto the UI thread, step through
' colours in RGB space and render a table as HTML. The survey methods load areas, parameters,
' monitoring types and alert recipients into their controls.
Imports MySql.Data.MySqlClient
Imports System.Data.OleDb
Imports System
Imports System.Drawing
Imports System.ComponentModel
Imports System.Text
Imports System.Text.RegularExpressions
Imports ZedGraph
Imports MapWinGIS

Partial Public Class fOverLimit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the limits into the form-level dtLimits and builds a three-column legend bound to dgv,
    ''' with one row per 'warn' limit in ascending order. It also sizes and fills cColors so that
    ''' index i holds the colour of legend row i. ColorAvalues relies on that alignment, so both
    ''' methods must select and sort the warn rows the same way.
    ''' </summary>
    Private Sub FillOverviewTable(dgv As DataGridView)
        Dim sqlStringLimits As String = "SELECT Area, myType, Variable, myCode, myValue, myLimit, Operator FROM Warning WHERE Area = @area AND myType = @type;"
        Dim daLimits As New MySqlDataAdapter(sqlStringLimits, conn)
        ' Area and type come from the selected combo items. A missing selection becomes an empty
        ' string through Convert.ToString, and the query then matches that empty string literally.
        daLimits.SelectCommand.Parameters.AddWithValue("@area", Convert.ToString(cbConvergArea.SelectedItem))
        daLimits.SelectCommand.Parameters.AddWithValue("@type", Convert.ToString(cbConvergMonit.SelectedItem))
        Dim dtOverview As New DataTable
        dtLimits = New DataTable
        dtLimits.Clear()
        daLimits.Fill(dtLimits)

        Dim dCol As New DataColumn
        dCol.ColumnName = "Limit"
        dCol.DataType = System.Type.GetType("System.String")
        dtOverview.Columns.Add(dCol)
        dCol = New DataColumn
        dCol.ColumnName = "Color"
        dCol.DataType = System.Type.GetType("System.String")
        dtOverview.Columns.Add(dCol)
        dCol = New DataColumn
        dCol.ColumnName = "Text"
        dCol.DataType = System.Type.GetType("System.String")
        dtOverview.Columns.Add(dCol)

        Dim foundRows() As DataRow
        ' CopyToDataTable throws on an empty array, so without a 'warn' row for the chosen area and
        ' type the empty clone stands in: no legend rows and no colours.
        foundRows = dtLimits.Select("myCode = 'warn'", "myLimit ASC")
        Dim sortedWarnings As DataTable = If(foundRows.Length > 0, foundRows.CopyToDataTable, dtLimits.Clone)
        'sorting on Limit
        sortedWarnings.DefaultView.Sort = "myLimit ASC"

        Dim rowOverview As DataRow
        For i As Integer = 0 To sortedWarnings.Rows.Count - 1
            rowOverview = dtOverview.NewRow()
            ' With Operator '>' and myLimit 80, the Limit text reads 'A > 80 %'.
            rowOverview(0) = "A " & sortedWarnings.Rows(i)("Operator") & " " & sortedWarnings.Rows(i)("myLimit") & " %"
            ' The Color cell holds only spaces, so what the user sees is the background set in the
            ' loop below.
            rowOverview(1) = "            "
            rowOverview(2) = sortedWarnings.Rows(i)("myValue")
            dtOverview.Rows.Add(rowOverview)
        Next

        ' Binding must happen before the colour loop, because that loop styles dgv.Rows(i), and
        ' those rows exist only once the data source is set.
        dgv.DataSource = dtOverview
        ' Colour distance from yellow (255,255,0) to red (255,0,0) is 255. With five warn rows the
        ' step is 255 / 3 = 85, which gives colours at distances 0, 85, 170 and 255, and rows 2
        ' and 3 take entries 1 and 2. The step becomes an Integer, so 255 / 2 = 127.5 is rounded
        ' to 128. With fewer than three rows no entry is taken and the step is 255.
        Dim colorSequence() As Color = GetColorSequence(Color.Yellow, Color.Red, GetDistance(Color.Yellow, Color.Red) / Math.Max(sortedWarnings.Rows.Count - 2, 1))

        ' cColors gets exactly one entry per legend row. With no warn rows the upper bound is -1,
        ' which gives an empty array.
        ReDim cColors(0 To sortedWarnings.Rows.Count - 1)
        For i As Integer = 0 To sortedWarnings.Rows.Count - 1
            ' Colours are chosen by position. The first row is light green and the second yellow,
            ' but only when they are not also the last row. The last row is always red, and rows
            ' in between take the stepped shades. One row gives red; two give green and red; three
            ' give green, yellow and red.
            If i = 0 AndAlso i < sortedWarnings.Rows.Count - 1 Then
                dgv.Rows(i).Cells(1).Style.BackColor = Color.LightGreen
                cColors(i) = Color.LightGreen
            ElseIf i = 1 AndAlso i < sortedWarnings.Rows.Count - 1 Then
                dgv.Rows(i).Cells(1).Style.BackColor = Color.Yellow
                cColors(i) = Color.Yellow
            ElseIf i = sortedWarnings.Rows.Count - 1 Then
                dgv.Rows(i).Cells(1).Style.BackColor = Color.Red
                cColors(i) = Color.Red
            Else
                ' Row i uses the shade at index i - 1, so row 2 gets the first step past yellow.
                dgv.Rows(i).Cells(1).Style.BackColor = colorSequence(i - 1)
                cColors(i) = colorSequence(i - 1)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shows at most ten rows of dtWarningTable in dgv, ordered by column A descending, as a new
    ''' table with the same schema. LimitRows is the last index to copy: 9 normally, or Count - 1
    ''' for smaller tables. An empty table therefore gives -1, and the loop copies nothing.
    ''' </summary>
    Private Sub FillTop10Table(dgv As DataGridView)
        Dim dvFiltered As New DataView()
        Dim dtCopy As DataTable = dtWarningTable.Copy
        Dim dt10top As DataTable = dtWarningTable.Clone

        Dim foundRows() As DataRow
        ' An empty filter selects every row, so only the sort applies here.
        foundRows = dtWarningTable.Select("", "A DESC")
        Dim LimitRows As Integer = 9
        If LimitRows > dtCopy.Rows.Count - 1 Then
            LimitRows = dtCopy.Rows.Count - 1
        End If
        For i As Integer = 0 To LimitRows
            dt10top.ImportRow(foundRows(i))
        Next

        dgv.DataSource = dt10top
    End Sub

    ''' <summary>
    ''' Builds a DataTable filter expression from the form's filter controls; the CONVERT with
    ''' System.String is expression syntax, not SQL. Each block checks whether Where already has
    ''' text to decide whether it needs an AND prefix. An empty result means no filter, and
    ''' FilterTable then selects every row.
    ''' </summary>
    Private Function ConvergSestavWhere() As String
        Dim Where As String = ""

        ' An empty combo entry, which AccessControl adds first, means no tube filter.
        If IsNothing(cbTunnelTube.SelectedItem) OrElse cbTunnelTube.SelectedItem = "" Then
        Else
            Where += "Tube = '" & cbTunnelTube.SelectedItem & "' "
        End If

        If IsNothing(cbTunnelMouth.SelectedItem) OrElse cbTunnelMouth.SelectedItem = "" Then
        Else
            If Where.Length > 0 Then
                Where += "AND Mouth = '" & cbTunnelMouth.SelectedItem & "' "
            Else
                Where += "Mouth = '" & cbTunnelMouth.SelectedItem & "' "
            End If
        End If

        ' The meter range applies only when the check box is set and both bounds are numeric. If
        ' only one box holds a number, the range is left out entirely.
        If chbMP.Checked Then
            If tbMPFrom.Text = "" And tbMPTo.Text = "" Then
            Else
                If IsNumeric(tbMPFrom.Text) And IsNumeric(tbMPTo.Text) Then
                    If Where.Length > 0 Then
                        Where += "AND TunnelMeter >= " & tbMPFrom.Text & " AND TunnelMeter <=" & tbMPTo.Text & " "
                    Else
                        Where += " TunnelMeter >= " & tbMPFrom.Text & " AND TunnelMeter <=" & tbMPTo.Text & " "
                    End If
                End If
            End If
        End If

        ' Profile is converted to text so that a partial name matches anywhere: 'P1' matches
        ' profiles 'P1', 'P12' and 'AP10'.
        If tbPNTname.Text = "" Then
        Else
            If Where.Length > 0 Then
                Where += "AND CONVERT(Profile, System.String) Like '%" & tbPNTname.Text & "%' "
            Else
                Where += "CONVERT(Profile, System.String) Like '%" & tbPNTname.Text & "%' "
            End If
        End If

        If chbConvergDate.Checked Then
            ' Both ends of the date range are written as yyyy-MM-dd HH:mm:ss text, and both ends
            ' are inclusive.
            Dim sDatFrom As String = Format(dtpConvergFrom.Value, "yyyy-MM-dd HH:mm:ss")
            Dim sDatTo As String = Format(dtpConvergTo.Value, "yyyy-MM-dd HH:mm:ss")
            If Where.Length > 0 Then
                Where += "AND Date_of_last_meas >= '" & sDatFrom & "' AND Date_of_last_meas <= '" & sDatTo & "' "
            Else
                Where += " Date_of_last_meas >= '" & sDatFrom & "' AND Date_of_last_meas <= '" & sDatTo & "' "
            End If
        End If
        Return Where
    End Function

    ''' <summary>
    ''' Sets localized headers in the warning grid layout and makes every column read-only. It
    ''' assumes at least sixteen columns in this order. Column 12 is the A (%) value that
    ''' ColorAvalues reads, and columns 14 and 15 stay in the data but are hidden.
    ''' </summary>
    Private Sub ColumnNamingDGV(dgv As DataGridView)
        dgv.Columns(0).HeaderText = LocRM.GetString("Tube")
        dgv.Columns(1).HeaderText = LocRM.GetString("Mouth")
        dgv.Columns(2).HeaderText = LocRM.GetString("sLbl2_fWarningConverg")
        dgv.Columns(3).HeaderText = LocRM.GetString("sLbl3_fWarningConverg")
        dgv.Columns(4).HeaderText = LocRM.GetString("sLbl4_fWarningConverg")
        dgv.Columns(5).HeaderText = LocRM.GetString("sLbl5_fWarningConverg")
        dgv.Columns(6).HeaderText = LocRM.GetString("sLbl5_fOverLimit")
        dgv.Columns(7).HeaderText = LocRM.GetString("sLbl6_fWarningConverg")
        dgv.Columns(8).HeaderText = LocRM.GetString("sLbl7_fWarningConverg") & " (m)"
        dgv.Columns(9).HeaderText = LocRM.GetString("sLbl8_fWarningConverg") & " (m)"
        dgv.Columns(10).HeaderText = LocRM.GetString("sLbl9_fWarningConverg") & " (mm)"
        dgv.Columns(11).HeaderText = LocRM.GetString("sLbl10_fWarningConverg") & " (mm)"
        dgv.Columns(12).HeaderText = "A (%)"
        dgv.Columns(13).HeaderText = LocRM.GetString("sLbl11_fWarningConverg")
        For i As Integer = 0 To 15
            dgv.Columns(i).ReadOnly = True
        Next
        dgv.Columns(14).Visible = False
        dgv.Columns(15).Visible = False
    End Sub

    ''' <summary>
    ''' Returns the rows of dt that match the filter as a new table sorted by Profile, Point and
    ''' Inst_date, leaving dt itself unchanged. A null table gives Nothing. No match gives an empty
    ''' clone, because CopyToDataTable throws on an empty array, and the clone keeps the columns for
    ''' binding.
    ''' </summary>
    Private Function FilterTable(dt As DataTable, ByVal sWhere As String) As DataTable
        If IsNothing(dt) = False Then
            'filtrovani podle where
            Dim foundRows() As DataRow
            foundRows = dt.Select(sWhere)
            If foundRows.Count = 0 Then
                Return dt.Clone
            Else
                Dim dv As New DataView()
                dv = foundRows.CopyToDataTable.DefaultView
                ''sorted based on Profile, Point and Inst_date
                dv.Sort = "Profile ASC, Point ASC, Inst_date ASC"
                ' ToTable returns the rows as a new table in the view's sort order.
                Return dv.ToTable
            End If
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Both values arrive as Double, so 80.4 &gt; 80 is True. Any operator other than &gt;, &lt; or =
    ''' never matches.
    ''' </summary>
    Private Function checkSituation(val1 As Double, inputOperator As String, val2 As Double) As Boolean
        Select Case inputOperator
            Case ">"
                If val1 > val2 Then
                    Return True
                Else
                    Return False
                End If
            Case "<"
                If val1 < val2 Then
                    Return True
                Else
                    Return False
                End If
            Case "="
                If val1 = val2 Then
                    Return True
                Else
                    Return False
                End If
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' FillOverviewTable must run first, because it sets dtLimits and cColors. The highest limit
    ''' that holds wins, the one whose text the Status column shows, and its index in the legend
    ''' picks the colour. Cells that match no limit keep their existing colour.
    ''' </summary>
    Private Sub ColorAvalues(dgv As DataGridView)
        For i As Integer = 0 To dgv.Rows.Count - 1
            Dim foundRows() As DataRow
            ' The warn rows are selected and sorted exactly as in FillOverviewTable. Index j here
            ' therefore matches index j of cColors, as long as dtLimits has not been reloaded
            ' since.
            foundRows = dtLimits.Select("myCode = 'warn'", "myLimit ASC")
            Dim sortedWarnings As DataTable = If(foundRows.Length > 0, foundRows.CopyToDataTable, dtLimits.Clone)
            'sorting on Limit
            sortedWarnings.DefaultView.Sort = "myLimit ASC"

            ' The loop walks from the highest limit down, and the first limit that holds sets the
            ' colour. For example, with limits '> 50', '> 80' and '> 100' and A = 85: 100 fails
            ' and 80 holds, so cColors(1), yellow, is used and 50 is never tested.
            For j As Integer = foundRows.Count - 1 To 0 Step -1
                ' Cell 12 is A (%), which is converted to Double for the comparison.
                If checkSituation(dgv.Rows(i).Cells(12).Value, foundRows(j)("Operator"), foundRows(j)("myLimit")) Then
                    dgv.Rows(i).Cells(12).Style.BackColor = cColors(j)
                    Exit For
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Delegate matching IncProgBar, so the call can be sent again on the UI thread.
    ''' </summary>
    Delegate Sub IncreaseProgressBar(ByVal ctrl As Object, ByVal value As Integer)
    ''' <summary>
    ''' Sets a ToolStripProgressBar's value from any thread. Off the UI thread it calls itself again
    ''' through Invoke, which runs the Else branch on the owning thread. ctrl must be a
    ''' ToolStripProgressBar, or the DirectCast throws.
    ''' </summary>
    Public Shared Sub IncProgBar(ByVal ctrl As Object, ByVal value As Integer)
        Dim tsProgressBar As ToolStripProgressBar = DirectCast(ctrl, ToolStripProgressBar)

        If tsProgressBar.ProgressBar.InvokeRequired Then
            Dim d As New IncreaseProgressBar(AddressOf IncProgBar)
            tsProgressBar.ProgressBar.Invoke(d, New Object() {ctrl, value})
        Else
            tsProgressBar.ProgressBar.Value = value
        End If
        ' This line runs after both branches, so after a marshalled call returns it runs once more
        ' on the calling thread.
        Cursor.Current = Cursors.WaitCursor
    End Sub

    Delegate Sub ChangeTextTSS(ByVal ctrl As StatusStrip, ByVal text As String)
    ''' <summary>
    ''' Text in the Status Text
    ''' </summary>
    ''' <param name="ctrl"></param>
    ''' <param name="text"></param>
    ''' <remarks></remarks>
    Public Shared Sub ChaTeTSS(ByVal ctrl As StatusStrip, ByVal text As String)
        ' The strip must contain an item keyed myStatusLabel. The string indexer returns Nothing
        ' for a missing key, and setting Text on it would then throw.
        If ctrl.InvokeRequired Then
            Dim d As New ChangeTextTSS(AddressOf ChaTeTSS)
            ctrl.Invoke(d, New Object() {ctrl, text})
        Else
            ctrl.Items("myStatusLabel").Text = text
        End If
    End Sub

    Delegate Sub DgvWarnTblRead(ByVal ctrl As DataGridView, ByVal dTable As DataTable)
    ''' <summary>
    ''' Perform multithreading for filling data into DataGridView from DataTable dTable. Data LOAD
    ''' </summary>
    ''' <param name="ctrl">Target DataGridView</param>
    ''' <param name="dTable">Source DataTable</param>
    ''' <remarks></remarks>
    Public Shared Sub dgvRead(ByVal ctrl As DataGridView, ByVal dTable As DataTable)
        ' Invoke blocks until the UI thread has bound the table, so DataSource is set when this
        ' returns.
        If ctrl.InvokeRequired Then
            Dim d As New DgvWarnTblRead(AddressOf dgvRead)
            ctrl.Invoke(d, New Object() {ctrl, dTable})
        Else
            ctrl.DataSource = dTable
        End If
    End Sub

    ''' <summary>
    ''' Assigns value to target through ByRef and returns it, so an assignment can be used inside an
    ''' expression.
    ''' </summary>
    Private Shared Function InlineAssignHelper(Of T)(ByRef target As T, ByVal value As T) As T
        target = value
        Return value
    End Function

    ''' <summary>
    ''' Finishes a load on the UI thread, calling itself through MethodInvoker when called from
    ''' another thread. It snapshots the grid's bound table into dtWarningTable, then numbers, names
    ''' and colours the rows. ColorAvalues needs dtLimits and cColors from an earlier
    ''' FillOverviewTable. When rows are present, it also fills the tube and mouth filter combos and
    ''' the top-ten grid. Both paths end by resetting the status text, the cursor and bNacitani.
    ''' </summary>
    Private Sub AccessControl()
        If Me.InvokeRequired Then
            Dim d As New MethodInvoker(AddressOf AccessControl)
            Me.Invoke(d)
        Else
            dtWarningTable = New DataTable
            ' Copy gives dtWarningTable its own rows, so later changes to the grid's source do not
            ' reach it.
            dtWarningTable = TryCast(dgvWarning.DataSource, DataTable).Copy
            GenerateNumOfRows(dgvWarning)
            ColumnNamingDGV(dgvWarning)
            ColorAvalues(dgvWarning)

            If dtWarningTable Is Nothing OrElse dtWarningTable.Rows.Count = 0 Then
                myStatusLabel.Text = LocRM.GetString("Ready")
                StatusStrip1.Refresh()
                Cursor.Current = Cursors.Default
                bNacitani = False
            Else
                Dim alTube As New List(Of String)
                Dim alMouth As New List(Of String)
                Dim uniqueTube As IEnumerable(Of String)
                For i As Integer = 0 To dtWarningTable.Rows.Count - 1
                    alTube.Add(dtWarningTable.Rows(i)("Tube"))
                    alMouth.Add(dtWarningTable.Rows(i)("Mouth"))
                Next

                uniqueTube = alTube.Distinct
                ' The leading empty entry lets the user clear the filter, because
                ' ConvergSestavWhere skips an empty selection.
                cbTunnelTube.Items.Add("")
                ' Distinct is lazy, so uniqueTube(j) enumerates the list again on each access.
                ' Each distinct value is added once.
                For j As Integer = 0 To uniqueTube.Count - 1
                    cbTunnelTube.Items.Add(uniqueTube(j))
                Next
                ' The same variable is reused for the distinct mouth values.
                uniqueTube = alMouth.Distinct
                cbTunnelMouth.Items.Add("")
                For j As Integer = 0 To uniqueTube.Count - 1
                    cbTunnelMouth.Items.Add(uniqueTube(j))
                Next

                FillTop10Table(dgvTop10)
                GenerateNumOfRows(dgvTop10)
                ColumnNamingDGV(dgvTop10)
                ColorAvalues(dgvTop10)

                chbRecalculate.Checked = False

                myStatusLabel.Text = LocRM.GetString("Ready")
                StatusStrip1.Refresh()
                Cursor.Current = Cursors.Default
                bNacitani = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns colours along the straight line in RGB space from source towards target, one every
    ''' increment units starting at distance 0. The loop bound is maxDistance converted to Integer,
    ''' and it is inclusive. For yellow to red with increment 100, the distances are 0, 100 and 200.
    ''' </summary>
    Public Shared Function GetColorSequence(ByVal source As Color, ByVal target As Color, ByVal increment As Integer) As Color()
        Dim list As New List(Of Color)

        Dim azimuth As Double = GetAzimuthTo(source, target)
        Dim elevation As Double = GetElevationTo(source, target)
        Dim maxDistance As Double = GetDistance(source, target)

        For distance As Integer = 0 To maxDistance Step increment
            list.Add(GetColorFrom(source, azimuth, elevation, distance))
        Next

        Return list.ToArray()
    End Function

    ''' <summary>
    ''' Moves distance units away from source in the direction given by azimuth (an angle in the
    ''' red-blue plane) and elevation (towards green), then clamps each channel. For yellow to red,
    ''' azimuth is 0 and elevation is -π/4. Distance 128 therefore adds about +90.5 to red, which
    ''' clamps to 255, and -90.5 to green, giving (255, 164, 0).
    ''' </summary>
    Public Shared Function GetColorFrom(ByVal source As Color, ByVal azimuth As Double, ByVal elevation As Double, ByVal distance As Double) As Color
        Dim azm As Double = azimuth
        Dim elv As Double = elevation

        Dim deltaR As Double = distance * Math.Cos(azm) * Math.Cos(elv)
        Dim deltaG As Double = distance * Math.Sin(elv)
        Dim deltaB As Double = distance * Math.Sin(azm) * Math.Cos(elv)

        ' A NaN offset, for example one coming from a NaN distance, is treated as no change on
        ' that channel.
        If Double.IsNaN(deltaR) Then
            deltaR = 0
        End If

        If Double.IsNaN(deltaG) Then
            deltaG = 0
        End If

        If Double.IsNaN(deltaB) Then
            deltaB = 0
        End If

        ' Each channel is clamped to 0 to 255 before the implicit conversion to Integer, since
        ' Color.FromArgb throws for values outside that range.
        Return Color.FromArgb(Math.Max(Math.Min(source.R + deltaR, 255), 0), Math.Max(Math.Min(source.G + deltaG, 255), 0), Math.Max(Math.Min(source.B + deltaB, 255), 0))
    End Function

    ''' <summary>
    ''' Euclidean distance between two colours in RGB space: yellow to red is 255, and black to
    ''' white is about 441.7.
    ''' </summary>
    Public Shared Function GetDistance(ByVal source As Color, ByVal target As Color) As Double
        ' Converting one operand to Double makes the subtraction Double. Byte minus Byte stays
        ' Byte in Visual Basic and would overflow when target is below source.
        Dim d1 As Double = (CType(target.R, Double) - source.R)
        d1 *= d1
        Dim d2 As Double = (CType(target.G, Double) - source.G)
        d2 *= d2
        Dim d3 As Double = (CType(target.B, Double) - source.B)
        d3 *= d3
        Return Math.Sqrt(d1 + d2 + d3)
    End Function

    ''' <summary>
    ''' Angle of the red-blue difference, with blue on the sine side. Atan2 of (0, 0) is 0, so
    ''' colours that differ only in green give azimuth 0.
    ''' </summary>
    Protected Shared Function GetAzimuthTo(ByVal source As Color, ByVal target As Color) As Double
        Return WrapAngle(Math.Atan2(CType(target.B, Double) - source.B, CType(target.R, Double) - source.R))
    End Function

    ''' <summary>
    ''' Angle of the green difference measured against a fixed horizontal leg of 255; yellow to red
    ''' gives Atan2(-255, 255) = -π/4.
    ''' </summary>
    Protected Shared Function GetElevationTo(ByVal source As Color, ByVal target As Color) As Double
        Return WrapAngle(Math.Atan2(CType(target.G, Double) - source.G, CType(255, Double)))
    End Function

    ''' <summary>
    ''' Brings an angle into the range -π to π by adding or subtracting whole turns. Atan2 already
    ''' returns values in that range, so for the callers here the input comes back unchanged.
    ''' </summary>
    Protected Shared Function WrapAngle(ByVal radians As Double) As Double
        While (radians < -Math.PI)
            radians += (2.0 * Math.PI)
        End While
        While (radians > Math.PI)
            radians -= (2.0 * Math.PI)
        End While
        Return radians
    End Function

    ''' <summary>
    ''' Renders dt as an HTML fragment: a caption with the table name, then a styled table. The
    ''' table has one fixed header row of twelve titles and one row per data row holding every
    ''' column of dt in order. A table with no rows returns the caption only. Any exception,
    ''' including a null dt, returns Nothing.
    ''' </summary>
    Public Shared Function ConverggetHtml(dt As DataTable) As String
        Try
            Dim retval As String = "<font>" & LocRM.GetString("sMsg6_fWarningConverg") & " " & dt.TableName & ": </font><br><br>"
            If dt.Rows.Count = 0 Then
                Return retval
            End If

            Dim sTableStart As String = "<table style=""border-collapse:collapse; text-align:center;"" >"
            Dim sTableEnd As String = "</table>"
            Dim sRowHeaderStart As String = "<tr style =""background-color:#6FA1D2; color:#ffffff;"">"
            Dim sRowHeaderEnd As String = "</tr>"
            Dim sRowValueStart As String = "<tr style =""color:#555555;"">"
            Dim sRowValueEnd As String = "</tr>"
            Dim sCellStyle As String = "<td style="" border-color:#5c87b2; border-style:solid; border-width:thin; padding: 5px;"">"
            Dim sCellEnd As String = "</td>"

            retval &= sTableStart
            retval &= sRowHeaderStart
            retval &= sCellStyle & LocRM.GetString("Tube") & sCellEnd
            retval &= sCellStyle & LocRM.GetString("Mouth") & sCellEnd
            retval &= sCellStyle & LocRM.GetString("sLbl2_fWarningConverg") & sCellEnd
            retval &= sCellStyle & LocRM.GetString("sLbl3_fWarningConverg") & sCellEnd
            retval &= sCellStyle & LocRM.GetString("sLbl4_fWarningConverg") & sCellEnd
            retval &= sCellStyle & LocRM.GetString("sLbl5_fWarningConverg") & sCellEnd
            retval &= sCellStyle & LocRM.GetString("sLbl6_fWarningConverg") & sCellEnd
            retval &= sCellStyle & LocRM.GetString("sLbl7_fWarningConverg") & sCellEnd
            retval &= sCellStyle & LocRM.GetString("sLbl9_fWarningConverg") & " (mm)" & sCellEnd
            retval &= sCellStyle & LocRM.GetString("sLbl10_fWarningConverg") & " (mm)" & sCellEnd
            retval &= sCellStyle & "A (%)" & sCellEnd
            retval &= sCellStyle & LocRM.GetString("sLbl11_fWarningConverg") & sCellEnd
            retval &= sRowHeaderEnd

            For Each dRow As DataRow In dt.Rows
                retval &= sRowValueStart
                For i As Integer = 0 To dt.Columns.Count - 1
                    ' Each value is joined as text, so the column order in dt decides which header
                    ' a value falls under.
                    retval &= sCellStyle & dRow(i) & sCellEnd
                Next
                retval &= sRowValueEnd
            Next

            retval &= sTableEnd
            Return retval
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Loads into dtSurveyArea the areas visible to the current user, from the per-user view named
    ''' after UserName. The query joins their EPSG and ESRI projection descriptions and keeps only
    ''' types written by fSurveyEdit. The grouped query can return several rows per area, one per
    ''' monitoring type, so the combo adds each area name only once.
    ''' </summary>
    Private Sub SurveyReadArea()
        Dim sqlStringArea As String = "SELECT `vUser_areas_" & UserName & "`.Area, epsg.EPSG AS epsgE, epsg.Descript AS epsgD, esri.EPSG AS esriE, esri.Descript AS esriD, myType AS TypMonit, Lang FROM `vUser_areas_" & UserName & "` LEFT JOIN epsg ON `vUser_areas_" & UserName & "`.Proj = epsg.EPSG LEFT JOIN esri ON `vUser_areas_" & UserName & "`.Proj = esri.EPSG INNER JOIN vTypMon_" & UserName & " ON `vUser_areas_" & UserName & "`.Area = vTypMon_" & UserName & ".Area WHERE FormWrite = 'fSurveyEdit' GROUP BY Area, epsgE, epsgD, esriE, esriD, myType, Lang;"
        Dim daArea As New MySqlDataAdapter(sqlStringArea, conn)
        dtSurveyArea = New DataTable
        dtSurveyArea.Clear()
        daArea.Fill(dtSurveyArea)
        For i As Integer = 0 To dtSurveyArea.Rows.Count - 1
            If Not cbSurveyArea.Items.Contains(dtSurveyArea.Rows(i)("Area").ToString) Then cbSurveyArea.Items.Add(dtSurveyArea.Rows(i)("Area").ToString)
        Next
    End Sub

    ''' <summary>
    ''' Reads the survey parameters from the language-specific tables chosen by sSurveyLang, in
    ''' their display order. Fewer than eight rows shows a message and closes the form. Exit Sub
    ''' then keeps the label code from indexing the result.
    ''' </summary>
    Private Sub SurveyReadParameters()
        Dim sqlStringParam As String = "SELECT Parameter_" & sSurveyLang & ".PID, Param_orig, Parameter_" & sSurveyLang & ".Param_name, Uni_name, Unit_soil, Negative FROM Parameter_" & sSurveyLang & " INNER JOIN OrderParam_" & sSurveyLang & " ON Parameter_" & sSurveyLang & ".PID = OrderParam_" & sSurveyLang & ".PID WHERE Uni_name In('X_survey', 'Y_survey', 'Z_survey', 'mx_survey', 'my_survey', 'mz_survey', 'Zero_flag', 'displacement') ORDER BY Ord;"
        Dim da As New MySqlDataAdapter(sqlStringParam, conn)
        dtSurveyParameters = New DataTable
        dtSurveyParameters.Clear()
        da.Fill(dtSurveyParameters)

        If dtSurveyParameters.Rows.Count < 8 Then
            MsgBox(LocRM.GetString("sMsg2_fSurveyEdit") & ".", vbExclamation, LocRM.GetString("sLbl1_fOverLimit"))
            Me.Close()
            Exit Sub
        End If

        Dim lFoundRows() As DataRow = dtSurveyParameters.Select("Uni_name = 'displacement'")

        ' The displacement row supplies the label text in the form name (unit).
        Label37.Text = lFoundRows(0)("Param_name") & " (" & lFoundRows(0)("Unit_soil") & ")"
    End Sub

    ''' <summary>
    ''' Lists the monitoring types of sArea that have objects, with the object count for each type;
    ''' a null area is sent as an empty string. The combo is reset first. When exactly one type
    ''' exists, it is selected and the combo is locked; otherwise the user chooses.
    ''' </summary>
    Private Sub SurveyReadTypMonit(ByVal sArea As String)
        Dim sqlStringTypMonit As String = "SELECT DISTINCT TID, myType, vTypMon_" & UserName & ".Area, FormWrite, FormRead, COUNT(OID) AS NumObjs FROM vTypMon_" & UserName & " INNER JOIN Objects_pnts ON vTypMon_" & UserName & ".myType = Objects_pnts.Type AND vTypMon_" & UserName & ".Area = Objects_pnts.Area WHERE vTypMon_" & UserName & ".Area = @area AND FormWrite = 'fSurveyEdit'GROUP BY TID, myType, vTypMon_" & UserName & ".Area, FormWrite, FormRead ORDER BY TID;"
        Dim daTypMonit As New MySqlDataAdapter(sqlStringTypMonit, conn)
        daTypMonit.SelectCommand.Parameters.AddWithValue("@area", If(sArea, ""))
        Dim dtTypMon As New DataTable
        daTypMonit.Fill(dtTypMon)

        ' The selection is cleared before the items, so no selection from the previous area is
        ' kept.
        cbSurveyMonit.SelectedItem = Nothing
        cbSurveyMonit.Items.Clear()
        For i As Integer = 0 To dtTypMon.Rows.Count - 1
            cbSurveyMonit.Items.Add(dtTypMon.Rows(i)("myType"))
        Next

        If dtTypMon.Rows.Count = 1 Then
            cbSurveyMonit.SelectedItem = dtTypMon.Rows(0)("myType")
            cbSurveyMonit.Enabled = False
        Else
            cbSurveyMonit.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the recipient list for an area and monitoring type as a two-column details view of
    ''' name and email, with check boxes. ListView.Clear removes columns as well as items, which is
    ''' why the columns are added again on every call. A null area or type is sent as an empty
    ''' string.
    ''' </summary>
    Private Sub SurveyReadRecipients(ByVal sArea As String, ByVal sType As String)
        Dim sqlStringRecipients As String = "SELECT AlertRecipients.Name, AlertRecipients.Email FROM AlertRecipients WHERE AlertRecipients.Area = @area AND AlertRecipients.TypMon = @type;"
        Dim daRecipients As New MySqlDataAdapter(sqlStringRecipients, conn)
        daRecipients.SelectCommand.Parameters.AddWithValue("@area", If(sArea, ""))
        daRecipients.SelectCommand.Parameters.AddWithValue("@type", If(sType, ""))
        Dim dtRecipients As New DataTable
        dtRecipients.Clear()
        daRecipients.Fill(dtRecipients)

        Dim imageListSmall As New System.Windows.Forms.ImageList()
        Dim imageListLarge As New System.Windows.Forms.ImageList()

        lvSurveyRecipients.Clear()
        lvSurveyRecipients.View = View.Details
        lvSurveyRecipients.LabelEdit = False
        lvSurveyRecipients.AllowColumnReorder = True
        lvSurveyRecipients.CheckBoxes = True
        lvSurveyRecipients.FullRowSelect = True
        lvSurveyRecipients.GridLines = True
        lvSurveyRecipients.SmallImageList = imageListSmall
        lvSurveyRecipients.LargeImageList = imageListLarge
        lvSurveyRecipients.MultiSelect = True
        lvSurveyRecipients.Columns.Add(LocRM.GetString("myNamePerson"))
        lvSurveyRecipients.Columns.Add("Email")

        If dtRecipients.Rows.Count > 0 Then
            For i As Integer = 0 To dtRecipients.Rows.Count - 1
                Dim item As ListViewItem = New ListViewItem(dtRecipients.Rows(i)("Name").ToString)
                Dim Email As ListViewItem.ListViewSubItem = New ListViewItem.ListViewSubItem
                Email.Text = dtRecipients.Rows(i)("Email")
                item.SubItems.Add(Email)
                lvSurveyRecipients.Items.AddRange(New ListViewItem() {item})
            Next
        End If

        ' Column widths follow the longest name and the longest address.
        lvSurveyRecipients.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
    End Sub


End Class
