' Runs the survey and extensometer tabs of the over-limit form, and loads the area and
' monitoring-type lists. A view button stores the chosen selection in form fields and sets the
' busy flag bNacitani. It then sizes the progress bar from an object query and starts a background
' thread, so the UI stays free while results are calculated. Sort handlers rebuild row numbers,
' headers and cell colours on the result grids. Alert buttons gather the checked recipients plus
' the current user's e-mail, copy the red-marked warning rows into an attachment table, and show
' it as HTML in a fWarningMessage dialog. The SQL button turns grid rows with missing limits into
' INSERT statements.
Imports System.Threading
Imports MySql.Data.MySqlClient
Partial Public Class fOverLimit
    Inherits System.Windows.Forms.Form

    Private Sub btSurveyView_Click(sender As Object, e As EventArgs) Handles btSurveyView.Click
        ' bNacitani acts as a busy flag. While it is True, further clicks do nothing, so a second
        ' calculation thread cannot be started on top of a running one.
        If Not bNacitani Then
            If Not IsNothing(cbSurveyArea.SelectedItem) AndAlso Not IsNothing(cbSurveyMonit.SelectedItem) Then
                ' The monitoring type is stored in a form field before the overview fill and the
                ' thread start, because the thread entry point below takes no arguments.
                sSurveyMonit = cbSurveyMonit.SelectedItem
                SurveyFillOverviewTable(dgvSurveyOverview)

                ' This is checked after SurveyFillOverviewTable has run. If there are no limit
                ' rows, the status bar shows a message and the method exits before the flag is set
                ' or a thread is created. The cursor and progress bar stay unchanged in that case.
                If dtSurveyLimits.Rows.Count = 0 Then
                    myStatusLabel.Text = LocRM.GetString("sMsg5_fOverLimit")
                    StatusStrip1.Refresh()
                    Exit Sub
                Else
                    myStatusLabel.Text = LocRM.GetString("sMsg1_fWarningConverg") '"Reading and calculating warning condition ... "
                    StatusStrip1.Refresh()
                End If

                'bezici kolecko po dobu nacitani
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                ' The flag is set before the object query and the thread start. From here until it
                ' is cleared, the button is locked out.
                bNacitani = True

                'vytvori se thread, ktery probehne na pozadi
                Dim sSQL_txt As String = "SELECT OID, Short_name, Lat_dec, Lon_dec FROM Objects_pnts INNER JOIN vTypMon_" & UserName & " ON Objects_pnts.Area = vTypMon_" & UserName & ".Area AND Objects_pnts.Type = vTypMon_" & UserName & ".myType WHERE Objects_pnts.Area = @area AND Type = @type AND FormWrite = 'fSurveyEdit';"
                Dim da As New MySqlDataAdapter(sSQL_txt, conn)
                da.SelectCommand.Parameters.AddWithValue("@area", sSurveyArea)
                da.SelectCommand.Parameters.AddWithValue("@type", sSurveyMonit)
                Dim dtObjects As New DataTable
                dtObjects.Clear()
                ' This result is used only to size the progress bar. The table stays local and is
                ' not handed to the thread.
                da.Fill(dtObjects)

                ProgressBar1.Minimum = 0
                ' The bar gets three units per object. For example, 20 objects give a range of 0
                ' to 60.
                ProgressBar1.Maximum = dtObjects.Rows.Count * 3

                ' SurveySestavInput runs on a new thread with no parameters. Everything it works
                ' from must already be in form-level state at this point.
                thSurveyCalc = New Threading.Thread(AddressOf SurveySestavInput)
                thSurveyCalc.Start()

                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                ' UseWaitCursor keeps the wait cursor over the form after this handler returns,
                ' unlike Cursor.Current, which lasts only while the handler is busy.
                UseWaitCursor = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' After the user re-sorts the grid, the row numbers, column headers and value colours are
    ''' applied again. The same three calls are used on the warning grid below.
    ''' </summary>
    Private Sub dgvSurveyTop10_Sorted(sender As Object, e As EventArgs) Handles dgvSurveyTop10.Sorted
        GenerateNumOfRows(dgvSurveyTop10)
        SurveyColumnNamingDGV(dgvSurveyTop10)
        SurveyColorAvalues(dgvSurveyTop10)
    End Sub
    Private Sub dgvSurveyWarning_Sorted(sender As Object, e As EventArgs) Handles dgvSurveyWarning.Sorted
        ' The wait cursor covers the three rebuild calls. The status is then reset to "Ready" and
        ' the cursor is restored.
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        GenerateNumOfRows(dgvSurveyWarning)
        SurveyColumnNamingDGV(dgvSurveyWarning)
        SurveyColorAvalues(dgvSurveyWarning)

        myStatusLabel.Text = LocRM.GetString("Ready") '"Ready"
        StatusStrip1.Refresh()

        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub btSurveyAlert_Click(sender As Object, e As EventArgs) Handles btSurveyAlert.Click
        ' An alert needs at least one checked recipient. Without one, a warning box is shown and
        ' nothing is built.
        If lvSurveyRecipients.CheckedItems.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg29_fInklinoEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fOverLimit")) '"You have to select any response recipient"
            Exit Sub
        End If

        'udela se list recipientu
        Dim lRecipients As New List(Of String)
        For Each itm As ListViewItem In lvSurveyRecipients.CheckedItems
            ' The address is taken from the second column (SubItems(1)) of each checked item, not
            ' from the item's main text.
            lRecipients.Add(itm.SubItems(1).Text)
        Next

        'prida se mail uzivatele, ktery si spustil program
        Dim sSQL_txt As String = "SELECT Email FROM Users WHERE User_name = @user;"
        Dim da As New MySqlDataAdapter(sSQL_txt, conn)
        da.SelectCommand.Parameters.AddWithValue("@user", UserName)
        Dim dt As New DataTable
        dt.Clear()
        da.Fill(dt)
        ' The user's own address is added only if the Users query returns a row and its Email is
        ' not NULL.
        If dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)(0)) Then
            lRecipients.Add(dt.Rows(0)(0))
        End If

        'smaze se duplicita
        lRecipients = lRecipients.Distinct.ToList

        'udela se datova tabulka do prilohy
        Dim priloha_dt As New DataTable
        priloha_dt.Clear()
        Dim col As New DataColumn
        col.ColumnName = LocRM.GetString("myObject")    '"Object"
        col.DataType = System.Type.GetType("System.String")
        priloha_dt.Columns.Add(col)
        col = New DataColumn
        col.ColumnName = LocRM.GetString("sLbl5_fWarningConverg")   '"Time of warning condition"
        col.DataType = System.Type.GetType("System.DateTime")
        priloha_dt.Columns.Add(col)
        col = New DataColumn
        col.ColumnName = LocRM.GetString("sLbl5_fOverLimit")    '"Time of over limit condition"
        col.DataType = System.Type.GetType("System.DateTime")
        priloha_dt.Columns.Add(col)
        col = New DataColumn
        col.ColumnName = "Δp (mm)"
        col.DataType = System.Type.GetType("System.String")
        priloha_dt.Columns.Add(col)
        col = New DataColumn
        col.ColumnName = LocRM.GetString("Azimuth") '"Azimuth"
        col.DataType = System.Type.GetType("System.String")
        priloha_dt.Columns.Add(col)
        col = New DataColumn
        col.ColumnName = "Δh (mm)"
        col.DataType = System.Type.GetType("System.String")
        priloha_dt.Columns.Add(col)
        col = New DataColumn
        col.ColumnName = "3D " & LocRM.GetString("Displacement").ToLower() & " (mm)"
        col.DataType = System.Type.GetType("System.String")
        priloha_dt.Columns.Add(col)
        col = New DataColumn
        col.ColumnName = LocRM.GetString("LimitValue") '"Limit value"
        col.DataType = System.Type.GetType("System.String")
        priloha_dt.Columns.Add(col)
        col = New DataColumn
        col.ColumnName = LocRM.GetString("Description")  '"Description"
        col.DataType = System.Type.GetType("System.String")
        priloha_dt.Columns.Add(col)

        ' For an empty grid, max_index is -1 and the loop body never runs. The attachment then has
        ' column headers but no rows.
        Dim max_index As Integer = dgvSurveyWarning.Rows.Count - 1
        For i As Integer = 0 To max_index
            ' A row is selected by the red back colour of its fourth cell, not by comparing
            ' values. Changing how that cell is coloured changes which rows are reported.
            If dgvSurveyWarning.Rows(i).Cells(3).Style.BackColor = Color.Red Then
                Dim myDataRow As DataRow = priloha_dt.NewRow
                ' Grid cells 0 to 8 are copied by position into the nine attachment columns. The
                ' grid's column order must therefore match the column order defined above.
                myDataRow(0) = dgvSurveyWarning.Rows(i).Cells(0).Value
                myDataRow(1) = dgvSurveyWarning.Rows(i).Cells(1).Value
                myDataRow(2) = dgvSurveyWarning.Rows(i).Cells(2).Value
                myDataRow(3) = dgvSurveyWarning.Rows(i).Cells(3).Value
                myDataRow(4) = dgvSurveyWarning.Rows(i).Cells(4).Value
                myDataRow(5) = dgvSurveyWarning.Rows(i).Cells(5).Value
                myDataRow(6) = dgvSurveyWarning.Rows(i).Cells(6).Value
                myDataRow(7) = dgvSurveyWarning.Rows(i).Cells(7).Value
                myDataRow(8) = dgvSurveyWarning.Rows(i).Cells(8).Value
                priloha_dt.Rows.Add(myDataRow)
            End If
        Next
        ' The selected area name becomes the table's name before the table is passed to
        ' SurveygetHtml.
        priloha_dt.TableName = cbSurveyArea.SelectedItem

        'udela se tabulka v html
        Dim sHtmlText As String = SurveygetHtml(priloha_dt)
        Dim fWarMess As New fWarningMessage(lRecipients, sHtmlText, True)
        fWarMess.ShowDialog()
    End Sub
    Private Sub btSurveyEditRecip_Click(sender As Object, e As EventArgs) Handles btSurveyEditRecip.Click
        ' The recipient editor opens only when both an area and a monitoring type are selected.
        If IsNothing(cbSurveyArea.SelectedItem) Or IsNothing(cbSurveyMonit.SelectedItem) Then
            Exit Sub
        End If

        Dim fEditRecip As New fEditRecipient(cbSurveyArea.SelectedItem, cbSurveyMonit.SelectedItem)
        fEditRecip.ShowDialog()

        'pokud probehly zmeny, tak se precte seznam adresatu znovu
        If fEditRecip.RecipientsEdited = True Then
            'nacte se aktualni seznam recipients do listview
            SurveyReadRecipients(cbSurveyArea.SelectedItem, cbSurveyMonit.SelectedItem)
        End If
    End Sub
    Private Sub chbSurveySelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles chbSurveySelectAll.CheckedChanged
        ' Every item follows the checkbox state, so unchecking the box clears any checks made by
        ' hand as well.
        For Each itm As ListViewItem In lvSurveyRecipients.Items
            If chbSurveySelectAll.Checked = True Then
                itm.Checked = True
            Else
                itm.Checked = False
            End If
        Next
    End Sub
    Private Sub btSurveySQL_Click(sender As Object, e As EventArgs) Handles btSurveySQL.Click
        ' The output box is cleared first, so repeated clicks replace the statements instead of
        ' appending to old ones.
        rtbSurveySQL.Text = ""
        If Not IsNothing(dgvSurveyMissing.DataSource) Then
            Dim dtMissing As DataTable = TryCast(dgvSurveyMissing.DataSource, DataTable)
            ' Statements are built only when the missing-limits grid is bound to a DataTable with
            ' at least one row. Any other data source produces no output and no message.
            If Not IsNothing(dtMissing) AndAlso dtMissing.Rows.Count > 0 Then
                If IsNothing(cbSurveyLimTyp.SelectedItem) Then
                    MsgBox(LocRM.GetString("sMsg6_fOverLimit") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fOverLimit"))   '"Please select the limit type"
                    Exit Sub
                Else
                    Dim sText As Object = Nothing

                    ' PID and Param_name come from the first parameter row whose Uni_name is
                    ' 'displacement'. That same pair is written into every generated statement.
                    Dim PID_rows() As DataRow = dtSurveyParameters.Select("Uni_name = 'displacement'")
                    Dim iPID As Integer = PID_rows(0)("PID")
                    Dim sParam_name As String = PID_rows(0)("Param_name")

                    For Each row As DataRow In dtMissing.Rows
                        'ulozi se minimum posunu
                        If Not IsNothing(row(2)) AndAlso IsNumeric(row(2)) Then
                            ' Choosing "Minimum" puts the value into Min and leaves Max null. Any
                            ' other limit type does the reverse. Text values have single quotes
                            ' doubled. For example, OID 15, name P'1 and value 20 with a maximum
                            ' type give "..., 15, 'P''1', null, '<area>', '<type>', null, 20);".
                            If cbSurveyLimTyp.SelectedItem = LocRM.GetString("Minimum") Then
                                sText = "INSERT INTO ParamObjectLimit (PID, Param_name, OID, Short_name, Depth, Area, Limit_type, Min, Max) VALUES (" & iPID & ", '" & Replace(sParam_name, "'", "''") & "', " & row(0) & ", '" & Replace(row(1).ToString(), "'", "''") & "', null, '" & Replace(sSurveyArea, "'", "''") & "', '" & Replace(sSurveyMonit, "'", "''") & "', " & row(2) & ", null);"
                            Else
                                sText = "INSERT INTO ParamObjectLimit (PID, Param_name, OID, Short_name, Depth, Area, Limit_type, Min, Max) VALUES (" & iPID & ", '" & Replace(sParam_name, "'", "''") & "', " & row(0) & ", '" & Replace(row(1).ToString(), "'", "''") & "', null, '" & Replace(sSurveyArea, "'", "''") & "', '" & Replace(sSurveyMonit, "'", "''") & "', null, " & row(2) & ");"
                            End If

                            ' The first statement goes in as is. Each later one is joined with a
                            ' newline, so every INSERT sits on its own line.
                            If rtbSurveySQL.TextLength = 0 Then
                                rtbSurveySQL.Text = sText
                            Else
                                rtbSurveySQL.Text = rtbSurveySQL.Text & vbNewLine & sText
                            End If
                        End If

                    Next

                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' A new area stores its name and reads the area's Lang value from the first matching row of
    ''' dtExtensoArea. It then reloads the extensometer parameters and the monitoring types for that
    ''' area.
    ''' </summary>
    Private Sub cbExtensoArea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbExtensoArea.SelectedIndexChanged
        If Not IsNothing(cbExtensoArea.SelectedItem) Then
            sExtensoArea = cbExtensoArea.SelectedItem
            Dim rows() As DataRow = dtExtensoArea.Select("Area = '" & sExtensoArea & "'")
            sExtensoLang = rows(0)("Lang")

            ExtensoReadParameters()
            ExtensoReadTypMonit(cbExtensoArea.SelectedItem)
        End If
    End Sub
    ''' <summary>
    ''' Changing the monitoring type reloads the recipients for the current area and type pair.
    ''' </summary>
    Private Sub cbExtensoMonit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbExtensoMonit.SelectedIndexChanged
        If Not IsNothing(cbExtensoMonit.SelectedItem) Then
            ExtensoReadRecipients(cbExtensoArea.SelectedItem, cbExtensoMonit.SelectedItem)
        End If
    End Sub
    ''' <summary>
    ''' This follows the same path as the survey view button. There is no empty-limits check before
    ''' the thread starts, and UseWaitCursor is not set.
    ''' </summary>
    Private Sub btExtensoView_Click(sender As Object, e As EventArgs) Handles btExtensoView.Click
        If Not bNacitani Then
            If Not IsNothing(cbExtensoArea.SelectedItem) AndAlso Not IsNothing(cbExtensoMonit.SelectedItem) Then
                sExtensoMonit = cbExtensoMonit.SelectedItem
                ExtensoFillOverviewTable(dgvExtensoOverview)

                myStatusLabel.Text = LocRM.GetString("sMsg1_fWarningConverg") '"Reading and calculating warning condition ... "
                StatusStrip1.Refresh()

                'bezici kolecko po dobu nacitani
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                bNacitani = True

                'vytvori se thread, ktery probehne na pozadi
                Dim sSQL_txt As String = "SELECT OID, Short_name, Lat_dec, Lon_dec FROM Objects_pnts INNER JOIN vTypMon_" & UserName & " ON Objects_pnts.Area = vTypMon_" & UserName & ".Area AND Objects_pnts.Type = vTypMon_" & UserName & ".myType WHERE Objects_pnts.Area = @area AND Type = @type AND FormWrite = 'fExtenzoEdit';"
                Dim da As New MySqlDataAdapter(sSQL_txt, conn)
                da.SelectCommand.Parameters.AddWithValue("@area", sExtensoArea)
                da.SelectCommand.Parameters.AddWithValue("@type", sExtensoMonit)
                Dim dtObjects As New DataTable
                dtObjects.Clear()
                da.Fill(dtObjects)

                ProgressBar1.Minimum = 0
                ' The bar again gets three units per object. For example, 8 objects give a range
                ' of 0 to 24.
                ProgressBar1.Maximum = dtObjects.Rows.Count * 3

                ' ExtensoSestavInput runs without arguments, so the area and type must already be
                ' stored in sExtensoArea and sExtensoMonit.
                thExtensoCalc = New Threading.Thread(AddressOf ExtensoSestavInput)
                thExtensoCalc.Start()

                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            End If
        End If
    End Sub
    Private Sub dgvExtensoTop10_Sorted(sender As Object, e As EventArgs) Handles dgvExtensoTop10.Sorted
        GenerateNumOfRows(dgvExtensoTop10)
        ExtensoColumnNamingDGV(dgvExtensoTop10)
        ExtensoColorAvalues(dgvExtensoTop10)
    End Sub
    ''' <summary>
    ''' After a sort, the numbering, headers and colours are re-applied, and then the status is
    ''' reset to "Ready".
    ''' </summary>
    Private Sub dgvExtensoWarning_Sorted(sender As Object, e As EventArgs) Handles dgvExtensoWarning.Sorted
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        GenerateNumOfRows(dgvExtensoWarning)
        ExtensoColumnNamingDGV(dgvExtensoWarning)
        ExtensoColorAvalues(dgvExtensoWarning)

        myStatusLabel.Text = LocRM.GetString("Ready") '"Ready"
        StatusStrip1.Refresh()

        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub btExtensoAlert_Click(sender As Object, e As EventArgs) Handles btExtensoAlert.Click
        ' Without a checked recipient, the user is warned and no message dialog opens.
        If lvExtensoRecipients.CheckedItems.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg29_fInklinoEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fOverLimit")) '"You have to select any response recipient"
            Exit Sub
        End If

        'udela se list recipientu
        Dim lRecipients As New List(Of String)
        For Each itm As ListViewItem In lvExtensoRecipients.CheckedItems
            lRecipients.Add(itm.SubItems(1).Text)
        Next

        'prida se mail uzivatele, ktery si spustil program
        Dim sSQL_txt As String = "SELECT Email FROM Users WHERE User_name = @user;"
        Dim da As New MySqlDataAdapter(sSQL_txt, conn)
        da.SelectCommand.Parameters.AddWithValue("@user", UserName)
        Dim dt As New DataTable
        dt.Clear()
        da.Fill(dt)
        ' As on the survey tab, the user's e-mail is added only when the query returns a non-NULL
        ' value.
        If dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)(0)) Then
            lRecipients.Add(dt.Rows(0)(0))
        End If

        'smaze se duplicita
        lRecipients = lRecipients.Distinct.ToList

        'udela se datova tabulka do prilohy
        Dim priloha_dt As New DataTable
        ' The extensometer attachment has six columns: no azimuth, no height change and no 3D
        ' displacement.
        priloha_dt.Clear()
        Dim col As New DataColumn
        col.ColumnName = LocRM.GetString("myObject")    '"Object"
        col.DataType = System.Type.GetType("System.String")
        priloha_dt.Columns.Add(col)
        col = New DataColumn
        col.ColumnName = LocRM.GetString("sLbl5_fWarningConverg")   '"Time of warning condition"
        col.DataType = System.Type.GetType("System.DateTime")
        priloha_dt.Columns.Add(col)
        col = New DataColumn
        col.ColumnName = LocRM.GetString("sLbl5_fOverLimit")    '"Time of over limit condition"
        col.DataType = System.Type.GetType("System.DateTime")
        priloha_dt.Columns.Add(col)
        col = New DataColumn
        col.ColumnName = "Δp (mm)"
        col.DataType = System.Type.GetType("System.String")
        priloha_dt.Columns.Add(col)
        col = New DataColumn
        col.ColumnName = LocRM.GetString("LimitValue") '"Limit value"
        col.DataType = System.Type.GetType("System.String")
        priloha_dt.Columns.Add(col)
        col = New DataColumn
        col.ColumnName = LocRM.GetString("Description")  '"Description"
        col.DataType = System.Type.GetType("System.String")
        priloha_dt.Columns.Add(col)

        Dim max_index As Integer = dgvExtensoWarning.Rows.Count - 1
        For i As Integer = 0 To max_index
            ' Selection again depends on the red colouring of the fourth cell. Cells 0 to 5 are
            ' copied by position into the six attachment columns.
            If dgvExtensoWarning.Rows(i).Cells(3).Style.BackColor = Color.Red Then
                Dim myDataRow As DataRow = priloha_dt.NewRow
                myDataRow(0) = dgvExtensoWarning.Rows(i).Cells(0).Value
                myDataRow(1) = dgvExtensoWarning.Rows(i).Cells(1).Value
                myDataRow(2) = dgvExtensoWarning.Rows(i).Cells(2).Value
                myDataRow(3) = dgvExtensoWarning.Rows(i).Cells(3).Value
                myDataRow(4) = dgvExtensoWarning.Rows(i).Cells(4).Value
                myDataRow(5) = dgvExtensoWarning.Rows(i).Cells(5).Value
                priloha_dt.Rows.Add(myDataRow)
            End If
        Next
        ' The area name is stored as the table name before ExtensogetHtml renders the table.
        priloha_dt.TableName = cbExtensoArea.SelectedItem

        'udela se tabulka v html
        Dim sHtmlText As String = ExtensogetHtml(priloha_dt)
        Dim fWarMess As New fWarningMessage(lRecipients, sHtmlText, True)
        fWarMess.ShowDialog()
    End Sub
    Private Sub btExtensoEditRecip_Click(sender As Object, e As EventArgs) Handles btExtensoEditRecip.Click
        ' Both selections are required. If either one is missing, the handler returns without
        ' opening the editor.
        If IsNothing(cbExtensoArea.SelectedItem) Or IsNothing(cbExtensoMonit.SelectedItem) Then
            Exit Sub
        End If

        Dim fEditRecip As New fEditRecipient(cbExtensoArea.SelectedItem, cbExtensoMonit.SelectedItem)
        fEditRecip.ShowDialog()

        'pokud probehly zmeny, tak se precte seznam adresatu znovu
        If fEditRecip.RecipientsEdited = True Then
            'nacte se aktualni seznam recipients do listview
            ExtensoReadRecipients(cbExtensoArea.SelectedItem, cbExtensoMonit.SelectedItem)
        End If
    End Sub
    Private Sub chbExtensoSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles chbExtensoSelectAll.CheckedChanged
        ' Each list item takes the checkbox's state, which overrides any individual checks.
        For Each itm As ListViewItem In lvExtensoRecipients.Items
            If chbExtensoSelectAll.Checked = True Then
                itm.Checked = True
            Else
                itm.Checked = False
            End If
        Next
    End Sub
    Private Sub ReadArea()
        'cte se do combo Area-EPSG-name-Lang z tabulky vUser_areas-epsg-esri
        If Not IsNothing(cbArea.SelectedItem) OrElse cbArea.SelectedItem = "" Then
            ' The LEFT JOINs keep areas that have no matching EPSG or ESRI projection entry, with
            ' null description columns. GROUP BY collapses duplicate area and projection rows.
            Dim sSQL_txt As String = "SELECT Area, epsg.EPSG AS epsgE, epsg.Descript AS epsgD, esri.EPSG AS esriE, esri.Descript AS esriD, Lang 
                FROM `vUser_areas_" & UserName & "` LEFT JOIN epsg ON `vUser_areas_" & UserName & "`.Proj = epsg.EPSG LEFT JOIN esri ON `vUser_areas_" & UserName & "`.Proj = esri.EPSG 
                GROUP BY Area, epsgE, epsgD, esriE, esriD, Lang;"
            Dim da As New MySqlDataAdapter(sSQL_txt, conn)
            ' dtAreaEPSG is replaced with a fresh table on each call, so later lookups see only
            ' the latest result.
            dtAreaEPSG = New DataTable
            dtAreaEPSG.Clear()
            da.Fill(dtAreaEPSG)

            For iRow As Integer = 0 To dtAreaEPSG.Rows.Count - 1
                ' Each area name is added both to cbArea and to cbInclinoArea. Existing items are
                ' not cleared first.
                cbArea.Items.Add(dtAreaEPSG.Rows(iRow)("Area").ToString())
                cbInclinoArea.Items.Add(dtAreaEPSG.Rows(iRow)("Area").ToString())
            Next
        End If
    End Sub
    Private Sub ReadTypMonit(sArea As String)
        'nacita se nazev typu mereni
        Dim sSQL_txt As String
        Dim dtMonit As New DataTable
        ' Only types registered for the hydrogeological edit form are read, and they come from the
        ' user's own view.
        sSQL_txt = "Select myType FROM vTypMon_" & UserName & " WHERE Area = @area AND FormWrite = 'fHGEdit';"
        dtMonit = New DataTable
        Dim da2 As New MySqlDataAdapter(sSQL_txt, conn)
        da2.SelectCommand.Parameters.AddWithValue("@area", sArea)
        da2.Fill(dtMonit)

        ' The selection is cleared before the items are removed, so no stale item stays selected
        ' after the list is emptied.
        cbMonit.SelectedItem = Nothing
        cbMonit.Items.Clear()

        ' With no types, a red status message is shown. Otherwise the status returns to "Ready" in
        ' black.
        If dtMonit.Rows.Count = 0 Then
            myStatusLabel.Text = LocRM.GetString("sMsg1_fHGEdit") '"Area has no hydrogeological observation points"
            myStatusLabel.ForeColor = Color.Red
        Else
            For i As Integer = 0 To dtMonit.Rows.Count - 1
                cbMonit.Items.Add(dtMonit.Rows(i)("myType"))
            Next
            myStatusLabel.Text = LocRM.GetString("Ready") '"Ready"
            myStatusLabel.ForeColor = Color.Black
        End If

        ' A single type is selected automatically and the combo is locked. For zero or several
        ' types, it stays enabled; for example, 3 rows leave the user to choose, and 0 rows leave
        ' an empty but enabled combo.
        If dtMonit.Rows.Count = 1 Then
            cbMonit.SelectedItem = cbMonit.Items(0)
            cbMonit.Enabled = False
        Else
            cbMonit.Enabled = True
        End If
    End Sub
End Class
