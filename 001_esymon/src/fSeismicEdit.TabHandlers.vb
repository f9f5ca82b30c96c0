' Event handlers and loaders for a form that edits seismic data for monitored objects, drawing on
' a shared MySQL connection `conn` and the current `UserName`. The area, monitoring-type, author
' and object combo boxes are filled by the Read procedures. `ReadArea` also keeps `dtAreaEPSG`,
' and `ReadValueTypes` and `ReadParamTable` look up the area's language there, so `ReadArea` must
' run before them. The delete handlers check the selections, collect object IDs from the first row
' of `dgvObject` and, after a Yes confirmation, pass them to `DeleteObj`. The seismic buttons
' paste, clear, check and save `dgvSeisData`, and `CheckInput` validates the object name,
' coordinates and the reference level with its date.
Imports esymon.PublicSubsFcsVars
Imports MySql.Data.MySqlClient
Imports System.ComponentModel

Partial Public Class fSeismicEdit
    Inherits System.Windows.Forms.Form

#Region "Deklarace"
#End Region

#Region "Prcedury pro EO_Name"

    ''' <summary>
    ''' Checks the selections in order: area, then type, then object. Each failure shows its own
    ''' message, sets the status label back to the sMsg15 text and leaves. Only when all three are
    ''' set are IDs collected and a confirmation shown.
    ''' </summary>
    Private Sub btDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDelete.Click
        myStatusLabel.Text = LocRM.GetString("sMsg16_fAdd_Object")
        StatusStrip1.Refresh()
        If IsNothing(cbArea.SelectedItem) Then
            MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSeismicEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
            Exit Sub
        Else
            If IsNothing(cbMonit.SelectedItem) Then
                MsgBox(LocRM.GetString("sMsg5_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSeismicEdit"))
                myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
                StatusStrip1.Refresh()
                Exit Sub
            Else
                If IsNothing(cbObject.SelectedItem) Then
                    MsgBox(LocRM.GetString("sMsg36_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSeismicEdit"))
                    myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
                    StatusStrip1.Refresh()
                    Exit Sub
                Else
                    ' A grid with more than two columns holds several objects, so at least one
                    ' column must be selected. With exactly two columns the single object in
                    ' column 1 is taken without any selection.
                    If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) > 2 AndAlso
                    dgvObject.Columns.GetColumnCount(DataGridViewElementStates.Selected) = 0 Then
                        MsgBox(LocRM.GetString("sMsg35_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSeismicEdit"))
                        myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
                        StatusStrip1.Refresh()
                        Exit Sub
                    End If

                    Dim lID As New List(Of Integer)
                    If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) = 2 Then
                        ' Unlike the multi-column branch below, this cell is added without an
                        ' IsNumeric test, so its value is converted straight to Integer.
                        lID.Add(dgvObject.Rows(0).Cells(1).Value)
                    Else
                        Dim col As DataGridViewColumn
                        For Each col In dgvObject.SelectedColumns
                            ' Only row 0 is read, and each selected column adds one ID. For
                            ' example, with columns 2 and 4 selected holding 17 and "n/a", lID
                            ' gets just 17.
                            If IsNumeric(dgvObject.Rows(0).Cells(col.Index).Value) Then lID.Add(dgvObject.Rows(0).Cells(col.Index).Value)
                        Next col
                    End If
                    ' For example, lID {12, 15} becomes "12, 15", which lists the IDs in the
                    ' confirmation text.
                    Dim sID As String = String.Join(", ", lID.ToArray())

                    ' Only Yes deletes; No and Cancel both leave without changes.
                    If MsgBox(LocRM.GetString("sMsg39_fAdd_Object") & ": " & sID & "." & vbCrLf & LocRM.GetString("GoOn"), MsgBoxStyle.YesNoCancel, LocRM.GetString("sLbl1_fSeismicEdit")) = MsgBoxResult.Yes Then
                        DeleteObj(lID)
                    Else
                        Exit Sub
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The context-menu delete runs the same checks, ID collection and confirmation as
    ''' btDelete_Click, so both entry points call DeleteObj in the same way.
    ''' </summary>
    Private Sub tsmiDelete_Click(sender As Object, e As EventArgs) Handles tsmiDelete.Click
        myStatusLabel.Text = LocRM.GetString("sMsg16_fAdd_Object")
        StatusStrip1.Refresh()
        If IsNothing(cbArea.SelectedItem) Then
            MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSeismicEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
            Exit Sub
        Else
            If IsNothing(cbMonit.SelectedItem) Then
                MsgBox(LocRM.GetString("sMsg5_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSeismicEdit"))
                myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
                StatusStrip1.Refresh()
                Exit Sub
            Else
                If IsNothing(cbObject.SelectedItem) Then
                    MsgBox(LocRM.GetString("sMsg36_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSeismicEdit"))
                    myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
                    StatusStrip1.Refresh()
                    Exit Sub
                Else
                    If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) > 2 AndAlso
                    dgvObject.Columns.GetColumnCount(DataGridViewElementStates.Selected) = 0 Then
                        MsgBox(LocRM.GetString("sMsg35_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSeismicEdit"))
                        myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
                        StatusStrip1.Refresh()
                        Exit Sub
                    End If

                    Dim lID As New List(Of Integer)
                    If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) = 2 Then
                        lID.Add(dgvObject.Rows(0).Cells(1).Value)

                    Else
                        Dim col As DataGridViewColumn
                        For Each col In dgvObject.SelectedColumns
                            If IsNumeric(dgvObject.Rows(0).Cells(col.Index).Value) Then lID.Add(dgvObject.Rows(0).Cells(col.Index).Value)
                        Next col
                    End If
                    Dim sID As String = String.Join(", ", lID.ToArray())

                    If MsgBox(LocRM.GetString("sMsg39_fAdd_Object") & ": " & sID & "." & vbCrLf & LocRM.GetString("GoOn"), MsgBoxStyle.YesNoCancel, LocRM.GetString("sLbl1_fSeismicEdit")) = MsgBoxResult.Yes Then
                        DeleteObj(lID)
                    Else
                        Exit Sub
                    End If
                End If
            End If
        End If
    End Sub

#End Region

#Region "Seismic models - data"
    ''' <summary>
    ''' dtParamTable is filled by ReadParamTable once an area is chosen. Pasting is refused until
    ''' that has happened.
    ''' </summary>
    Private Sub btPasSeisData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPasSeisData.Click
        'Vložení dat ze schránky

        If IsNothing(dtParamTable) Then MsgBox(LocRM.GetString("sLbl17_fASCIIDataImportOption"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSeismicEdit")) : Exit Sub

        ' PasteClipboardSeis returning False stops here. On success the parsed rows are expected
        ' in dtImportTableSeis, which is shown only if it is not Nothing.
        If PasteClipboardSeis() = False Then Exit Sub
        If Not IsNothing(dtImportTableSeis) Then
            FillDgvImportSeis(dgvSeisData, dtImportTableSeis)
            dgvSeisData.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' DataSource is cleared first because a data-bound DataGridView throws if its Rows are cleared
    ''' directly. Columns are then removed so the next paste can build its own layout.
    ''' </summary>
    Private Sub btCleSeisData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCleSeisData.Click
        dgvSeisData.DataSource = Nothing
        dgvSeisData.Rows.Clear() : dgvSeisData.Columns.Clear()
        myStatusLabel.Text = LocRM.GetString("Ready")
        StatusStrip1.Refresh()
    End Sub

    ''' <summary>
    ''' Only validates the pasted data; nothing is written to the database.
    ''' </summary>
    Private Sub btCheckSeisData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCheckSeisData.Click
        If CheckInputSeis() = False Then
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
        Else
            myStatusLabel.Text = LocRM.GetString("sMsg44_fConvergence") : StatusStrip1.Refresh()
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The save runs in this order: validate, show the wait cursor, call UlozDataIntoDB_Seis, then
    ''' report success or failure. Every exit path puts the cursor back to the default.
    ''' </summary>
    Private Sub btSaveSeisData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSaveSeisData.Click
        If CheckInputSeis() = False Then
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        myStatusLabel.Text = LocRM.GetString("sMsg2_fSeismicEdit") : StatusStrip1.Refresh()
        Cursor.Current = Cursors.WaitCursor

        ' On failure the status text changes and the cursor is reset on the same line before
        ' leaving, so the success message below is not shown.
        If Not UlozDataIntoDB_Seis() Then myStatusLabel.Text = LocRM.GetString("sMsg3_fSeismicEdit") : StatusStrip1.Refresh() : Cursor.Current = Cursors.Default : Exit Sub

        myStatusLabel.Text = LocRM.GetString("sMsg4_fSeismicEdit") : StatusStrip1.Refresh()
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub

    ''' <summary>
    ''' Loads the area list from a per-user view whose name ends in UserName. The full result is
    ''' stored in dtAreaEPSG so later lookups can get each area's projection and Lang without
    ''' another query.
    ''' </summary>
    Private Sub ReadArea()
        'čtení Area
        If Not IsNothing(cbArea.SelectedItem) OrElse cbArea.SelectedItem = "" Then
            ' Both joins are LEFT, so an area whose Proj matches neither epsg nor esri still
            ' appears, with null codes and descriptions. GROUP BY removes duplicate rows for the
            ' same combination.
            Dim cmdText As String = "SELECT Area, epsg.EPSG AS epsgE, epsg.Descript AS epsgD, esri.EPSG AS esriE, esri.Descript AS esriD, Lang 
                FROM `vUser_areas_" & UserName & "` LEFT JOIN epsg ON `vUser_areas_" & UserName & "`.Proj = epsg.EPSG LEFT JOIN esri ON `vUser_areas_" & UserName & "`.Proj = esri.EPSG 
                GROUP BY Area, epsgE, epsgD, esriE, esriD, Lang;"
            Dim DataadapterArea As New MySqlDataAdapter(cmdText, conn)
            dtAreaEPSG = New DataTable
            dtAreaEPSG.Clear()
            DataadapterArea.Fill(dtAreaEPSG)
            For i = 0 To dtAreaEPSG.Rows.Count - 1
                cbArea.Items.Add(dtAreaEPSG.Rows(i).Item("Area").ToString)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Lists only monitoring types for this area whose FormWrite is 'fSeismicEdit'. An empty result
    ''' turns the status label red.
    ''' </summary>
    Private Sub ReadTypMonit(ByVal sArea As String)
        Dim Select_Cmd As String
        Dim DT As New DataTable

        Select_Cmd = "Select myType FROM vTypMon_" & UserName & " WHERE Area = @Area AND FormWrite = 'fSeismicEdit';"
        DT = New DataTable
        Dim DataadapterTypeMonit As New MySqlDataAdapter(Select_Cmd, conn)
        DataadapterTypeMonit.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        DataadapterTypeMonit.Fill(DT)
        ' The selection is cleared before the items so no type from the previous area stays
        ' selected.
        cbMonit.SelectedItem = Nothing
        cbMonit.Items.Clear()

        If DT.Rows.Count = 0 Then
            myStatusLabel.Text = LocRM.GetString("sMsg1_fSeismicEdit")
            myStatusLabel.ForeColor = Color.Red
        Else
            For i = 0 To DT.Rows.Count - 1
                cbMonit.Items.Add(DT.Rows(i).Item("myType"))
            Next
            myStatusLabel.Text = LocRM.GetString("Ready")
            myStatusLabel.ForeColor = Color.Black
        End If

        'jestliže je jenon jeden typ měření, tak se nabídne automaticky
        If DT.Rows.Count = 1 Then
            cbMonit.SelectedItem = cbMonit.Items(0)
            cbMonit.Enabled = False
        Else
            ' Re-enabled in every other case, because an earlier area with a single type may have
            ' locked the combo.
            cbMonit.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Fills cbAuthor with the authors recorded for the selected area in the Authors table.
    ''' </summary>
    Private Sub ReadAuthor()
        If Not IsNothing(cbArea.SelectedItem) OrElse Not cbArea.SelectedItem = "" Then
            Dim sArea As String = cbArea.SelectedItem.ToString
            'načtení Author z tabulky Authors
            Dim cmdText As String = "Select Author FROM Authors WHERE Area = @Area;"
            Dim sqlDA As New MySqlDataAdapter(cmdText, conn)
            sqlDA.SelectCommand.Parameters.AddWithValue("@Area", sArea)
            Dim dt As New DataTable
            dt.Clear()
            sqlDA.Fill(dt)

            ' The list and selection are cleared before refilling so authors of a previously
            ' chosen area do not remain. An empty result leaves the combo empty.
            cbAuthor.Items.Clear() : cbAuthor.SelectedItem = Nothing
            If dt.Rows.Count > 0 Then
                For i = 0 To dt.Rows.Count - 1
                    cbAuthor.Items.Add(dt.Rows(i).Item("Author"))
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' The INNER JOIN with OrderObjects means only objects that have an order entry are listed,
    ''' sorted by Ord. The combo shows Short_name only.
    ''' </summary>
    Private Sub ReadObject(ByVal sArea As String, ByVal sType As String)
        Dim sql As String = "SELECT Objects_pnts.Short_name, Objects_pnts.Area, Lat_dec, Lon_dec, Description 
                FROM Objects_pnts INNER JOIN OrderObjects ON Objects_pnts.OID = OrderObjects.OID WHERE Objects_pnts.Area = @Area AND Objects_pnts.Type = @Type ORDER BY Ord;"

        Dim DataadapterObject As New MySqlDataAdapter(sql, conn)
        DataadapterObject.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        DataadapterObject.SelectCommand.Parameters.AddWithValue("@Type", sType)
        Dim dt As New DataTable
        dt.Clear() : DataadapterObject.Fill(dt)
        cbObject.SelectedItem = Nothing : cbObject.Items.Clear()
        If dt.Rows.Count > 0 Then
            For i = 0 To dt.Rows.Count - 1
                cbObject.Items.Add(dt.Rows(i).Item("Short_name").ToString)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Loads the value types in the language of the selected area and binds them to dgvValueTypes.
    ''' </summary>
    Private Sub ReadValueTypes()
        'čtení ValTypes platných pro danou Area
        If Not IsNothing(cbArea.SelectedItem) OrElse Not cbArea.SelectedItem = "" Then
            ' Quotes in the area name are doubled for the DataTable.Select filter; for example,
            ' A'B becomes 'A''B'. Selected_rows(0) assumes the area exists in dtAreaEPSG, which
            ' ReadArea fills.
            Dim Selected_rows() As DataRow = dtAreaEPSG.Select("Area = '" & cbArea.SelectedItem.ToString.Replace("'", "''") & "'")
            Dim sLang As String = Selected_rows(0).Item("Lang")

            Dim Select_Cmd As String = "SELECT ValueType, Description FROM ValueType WHERE LangName = @LangName ORDER BY ValueType ASC;"
            Dim DataadapterValueTyp As New MySqlDataAdapter(Select_Cmd, conn)
            DataadapterValueTyp.SelectCommand.Parameters.AddWithValue("@LangName", sLang)
            dtValueType = New DataTable
            dtValueType.Clear()
            DataadapterValueTyp.Fill(dtValueType)
            ' After binding, columns 0 and 1 are styled by position. This relies on the SELECT
            ' returning ValueType before Description.
            dgvValueTypes.DataSource = dtValueType
            dgvValueTypes.Columns(0).HeaderText = LocRM.GetString("ValueType")
            dgvValueTypes.Columns(0).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold)
            dgvValueTypes.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvValueTypes.Columns(1).HeaderText = LocRM.GetString("Description")
            dgvValueTypes.Columns(1).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Italic)
        End If
    End Sub

    ''' <summary>
    ''' Loads the parameter table for the area's language, which is later required before seismic
    ''' data can be pasted.
    ''' </summary>
    Private Sub ReadParamTable()
        'načítání tabulky parametrů
        If Not IsNothing(cbArea.SelectedItem) OrElse Not cbArea.SelectedItem = "" Then
            Dim Selected_rows() As DataRow = dtAreaEPSG.Select("Area = '" & cbArea.SelectedItem.ToString.Replace("'", "''") & "'")
            Dim sLang As String = Selected_rows(0).Item("Lang")

            ' The table name is built from Lang. For example, Lang "EN" reads Parameter_EN.
            Dim Select_Cmd As String = "SELECT * FROM Parameter_" & sLang
            Dim DataadapterBH As New MySqlDataAdapter(Select_Cmd, conn)
            dtParamTable = New DataTable
            dtParamTable.Clear()
            DataadapterBH.Fill(dtParamTable)

            ' ParamUnit is an extra client-side column that combines each parameter name with its
            ' soil unit.
            Dim newColumn As New DataColumn()
            newColumn.ColumnName = "ParamUnit" : newColumn.DataType = System.Type.GetType("System.String")
            dtParamTable.Columns.Add(newColumn)

            For i = 0 To dtParamTable.Rows.Count() - 1
                Dim sPar As String = dtParamTable.Rows(i).Item("Param_name")
                Dim sUnit As String = ""
                ' For example, Param_name "Density" with Unit_soil "kg/m3" gives "Density
                ' (kg/m3)". A null unit leaves just "Density".
                If Not IsDBNull(dtParamTable.Rows(i).Item("Unit_soil")) Then
                    sUnit = " (" & dtParamTable.Rows(i).Item("Unit_soil") & ")"
                End If
                dtParamTable.Rows(i).Item("ParamUnit") = sPar & sUnit
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Runs the checks in a fixed order: area, type, empty name or coordinates, forbidden
    ''' characters, keywords, numeric X/Y, then the reference level and its date. The first failure
    ''' shows its message and returns False.
    ''' </summary>
    Private Function CheckInput() As Boolean
        myStatusLabel.Text = LocRM.GetString("sMsg16_fAdd_Object")
        StatusStrip1.Refresh()

        If IsNothing(cbArea.SelectedItem) Then
            MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSeismicEdit"))
            Return False
        End If

        'kontrola Type
        If IsNothing(cbMonit.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg5_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSeismicEdit"))
            Return False
        End If

        'kontrola Obj Name, X, Y
        If tbName.Text = "" Or tbX.Text = "" Or tbY.Text = "" Then
            MsgBox(LocRM.GetString("sMsg1_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSeismicEdit"))
            Return False
        End If

        'Object_name - kontrola vkládaného jména zda neobsahuje nepovolené znaky
        Dim ZakazZnaky() As Char = {"+", "?", ":", "*", "/", "\", "|", "¨", "@", "#", "$", "%", "^", "&", "(", ")", "!", "¤", "=", "{", "}", "[", "]", "°", "ˇ", "´", "'", ";", "<", ">", ","}
        ' The name is rejected if it contains any listed character. Focus and selection go back to
        ' tbName for correction.
        For Each znak In ZakazZnaky
            If tbName.Text.Contains(znak) Then
                MsgBox(LocRM.GetString("sMsg6_fAdd_Object"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSeismicEdit"))
                tbName.Focus() : tbName.SelectAll()
                Return False
            End If
        Next

        'Object_name - kontrola klíčových slov
        If sKeyWords.Contains(tbName.Text.ToUpper) = True Then
            MsgBox(LocRM.GetString("sMsg4_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSeismicEdit"))
            Return False
        End If

        'kontrola X, Y - mmusí být číslo
        If Not IsNumeric(tbX.Text) Or Not IsNumeric(tbY.Text) Then
            MsgBox(LocRM.GetString("sMsg2_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSeismicEdit"))
            Return False
        End If

        ' Select Case True takes the first case that holds. tbRL and tbDatRL must be both empty or
        ' both filled. If only one is filled, an invalid value gets the format message and a valid
        ' one gets the missing-field message; for example, RL "12.5" with an empty date returns
        ' False with sMsg1.
        Select Case True
            Case tbRL.Text = "" AndAlso tbDatRL.Text = ""
                'je to správně
            Case tbRL.Text <> "" AndAlso tbDatRL.Text = ""
                If Not IsNumeric(tbRL.Text) Then
                    MsgBox(LocRM.GetString("sMsg2_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSeismicEdit"))
                    Return False
                Else
                    MsgBox(LocRM.GetString("sMsg1_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSeismicEdit"))
                    Return False
                End If
            Case tbRL.Text = "" AndAlso tbDatRL.Text <> ""
                If Not IsDate(tbDatRL.Text) Then
                    MsgBox(LocRM.GetString("sMsg8_fBHinfo") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSeismicEdit"))
                    Return False
                Else
                    MsgBox(LocRM.GetString("sMsg1_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSeismicEdit"))
                    Return False
                End If
            ' Both fields are filled here, so the level must be numeric and the date must parse as
            ' a date.
            Case Else
                If Not IsNumeric(tbRL.Text) Then
                    MsgBox(LocRM.GetString("sMsg2_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSeismicEdit"))
                    Return False
                End If
                If Not IsDate(tbDatRL.Text) Then
                    MsgBox(LocRM.GetString("sMsg8_fBHinfo") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSeismicEdit"))
                    Return False
                End If

        End Select

        ' Reached only when every check above has passed.
        Return True
    End Function
#End Region


End Class
