' Drives the object editing form: combo boxes are filled from MySQL tables and from views whose
' names include UserName, filtered by the chosen area. Choosing an object shows all its matching
' database rows, turned sideways, in dgvObject. The delete commands collect numeric values from
' that grid's first row and hand them to DeleteObj. ReadTube, ReadMouth, ReadStope and ReadAuthor
' read cbArea's current selection, so an area must be chosen before they run. ReadObject refills
' cbObject and then clears the grid, so a new area or type starts with no object shown. CheckInput
' validates the text boxes for a new point and returns False at the first failing field.
Imports MySql.Data.MySqlClient

Partial Public Class fDocuLorralinEdit
    Inherits System.Windows.Forms.Form

#Region "Variables definition"

#End Region

#Region "All items focus enter - catch events"

#Region "Combo boxes"

    ''' <summary>
    ''' Turns the matching rows sideways: each database column becomes a grid row and each matching
    ''' record becomes a column named Value_1, Value_2 and so on. Example: two records sharing area
    ''' and short name, with five columns, give a table with columns Item, Value_1, Value_2 and five
    ''' rows. An empty selection, such as the reset to -1 in ReadObject, leaves the grid untouched.
    ''' </summary>
    Private Sub cbObject_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbObject.SelectedIndexChanged
        If IsNothing(cbObject.SelectedItem) = False Then
            'select data
            Dim sA As String = cbArea.SelectedItem.ToString
            Dim sO As String = cbObject.SelectedItem.ToString

            Dim sSQL As String = "SELECT * FROM Objects_pnts WHERE Area = @Area AND Short_name = @Short_name;"
            Dim da As New MySqlDataAdapter(sSQL, conn)
            da.SelectCommand.Parameters.AddWithValue("@Area", sA)
            da.SelectCommand.Parameters.AddWithValue("@Short_name", sO)
            Dim dt As New DataTable
            dt.Clear()
            da.Fill(dt)
            'create dtable for grid
            'insert in dtable
            Dim dtNew As New DataTable
            Dim dcName As New DataColumn
            dcName.ColumnName = "Item"
            dcName.DataType = Type.GetType("System.String")
            dtNew.Columns.Add(dcName)
            Dim ix As Integer = 0
            ' One column per fetched record, numbered from 1 so the names match the ir + 1 used
            ' when the cells are filled below.
            For Each drow As DataRow In dt.Rows
                ix += 1
                ' Now define the columns that you need for your second table
                Dim dcNew As New DataColumn
                dcNew.ColumnName = "Value_" & ix
                dcNew.DataType = Type.GetType("System.String")
                dtNew.Columns.Add(dcNew)
            Next
            ' The outer loop walks source columns and the inner loop walks source records, so dt
            ' cell (record ir, column nc) lands in dtNew row nc, column Value_(ir+1).
            For nc As Integer = 0 To dt.Columns.Count - 1
                Dim drNew As DataRow = dtNew.NewRow
                ' The source column name becomes the row label.
                drNew("Item") = dt.Columns(nc).ColumnName
                For ir As Integer = 0 To dt.Rows.Count - 1
                    drNew("Value_" & ir + 1) = dt.Rows(ir)(nc)
                Next
                'add row to table
                dtNew.Rows.Add(drNew)
            Next
            ' Binding happens under RowHeaderSelect because the grid refuses ColumnHeaderSelect
            ' while any column is still sortable. The switch to column selection therefore comes
            ' only after every column is made NotSortable.
            dgvObject.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
            dgvObject.DataSource = dtNew
            For Each col As DataGridViewColumn In dgvObject.Columns
                col.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            'sets header
            For Each row As DataGridViewRow In dgvObject.Rows
                ' Copies the Item text into the row header so the Item column itself can be
                ' hidden.
                row.HeaderCell.Value = row.Cells(0).Value
            Next
            dgvObject.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
            ' Column 0 is Item; it is hidden but still counted by GetColumnCount(None) in the
            ' delete handlers.
            dgvObject.Columns.Item(0).Visible = False
            ' Column selection lets the user pick whole records, one per Value_ column, for
            ' deletion.
            dgvObject.SelectionMode = DataGridViewSelectionMode.ColumnHeaderSelect
        End If
    End Sub

#End Region

#Region "Other items"

    ''' <summary>
    ''' Only a right-click on the header of a Value_ column (index above 0) attaches
    ''' ContextMenuStrip1 to the grid. Nothing here detaches it, so it stays assigned for later
    ''' right-clicks anywhere on the grid.
    ''' </summary>
    Private Sub dgvObject_MouseDown(sender As Object, e As MouseEventArgs) Handles dgvObject.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            With dgvObject
                Dim Hit = dgvObject.HitTest(e.X, e.Y)
                If Hit.Type = DataGridViewHitTestType.ColumnHeader Then
                    If Hit.ColumnIndex > 0 Then
                        .ContextMenuStrip = ContextMenuStrip1
                    End If
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Repeats btDelete_Click step for step, so keep the two in step when changing either.
    ''' </summary>
    Private Sub tsmiDelete_Click(sender As Object, e As EventArgs) Handles tsmiDelete.Click
        myStatusLabel.Text = LocRM.GetString("sMsg16_fAdd_Object")
        Refresh()

        'Check input
        'messageBox area
        If IsNothing(cbArea.SelectedItem) Then
            MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") & ".",
                   MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fDocuLorralinEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Refresh()
            Exit Sub
        End If
        'messageBox monit
        If IsNothing(cbMonit.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg5_fAdd_Object") & ".",
                   MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fDocuLorralinEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Exit Sub
        End If
        'messageBox object
        If IsNothing(cbObject.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg36_fAdd_Object") & ".",
                   MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fDocuLorralinEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Refresh()
            Exit Sub
        End If

        ' GetColumnCount(None) counts all columns, including the hidden Item column. So 2 means
        ' exactly one matching record and no selection is needed, while more than 2 means several
        ' records, and at least one selected column is required. Example: three records give 4
        ' columns, and with none selected the user is warned and nothing is deleted.
        If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) > 2 AndAlso dgvObject.Columns.GetColumnCount(DataGridViewElementStates.Selected) = 0 Then
            MsgBox(LocRM.GetString("sMsg35_fAdd_Object") & ".",
                   MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fDocuLorralinEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Refresh()
            Exit Sub
        Else
            Dim iOIDDel As List(Of Integer) = New List(Of Integer)
            ' With a single record the value comes from Cells(1): the first grid row of Value_1,
            ' which holds the first column returned by SELECT *.
            If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) = 2 Then
                iOIDDel.Add(dgvObject.Rows(0).Cells(1).Value)
            Else
                ' Selected columns whose first-row value is not numeric are skipped. With no
                ' Value_ columns at all, nothing can be selected, the list stays empty and the
                ' confirmation still appears.
                For Each dgvcol As DataGridViewColumn In dgvObject.SelectedColumns
                    If IsNumeric(dgvObject.Rows(0).Cells(dgvcol.Index).Value) Then
                        iOIDDel.Add(dgvObject.Rows(0).Cells(dgvcol.Index).Value)
                    End If
                Next
            End If
            ' sIn lists the collected values, e.g. "12, 15", for the confirmation text.
            Dim sIn As String = String.Join(", ", iOIDDel.ToArray())
            'msgBox
            If MsgBox(LocRM.GetString("sMsg39_fAdd_Object") & ": " & sIn & "." & vbCrLf & LocRM.GetString("GoOn"), MsgBoxStyle.YesNoCancel, LocRM.GetString("sLbl1_fDocuLorralinEdit")) = vbYes Then
                DeleteObj(iOIDDel)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Validates the selection and deletes through DeleteObj exactly as tsmiDelete_Click does. The
    ''' column counts decide between the single-record value and the selected columns, as described
    ''' there.
    ''' </summary>
    Private Sub btDelete_Click(sender As Object, e As EventArgs) Handles btDelete.Click
        myStatusLabel.Text = LocRM.GetString("sMsg16_fAdd_Object")
        Refresh()

        'Check input
        'messageBox area
        If IsNothing(cbArea.SelectedItem) Then
            MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") & ".",
                   MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fDocuLorralinEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Refresh()
            Exit Sub
        End If
        'messageBox monit
        If IsNothing(cbMonit.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg5_fAdd_Object") & ".",
                   MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fDocuLorralinEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Exit Sub
        End If
        'messageBox object
        If IsNothing(cbObject.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg36_fAdd_Object") & ".",
                   MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fDocuLorralinEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Refresh()
            Exit Sub
        End If

        If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) > 2 AndAlso dgvObject.Columns.GetColumnCount(DataGridViewElementStates.Selected) = 0 Then
            MsgBox(LocRM.GetString("sMsg35_fAdd_Object") & ".",
                   MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fDocuLorralinEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Refresh()
            Exit Sub

        Else

            Dim iOIDDel As List(Of Integer) = New List(Of Integer)

            If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) = 2 Then
                iOIDDel.Add(dgvObject.Rows(0).Cells(1).Value)
            Else
                For Each dgvcol As DataGridViewColumn In dgvObject.SelectedColumns
                    If IsNumeric(dgvObject.Rows(0).Cells(dgvcol.Index).Value) Then
                        iOIDDel.Add(dgvObject.Rows(0).Cells(dgvcol.Index).Value)
                    End If
                Next
            End If
            Dim sIn As String = String.Join(", ", iOIDDel.ToArray())

            If MsgBox(LocRM.GetString("sMsg39_fAdd_Object") & ": " & sIn & "." & vbCrLf & LocRM.GetString("GoOn"), MsgBoxStyle.YesNoCancel, LocRM.GetString("sLbl1_fDocuLorralinEdit")) = vbYes Then
                DeleteObj(iOIDDel)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Opens fAddDocs modally with the current area and monitoring type. It passes an empty string
    ''' when either box has no selection, and Nothing as the third argument.
    ''' </summary>
    Private Sub btManageDocu_Click(sender As Object, e As EventArgs) Handles btManageDocu.Click
        Dim sSelArea As String = ""
        If IsNothing(cbArea.SelectedItem) = False Then
            sSelArea = cbArea.SelectedItem
        End If

        Dim sInputMonit As String = ""
        If IsNothing(cbMonit.SelectedItem) = False Then
            sInputMonit = cbMonit.SelectedItem
        End If

        Dim fAR As fAddDocs = New fAddDocs(sSelArea, sInputMonit, Nothing)
        fAR.ShowDialog()
    End Sub

#End Region

#End Region

#Region "Subs read data from DB"

    ''' <summary>
    ''' Loads the areas from the user's view, together with EPSG and ESRI codes and descriptions,
    ''' into the form-level dtAreaEPSG, and adds each row's area name to cbArea. The left joins keep
    ''' areas with no projection match, leaving those code columns null. GROUP BY collapses only
    ''' identical combinations, so an area appears once per distinct projection combination and adds
    ''' that many entries. Items are appended without clearing cbArea first.
    ''' </summary>
    Private Sub ReadArea()

        If IsNothing(cbArea.SelectedItem) = False OrElse cbArea.SelectedItem = "" Then
            ' The view name is built from UserName, so each user reads the vUser_areas_ view
            ' carrying their name.
            Dim sSQL As String = "SELECT Area, epsg.EPSG AS epsgE, epsg.Descript AS epsgD, esri.EPSG AS esriE, esri.Descript AS esriD 
                FROM `vUser_areas_" & UserName & "` LEFT JOIN epsg ON `vUser_areas_" & UserName & "`.Proj = epsg.EPSG LEFT JOIN esri ON `vUser_areas_" & UserName & "`.Proj = esri.EPSG 
                GROUP BY Area, epsgE, epsgD, esriE, esriD;"
            Dim da As New MySqlDataAdapter(sSQL, conn)
            dtAreaEPSG = New DataTable
            dtAreaEPSG.Clear()
            da.Fill(dtAreaEPSG)


            For i As Integer = 0 To dtAreaEPSG.Rows.Count() - 1
                cbArea.Items.Add(dtAreaEPSG.Rows(i).Item("Area").ToString)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Fills cbMonit with the monitoring types of sArea that are marked for this form (FormWrite =
    ''' 'fDocuLorralinEdit'). An empty result is reported in red on the status bar. The selection is
    ''' cleared before the items, so no stale entry stays selected.
    ''' </summary>
    Private Sub ReadTypMonit(ByVal sArea As String)

        Dim sSQL As String
        Dim dt As New DataTable

        sSQL = "Select myType FROM vTypMon_" & UserName & " WHERE Area = @Area AND FormWrite = 'fDocuLorralinEdit';"
        dt = New DataTable
        Dim da As New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        da.Fill(dt)

        cbMonit.SelectedItem = Nothing
        cbMonit.Items.Clear()
        If dt.Rows.Count() = 0 Then
            myStatusLabel.Text = LocRM.GetString("sMsg1_fDocuLorralinEdit")
            myStatusLabel.ForeColor = Color.Red
        Else
            For i As Integer = 0 To dt.Rows.Count() - 1
                cbMonit.Items.Add(dt.Rows(i).Item("myType"))
            Next
            myStatusLabel.Text = LocRM.GetString("Ready")
            myStatusLabel.ForeColor = Color.Black
        End If

        ' A single type is selected and the box locked. Otherwise a preset sInputType is selected
        ' and locked, and with neither the user chooses freely. Example: two types and an empty
        ' sInputType leave the box enabled with nothing selected.
        If dt.Rows.Count = 1 Then
            cbMonit.SelectedItem = cbMonit.Items(0)
            cbMonit.Enabled = False
        ElseIf sInputType <> "" Then
            cbMonit.SelectedItem = sInputType
            cbMonit.Enabled = False
        Else
            cbMonit.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Lists the tube types of the selected area in cbTunnelTube, replacing previous items. cbArea
    ''' must have a selection.
    ''' </summary>
    Private Sub ReadTube()
        Dim sSelArea As String = cbArea.SelectedItem.ToString
        Dim sSQL As String = "Select myType FROM vTypTube_" & UserName & " WHERE Area = @Area;"
        Dim da As New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sSelArea)
        Dim dt As New DataTable
        dt.Clear()
        da.Fill(dt)
        cbTunnelTube.Items.Clear()
        cbTunnelTube.SelectedItem = Nothing
        For i As Integer = 0 To dt.Rows.Count() - 1
            cbTunnelTube.Items.Add(dt.Rows(i).Item("myType"))
        Next
    End Sub

    ''' <summary>
    ''' Same pattern as ReadTube, using the mouth view and cbTunnelMouth.
    ''' </summary>
    Private Sub ReadMouth()
        Dim sSelArea As String = cbArea.SelectedItem.ToString
        Dim sSQL As String = "Select myType FROM vTypMouth_" & UserName & " WHERE Area = @Area;"
        Dim da As New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sSelArea)
        Dim dt As New DataTable
        dt.Clear()
        da.Fill(dt)
        cbTunnelMouth.Items.Clear()
        cbTunnelMouth.SelectedItem = Nothing
        For i As Integer = 0 To dt.Rows.Count() - 1
            cbTunnelMouth.Items.Add(dt.Rows(i).Item("myType"))
        Next
    End Sub

    ''' <summary>
    ''' Same pattern as ReadTube, using the stope view and cbStope.
    ''' </summary>
    Private Sub ReadStope()
        Dim sSelArea As String = cbArea.SelectedItem.ToString
        Dim sSQL As String = "Select myType FROM vTypStope_" & UserName & " WHERE Area = @Area;"
        Dim da As New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sSelArea)
        Dim dt As New DataTable
        dt.Clear()
        da.Fill(dt)
        cbStope.Items.Clear()
        cbStope.SelectedItem = Nothing
        For i As Integer = 0 To dt.Rows.Count() - 1
            cbStope.Items.Add(dt.Rows(i).Item("myType"))
        Next
    End Sub

    ''' <summary>
    ''' Lists the authors stored for the selected area in cbAuthor, replacing earlier entries. An
    ''' area with no authors leaves the box empty.
    ''' </summary>
    Private Sub ReadAuthor()

        If IsNothing(cbArea.SelectedItem) = False OrElse Not cbArea.SelectedItem = "" Then
            Dim sArea As String = cbArea.SelectedItem.ToString
            Dim sSQL As String = "Select Author FROM Authors WHERE Area = @Area;"
            Dim da As New MySqlDataAdapter(sSQL, conn)
            da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
            Dim dt As New DataTable
            dt.Clear()
            da.Fill(dt)
            cbAuthor.Items.Clear()
            cbAuthor.SelectedItem = Nothing
            If dt.Rows.Count > 0 Then
                For i As Integer = 0 To dt.Rows.Count - 1
                    cbAuthor.Items.Add(dt.Rows(i).Item("Author"))
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills cbObject with the short names of objects of the given area and type, in
    ''' OrderObjects.Ord order. The inner join leaves out objects that have no OrderObjects row.
    ''' </summary>
    Private Sub ReadObject(ByVal sArea As String, ByVal sType As String)
        Dim sSQL As String = "SELECT Objects_pnts.Short_name, Objects_pnts.Area, Lat_dec, Lon_dec, Description 
                FROM Objects_pnts INNER JOIN OrderObjects ON Objects_pnts.OID = OrderObjects.OID WHERE Objects_pnts.Area = @Area AND Objects_pnts.Type = @Type ORDER BY Ord;"
        Dim da As New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        da.SelectCommand.Parameters.AddWithValue("@Type", sType)
        Dim dt As New DataTable
        dt.Clear()
        da.Fill(dt)
        cbObject.SelectedItem = Nothing
        cbObject.Items.Clear()
        If dt.Rows.Count() > 0 Then
            For i As Integer = 0 To dt.Rows.Count() - 1
                cbObject.Items.Add(dt.Rows(i).Item("Short_name").ToString)
            Next

            ' Changing the index to 0 runs cbObject_SelectedIndexChanged for the first object,
            ' which reads cbArea and binds that object's rows to the grid. The change back to -1
            ' is ignored by that handler's null check. The grid is then unbound, so the call ends
            ' with no object selected and an empty grid.
            cbObject.SelectedIndex = -1
            cbObject.SelectedIndex = 0
            cbObject.SelectedIndex = -1
        End If

        'vb.net DatagridView clear all columns and rows
        dgvObject.DataSource = Nothing

    End Sub

#End Region

#Region "Subs write new data in DB"

    ''' <summary>
    ''' Validates the fields for a new point and returns True only when every check passes. Each
    ''' failure shows its own message and returns False at once, leaving the status bar on the
    ''' sMsg16 text set at the start.
    ''' </summary>
    Private Function CheckInput() As Boolean
        myStatusLabel.Text = LocRM.GetString("sMsg16_fAdd_Object")
        Me.Refresh()

        'messageBox area
        If IsNothing(cbArea.SelectedItem) Then
            MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") & ".",
                   MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fDocuLorralinEdit"))
            Return False
        End If

        'messageBox monit
        If IsNothing(cbMonit.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg5_fAdd_Object") & ".",
                   MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fDocuLorralinEdit"))
            Return False
        End If

        'controllo name
        If tbName.Text = "" Or tbX.Text = "" Or tbY.Text = "" Then
            MsgBox(LocRM.GetString("sMsg1_fAdd_Object") & ".", MsgBoxStyle.Exclamation Or MsgBoxStyle.ApplicationModal, LocRM.GetString("sLbl1_fDocuLorralinEdit"))
            Return False
        Else
            ' Any listed character anywhere in the name rejects it; e.g. "P1.2" fails on the dot.
            ' Spaces, hyphens and underscores are not in the list and pass. On rejection the name
            ' box is focused and its text selected for correction.
            Dim ListSpecChar As Char() = New Char() {"+", "?", ":", "*", "/", "\", "|", "¨", "@", "#", "$", "%", "^", "&", "(", ")", "!", "¤", "=", "{", "}", "[", "]", "°", "ˇ", "´", "'", ";", ".", "<", ">", ","}
            For Each c As Char In ListSpecChar
                If tbName.Text.Contains(c) Then
                    MsgBox(LocRM.GetString("sMsg6_fAdd_Object"), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fDocuLorralinEdit"))
                    tbName.Focus()
                    tbName.SelectAll()
                    Return False
                End If
            Next
            ' The upper-cased name is passed to sKeyWords.Contains, so what the user typed is
            ' compared in upper case.
            If sKeyWords.Contains(tbName.Text.ToUpper) Then
                MsgBox(LocRM.GetString("sMsg4_fAdd_Object") & ".", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fDocuLorralinEdit"))
                Return False
            End If
        End If

        ' Emptiness was tested above, so an empty X or Y gets the mandatory-field message rather
        ' than this one.
        If Not IsNumeric(tbX.Text) Or Not IsNumeric(tbY.Text) Then
            MsgBox(LocRM.GetString("sMsg2_fAdd_Object") & ".", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fDocuLorralinEdit"))
            Return False
        End If

        ' RL is optional, but once filled it must be numeric and tbDatRL must hold a date, so a
        ' value without a valid date is refused.
        If tbRL.Text = "" Then
        Else
            If Not IsNumeric(tbRL.Text) Then
                MsgBox(LocRM.GetString("sMsg2_fAdd_Object") & ".", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fDocuLorralinEdit"))
                Return False
            End If
            If Not IsDate(tbDatRL.Text) Then
                MsgBox(LocRM.GetString("sMsg8_fBHinfo") & ".", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fDocuLorralinEdit"))
                Return False
            End If
        End If

        ' Depth is optional but must be numeric when given.
        If tbDepth.Text = "" Then
        Else
            If Not IsNumeric(tbDepth.Text) Then
                MsgBox(LocRM.GetString("sMsg24_fInklinoEdit") & ".", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fDocuLorralinEdit"))
                Return False
            End If
        End If
        ' Stationing follows the same rule as depth, with its own message.
        If tbStationing.Text = "" Then
        Else
            If Not IsNumeric(tbStationing.Text) Then
                MsgBox(LocRM.GetString("sMsg25_fInklinoEdit") & ".", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fDocuLorralinEdit"))
                Return False
            End If
        End If

        Return True
    End Function

#End Region

End Class
