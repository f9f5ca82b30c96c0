' Validates the rows of dgvNewData before they are stored. It returns 0 when the data must not be
' used, 1 when it passes with depth warnings, and 2 when it passes cleanly. Row 0 of the grid
' holds combo cells that assign a parameter to each column, and data rows start at the index in
' nudRow. chbObject and chbDate decide whether object and date come from cbObjectNewData and
' dtpNewData or from grid columns. The checks run in order: form selections, blank cleanup, column
' mapping and counts, missing and mistyped values, duplicate keys in the grid, object existence in
' Objects_pnts, maximum depth per object and date, and clashes with values already in the user's
' vSampleValue view. Problem cells are coloured and given tooltips in place, and each failing step
' returns before later steps that rely on the columns it found.
Imports System.ComponentModel
Imports System.Globalization
Imports MySql.Data.MySqlClient

Partial Public Class fInklinoEdit
    Inherits Form

    ''' <summary>
    ''' Result codes: 0 means a check failed and the user has been shown why, either by message box
    ''' or by coloured cells; 1 means every blocking check passed but at least one maximum depth
    ''' differs from the depth stored for its object; 2 means everything passed.
    ''' </summary>
    Private Function CheckNewData() As Integer

        ' The function name works as a result variable. It starts at 2 and is dropped to 0 by any
        ' check that marks cells, so each loop can keep marking every bad cell instead of stopping
        ' at the first.
        CheckNewData = 2

        'Ci sono tutte le info ?

        myStatusLabel.Text = LocRM.GetString("sMsg22_fASCIIDataImportOption")
        ' The whole check runs on the UI thread without yielding, so the strip is repainted by
        ' hand for the status text to show before the slower work starts.
        StatusStrip1.Refresh()

        ' Area, monitoring type and author must all be chosen; area and type are later used as
        ' query parameters against Objects_pnts and the samples view.
        If IsNothing(cbArea.SelectedItem) Then
            MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") & ".", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fInklinoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg20_fASCIIDataImportOption")
            Return 0
        End If

        If IsNothing(cbMonit.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg5_fAdd_Object") & ".", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fInklinoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg20_fASCIIDataImportOption")
            Return 0
        End If

        If IsNothing(cbAuthor.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg7_fMeteo") & ".", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fInklinoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg20_fASCIIDataImportOption")
            Return 0
        End If

        ' A fixed object is needed only when chbObject says the whole file belongs to one object
        ' instead of carrying a name column.
        If chbObject.Checked = True Then
            If IsNothing(cbObjectNewData.SelectedItem) Then
                MsgBox(LocRM.GetString("sMsg36_fAdd_Object") & ".", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fInklinoEdit"))
                myStatusLabel.Text = LocRM.GetString("sMsg20_fASCIIDataImportOption")
                Return 0
            End If
        End If

        'controllo se ha specificato la data
        If chbDate.Checked = True Then
            ' Same idea for the date: when chbDate is checked, every row takes the picker's value,
            ' so it must hold a valid date.
            If IsNothing(dtpNewData.Value) OrElse IsDate(dtpNewData.Value) = False Then
                MsgBox(LocRM.GetString("sMsg8_fBHinfo") & ".", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fInklinoEdit"))
                myStatusLabel.Text = LocRM.GetString("sMsg20_fASCIIDataImportOption")
                Return 0
            End If
        End If

        'Di quale riga parto ?
        Dim Row As Integer = nudRow.Value

        'sistema dgv
        For i As Integer = Row To dgvNewData.Rows.Count - 1
            For j As Integer = 0 To dgvNewData.Columns.Count - 1
                ' Cells holding only space characters become DBNull so that the later
                ' missing-value check treats them like truly empty cells. Trim(Chr(32)) strips
                ' spaces only, so a cell holding a tab is kept as it is.
                If IsDBNull(dgvNewData.Rows(i).Cells(j).Value) = False Then
                    If dgvNewData.Rows(i).Cells(j).Value.ToString.Trim(Chr(32)) = "" Then
                        dgvNewData.Rows(i).Cells(j).Value = DBNull.Value
                    End If
                End If
            Next
        Next

        'RAGGIUNGO DUE OBIETTIVI: 1) CONTROLLO SE SI E' SBAGLIATO AD AVER SELEZIONATO PIU' VOLTE UN CONTROLLO IN COLONNE
        '2) CONTROLLO SE E' STATO SELEZIONATO "NON IMPORTARE NULLA"

        Dim arr As New List(Of String)
        ' Collects the parameter chosen in each header combo, leaving out columns set to the "do
        ' not import" entry, so that the duplicate test below compares only columns that will be
        ' used.
        For i As Integer = 0 To dgvNewData.Columns.Count - 1
            Dim cmb As New DataGridViewComboBoxCell
            cmb = dgvNewData.Rows(0).Cells(i)
            If Not cmb.Value = LocRM.GetString("sLbl13_fASCIIDataImportOption") Then
                arr.Add(cmb.Value)
            End If
        Next

        'CONTROLLO SE HO SELEZIONATO PIU' VOLTE LO STESSO PARAMETRO

        If arr.Count > arr.Distinct.Count Then
            MsgBox(LocRM.GetString("sMsg2_fInklinoEdit"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fInklinoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg20_fASCIIDataImportOption")
            Return 0
        End If

        ' The six measured parameters are looked up by their fixed Uni_name in dtParameters to get
        ' the Param_name text shown in the header combos. Each of these Uni_name values needs at
        ' least one row there, because Param(0) is read without a check.
        Dim Param As Object
        Dim CumA As String
        Param = dtParameters.Select("Uni_name = 'CumA'")
        CumA = Param(0).Item("Param_name")

        Dim CumB As String
        Param = dtParameters.Select("Uni_name = 'CumB'")
        CumB = Param(0).Item("Param_name")

        Dim IncA As String
        Param = dtParameters.Select("Uni_name = 'IncA'")
        IncA = Param(0).Item("Param_name")

        Dim IncB As String
        Param = dtParameters.Select("Uni_name = 'IncB'")
        IncB = Param(0).Item("Param_name")

        Dim displacement_discrete As String
        Param = dtParameters.Select("Uni_name = 'displacement_discrete'")
        displacement_discrete = Param(0).Item("Param_name")

        Dim displacement_cumulative As String
        Param = dtParameters.Select("Uni_name = 'displacement_cumulative'")
        displacement_cumulative = Param(0).Item("Param_name")

        'controllo che l'utente abbia impostato parametri corretti
        Dim exCount As Integer = 0
        ' exCount counts the header cells that hold a recognised key or measured parameter.
        ' Duplicates were already rejected above, so each counted header is a different column.
        For j As Integer = 0 To dgvNewData.Columns.Count - 1
            Dim cmb As New DataGridViewComboBoxCell
            cmb = dgvNewData.Rows(0).Cells(j)
            If Not cmb.Value = LocRM.GetString("sLbl13_fASCIIDataImportOption") Then 'per sicurezza

                'CONTROLLO SE I PARAMETRI SONO PERTINENTI
                Select Case cmb.Value
                    ' An object-name column conflicts with a fixed object from cbObjectNewData, so
                    ' mapping it while chbObject is checked is rejected rather than counted.
                    Case Is = LocRM.GetString("myName")
                        If chbObject.Checked = True Then
                            MsgBox(LocRM.GetString("sMsg5_fInklinoEdit"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fInklinoEdit"))
                            myStatusLabel.Text = LocRM.GetString("sMsg20_fASCIIDataImportOption")
                            Return 0
                        Else
                            exCount += 1
                        End If
                    Case Is = LocRM.GetString("myDate")
                        If chbDate.Checked = True Then
                            MsgBox(LocRM.GetString("sMsg6_fInklinoEdit"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fInklinoEdit"))
                            myStatusLabel.Text = LocRM.GetString("sMsg20_fASCIIDataImportOption")
                            Return 0
                        Else
                            exCount += 1
                        End If
                    ' The depth header is built as the two localized words joined by " / ", and
                    ' the later lookups build it the same way, so any change to this text must be
                    ' made in every place.
                    Case Is = LocRM.GetString("Depth") + " / " + LocRM.GetString("Length")
                        exCount += 1
                    Case Is = CumA
                        exCount += 1
                    Case Is = CumB
                        exCount += 1
                    Case Is = IncA
                        exCount += 1
                    Case Is = IncB
                        exCount += 1
                    Case Is = displacement_discrete
                        exCount += 1
                    Case Is = displacement_cumulative
                        exCount += 1
                End Select

            End If

        Next

        'Ora controllo se l'utente ha selezionato il numero di parametri richiesto:
        'se oggetto selezionato e data selezionata  --> 5 per verticale altrimenti 3 per orizzontale
        'se oggetto selezionato e data non selezionata  --> 6 per verticale altrimenti 4 per orizzontale
        'se oggetto non selezionato e data selezionata  --> 6 per verticale altrimenti 4 per orizzontale
        'se oggetto non selezionato e data non selezionata  --> 7 per verticale altrimenti 5 per orizzontale

        Dim ControllAdd As Boolean = True

        ' Expected counts: vertical data needs CumA, CumB, IncA, IncB and depth (5), and
        ' horizontal data needs the two displacements and depth (3). One more is needed for each
        ' of object and date that is not fixed by its checkbox. Example: vertical, chbObject
        ' unchecked, chbDate checked gives 5 + 1 = 6.
        If cbHorVert.SelectedItem = LocRM.GetString("Vertical") Then
            ' Select Case on True runs the first Case whose Boolean expression is True, so the
            ' four checkbox combinations act as a four-way switch. ControllAdd stays True unless
            ' exCount equals the count for the branch taken.
            Select Case ControllAdd
                Case Is = (chbObject.Checked And chbDate.Checked)
                    If exCount = 5 Then ControllAdd = False
                Case Is = (Not chbObject.Checked And chbDate.Checked)
                    If exCount = 6 Then ControllAdd = False
                Case Is = (chbObject.Checked And Not chbDate.Checked)
                    If exCount = 6 Then ControllAdd = False
                Case Is = (Not chbObject.Checked And Not chbDate.Checked)
                    If exCount = 7 Then ControllAdd = False
            End Select
        Else
            ' Horizontal branch, with the same switch: a base of 3 columns plus one for each of
            ' object and date that is read from the grid.
            Select Case ControllAdd
                Case Is = (chbObject.Checked And chbDate.Checked)
                    If exCount = 3 Then ControllAdd = False
                Case Is = (Not chbObject.Checked And chbDate.Checked)
                    If exCount = 4 Then ControllAdd = False
                Case Is = (chbObject.Checked And Not chbDate.Checked)
                    If exCount = 4 Then ControllAdd = False
                Case Is = (Not chbObject.Checked And Not chbDate.Checked)
                    If exCount = 5 Then ControllAdd = False
            End Select
        End If

        ' Still True means the number of mapped columns does not match what the orientation and
        ' checkboxes need, so nothing further can be looked up reliably.
        If ControllAdd Then
            MsgBox(LocRM.GetString("sMsg3_fInklinoEdit"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fInklinoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg20_fASCIIDataImportOption")
            Return 0
        End If

        'CONTROLLO SE CI SONO VALORI MANCANTI

        For j As Integer = 0 To dgvNewData.Columns.Count - 1
            ' Each header cell is read back as the combo cell that defines the column's parameter.
            Dim cmb As New DataGridViewComboBoxCell
            cmb = dgvNewData.Rows(0).Cells(j)
            ' Description, Geology and not-imported columns may stay empty. Every other column must
            ' be filled in each data row.
            If cmb.Value = LocRM.GetString("Description") Or cmb.Value = LocRM.GetString("Geology") Or cmb.Value = LocRM.GetString("sLbl13_fASCIIDataImportOption") Then
                'non faccio controllo visto che non m'interessa su di esse
            Else
                ' Each checked cell is reset to white first, so a cell fixed since an earlier run
                ' loses its old salmon mark.
                For i As Integer = Row To dgvNewData.Rows.Count - 1
                    dgvNewData.Rows(i).Cells(j).Style.BackColor = Color.White

                    ' OrElse keeps the string comparison from running on DBNull. Empty strings are
                    ' flagged along with the DBNull values made earlier from blank text.
                    If IsDBNull(dgvNewData.Rows(i).Cells(j).Value) OrElse dgvNewData.Rows(i).Cells(j).Value = "" Then
                        dgvNewData.Rows(i).Cells(j).Style.BackColor = Color.Salmon
                        dgvNewData.Rows(i).Cells(j).ToolTipText = LocRM.GetString("sMsg8_fAdd_Object")
                        CheckNewData = 0
                    End If
                Next
            End If
        Next

        ' All empty required cells are marked before this single return, so the user sees every
        ' gap at once.
        If CheckNewData = 0 Then
            myStatusLabel.Text = LocRM.GetString("sMsg20_fASCIIDataImportOption")
            Return 0
        End If

        myStatusLabel.Text = LocRM.GetString("sMsg24_fAdd_Object")
        StatusStrip1.Refresh()

        ' Lists the columns whose contents must parse: measured values and depth must be numeric,
        ' and the date column is included only when dates come from the grid. The object-name
        ' column is not type-checked here.
        Dim dataCtrl As String()
        If cbHorVert.SelectedItem = LocRM.GetString("Vertical") Then
            If chbDate.Checked Then
                dataCtrl = New String() {CumA, CumB, IncA, IncB, LocRM.GetString("Depth") + " / " + LocRM.GetString("Length")}
            Else
                dataCtrl = New String() {CumA, CumB, IncA, IncB, LocRM.GetString("Depth") + " / " + LocRM.GetString("Length"), LocRM.GetString("myDate")}
            End If
        Else
            If chbDate.Checked Then
                dataCtrl = New String() {displacement_discrete, displacement_cumulative, LocRM.GetString("Depth") + " / " + LocRM.GetString("Length")}
            Else
                dataCtrl = New String() {displacement_discrete, displacement_cumulative, LocRM.GetString("Depth") + " / " + LocRM.GetString("Length"), LocRM.GetString("myDate")}
            End If
        End If

        Dim col As Integer
        ' For each required parameter, col becomes the index of the first header whose value
        ' equals it exactly.
        For i As Integer = 0 To dataCtrl.Count - 1
            col = -1
            For u As Integer = 0 To dgvNewData.Columns.Count - 1
                Dim cmb As New DataGridViewComboBoxCell
                cmb = dgvNewData.Rows(0).Cells(u)
                If cmb.Value = dataCtrl(i) Then
                    col = u
                    Exit For
                End If
            Next

            ' Date cells are tested with IsDate and every other listed column with IsNumeric, and
            ' each failing cell gets its own tooltip text.
            If dataCtrl(i) = LocRM.GetString("myDate") Then
                For j As Integer = Row To dgvNewData.Rows.Count - 1
                    dgvNewData.Rows(j).Cells(col).Style.BackColor = Color.White

                    If Not IsDate(dgvNewData.Rows(j).Cells(col).Value) Then
                        dgvNewData.Rows(j).Cells(col).Style.BackColor = Color.Salmon
                        dgvNewData.Rows(j).Cells(col).ToolTipText = LocRM.GetString("sMsg8_fBHinfo")
                        CheckNewData = 0
                    End If
                Next
            Else
                ' Numeric check for measured values and depth; the depth column must pass here
                ' because it is later parsed as a number and used to build keys.
                For j As Integer = Row To dgvNewData.Rows.Count - 1
                    dgvNewData.Rows(j).Cells(col).Style.BackColor = Color.White

                    If Not IsNumeric(dgvNewData.Rows(j).Cells(col).Value) Then
                        dgvNewData.Rows(j).Cells(col).Style.BackColor = Color.Salmon
                        dgvNewData.Rows(j).Cells(col).ToolTipText = LocRM.GetString("sMsg26_fInklinoEdit")
                        CheckNewData = 0
                    End If
                Next
            End If

        Next

        If CheckNewData = 0 Then
            myStatusLabel.Text = LocRM.GetString("sMsg20_fASCIIDataImportOption")
            Return 0
        End If

        ' From here the content of every required column has the expected type, so later steps
        ' convert depth and date cells without further checks.
        myStatusLabel.Text = LocRM.GetString("sMsg7_fInklinoEdit")
        StatusStrip1.Refresh()

        '---------------------------------------PASSO ULTERIORE: CONTROLLO SE INSERENDO LE NUOVE BASI DATI VI SONO 
        'DATI DUPLICANTI PER CHIAVE UNIVOCA (OBJ, DATE, DEPTH)

        Dim colObj As Integer = -1
        ' colObj, colData and colDepth stay -1 when no header matches; the later code reads colObj
        ' and colData only in the checkbox branches where those columns are required.
        Dim colData As Integer = -1
        Dim colDepth As Integer = -1
        For i As Integer = 0 To dgvNewData.Columns.Count - 1
            Dim cmb As New DataGridViewComboBoxCell
            cmb = dgvNewData.Rows(0).Cells(i)

            If Not IsNothing(cmb.Value) Then
                ' The name and date columns are found by a case-insensitive substring match on the
                ' header text, and the first matching column wins.
                If cmb.Value.ToString.ToLower.Contains(LocRM.GetString("myName").ToLower) Then
                    colObj = i
                    Exit For
                End If
            End If
        Next

        For i As Integer = 0 To dgvNewData.Columns.Count - 1
            Dim cmb As New DataGridViewComboBoxCell
            cmb = dgvNewData.Rows(0).Cells(i)
            If Not IsNothing(cmb.Value) Then
                If cmb.Value.ToString.ToLower.Contains(LocRM.GetString("myDate").ToLower) Then
                    colData = i
                    Exit For
                End If
            End If
        Next

        For i As Integer = 0 To dgvNewData.Columns.Count - 1
            Dim cmb As New DataGridViewComboBoxCell
            cmb = dgvNewData.Rows(0).Cells(i)
            If Not IsNothing(cmb.Value) Then
                ' The depth column is found by a case-sensitive substring match on the joined
                ' "Depth / Length" text.
                If cmb.Value.ToString.Contains(LocRM.GetString("Depth") + " / " + LocRM.GetString("Length")) Then
                    colDepth = i
                    Exit For
                End If
            End If
        Next

        ' Builds one object, date and depth key per data row, taking object and date from the
        ' fixed controls or from the grid as the checkboxes say. These keys drive both the in-grid
        ' duplicate test and the depth check.
        Dim arr1 As New List(Of myObjDateDepth)

        For i As Integer = Row To dgvNewData.Rows.Count - 1

            Dim ControllAdd0 As Boolean = True

            ' Same Select Case True switch as above, choosing the key source for each of the four
            ' checkbox combinations.
            Select Case ControllAdd0
                Case Is = (chbObject.Checked And chbDate.Checked)
                    arr1.Add(New myObjDateDepth(cbObjectNewData.SelectedItem, dtpNewData.Value, Double.Parse(dgvNewData.Rows(i).Cells(colDepth).Value)))
                Case Is = (Not chbObject.Checked And chbDate.Checked)
                    arr1.Add(New myObjDateDepth(dgvNewData.Rows(i).Cells(colObj).Value, dtpNewData.Value, dgvNewData.Rows(i).Cells(colDepth).Value))
                Case Is = (chbObject.Checked And Not chbDate.Checked)
                    arr1.Add(New myObjDateDepth(cbObjectNewData.SelectedItem, dgvNewData.Rows(i).Cells(colData).Value, dgvNewData.Rows(i).Cells(colDepth).Value))
                Case Is = (Not chbObject.Checked And Not chbDate.Checked)
                    arr1.Add(New myObjDateDepth(dgvNewData.Rows(i).Cells(colObj).Value, dgvNewData.Rows(i).Cells(colData).Value, dgvNewData.Rows(i).Cells(colDepth).Value))
            End Select
        Next

        ' Distinct relies on the equality defined by myObjDateDepth, so a shorter distinct list
        ' means at least two data rows share the same object, date and depth.
        If arr1.Count <> arr1.Distinct.Count Then
            arr1 = arr1.OrderBy(Function(x) x.ObjData).ToList.OrderBy(Function(y) y.DateData).ToList.OrderBy(Function(z) z.DepthData).ToList
            ' Walks adjacent entries of the sorted list; each equal pair names a key that occurs
            ' more than once.
            For u As Integer = 1 To arr1.Count - 1
                If arr1(u).ObjData = arr1(u - 1).ObjData AndAlso arr1(u).DateData = arr1(u - 1).DateData _
                    AndAlso arr1(u).DepthData = arr1(u - 1).DepthData Then
                    ' For a duplicated key, every data row that matches it is coloured OrangeRed.
                    ' Only the key fields that come from the grid are compared and coloured,
                    ' because a fixed object or date is shared by all rows anyway.
                    For i As Integer = Row To dgvNewData.Rows.Count - 1
                        Dim ControllAdd0 As Boolean = True

                        Select Case ControllAdd0
                            Case Is = (chbObject.Checked And chbDate.Checked)
                                ' With both object and date fixed, depth alone separates rows, so
                                ' any repeated depth is a duplicate.
                                If dgvNewData.Rows(i).Cells(colDepth).Value = arr1(u).DepthData Then
                                    dgvNewData.Rows(i).Cells(colDepth).Style.BackColor = Color.OrangeRed
                                    dgvNewData.Rows(i).Cells(colDepth).ToolTipText = LocRM.GetString("sMsg9_fInklinoEdit")
                                    CheckNewData = 0
                                End If
                            Case Is = (Not chbObject.Checked And chbDate.Checked)
                                If dgvNewData.Rows(i).Cells(colDepth).Value = arr1(u).DepthData _
                                    AndAlso dgvNewData.Rows(i).Cells(colObj).Value = arr1(u).ObjData Then
                                    dgvNewData.Rows(i).Cells(colObj).Style.BackColor = Color.OrangeRed
                                    dgvNewData.Rows(i).Cells(colDepth).Style.BackColor = Color.OrangeRed
                                    dgvNewData.Rows(i).Cells(colObj).ToolTipText = LocRM.GetString("sMsg9_fInklinoEdit")
                                    dgvNewData.Rows(i).Cells(colDepth).ToolTipText = LocRM.GetString("sMsg9_fInklinoEdit")
                                    CheckNewData = 0
                                End If
                            Case Is = (chbObject.Checked And Not chbDate.Checked)
                                If dgvNewData.Rows(i).Cells(colDepth).Value = arr1(u).DepthData _
                                    AndAlso dgvNewData.Rows(i).Cells(colData).Value = arr1(u).DateData Then
                                    dgvNewData.Rows(i).Cells(colData).Style.BackColor = Color.OrangeRed
                                    dgvNewData.Rows(i).Cells(colDepth).Style.BackColor = Color.OrangeRed
                                    dgvNewData.Rows(i).Cells(colData).ToolTipText = LocRM.GetString("sMsg9_fInklinoEdit")
                                    dgvNewData.Rows(i).Cells(colDepth).ToolTipText = LocRM.GetString("sMsg9_fInklinoEdit")
                                    CheckNewData = 0
                                End If
                            Case Is = (Not chbObject.Checked And Not chbDate.Checked)
                                If dgvNewData.Rows(i).Cells(colObj).Value = arr1(u).ObjData _
                                    AndAlso dgvNewData.Rows(i).Cells(colData).Value = arr1(u).DateData _
                                    AndAlso dgvNewData.Rows(i).Cells(colDepth).Value = arr1(u).DepthData Then
                                    dgvNewData.Rows(i).Cells(colObj).Style.BackColor = Color.OrangeRed
                                    dgvNewData.Rows(i).Cells(colData).Style.BackColor = Color.OrangeRed
                                    dgvNewData.Rows(i).Cells(colDepth).Style.BackColor = Color.OrangeRed
                                    dgvNewData.Rows(i).Cells(colObj).ToolTipText = LocRM.GetString("sMsg9_fInklinoEdit")
                                    dgvNewData.Rows(i).Cells(colData).ToolTipText = LocRM.GetString("sMsg9_fInklinoEdit")
                                    dgvNewData.Rows(i).Cells(colDepth).ToolTipText = LocRM.GetString("sMsg9_fInklinoEdit")
                                    CheckNewData = 0
                                End If
                        End Select
                    Next
                End If
            Next
        End If

        ' Duplicate keys block the import. The cursor is reset here because this and later exits
        ' may follow the wait cursor set further down on a later run.
        If CheckNewData = 0 Then
            myStatusLabel.Text = LocRM.GetString("sMsg20_fASCIIDataImportOption")
            StatusStrip1.Refresh()
            Cursor.Current = Cursors.Default
            Return 0
        End If

        myStatusLabel.Text = LocRM.GetString("sMsg11_fInklinoEdit")
        StatusStrip1.Refresh()

        ' The wait cursor covers the database queries below; every later return sets it back to
        ' the default.
        Cursor.Current = Cursors.WaitCursor

        'ORA CONTROLLO IN DB SE VALORI GIA' PRESENTI

        Dim ObjList0 As New List(Of String)
        ' Collects object names: the single fixed one, or one entry per data row that is cut to
        ' unique names next.
        If chbObject.Checked Then
            ObjList0.Add(cbObjectNewData.SelectedItem)
        Else
            For kj As Integer = Row To dgvNewData.Rows.Count - 1
                ObjList0.Add(dgvNewData.Rows(kj).Cells(colObj).Value)
            Next
        End If

        ' ObjList is the list the SQL placeholders are built from, so its order fixes which name
        ' goes into which @objN parameter.
        Dim ObjList As List(Of String) = ObjList0.Distinct.ToList

        'controllo se gli oggetti sono tutti appartenenti alla base dati prima di iniziare l'upload
        'e se di tipo ino e montati sull'area selezionata
        Dim ListObjs As String = "In ("
        ' Builds a parameterized IN list. Example: three objects give "In (@obj0, @obj1, @obj2, "
        ' and Left drops the trailing ", " before ")" closes it. A fixed object always yields the
        ' single @obj0 placeholder.
        If chbObject.Checked Then
            ListObjs = "In (@obj0)"
        Else
            For i As Integer = 0 To ObjList.Count - 1
                ListObjs = ListObjs & "@obj" & i & ", "
            Next
            ListObjs = Microsoft.VisualBasic.Left(ListObjs, Len(ListObjs) - 2) + ")"
        End If

        Dim MyArea As String = cbArea.SelectedItem
        Dim myType As String = cbMonit.SelectedItem
        ' Names, area and type go in as parameters rather than text, so the IN placeholders must
        ' line up with the loop that binds ObjList.
        Dim MyQuery As String = "SELECT * FROM Objects_pnts WHERE Short_name " & ListObjs & " AND Area = @area AND Type = @type;"
        Dim sda As New MySqlDataAdapter(MyQuery, conn)
        For i As Integer = 0 To ObjList.Count - 1
            sda.SelectCommand.Parameters.AddWithValue("@obj" & i, ObjList(i))
        Next
        sda.SelectCommand.Parameters.AddWithValue("@area", MyArea)
        sda.SelectCommand.Parameters.AddWithValue("@type", myType)
        Dim dbDataSet As New DataTable
        dbDataSet.Clear()
        sda.Fill(dbDataSet)
        ' The row count must equal the number of distinct names: fewer rows mean at least one name
        ' is not registered as a point of the selected type in the selected area.
        If dbDataSet.Rows.Count <> ObjList.Count Then
            MsgBox(LocRM.GetString("sMsg12_fInklinoEdit"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fInklinoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg20_fASCIIDataImportOption")
            StatusStrip1.Refresh()
            Cursor.Current = Cursors.Default
            Return 0
        End If

        'passo ulteriore: controllo la coerenza delle profondita': quella massima inserita per ogni oggetto in dgv

        Dim warn As Integer = 0

        ' Depth check: duplicates were ruled out above, and ordering by object, then date, then
        ' depth puts each reading set together with its depths ascending.
        arr1 = arr1.Distinct.ToList
        arr1 = arr1.OrderBy(Function(x) x.ObjData).ThenBy(Function(z) z.DateData).ThenBy(Function(y) y.DepthData).ToList

        ' arr1 has at least one entry here because the data rows passed every earlier check.
        ' Depth_Max holds the deepest reading of the current object and date group.
        Dim Depth_Max = arr1(0).DepthData

        For i As Integer = 1 To arr1.Count - 1

            ' Within the same object and date the depth can only rise in this order, so the update
            ' keeps the latest, which is the maximum.
            If arr1(i).ObjData = arr1(i - 1).ObjData AndAlso arr1(i).DateData = arr1(i - 1).DateData Then

                If arr1(i).DepthData > arr1(i - 1).DepthData Then
                    Depth_Max = arr1(i).DepthData
                End If

            Else

                ' At a group boundary the finished group's maximum is compared with the Depth
                ' stored for its object. Single quotes are doubled so the name is safe inside the
                ' DataTable filter.
                Dim rw As DataRow() = dbDataSet.Select("Short_name = '" & arr1(i - 1).ObjData.Replace("'", "''") & "'")
                ' rw(0) exists because every object was found above. A mismatch is only a warning:
                ' warn becomes 1 and the matching cells turn yellow, but the result is not set to
                ' 0.
                If Depth_Max <> rw(0).Item("Depth") Then
                    For u As Integer = Row To dgvNewData.Rows.Count - 1

                        Dim ControllAdd0 As Boolean = True

                        Select Case ControllAdd0
                            Case Is = (chbObject.Checked And chbDate.Checked)
                                ' Marks grid rows at the group's maximum depth; object or date
                                ' must also match when they come from the grid, so only the rows
                                ' of this group are flagged.
                                If dgvNewData.Rows(u).Cells(colDepth).Value = Depth_Max Then
                                    dgvNewData.Rows(u).Cells(colDepth).Style.BackColor = Color.Yellow
                                    dgvNewData.Rows(u).Cells(colDepth).ToolTipText = LocRM.GetString("sMsg34_fInklinoEdit")
                                    warn = 1
                                End If
                            Case Is = (Not chbObject.Checked And chbDate.Checked)
                                If dgvNewData.Rows(u).Cells(colDepth).Value = Depth_Max AndAlso dgvNewData.Rows(u).Cells(colObj).Value = arr1(i - 1).ObjData Then
                                    dgvNewData.Rows(u).Cells(colObj).Style.BackColor = Color.Yellow
                                    dgvNewData.Rows(u).Cells(colDepth).Style.BackColor = Color.Yellow
                                    dgvNewData.Rows(u).Cells(colObj).ToolTipText = LocRM.GetString("sMsg34_fInklinoEdit")
                                    dgvNewData.Rows(u).Cells(colDepth).ToolTipText = LocRM.GetString("sMsg34_fInklinoEdit")
                                    warn = 1
                                End If
                            Case Is = (chbObject.Checked And Not chbDate.Checked)
                                If dgvNewData.Rows(u).Cells(colDepth).Value = Depth_Max AndAlso dgvNewData.Rows(u).Cells(colData).Value = arr1(i - 1).DateData Then
                                    dgvNewData.Rows(u).Cells(colData).Style.BackColor = Color.Yellow
                                    dgvNewData.Rows(u).Cells(colDepth).Style.BackColor = Color.Yellow
                                    dgvNewData.Rows(u).Cells(colData).ToolTipText = LocRM.GetString("sMsg34_fInklinoEdit")
                                    dgvNewData.Rows(u).Cells(colDepth).ToolTipText = LocRM.GetString("sMsg34_fInklinoEdit")
                                    warn = 1
                                End If
                            Case Is = (Not chbObject.Checked And Not chbDate.Checked)
                                If dgvNewData.Rows(u).Cells(colObj).Value = arr1(i - 1).ObjData _
                                    AndAlso dgvNewData.Rows(u).Cells(colData).Value = arr1(i - 1).DateData _
                                    AndAlso dgvNewData.Rows(u).Cells(colDepth).Value = Depth_Max Then
                                    dgvNewData.Rows(u).Cells(colObj).Style.BackColor = Color.Yellow
                                    dgvNewData.Rows(u).Cells(colData).Style.BackColor = Color.Yellow
                                    dgvNewData.Rows(u).Cells(colDepth).Style.BackColor = Color.Yellow
                                    dgvNewData.Rows(u).Cells(colObj).ToolTipText = LocRM.GetString("sMsg34_fInklinoEdit")
                                    dgvNewData.Rows(u).Cells(colData).ToolTipText = LocRM.GetString("sMsg34_fInklinoEdit")
                                    dgvNewData.Rows(u).Cells(colDepth).ToolTipText = LocRM.GetString("sMsg34_fInklinoEdit")
                                    warn = 1
                                End If
                        End Select
                    Next
                End If

                ' Starts the next group's maximum from its first, smallest, depth.
                Depth_Max = arr1(i).DepthData
            End If

        Next

        'FACCIO ULTIMO PUNTO
        Dim rws As DataRow() = dbDataSet.Select("Short_name = '" & arr1(arr1.Count - 1).ObjData.Replace("'", "''") & "'")
        ' The loop compares a group only when the next one begins, so the last group is checked
        ' here with the same marking rules.
        If Depth_Max <> rws(0).Item("Depth") Then
            For u As Integer = Row To dgvNewData.Rows.Count - 1

                Dim ControllAdd0 As Boolean = True

                Select Case ControllAdd0
                    Case Is = (chbObject.Checked And chbDate.Checked)
                        If dgvNewData.Rows(u).Cells(colDepth).Value = Depth_Max Then
                            dgvNewData.Rows(u).Cells(colDepth).Style.BackColor = Color.Yellow
                            dgvNewData.Rows(u).Cells(colDepth).ToolTipText = LocRM.GetString("sMsg34_fInklinoEdit")
                            warn = 1
                        End If
                    Case Is = (Not chbObject.Checked And chbDate.Checked)
                        If dgvNewData.Rows(u).Cells(colDepth).Value = Depth_Max AndAlso dgvNewData.Rows(u).Cells(colObj).Value = arr1(arr1.Count - 1).ObjData Then
                            dgvNewData.Rows(u).Cells(colObj).Style.BackColor = Color.Yellow
                            dgvNewData.Rows(u).Cells(colDepth).Style.BackColor = Color.Yellow
                            dgvNewData.Rows(u).Cells(colObj).ToolTipText = LocRM.GetString("sMsg34_fInklinoEdit")
                            dgvNewData.Rows(u).Cells(colDepth).ToolTipText = LocRM.GetString("sMsg34_fInklinoEdit")
                            warn = 1
                        End If
                    Case Is = (chbObject.Checked And Not chbDate.Checked)
                        If dgvNewData.Rows(u).Cells(colDepth).Value = Depth_Max AndAlso dgvNewData.Rows(u).Cells(colData).Value = arr1(arr1.Count - 1).DateData Then
                            dgvNewData.Rows(u).Cells(colData).Style.BackColor = Color.Yellow
                            dgvNewData.Rows(u).Cells(colDepth).Style.BackColor = Color.Yellow
                            dgvNewData.Rows(u).Cells(colData).ToolTipText = LocRM.GetString("sMsg34_fInklinoEdit")
                            dgvNewData.Rows(u).Cells(colDepth).ToolTipText = LocRM.GetString("sMsg34_fInklinoEdit")
                            warn = 1
                        End If
                    Case Is = (Not chbObject.Checked And Not chbDate.Checked)
                        If dgvNewData.Rows(u).Cells(colObj).Value = arr1(arr1.Count - 1).ObjData _
                        AndAlso dgvNewData.Rows(u).Cells(colData).Value = arr1(arr1.Count - 1).DateData _
                        AndAlso dgvNewData.Rows(u).Cells(colDepth).Value = Depth_Max Then
                            dgvNewData.Rows(u).Cells(colObj).Style.BackColor = Color.Yellow
                            dgvNewData.Rows(u).Cells(colData).Style.BackColor = Color.Yellow
                            dgvNewData.Rows(u).Cells(colDepth).Style.BackColor = Color.Yellow
                            dgvNewData.Rows(u).Cells(colObj).ToolTipText = LocRM.GetString("sMsg34_fInklinoEdit")
                            dgvNewData.Rows(u).Cells(colData).ToolTipText = LocRM.GetString("sMsg34_fInklinoEdit")
                            dgvNewData.Rows(u).Cells(colDepth).ToolTipText = LocRM.GetString("sMsg34_fInklinoEdit")
                            warn = 1
                        End If
                End Select
            Next
        End If

        ' Next the existing readings are checked, so the query needs the time span covered by the
        ' new data.
        myStatusLabel.Text = LocRM.GetString("sMsg8_fInklinoEdit")
        StatusStrip1.Refresh()

        Dim first_date As Date
        Dim last_date As Date
        ' With a fixed date, the span is that single instant; otherwise it runs from the earliest
        ' to the latest date in the grid's date column.
        If chbDate.Checked Then
            first_date = dtpNewData.Value
            last_date = dtpNewData.Value
        Else
            ' The first data row seeds both ends, and the loop widens them. Example: grid dates
            ' T2, T1, T3 with T1 < T2 < T3 give first_date T1 and last_date T3.
            first_date = dgvNewData.Rows(Row).Cells(colData).Value
            last_date = dgvNewData.Rows(Row).Cells(colData).Value
            For i As Integer = Row To dgvNewData.Rows.Count - 1
                If CDate(dgvNewData.Rows(i).Cells(colData).Value) < first_date Then first_date = CDate(dgvNewData.Rows(i).Cells(colData).Value)
                If CDate(dgvNewData.Rows(i).Cells(colData).Value) > last_date Then last_date = CDate(dgvNewData.Rows(i).Cells(colData).Value)
            Next
        End If

        ' The view name depends on UserName and cannot be a parameter, so backticks in it are
        ' doubled to keep it a single quoted MySQL identifier. Dates are bound as "yyyy-MM-dd
        ' HH:mm:ss" text for the range test.
        MyQuery = "SELECT * FROM `vSampleValue_" & Replace(UserName, "`", "``") & "` WHERE Object " & ListObjs & " AND Area = @area AND myType = @type AND myDate >= @first_date AND myDate <= @last_date;"

        sda = New MySqlDataAdapter(MyQuery, conn)
        For i As Integer = 0 To ObjList.Count - 1
            sda.SelectCommand.Parameters.AddWithValue("@obj" & i, ObjList(i))
        Next
        sda.SelectCommand.Parameters.AddWithValue("@area", MyArea)
        sda.SelectCommand.Parameters.AddWithValue("@type", myType)
        sda.SelectCommand.Parameters.AddWithValue("@first_date", Format(first_date, "yyyy-MM-dd HH:mm:ss"))
        sda.SelectCommand.Parameters.AddWithValue("@last_date", Format(last_date, "yyyy-MM-dd HH:mm:ss"))
        dbDataSet = New DataTable
        dbDataSet.Clear()
        sda.Fill(dbDataSet)

        ' Nothing is stored for these objects in the span, so the per-row clash test is skipped
        ' and CheckNewData keeps its value.
        If dbDataSet.Rows.Count > 0 Then

            For i As Integer = Row To dgvNewData.Rows.Count - 1

                Dim ControllAdd0 As Boolean = True

                Dim row_ex5 As DataRow()
                ' Depth is written with the invariant culture so the DataTable filter always sees
                ' a dot as the decimal separator, whatever the user's locale.
                Dim depthTxt As String = CDbl(dgvNewData.Rows(i).Cells(colDepth).Value).ToString(CultureInfo.InvariantCulture)

                ' row_ex5 collects stored readings with the same object, date and depth as this
                ' grid row, whatever their parameter; the per-parameter test runs only when there
                ' is at least one.
                Select Case ControllAdd0
                    Case Is = (chbObject.Checked And chbDate.Checked)
                        ' Dates in the filter use the same "yyyy-MM-dd HH:mm:ss" text as the
                        ' query, so they must match the view's myDate exactly to the second.
                        row_ex5 = dbDataSet.Select("Object = '" & Convert.ToString(cbObjectNewData.SelectedItem).Replace("'", "''") & "' AND myDate = '" & Format(dtpNewData.Value, "yyyy-MM-dd HH:mm:ss") & "' AND Depth = " & depthTxt)
                    Case Is = (Not chbObject.Checked And chbDate.Checked)
                        row_ex5 = dbDataSet.Select("Object = '" & Convert.ToString(dgvNewData.Rows(i).Cells(colObj).Value).Replace("'", "''") & "' AND myDate = '" & Format(dtpNewData.Value, "yyyy-MM-dd HH:mm:ss") & "' AND Depth = " & depthTxt)
                    Case Is = (chbObject.Checked And Not chbDate.Checked)
                        row_ex5 = dbDataSet.Select("Object = '" & Convert.ToString(cbObjectNewData.SelectedItem).Replace("'", "''") & "' AND myDate = '" & Format(CDate(dgvNewData.Rows(i).Cells(colData).Value), "yyyy-MM-dd HH:mm:ss") & "' AND Depth = " & depthTxt)
                    Case Is = (Not chbObject.Checked And Not chbDate.Checked)
                        row_ex5 = dbDataSet.Select("Object = '" & Convert.ToString(dgvNewData.Rows(i).Cells(colObj).Value).Replace("'", "''") & "' AND myDate = '" & Format(CDate(dgvNewData.Rows(i).Cells(colData).Value), "yyyy-MM-dd HH:mm:ss") & "' AND Depth = " & depthTxt)
                End Select

                ' This grid row shares a key with stored data, so each of its measured columns is
                ' tested on its own against the Parameter column of the view.
                If row_ex5.Count > 0 Then

                    For u As Integer = 0 To dgvNewData.Columns.Count - 1
                        Dim cmb As New DataGridViewComboBoxCell
                        cmb = dgvNewData.Rows(0).Cells(u)

                        ' This also clears any yellow depth mark set earlier on this row, so after
                        ' this pass only clashes show colour here.
                        dgvNewData.Rows(i).Cells(u).Style.BackColor = Color.White 'evita in mezzo che magari il colore persista

                        Dim row_ex_char As DataRow()

                        ' Only columns mapped to one of the six measured parameters are tested;
                        ' key, description and skipped columns fall through without a match.
                        Select Case cmb.Value
                            Case Is = IncA
                                Select Case ControllAdd0
                                    Case Is = (chbObject.Checked And chbDate.Checked)
                                        row_ex_char = dbDataSet.Select("Object = '" & Convert.ToString(cbObjectNewData.SelectedItem).Replace("'", "''") & "' AND myDate = '" & Format(dtpNewData.Value, "yyyy-MM-dd HH:mm:ss") & "' AND Depth = " & depthTxt & " AND Parameter = '" & IncA & "'")
                                    Case Is = (Not chbObject.Checked And chbDate.Checked)
                                        row_ex_char = dbDataSet.Select("Object = '" & Convert.ToString(dgvNewData.Rows(i).Cells(colObj).Value).Replace("'", "''") & "' AND myDate = '" & Format(dtpNewData.Value, "yyyy-MM-dd HH:mm:ss") & "' AND Depth = " & depthTxt & " AND Parameter = '" & IncA & "'")
                                    Case Is = (chbObject.Checked And Not chbDate.Checked)
                                        row_ex_char = dbDataSet.Select("Object = '" & Convert.ToString(cbObjectNewData.SelectedItem).Replace("'", "''") & "' AND myDate = '" & Format(CDate(dgvNewData.Rows(i).Cells(colData).Value), "yyyy-MM-dd HH:mm:ss") & "' AND Depth = " & depthTxt & " AND Parameter = '" & IncA & "'")
                                    Case Is = (Not chbObject.Checked And Not chbDate.Checked)
                                        row_ex_char = dbDataSet.Select("Object = '" & Convert.ToString(dgvNewData.Rows(i).Cells(colObj).Value).Replace("'", "''") & "' AND myDate = '" & Format(CDate(dgvNewData.Rows(i).Cells(colData).Value), "yyyy-MM-dd HH:mm:ss") & "' AND Depth = " & depthTxt & " AND Parameter = '" & IncA & "'")
                                End Select

                                ' A stored value for the same object, date, depth and parameter is
                                ' a clash: the cell turns LightYellow and the whole check fails.
                                If row_ex_char.Count > 0 Then
                                    dgvNewData.Rows(i).Cells(u).Style.BackColor = Color.LightYellow
                                    CheckNewData = 0
                                End If
                            Case Is = IncB
                                Select Case ControllAdd0
                                    Case Is = (chbObject.Checked And chbDate.Checked)
                                        row_ex_char = dbDataSet.Select("Object = '" & Convert.ToString(cbObjectNewData.SelectedItem).Replace("'", "''") & "' AND myDate = '" & Format(dtpNewData.Value, "yyyy-MM-dd HH:mm:ss") & "' AND Depth = " & depthTxt & " AND Parameter = '" & IncB & "'")
                                    Case Is = (Not chbObject.Checked And chbDate.Checked)
                                        row_ex_char = dbDataSet.Select("Object = '" & Convert.ToString(dgvNewData.Rows(i).Cells(colObj).Value).Replace("'", "''") & "' AND myDate = '" & Format(dtpNewData.Value, "yyyy-MM-dd HH:mm:ss") & "' AND Depth = " & depthTxt & " AND Parameter = '" & IncB & "'")
                                    Case Is = (chbObject.Checked And Not chbDate.Checked)
                                        row_ex_char = dbDataSet.Select("Object = '" & Convert.ToString(cbObjectNewData.SelectedItem).Replace("'", "''") & "' AND myDate = '" & Format(CDate(dgvNewData.Rows(i).Cells(colData).Value), "yyyy-MM-dd HH:mm:ss") & "' AND Depth = " & depthTxt & " AND Parameter = '" & IncB & "'")
                                    Case Is = (Not chbObject.Checked And Not chbDate.Checked)
                                        row_ex_char = dbDataSet.Select("Object = '" & Convert.ToString(dgvNewData.Rows(i).Cells(colObj).Value).Replace("'", "''") & "' AND myDate = '" & Format(CDate(dgvNewData.Rows(i).Cells(colData).Value), "yyyy-MM-dd HH:mm:ss") & "' AND Depth = " & depthTxt & " AND Parameter = '" & IncB & "'")
                                End Select

                                If row_ex_char.Count > 0 Then
                                    dgvNewData.Rows(i).Cells(u).Style.BackColor = Color.LightYellow
                                    CheckNewData = 0
                                End If
                            Case Is = CumA
                                Select Case ControllAdd0
                                    Case Is = (chbObject.Checked And chbDate.Checked)
                                        row_ex_char = dbDataSet.Select("Object = '" & Convert.ToString(cbObjectNewData.SelectedItem).Replace("'", "''") & "' AND myDate = '" & Format(dtpNewData.Value, "yyyy-MM-dd HH:mm:ss") & "' AND Depth = " & depthTxt & " AND Parameter = '" & CumA & "'")
                                    Case Is = (Not chbObject.Checked And chbDate.Checked)
                                        row_ex_char = dbDataSet.Select("Object = '" & Convert.ToString(dgvNewData.Rows(i).Cells(colObj).Value).Replace("'", "''") & "' AND myDate = '" & Format(dtpNewData.Value, "yyyy-MM-dd HH:mm:ss") & "' AND Depth = " & depthTxt & " AND Parameter = '" & CumA & "'")
                                    Case Is = (chbObject.Checked And Not chbDate.Checked)
                                        row_ex_char = dbDataSet.Select("Object = '" & Convert.ToString(cbObjectNewData.SelectedItem).Replace("'", "''") & "' AND myDate = '" & Format(CDate(dgvNewData.Rows(i).Cells(colData).Value), "yyyy-MM-dd HH:mm:ss") & "' AND Depth = " & depthTxt & " AND Parameter = '" & CumA & "'")
                                    Case Is = (Not chbObject.Checked And Not chbDate.Checked)
                                        row_ex_char = dbDataSet.Select("Object = '" & Convert.ToString(dgvNewData.Rows(i).Cells(colObj).Value).Replace("'", "''") & "' AND myDate = '" & Format(CDate(dgvNewData.Rows(i).Cells(colData).Value), "yyyy-MM-dd HH:mm:ss") & "' AND Depth = " & depthTxt & " AND Parameter = '" & CumA & "'")
                                End Select

                                If row_ex_char.Count > 0 Then
                                    dgvNewData.Rows(i).Cells(u).Style.BackColor = Color.LightYellow
                                    CheckNewData = 0
                                End If
                            Case Is = CumB
                                Select Case ControllAdd0
                                    Case Is = (chbObject.Checked And chbDate.Checked)
                                        row_ex_char = dbDataSet.Select("Object = '" & Convert.ToString(cbObjectNewData.SelectedItem).Replace("'", "''") & "' AND myDate = '" & Format(dtpNewData.Value, "yyyy-MM-dd HH:mm:ss") & "' AND Depth = " & depthTxt & " AND Parameter = '" & CumB & "'")
                                    Case Is = (Not chbObject.Checked And chbDate.Checked)
                                        row_ex_char = dbDataSet.Select("Object = '" & Convert.ToString(dgvNewData.Rows(i).Cells(colObj).Value).Replace("'", "''") & "' AND myDate = '" & Format(dtpNewData.Value, "yyyy-MM-dd HH:mm:ss") & "' AND Depth = " & depthTxt & " AND Parameter = '" & CumB & "'")
                                    Case Is = (chbObject.Checked And Not chbDate.Checked)
                                        row_ex_char = dbDataSet.Select("Object = '" & Convert.ToString(cbObjectNewData.SelectedItem).Replace("'", "''") & "' AND myDate = '" & Format(CDate(dgvNewData.Rows(i).Cells(colData).Value), "yyyy-MM-dd HH:mm:ss") & "' AND Depth = " & depthTxt & " AND Parameter = '" & CumB & "'")
                                    Case Is = (Not chbObject.Checked And Not chbDate.Checked)
                                        row_ex_char = dbDataSet.Select("Object = '" & Convert.ToString(dgvNewData.Rows(i).Cells(colObj).Value).Replace("'", "''") & "' AND myDate = '" & Format(CDate(dgvNewData.Rows(i).Cells(colData).Value), "yyyy-MM-dd HH:mm:ss") & "' AND Depth = " & depthTxt & " AND Parameter = '" & CumB & "'")
                                End Select

                                If row_ex_char.Count > 0 Then
                                    dgvNewData.Rows(i).Cells(u).Style.BackColor = Color.LightYellow
                                    CheckNewData = 0
                                End If
                            Case Is = displacement_discrete
                                Select Case ControllAdd0
                                    Case Is = (chbObject.Checked And chbDate.Checked)
                                        row_ex_char = dbDataSet.Select("Object = '" & Convert.ToString(cbObjectNewData.SelectedItem).Replace("'", "''") & "' AND myDate = '" & Format(dtpNewData.Value, "yyyy-MM-dd HH:mm:ss") & "' AND Depth = " & depthTxt & " AND Parameter = '" & displacement_discrete & "'")
                                    Case Is = (Not chbObject.Checked And chbDate.Checked)
                                        row_ex_char = dbDataSet.Select("Object = '" & Convert.ToString(dgvNewData.Rows(i).Cells(colObj).Value).Replace("'", "''") & "' AND myDate = '" & Format(dtpNewData.Value, "yyyy-MM-dd HH:mm:ss") & "' AND Depth = " & depthTxt & " AND Parameter = '" & displacement_discrete & "'")
                                    Case Is = (chbObject.Checked And Not chbDate.Checked)
                                        row_ex_char = dbDataSet.Select("Object = '" & Convert.ToString(cbObjectNewData.SelectedItem).Replace("'", "''") & "' AND myDate = '" & Format(CDate(dgvNewData.Rows(i).Cells(colData).Value), "yyyy-MM-dd HH:mm:ss") & "' AND Depth = " & depthTxt & " AND Parameter = '" & displacement_discrete & "'")
                                    Case Is = (Not chbObject.Checked And Not chbDate.Checked)
                                        row_ex_char = dbDataSet.Select("Object = '" & Convert.ToString(dgvNewData.Rows(i).Cells(colObj).Value).Replace("'", "''") & "' AND myDate = '" & Format(CDate(dgvNewData.Rows(i).Cells(colData).Value), "yyyy-MM-dd HH:mm:ss") & "' AND Depth = " & depthTxt & " AND Parameter = '" & displacement_discrete & "'")
                                End Select

                                If row_ex_char.Count > 0 Then
                                    dgvNewData.Rows(i).Cells(u).Style.BackColor = Color.LightYellow
                                    CheckNewData = 0
                                End If
                            Case Is = displacement_cumulative
                                Select Case ControllAdd0
                                    Case Is = (chbObject.Checked And chbDate.Checked)
                                        row_ex_char = dbDataSet.Select("Object = '" & Convert.ToString(cbObjectNewData.SelectedItem).Replace("'", "''") & "' AND myDate = '" & Format(dtpNewData.Value, "yyyy-MM-dd HH:mm:ss") & "' AND Depth = " & depthTxt & " AND Parameter = '" & displacement_cumulative & "'")
                                    Case Is = (Not chbObject.Checked And chbDate.Checked)
                                        row_ex_char = dbDataSet.Select("Object = '" & Convert.ToString(dgvNewData.Rows(i).Cells(colObj).Value).Replace("'", "''") & "' AND myDate = '" & Format(dtpNewData.Value, "yyyy-MM-dd HH:mm:ss") & "' AND Depth = " & depthTxt & " AND Parameter = '" & displacement_cumulative & "'")
                                    Case Is = (chbObject.Checked And Not chbDate.Checked)
                                        row_ex_char = dbDataSet.Select("Object = '" & Convert.ToString(cbObjectNewData.SelectedItem).Replace("'", "''") & "' AND myDate = '" & Format(CDate(dgvNewData.Rows(i).Cells(colData).Value), "yyyy-MM-dd HH:mm:ss") & "' AND Depth = " & depthTxt & " AND Parameter = '" & displacement_cumulative & "'")
                                    Case Is = (Not chbObject.Checked And Not chbDate.Checked)
                                        row_ex_char = dbDataSet.Select("Object = '" & Convert.ToString(dgvNewData.Rows(i).Cells(colObj).Value).Replace("'", "''") & "' AND myDate = '" & Format(CDate(dgvNewData.Rows(i).Cells(colData).Value), "yyyy-MM-dd HH:mm:ss") & "' AND Depth = " & depthTxt & " AND Parameter = '" & displacement_cumulative & "'")
                                End Select

                                If row_ex_char.Count > 0 Then
                                    dgvNewData.Rows(i).Cells(u).Style.BackColor = Color.LightYellow
                                    CheckNewData = 0
                                End If
                        End Select

                    Next

                End If

            Next

        End If

        ' Stored-value clashes block the import; otherwise the result is 1 when only depth
        ' warnings were raised and 2 when nothing was flagged.
        If CheckNewData = 0 Then
            myStatusLabel.Text = LocRM.GetString("sMsg20_fASCIIDataImportOption")
            StatusStrip1.Refresh()
            Cursor.Current = Cursors.Default
            Return 0
        Else
            If warn = 1 Then
                CheckNewData = 1
            Else
                CheckNewData = 2
            End If

            myStatusLabel.Text = LocRM.GetString("sMsg44_fConvergence")
            StatusStrip1.Refresh()
            Cursor.Current = Cursors.Default

            ' Callers see 1 or 2 here; both mean the data may go ahead.
            Return CheckNewData
        End If

    End Function

End Class
