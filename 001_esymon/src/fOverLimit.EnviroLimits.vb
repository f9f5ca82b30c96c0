' Reads limit definitions, alert recipients and over-limit measurements from MySQL through the
' shared conn and fills the form's combos, list views and grid with them. SestavWhere turns the
' current combo and date selections into condition text that GetAboveLimitValues appends after
' WHERE in its query on the per-user view named with UserName. GetAboveLimitValues keeps only
' samples at or beyond a Min or Max limit, tags each as minimum or maximum, and lists the affected
' objects. getHtml renders a table as an HTML message whose ten headers follow the order of the
' columns GetAboveLimitValues leaves in its result table. The limit and recipient readers refill
' their controls from scratch on each call and report the outcome in myStatusLabel.
Imports MySql.Data.MySqlClient
Partial Public Class fOverLimit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the form-level dtLimitTypes with every limit row for objects of the given area and
    ''' monitoring type, then offers each distinct Limit_type in cbLimitType.
    ''' </summary>
    Private Sub ReadLimitTypes(sArea As String, sMonit As String)
        Dim sSql As String = "SELECT LID, PID, Param_name, ParamObjectLimit.OID, ParamObjectLimit.Short_name, ParamObjectLimit.Depth, ParamObjectLimit.Area, Limit_type, Min, Max FROM ParamObjectLimit INNER JOIN Objects_pnts ON ParamObjectLimit.OID = Objects_pnts.OID WHERE Objects_pnts.Area = @Area AND Objects_pnts.Type = @Type;"
        Dim adapterParams As New MySqlDataAdapter(sSql, conn)
        adapterParams.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        adapterParams.SelectCommand.Parameters.AddWithValue("@Type", sMonit)
        ' A fresh table on each call, so rows from an earlier area or type never mix with the new
        ' result.
        dtLimitTypes = New DataTable
        dtLimitTypes.Clear()
        adapterParams.Fill(dtLimitTypes)
        ' The selection is dropped before the items are cleared, so nothing stays selected that is
        ' no longer in the list.
        cbLimitType.SelectedItem = Nothing
        cbLimitType.Items.Clear()
        'presun napln podla datatable
        If dtLimitTypes.Rows.Count > 0 Then
            Dim vSeznam As New List(Of String)

            For i = 0 To dtLimitTypes.Rows.Count - 1
                vSeznam.Add(dtLimitTypes.Rows(i)("Limit_type"))
            Next
            ' Many limit rows share a type, so duplicates are removed: rows typed A, A, B give the
            ' two items A and B.
            vSeznam = vSeznam.Distinct.ToList

            For y = 0 To vSeznam.Count - 1
                cbLimitType.Items.Add(vSeznam(y))
            Next
            myStatusLabel.Text = LocRM.GetString("Ready")
            myStatusLabel.ForeColor = Color.Black
        Else
            myStatusLabel.Text = LocRM.GetString("sMsg1_fOverLimit")
            myStatusLabel.ForeColor = Color.Red
        End If
        ' vyber ak je iba 1 monit, tak ho vyber a zakaz combo
        If dtLimitTypes.Rows.Count = 1 Then
            cbLimitType.SelectedItem = cbLimitType.Items.Item(0)
            cbLimitType.Enabled = False
        Else
            cbLimitType.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds lvRecipients as a checkable two-column list of the names and emails registered for
    ''' the given area and monitoring type.
    ''' </summary>
    Private Sub ReadRecipients(ByVal sArea As String, sType As String)
        Dim sSql As String

        sSql = "SELECT AlertRecipients.Name, AlertRecipients.Email " &
                "FROM AlertRecipients " &
                "WHERE AlertRecipients.Area = @Area AND AlertRecipients.TypMon = @Type;"
        Dim adapObjectTypes As New MySqlDataAdapter(sSql, conn)
        adapObjectTypes.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        adapObjectTypes.SelectCommand.Parameters.AddWithValue("@Type", sType)
        Dim tblRecipients As New DataTable
        tblRecipients.Clear()
        adapObjectTypes.Fill(tblRecipients)

        Dim imageList_Small As New ImageList()
        Dim imageList_Large As New ImageList()
        ' Clear removes the columns as well as the items, which is why both columns are added
        ' again below on every call.
        lvRecipients.Clear()
        lvRecipients.View = View.Details
        lvRecipients.LabelEdit = False
        lvRecipients.AllowColumnReorder = True
        lvRecipients.CheckBoxes = True
        lvRecipients.FullRowSelect = True
        lvRecipients.GridLines = True
        lvRecipients.SmallImageList = imageList_Small
        lvRecipients.LargeImageList = imageList_Large
        lvRecipients.MultiSelect = True
        lvRecipients.Columns.Add(LocRM.GetString("myNamePerson"))
        lvRecipients.Columns.Add("Email")

        If tblRecipients.Rows.Count > 0 Then
            For i = 0 To tblRecipients.Rows.Count - 1
                ' ToString turns a null name into an empty string, so a recipient without a name
                ' still gets a row.
                Dim lvItemX As New ListViewItem(tblRecipients.Rows(i)("Name").ToString)
                Dim subitem As New ListViewItem.ListViewSubItem
                subitem.Text = tblRecipients.Rows(i)("Email")
                lvItemX.SubItems.Add(subitem)
                lvRecipients.Items.AddRange(New ListViewItem() {lvItemX})
            Next
        End If

        ' Widths follow the longest cell, so they are only right after the rows are in place.
        lvRecipients.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)

    End Sub

    ''' <summary>
    ''' Builds the condition text for GetAboveLimitValues from whichever of area, monitoring type,
    ''' limit type and date range are set; each chosen text is escaped with MySqlHelper.EscapeString
    ''' and enclosed in single quotes.
    ''' </summary>
    Private Function SestavWhere() As String
        ' The text starts as one space, so a length above 1 later means that at least one
        ' condition is already present and the next one needs AND.
        Dim sWhere As String = " "

        If Not IsNothing(cbArea.SelectedItem) Then
            ' Area is qualified with the per-user view name because the joined limit table has its
            ' own Area column.
            sWhere += "vSampleValue_" & UserName & ".Area = '" & MySqlHelper.EscapeString(cbArea.SelectedItem.ToString) & "' "
        End If
        If Not IsNothing(cbMonit.SelectedItem) Then
            If sWhere.Length > 1 Then
                sWhere += "AND myType = '" & MySqlHelper.EscapeString(cbMonit.SelectedItem.ToString) & "' "
            Else
                sWhere += "myType = '" & MySqlHelper.EscapeString(cbMonit.SelectedItem.ToString) & "' "
            End If
        End If

        If Not IsNothing(cbLimitType.SelectedItem) Then
            If sWhere.Length > 1 Then
                sWhere += "AND Limit_type = '" & MySqlHelper.EscapeString(cbLimitType.SelectedItem.ToString) & "' "
            Else
                sWhere += "Limit_type = '" & MySqlHelper.EscapeString(cbLimitType.SelectedItem.ToString) & "' "
            End If
        End If

        If chbDate.Checked = True Then
            If sWhere.Length > 1 Then
                ' The range covers whole days: from midnight of the dtpFrom day to the last second
                ' of the dtpTo day, both inclusive.
                sWhere += "AND myDate >= '" & Format(dtpFrom.Value, "yyyy-MM-dd") & " 0:00:00' AND myDate <= '" & Format(dtpTo.Value, "yyyy-MM-dd") & " 23:59:59' "
            Else
                sWhere += "myDate >= '" & Format(dtpFrom.Value, "yyyy-MM-dd") & " 0:00:00' AND myDate <= '" & Format(dtpTo.Value, "yyyy-MM-dd") & " 23:59:59' "
            End If
        End If
        SestavWhere = sWhere
    End Function

    ''' <summary>
    ''' Queries samples joined to their limits by area, object short name and parameter name, keeps
    ''' those that reach a limit, shows them in dgvMinMax, and lists the objects involved in
    ''' lvObjekty.
    ''' </summary>
    Private Sub GetAboveLimitValues(sWhere As String)
        Dim sSql As String

        ' Wait cursor and status text are set and the strip is refreshed first, because the query
        ' below blocks the UI thread and the label would otherwise not repaint.
        Cursor.Current = Cursors.WaitCursor
        myStatusLabel.Text = LocRM.GetString("sMsg1_fLastChanges")
        StatusStrip1.Refresh()

        sSql = "SELECT Object, myType, vSampleValue_" & UserName & ".Area, Parameter, myDate, Operator, ValPar, Limit_type, ParamObjectLimit.Min, ParamObjectLimit.Max FROM vSampleValue_" & UserName & " INNER JOIN " &
                "ParamObjectLimit ON vSampleValue_" & UserName & ".Area = ParamObjectLimit.Area AND vSampleValue_" & UserName & ".Object = ParamObjectLimit.Short_name AND vSampleValue_" & UserName & ".Parameter = ParamObjectLimit.Param_name " &
                "WHERE " & sWhere & ";"
        Dim adapDevLastDT As New MySqlDataAdapter(sSql, conn)
        Dim dtSel As New DataTable
        dtSel.Clear()

        adapDevLastDT.Fill(dtSel)

        If dtSel.Rows.Count > 0 Then

            Dim tblResultDT As New DataTable
            ' Clone copies only the schema, so the result starts empty with the query's columns in
            ' the same order, and Value and Min_max are appended after them.
            tblResultDT = dtSel.Clone

            Dim dtColumn As New DataColumn
            dtColumn.ColumnName = "Value"
            dtColumn.DataType = System.Type.GetType("System.String")
            tblResultDT.Columns.Add(dtColumn)

            dtColumn = New DataColumn
            dtColumn.ColumnName = "Min_max"
            dtColumn.DataType = System.Type.GetType("System.String")
            tblResultDT.Columns.Add(dtColumn)

            ' Each sample is checked against Max and Min independently and both tests are
            ' inclusive. With Max 10, a ValPar of 10 or 12 yields a row tagged Maximum; a null
            ' limit skips that side of the test. If a value meets both tests it produces two rows.
            For i = 0 To dtSel.Rows.Count - 1
                If Not IsDBNull(dtSel.Rows(i)("Max")) Then
                    If dtSel.Rows(i)("ValPar") >= dtSel.Rows(i)("Max") Then
                        Dim rowBuildMaxX As DataRow = tblResultDT.NewRow
                        ' Copying by index works because the first columns of the clone line up
                        ' with the query's columns one for one.
                        For k = 0 To dtSel.Columns.Count - 1
                            rowBuildMaxX(k) = dtSel.Rows(i)(k)
                        Next
                        ' The lookup differs from the column name Min_max only in case, which the
                        ' DataTable column lookup accepts.
                        rowBuildMaxX("Min_Max") = LocRM.GetString("Maximum")
                        ' A plain equals operator shows the bare number, while any other operator
                        ' is prefixed: operator "<" and value 5 give "<5".
                        If dtSel.Rows(i)("Operator") = "=" Then
                            rowBuildMaxX("Value") = dtSel.Rows(i)("ValPar")
                        Else
                            rowBuildMaxX("Value") = dtSel.Rows(i)("Operator") & dtSel.Rows(i)("ValPar")
                        End If

                        tblResultDT.Rows.Add(rowBuildMaxX)
                    End If
                End If

                If Not IsDBNull(dtSel.Rows(i)("Min")) Then
                    If dtSel.Rows(i)("ValPar") <= dtSel.Rows(i)("Min") Then
                        Dim rowBuildMinX As DataRow = tblResultDT.NewRow
                        For k = 0 To dtSel.Columns.Count - 1
                            rowBuildMinX(k) = dtSel.Rows(i)(k)
                        Next
                        rowBuildMinX("Min_Max") = LocRM.GetString("Minimum")
                        If dtSel.Rows(i)("Operator") = "=" Then
                            rowBuildMinX("Value") = dtSel.Rows(i)("ValPar")
                        Else
                            rowBuildMinX("Value") = dtSel.Rows(i)("Operator") & dtSel.Rows(i)("ValPar")
                        End If

                        tblResultDT.Rows.Add(rowBuildMinX)
                    End If
                End If
            Next

            ' ValPar and Operator are dropped only after every row is copied; from here on they
            ' survive only inside the combined Value text.
            tblResultDT.Columns.Remove("ValPar")
            tblResultDT.Columns.Remove("Operator")

            dgvMinMax.DataSource = tblResultDT

            ' Colours are chosen by comparing the localized tag text, so they depend on LocRM
            ' returning the same strings as when the rows were tagged.
            For i = 0 To dgvMinMax.Rows.Count - 1
                If dgvMinMax.Rows(i).Cells("Min_Max").Value = LocRM.GetString("Minimum") Then dgvMinMax.Rows(i).Cells("Value").Style.BackColor = Color.LightBlue
                If dgvMinMax.Rows(i).Cells("Min_Max").Value = LocRM.GetString("Maximum") Then dgvMinMax.Rows(i).Cells("Value").Style.BackColor = Color.LightSalmon
            Next

            dgvMinMax.Columns("Object").HeaderText = LocRM.GetString("myObject")
            dgvMinMax.Columns("myType").HeaderText = LocRM.GetString("TypMon")
            dgvMinMax.Columns("Area").HeaderText = LocRM.GetString("Area")
            dgvMinMax.Columns("Parameter").HeaderText = LocRM.GetString("Parameter")
            dgvMinMax.Columns("myDate").HeaderText = LocRM.GetString("myDate")
            dgvMinMax.Columns("Limit_type").HeaderText = LocRM.GetString("sLbl48_fHGEdit")
            dgvMinMax.Columns("Min").HeaderText = LocRM.GetString("Minimum")
            dgvMinMax.Columns("Max").HeaderText = LocRM.GetString("Maximum")
            dgvMinMax.Columns("Value").HeaderText = LocRM.GetString("myValue")
            dgvMinMax.Columns("Min_max").HeaderText = LocRM.GetString("Minimum") & "/" & LocRM.GetString("Maximum")

            Dim imageList_Small As New ImageList()
            Dim imageList_Large As New ImageList()
            lvObjekty.Clear()
            lvObjekty.View = View.Details
            lvObjekty.LabelEdit = False
            lvObjekty.AllowColumnReorder = True
            lvObjekty.CheckBoxes = True
            lvObjekty.FullRowSelect = True
            lvObjekty.GridLines = True
            lvObjekty.SmallImageList = imageList_Small
            lvObjekty.LargeImageList = imageList_Large
            lvObjekty.MultiSelect = True
            ' A width of -1 sizes the column to its longest item.
            lvObjekty.Columns.Add(LocRM.GetString("myObject"), -1)

            ' zisti vsetky parametre ktore su prekrocene a pozri ktore objekty to maju
            Dim vSeznam As New List(Of String)

            For i = 0 To tblResultDT.Rows.Count - 1
                vSeznam.Add(tblResultDT.Rows(i)("Object"))
            Next
            vSeznam = vSeznam.Distinct.ToList

            If vSeznam.Count > 0 Then
                For i3 = 0 To vSeznam.Count - 1
                    'objekty
                    Dim lvItemX As New ListViewItem(vSeznam.Item(i3))
                    lvItemX.Checked = True
                    lvObjekty.Items.AddRange(New ListViewItem() {lvItemX})
                Next
            End If
            lvObjekty.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
        Else
            ' With no matching samples the grid is unbound and the object list emptied, while its
            ' column header stays.
            dgvMinMax.DataSource = Nothing
            lvObjekty.Items.Clear()
        End If
        myStatusLabel.Text = LocRM.GetString("Ready")
        StatusStrip1.Refresh()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Shared, so it can be called without a form instance. It returns the intro line alone for an
    ''' empty table and Nothing if building the string throws.
    ''' </summary>
    Public Shared Function getHtml(dt As DataTable) As String
        Try
            Dim html As String = "<font>" & LocRM.GetString("sMsg2_fOverLimit") & " </font><br><br>"
            If dt.Rows.Count = 0 Then Return html
            ' Inline styles are used throughout so the table keeps its look without a separate
            ' stylesheet.
            Dim tbl_begin As String = "<table style=""border-collapse:collapse; text-align:center;"" >"
            Dim tbl_end As String = "</table>"
            Dim hdr_begin As String = "<tr style =""background-color:#6FA1D2; color:#ffffff;"">"
            Dim hdr_end As String = "</tr>"
            Dim row_begin As String = "<tr style =""color:#555555;"">"
            Dim row_end As String = "</tr>"
            Dim col_begin As String = "<td style="" border-color:#5c87b2; border-style:solid; border-width:thin; padding: 5px;"">"
            Dim col_end As String = "</td>"
            html += tbl_begin
            html += hdr_begin
            html += col_begin & LocRM.GetString("myObject") & col_end
            html += col_begin & LocRM.GetString("TypMon") & col_end
            html += col_begin & LocRM.GetString("Area") & col_end
            html += col_begin & LocRM.GetString("Parameter") & col_end
            html += col_begin & LocRM.GetString("myDate") & col_end
            html += col_begin & LocRM.GetString("sLbl48_fHGEdit") & col_end
            html += col_begin & LocRM.GetString("Minimum") & col_end
            html += col_begin & LocRM.GetString("Maximum") & col_end
            html += col_begin & LocRM.GetString("myValue") & col_end
            html += col_begin & LocRM.GetString("Minimum") & "/" & LocRM.GetString("Maximum") & col_end
            html += hdr_end
            ' Cells are written in the table's own column order, so the headers above line up only
            ' when the columns come in the order GetAboveLimitValues leaves them.
            For Each row As DataRow In dt.Rows
                html += row_begin
                For i = 0 To dt.Columns.Count - 1
                    html = html & col_begin & row(i) & col_end
                Next
                html += row_end
            Next
            html += tbl_end
            Return html
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Private Sub ReadAreaInclino()

    End Sub

    ''' <summary>
    ''' Fills cbInclinoMonit with the monitoring types of the area whose FormWrite value is
    ''' 'fInklinoEdit', read from the per-user view.
    ''' </summary>
    Private Sub ReadTypMonitInclino(sArea As String)
        Dim sSql As String
        Dim dt As New DataTable

        sSql = "Select myType FROM vTypMon_" & UserName & " WHERE Area = @Area AND FormWrite = 'fInklinoEdit';"
        dt = New DataTable

        Dim adapterParams As New MySqlDataAdapter(sSql, conn)
        adapterParams.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        adapterParams.Fill(dt)
        ' The selection is cleared before the items so that no stale type stays selected after the
        ' refill.
        cbInclinoMonit.SelectedItem = Nothing
        cbInclinoMonit.Items.Clear()

        ' An empty result leaves the combo empty and enabled and shows the warning text in red.
        If dt.Rows.Count = 0 Then
            myStatusLabel.Text = LocRM.GetString("sMsg1_fInklinoEdit")
            myStatusLabel.ForeColor = Color.Red

        Else
            For i = 0 To dt.Rows.Count - 1
                cbInclinoMonit.Items.Add(dt.Rows(i)("myType"))
            Next
            myStatusLabel.Text = LocRM.GetString("Ready")
            myStatusLabel.ForeColor = Color.Black
        End If
        ' vyber ak je iba 1 monit, tak ho vyber a zakaz combo
        If dt.Rows.Count = 1 Then
            cbInclinoMonit.SelectedItem = cbInclinoMonit.Items.Item(0)
            cbInclinoMonit.Enabled = False
        Else
            cbInclinoMonit.Enabled = True
        End If
    End Sub


    ''' <summary>
    ''' Same rebuild as ReadRecipients, but it fills lvInclinoRecipients with the recipients of the
    ''' given area and type.
    ''' </summary>
    Private Sub ReadRecipientsInclino(ByVal sArea As String, sType As String)
        ' monit sa vyberie nazov z comba, ale area berieme z objektu. Monit musi byt na oblasti, inak by sa neotvoril
        ' monit je v sebe vo variante
        Dim sSql As String
        sSql = "SELECT AlertRecipients.Name, AlertRecipients.Email " &
                "FROM AlertRecipients " &
                "WHERE AlertRecipients.Area = @Area AND AlertRecipients.TypMon = @Type;"
        Dim adapObjectTypes As New MySqlDataAdapter(sSql, conn)
        adapObjectTypes.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        adapObjectTypes.SelectCommand.Parameters.AddWithValue("@Type", sType)
        Dim tblRecipients As New DataTable
        tblRecipients.Clear()
        adapObjectTypes.Fill(tblRecipients)

        Dim imageList_Small As New ImageList()
        Dim imageList_Large As New ImageList()
        ' As with lvRecipients, Clear also removes the columns, so they are added again on every
        ' call.
        lvInclinoRecipients.Clear()
        lvInclinoRecipients.View = View.Details
        lvInclinoRecipients.LabelEdit = False
        lvInclinoRecipients.AllowColumnReorder = True
        lvInclinoRecipients.CheckBoxes = True
        lvInclinoRecipients.FullRowSelect = True
        lvInclinoRecipients.GridLines = True
        lvInclinoRecipients.SmallImageList = imageList_Small
        lvInclinoRecipients.LargeImageList = imageList_Large
        lvInclinoRecipients.MultiSelect = True
        lvInclinoRecipients.Columns.Add(LocRM.GetString("myNamePerson"))
        lvInclinoRecipients.Columns.Add("Email")

        If tblRecipients.Rows.Count > 0 Then
            For i = 0 To tblRecipients.Rows.Count - 1
                ' ToString turns a null name into an empty string, so a recipient without a name
                ' still appears.
                Dim lvItemX As New ListViewItem(tblRecipients.Rows(i)("Name").ToString)
                Dim subitem As New ListViewItem.ListViewSubItem
                subitem.Text = tblRecipients.Rows(i)("Email")
                lvItemX.SubItems.Add(subitem)
                lvInclinoRecipients.Items.AddRange(New ListViewItem() {lvItemX})
            Next
        End If

        ' Columns are sized after the rows are added so the widths fit the loaded names and
        ' emails.
        lvInclinoRecipients.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)

    End Sub
End Class
