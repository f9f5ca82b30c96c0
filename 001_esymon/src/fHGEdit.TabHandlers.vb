Imports MySql.Data.MySqlClient

Partial Public Class fHGEdit
    Inherits System.Windows.Forms.Form

#Region "Hydrologická data - jednotlivé zadání"
    ''' <summary>
    ''' Saves the checked entry as one sample of the object at the chosen time: the flow (entered, or
    ''' computed from H) and the filled field values.
    ''' </summary>
    Private Sub btSaveNewData_Click(sender As Object, e As EventArgs) Handles btSaveNewData.Click
        ' Nothing is written when validation fails. The status shows the failure message and the
        ' cursor is reset.
        If CheckInputHydro() = False Then
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        ' FlowText returns Nothing only when H entry is enabled and no flow can be computed from
        ' it. Otherwise the tbQ text is used as typed.
        Dim sFlow As String = FlowText()
        If sFlow Is Nothing Then
            MsgBox(LocRM.GetString("sMsg4_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            Exit Sub
        End If
        ' Keys are parameter names resolved by ParamName. The flow is always included, and a field
        ' value is added only when its box is not empty.
        Dim dValues As New Dictionary(Of String, String) From {{ParamName("Flow_rate"), sFlow}}
        Dim sUniNames() As String = {"Temp_field", "Cond_field", "Dis_oxygen_field", "pH_field", "ORP_field", "TDS_field"}
        Dim tbs() As TextBox = {tbTemp, tbCond, tbO2, tbPH, tbORP, tbTDS}
        ' tbs and sUniNames are paired by index, so both arrays must keep the same length and
        ' order.
        For i As Integer = 0 To tbs.Length - 1
            If tbs(i).Text <> "" Then dValues(ParamName(sUniNames(i))) = tbs(i).Text
        Next
        ' The value type is the first cell of the first selected row, or DBNull when no row is
        ' selected. An empty comment is stored as DBNull.
        Dim oValueType As Object = If(dgvValueTypes.SelectedRows.Count > 0, dgvValueTypes.SelectedRows(0).Cells(0).Value, DBNull.Value)
        Dim oComment As Object = If(rtbComment.Text = "", CObj(DBNull.Value), rtbComment.Text)
        myStatusLabel.Text = LocRM.GetString("sMsg40_fConvergence")
        StatusStrip1.Refresh()
        ' The whole sample goes through one SaveValues call inside RunInTransaction. Its Boolean
        ' result decides both whether the area is recorded as edited and which status message
        ' appears.
        If RunInTransaction(Sub(tr) SaveValues(tr, CStr(cbObjectNewData.SelectedItem), iOID, dtpNewData.Value, DBNull.Value, tbMethod.Text, oComment, oValueType, dValues),
                            "Class: fHGEdit; Sub: btSaveNewData_Click, Area: " & CStr(cbArea.SelectedItem)) Then
            AddAreaEdited()
            myStatusLabel.Text = LocRM.GetString("sMsg5_fExtenzoEdit")
        Else
            myStatusLabel.Text = LocRM.GetString("sMsg4_fExtenzoEdit")
        End If
        StatusStrip1.Refresh()
    End Sub

    ''' <summary>
    ''' A weir parameter of the object as a number, a leading "&lt;" or "&gt;" (min, max) left out.
    ''' </summary>
    Private Function WeirNumber(ByVal sParameter As String) As Double?
        ' The result is Nothing when no object data is loaded, when no row has this parameter, or
        ' when its value is DBNull.
        If dtObjectData Is Nothing Then Return Nothing
        Dim r() As DataRow = dtObjectData.Select("Parameter = '" & sParameter & "'")
        If r.Length = 0 OrElse IsDBNull(r(0)("ValPar")) Then Return Nothing
        ' TrimStart removes any leading run of "<" and ">" characters, so "<0.5" is read as 0.5.
        ' The parse result is returned as it comes back.
        Return GetNumberFromString_NoTry(r(0)("ValPar").ToString.TrimStart("<"c, ">"c))
    End Function

    ''' <summary>
    ''' Flow (l/s) over the object's weir at the level tbH (m): Thompson Q = 1.4 H^2.5, Poncelet from the
    ''' channel width B, weir width b and height S of the weir above the channel bottom (m). Nothing for an
    ''' invalid level or a weir type without formula.
    ''' </summary>
    Private Function FlowFromH() As Double?
        ' A level that is unparsable or negative gives Nothing, as does a missing object table or
        ' a missing FlowType row.
        Dim h As Double? = GetNumberFromString_NoTry(tbH.Text)
        If Not h.HasValue OrElse h.Value < 0 OrElse dtObjectData Is Nothing Then Return Nothing
        Dim r() As DataRow = dtObjectData.Select("Parameter = 'FlowType'")
        If r.Length = 0 Then Return Nothing
        ' H = 0 returns 0 before the type is checked. This also keeps the Poncelet term 0.027 / h
        ' from dividing by zero.
        If h.Value = 0 Then Return 0
        Select Case r(0)("ValPar").ToString
            Case "Thompson"
                ' The factor 1000 gives l/s. For example, H = 0.1: 0.1^2.5 ≈ 0.0031623, times 1.4
                ' ≈ 0.0044272, times 1000 ≈ 4.427 l/s.
                Return 1.4 * h.Value ^ 2.5 * 1000
            Case "Poncelet"
                Dim b As Double? = WeirNumber("WeirWidth"), bB As Double? = WeirNumber("ChannelWidth"), s As Double? = WeirNumber("S")
                ' All three weir values must be present and the channel width must be nonzero,
                ' because b / B is used in both factors.
                If Not (b.HasValue AndAlso bB.HasValue AndAlso s.HasValue) OrElse bB.Value = 0 Then Return Nothing
                ' Worked example with b = B = 0.5, h = 0.1, S = 0.2: the first factor is 0.675,
                ' the second is 1 + 0.55·(1/3)² ≈ 1.0611, and 0.675·1.0611·0.5·4.4294·0.03162 ≈
                ' 0.05016, times 1000 ≈ 50.16 l/s.
                Return (0.405 + 0.027 / h.Value - 0.03 * (1 - b.Value / bB.Value)) * (1 + 0.55 * (b.Value / bB.Value) ^ 2 * (h.Value / (h.Value + s.Value)) ^ 2) *
                       b.Value * Math.Sqrt(2 * 9.81) * h.Value ^ 1.5 * 1000
        End Select
        ' Any other FlowType value falls through to Nothing, and FlowText passes that on.
        Return Nothing
    End Function

    ''' <summary>
    ''' The flow to store: tbQ as entered, or with a weir the flow from H, written "&lt;min" or "&gt;max"
    ''' outside the range of the weir. Nothing when it cannot be computed.
    ''' </summary>
    Private Function FlowText() As String
        ' A disabled tbH means Q is entered directly. The tbQ text is then returned unparsed, even
        ' when it is empty.
        If Not tbH.Enabled Then Return tbQ.Text
        Dim q As Double? = FlowFromH()
        If Not q.HasValue Then Return Nothing
        ' Max is tested first. For a max of 50 and a computed 61.2 the result is ">50", and below
        ' a min of 0.5 it is "<0.5".
        Dim dMin As Double? = WeirNumber("min"), dMax As Double? = WeirNumber("max")
        If dMax.HasValue AndAlso q.Value > dMax.Value Then Return ">" & dMax.Value
        If dMin.HasValue AndAlso q.Value < dMin.Value Then Return "<" & dMin.Value
        ' A value in range is rounded to three decimals. Its text uses the current culture's
        ' decimal separator.
        Return Math.Round(q.Value, 3).ToString
    End Function

    ''' <summary>
    ''' This only previews the flow in Label25. For example, "&lt;0.5" shows as "Q &lt; 0.5 l/s",
    ''' and a flow that cannot be computed shows the xxx placeholder.
    ''' </summary>
    Private Sub tbH_TextChanged(sender As Object, e As EventArgs) Handles tbH.TextChanged
        Dim sQ As String = FlowText()
        If sQ Is Nothing OrElse Not tbH.Enabled Then
            Label25.Text = "Q = xxx l/s"
        ElseIf sQ.StartsWith("<") OrElse sQ.StartsWith(">") Then
            Label25.Text = "Q " & sQ.Substring(0, 1) & " " & sQ.Substring(1) & " l/s"
        Else
            Label25.Text = "Q = " & sQ & " l/s"
        End If
    End Sub

    ''' <summary>
    ''' The child objects named in the ConnSlave rows of the weir data get the flow of this object at the
    ''' chosen time; a flow they already have then is replaced.
    ''' </summary>
    Private Sub btCalcSlave_Click(sender As Object, e As EventArgs) Handles btCalcSlave.Click
        If IsNothing(cbObjectNewData.SelectedItem) OrElse IsNothing(cbAuthor.SelectedItem) Then
            ' When both are missing, the author message is the one shown.
            MsgBox(LocRM.GetString(If(IsNothing(cbAuthor.SelectedItem), "sMsg7_fMeteo", "sMsg36_fAdd_Object")) & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            Exit Sub
        End If
        Dim sFlow As String = FlowText()
        ' Unlike btSaveNewData_Click, the flow here must be numeric after the operator is
        ' stripped, so an empty or non-numeric tbQ is rejected.
        If sFlow Is Nothing OrElse Not GetNumberFromString_NoTry(sFlow.TrimStart("<"c, ">"c)).HasValue Then
            MsgBox(LocRM.GetString("sMsg4_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            Exit Sub
        End If
        Dim lSlaves As New List(Of WriteFlowOfSlave)
        For Each oRow As DataGridViewRow In dgvWeir.Rows
            ' Only rows whose Parameter contains ConnSlave and whose ValPar is not empty are used.
            ' That ValPar is taken as the child object's name.
            If Not oRow.Cells("Parameter").Value.ToString.Contains("ConnSlave") OrElse Convert.ToString(oRow.Cells("ValPar").Value) = "" Then Continue For
            Dim w As New WriteFlowOfSlave
            w.sObject = oRow.Cells("ValPar").Value.ToString
            ' The OID is looked up in the current area and monitoring type. A negative result
            ' stops the whole click before anything is written, because all writes come after this
            ' loop.
            w.iOID = GetObjectOID(CStr(cbArea.SelectedItem), CStr(cbMonit.SelectedItem), w.sObject)
            w.sParam = ParamName("Flow_rate")
            ' The flow is split into operator and number. ">50" gives ">" and "50", and "12.3"
            ' gives "" and "12.3". The two parts are joined again in the SaveValues call.
            w.sOper = If(sFlow.StartsWith("<") OrElse sFlow.StartsWith(">"), sFlow.Substring(0, 1), "")
            w.sValue = sFlow.Substring(w.sOper.Length)
            If w.iOID < 0 Then
                MsgBox(w.sObject & ": " & LocRM.GetString("sMsg107_fHGEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
                Exit Sub
            End If
            lSlaves.Add(w)
        Next
        Dim oValueType As Object = If(dgvValueTypes.SelectedRows.Count > 0, dgvValueTypes.SelectedRows(0).Cells(0).Value, DBNull.Value)
        ' One RunInTransaction call covers every child. Each child gets the entered time, method
        ' and value type, with no comment.
        If RunInTransaction(
            Sub(tr)
                For Each w As WriteFlowOfSlave In lSlaves
                    SaveValues(tr, w.sObject, w.iOID, dtpNewData.Value, DBNull.Value, tbMethod.Text, DBNull.Value, oValueType,
                               New Dictionary(Of String, String) From {{w.sParam, w.sOper & w.sValue}})
                Next
            End Sub, "Class: fHGEdit; Sub: btCalcSlave_Click, Area: " & CStr(cbArea.SelectedItem)) Then
            AddAreaEdited()
            myStatusLabel.Text = LocRM.GetString("sMsg5_fExtenzoEdit")
        Else
            myStatusLabel.Text = LocRM.GetString("sMsg4_fExtenzoEdit")
        End If
        StatusStrip1.Refresh()
    End Sub

    ''' <summary>
    ''' Stores the weir data of the grid as the object's Objects_data rows, replacing the weir parameters
    ''' stored before (of any weir type), and reloads the object so H or Q entry follows the type.
    ''' </summary>
    Private Sub btSaveWeir_Click(sender As Object, e As EventArgs) Handles btSaveWeir.Click
        ' The grid's bound table is the source of the inserted rows. Without it, or without a
        ' selected object, nothing is done.
        Dim dt As DataTable = TryCast(dgvWeir.DataSource, DataTable)
        If IsNothing(cbObjectNewData.SelectedItem) OrElse dt Is Nothing Then
            MsgBox(LocRM.GetString("sMsg36_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            Exit Sub
        End If
        ' EndEdit pushes the cell still being edited into dt, so its value is included in the
        ' insert.
        dgvWeir.EndEdit()
        Dim lParams As New List(Of String)
        ' The parameters to delete come from the comma-separated ListOfParams of every dtWeir row,
        ' not only from the rows now in the grid. Distinct avoids deleting the same parameter
        ' twice.
        For Each oRow As DataRow In dtWeir.Rows
            lParams.AddRange(oRow("ListOfParams").ToString.Split(","c))
        Next
        If RunInTransaction(
            Sub(tr)
                For Each sPar As String In lParams.Distinct
                    ' The deletes run before the inserts in the same transaction. In the reverse
                    ' order the new rows would be deleted as well.
                    Dim cmd As New MySqlCommand("DELETE FROM Objects_data WHERE OID = @OID AND Parameter = @Parameter;", conn, tr)
                    cmd.Parameters.AddWithValue("@OID", iOID)
                    cmd.Parameters.AddWithValue("@Parameter", sPar)
                    cmd.ExecuteNonQuery()
                Next
                For Each oRow As DataRow In dt.Rows
                    Dim cmd As New MySqlCommand("INSERT INTO Objects_data (OID, Short_name, Area, Parameter, ValPar) VALUES (@OID, @Name, @Area, @Parameter, @ValPar);", conn, tr)
                    cmd.Parameters.AddWithValue("@OID", iOID)
                    cmd.Parameters.AddWithValue("@Name", CStr(cbObjectNewData.SelectedItem))
                    cmd.Parameters.AddWithValue("@Area", CStr(cbArea.SelectedItem))
                    cmd.Parameters.AddWithValue("@Parameter", oRow("Parameter"))
                    cmd.Parameters.AddWithValue("@ValPar", oRow("ValPar"))
                    cmd.ExecuteNonQuery()
                Next
            End Sub, "Class: fHGEdit; Sub: btSaveWeir_Click, Area: " & CStr(cbArea.SelectedItem)) Then
            ' Re-running the selection handler reloads the object so that the H or Q entry matches
            ' the new weir type.
            cbObjectNewData_SelectedIndexChanged(cbObjectNewData, EventArgs.Empty)
            myStatusLabel.Text = LocRM.GetString("sMsg5_fExtenzoEdit")
        Else
            myStatusLabel.Text = LocRM.GetString("sMsg4_fExtenzoEdit")
        End If
        StatusStrip1.Refresh()
    End Sub

    ''' <summary>
    ''' The offline page of this tab only points to the offline page of the HG data tab.
    ''' </summary>
    Private Sub TabControl3_Selected(sender As Object, e As TabControlEventArgs) Handles TabControl3.Selected
        ' Selecting tpOffline_1 jumps to the HG tab's offline page. TabControl3 is set back to
        ' tpAddNewHydro, so the placeholder page is never left showing.
        If e.TabPage Is tpOffline_1 Then
            TabControl1.SelectedTab = tpHGData
            TabControl4.SelectedTab = tpOffline
            TabControl3.SelectedTab = tpAddNewHydro
        End If
    End Sub
#End Region

#Region "HG a chemická data - import ze schránky"
    Private Sub btPasHGdata_Click(sender As Object, e As EventArgs) Handles btPasHGdata.Click
        ' The grid is filled only when the paste reports success. The pasted table is
        ' dtImportTableHG.
        If PasteClipboardHG() Then FillDgvImportHG(dgvHGdata, dtImportTableHG)
    End Sub

    Private Sub btCleHGdata_Click(sender As Object, e As EventArgs) Handles btCleHGdata.Click
        ClearGrid(dgvHGdata)
    End Sub

    Private Sub btCheckHGdata_Click(sender As Object, e As EventArgs) Handles btCheckHGdata.Click
        ' The check marks cells and sets the status; its result is not used here.
        CheckImport(dgvHGdata, AddressOf CheckInputHG)
    End Sub

    Private Sub btSaveHGdata_Click(sender As Object, e As EventArgs) Handles btSaveHGdata.Click
        ' Saving is refused while bWorker is busy. The check runs again right before saving, so
        ' edits made since the last check are validated too.
        If bWorker.IsBusy Then Exit Sub
        ' The Boolean from UlozDataIntoDB_HG chooses the status message and whether the area is
        ' recorded as edited.
        If CheckImport(dgvHGdata, AddressOf CheckInputHG) Then SaveImport(UlozDataIntoDB_HG())
    End Sub

    Private Sub btPasChemData_Click(sender As Object, e As EventArgs) Handles btPasChemData.Click
        ' The grid is filled only when the paste reports success. The pasted table is
        ' dtImportTableChem.
        If PasteClipboardChem() Then FillDgvImportChem(dgvChemData, dtImportTableChem)
    End Sub

    Private Sub btCleChemData_Click(sender As Object, e As EventArgs) Handles btCleChemData.Click
        ClearGrid(dgvChemData)
    End Sub

    Private Sub btCheChemData_Click(sender As Object, e As EventArgs) Handles btCheChemData.Click
        CheckImport(dgvChemData, AddressOf CheckInputChem)
    End Sub

    Private Sub btSavChemData_Click(sender As Object, e As EventArgs) Handles btSavChemData.Click
        If bWorker.IsBusy Then Exit Sub
        ' This uses the same guard and re-check order as the HG save.
        If CheckImport(dgvChemData, AddressOf CheckInputChem) Then SaveImport(UlozDataIntoDB_Chem())
    End Sub

    ''' <summary>
    ''' The units of the chemical headers follow the material, so a pasted table is cleared and has to be
    ''' pasted again.
    ''' </summary>
    Private Sub cbMaterial_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMaterial.SelectedIndexChanged
        ' The parameter table is reloaded first, so the next paste builds headers with the units
        ' for the new material.
        ReadParamTable()
        ClearGrid(dgvChemData)
    End Sub

    ''' <summary>
    ''' Row 0 holds combo cells whose values are the PIDs of their items (FillDgvImportChem). A data
    ''' error of the grid is ignored instead of being shown in the default error dialog.
    ''' </summary>
    Private Sub dgvChemData_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgvChemData.DataError
        ' Setting ThrowException to False suppresses the grid's default error dialog for that
        ' cell.
        e.ThrowException = False
    End Sub

    ''' <summary>
    ''' A changed column meaning makes the marks of the last check stale.
    ''' </summary>
    Private Sub dgvChemData_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgvChemData.CellEndEdit
        ' Only an edit in row 0, the meaning row, with data rows present resets bIniChemDGV and
        ' clears the earlier check marks.
        If e.RowIndex = 0 AndAlso dgvChemData.Rows.Count > 2 Then
            bIniChemDGV = False
            VycistitDGV(dgvChemData)
        End If
    End Sub

    Private Sub ClearGrid(ByVal dgv As DataGridView)
        ' The grid is unbound before Rows.Clear, as in btClear_Click.
        dgv.DataSource = Nothing
        dgv.Rows.Clear()
        dgv.Columns.Clear()
    End Sub

    ''' <summary>
    ''' Runs the check of an import grid (row 0 meanings, row 1 header, data from row 2) and shows its result.
    ''' </summary>
    Private Function CheckImport(ByVal dgv As DataGridView, ByVal fCheck As Func(Of Boolean)) As Boolean
        ' Three rows are the minimum: row 0 meanings, row 1 header, and at least one data row from
        ' row 2.
        If dgv.Rows.Count < 3 Then
            MsgBox(LocRM.GetString("sMsg7_fAdd_Object"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            Return False
        End If
        ' Marks from an earlier check are cleared before fCheck colours the grid again.
        VycistitDGV(dgv)
        Dim bOK As Boolean = fCheck()
        myStatusLabel.Text = LocRM.GetString(If(bOK, "sMsg44_fConvergence", "sMsg15_fAdd_Object"))
        StatusStrip1.Refresh()
        Cursor.Current = Cursors.Default
        Return bOK
    End Function

    Private Sub SaveImport(ByVal bSaved As Boolean)
        ' Only a successful save records the area as edited.
        If bSaved Then AddAreaEdited()
        myStatusLabel.Text = LocRM.GetString(If(bSaved, "sMsg5_fExtenzoEdit", "sMsg4_fExtenzoEdit"))
        StatusStrip1.Refresh()
        Cursor.Current = Cursors.Default
    End Sub
#End Region

#Region "Editace a mazání dat"
    Private Sub cbObj2EditDel_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbObj2EditDel.SelectedIndexChanged
        ' The dates and values are reset before the guards, so a deselected object leaves both
        ' empty.
        cbDate2EditDel.SelectedItem = Nothing
        cbDate2EditDel.Items.Clear()
        dgvData2EditDel.DataSource = Nothing
        If IsNothing(cbObj2EditDel.SelectedItem) OrElse IsNothing(cbArea.SelectedItem) OrElse IsNothing(cbMonit.SelectedItem) Then Exit Sub
        ' The view name includes UserName. Dates come back as 'yyyy-MM-dd HH:mm:ss' text with
        ' DISTINCT, so several values at one time give one list entry. This text is later bound as
        ' @Date.
        Dim da As New MySqlDataAdapter("SELECT DISTINCT DATE_FORMAT(myDate, '%Y-%m-%d %H:%i:%s') AS myDate_str FROM `vSampleValue_" & UserName &
                                       "` WHERE Area = @Area AND myType = @Type AND Object = @Object ORDER BY myDate_str;", conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", CStr(cbArea.SelectedItem))
        da.SelectCommand.Parameters.AddWithValue("@Type", CStr(cbMonit.SelectedItem))
        da.SelectCommand.Parameters.AddWithValue("@Object", CStr(cbObj2EditDel.SelectedItem))
        Dim dt As New DataTable
        da.Fill(dt)
        For Each oRow As DataRow In dt.Rows
            cbDate2EditDel.Items.Add(oRow(0).ToString)
        Next
    End Sub

    ''' <summary>
    ''' Values of the object at the chosen time; only operator and value can be edited.
    ''' </summary>
    Private Sub cbDate2EditDel_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbDate2EditDel.SelectedIndexChanged
        If IsNothing(cbDate2EditDel.SelectedItem) OrElse IsNothing(cbObj2EditDel.SelectedItem) Then Exit Sub
        ' ValPar is cast to CHAR so the column is text. Any typed text then stays in the table for
        ' CheckEditData to flag.
        Dim da As New MySqlDataAdapter("SELECT SID, Depth, Parameter, Operator, CAST(ValPar AS CHAR) AS ValPar FROM `vSampleValue_" & UserName &
                                       "` WHERE Area = @Area AND myType = @Type AND Object = @Object AND myDate = @Date ORDER BY Depth, Parameter;", conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", CStr(cbArea.SelectedItem))
        da.SelectCommand.Parameters.AddWithValue("@Type", CStr(cbMonit.SelectedItem))
        da.SelectCommand.Parameters.AddWithValue("@Object", CStr(cbObj2EditDel.SelectedItem))
        ' @Date is the text taken from the date list, and MySQL compares it with myDate.
        da.SelectCommand.Parameters.AddWithValue("@Date", CStr(cbDate2EditDel.SelectedItem))
        dtEditDelData = New DataTable
        da.Fill(dtEditDelData)
        dgvData2EditDel.DataSource = dtEditDelData
        For Each oCol As DataGridViewColumn In dgvData2EditDel.Columns
            ' Every column except Operator and ValPar is read-only, so SID, Depth and Parameter
            ' keep the key used by the UPDATE.
            oCol.ReadOnly = oCol.Name <> "Operator" AndAlso oCol.Name <> "ValPar"
        Next
    End Sub

    ''' <summary>
    ''' Operators must be "&lt;", "&gt;" or "=", values numbers, not negative where the parameter forbids it and
    ''' pH within 0 to 14. Bad cells turn salmon.
    ''' </summary>
    Private Function CheckEditData() As Boolean
        If dtEditDelData Is Nothing OrElse dgvData2EditDel.DataSource Is Nothing Then
            MsgBox(LocRM.GetString("sMsg7_fAdd_Object"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            Return False
        End If
        ' EndEdit commits a pending cell edit so the check sees the typed value.
        dgvData2EditDel.EndEdit()
        Dim bOK As Boolean = True
        For Each oRow As DataGridViewRow In dgvData2EditDel.Rows
            Dim cOper As DataGridViewCell = oRow.Cells("Operator"), cValue As DataGridViewCell = oRow.Cells("ValPar")
            Dim d As Double? = GetNumberFromString_NoTry(Convert.ToString(cValue.Value))
            ' The parameter is looked up by name with quotes doubled. When no row is found, only
            ' the numeric test applies.
            Dim rPar() As DataRow = dtParamTable.Select("Param_name = '" & Convert.ToString(oRow.Cells("Parameter").Value).Replace("'", "''") & "'")
            Dim bOper As Boolean = {"<", ">", "="}.Contains(Convert.ToString(cOper.Value))
            ' For example, -1 fails for a parameter with Negative = 0, and 15 fails for a Uni_name
            ' starting with pH. A pH below zero is caught only by the Negative flag.
            Dim bValue As Boolean = d.HasValue AndAlso Not (rPar.Length > 0 AndAlso ((CInt(rPar(0)("Negative")) = 0 AndAlso d.Value < 0) OrElse
                                                            (rPar(0)("Uni_name").ToString.StartsWith("pH") AndAlso d.Value > 14)))
            cOper.Style.BackColor = If(bOper, Color.White, Color.Salmon)
            cOper.ToolTipText = If(bOper, "", LocRM.GetString("sMsg48_fHGEdit"))
            cValue.Style.BackColor = If(bValue, Color.White, Color.Salmon)
            cValue.ToolTipText = If(bValue, "", LocRM.GetString("sMsg48_fHGEdit"))
            ' Every row is checked and coloured even after a failure, because bOK only
            ' accumulates.
            bOK = bOK AndAlso bOper AndAlso bValue
        Next
        myStatusLabel.Text = LocRM.GetString(If(bOK, "sMsg44_fConvergence", "sMsg15_fAdd_Object"))
        StatusStrip1.Refresh()
        Return bOK
    End Function

    Private Sub btCheckEditData_Click(sender As Object, e As EventArgs) Handles btCheckEditData.Click
        CheckEditData()
    End Sub

    ''' <summary>
    ''' Writes the edited values; the former operator and value go to Old.
    ''' </summary>
    Private Sub btSaveEditData_Click(sender As Object, e As EventArgs) Handles btSaveEditData.Click
        If CheckEditData() = False Then Exit Sub
        ' One stamp, the user name and the current local time in culture format, is shared by all
        ' rows of this save.
        Dim sEdited As String = UserName & ", " & Now.ToString
        If RunInTransaction(
            Sub(tr)
                For Each oRow As DataRow In dtEditDelData.Rows
                    ' Only Modified rows are written. Unchanged rows keep their Old and Edited
                    ' values.
                    If oRow.RowState <> DataRowState.Modified Then Continue For
                    Dim cmd As New MySqlCommand("UPDATE ValueTab SET Operator = @Operator, ValPar = @ValPar, Old = @Old, Edited = @Edited WHERE SID = @SID AND Parameter = @Parameter;", conn, tr)
                    cmd.Parameters.AddWithValue("@Operator", oRow("Operator").ToString)
                    ' .Value has a number here because CheckEditData accepted every ValPar before
                    ' this runs.
                    cmd.Parameters.AddWithValue("@ValPar", GetNumberFromString_NoTry(oRow("ValPar").ToString).Value)
                    ' Old holds the original operator and value joined by a space, for example "<
                    ' 0.5".
                    cmd.Parameters.AddWithValue("@Old", oRow("Operator", DataRowVersion.Original).ToString & " " & oRow("ValPar", DataRowVersion.Original).ToString)
                    cmd.Parameters.AddWithValue("@Edited", sEdited)
                    cmd.Parameters.AddWithValue("@SID", oRow("SID"))
                    cmd.Parameters.AddWithValue("@Parameter", oRow("Parameter"))
                    cmd.ExecuteNonQuery()
                Next
            End Sub, "Class: fHGEdit; Sub: btSaveEditData_Click, Area: " & CStr(cbArea.SelectedItem)) Then
            ' AcceptChanges runs only after success. It makes the saved values the new Original
            ' values, so a second save does not rewrite the same rows.
            dtEditDelData.AcceptChanges()
            AddAreaEdited()
            myStatusLabel.Text = LocRM.GetString("sMsg5_fExtenzoEdit")
        Else
            myStatusLabel.Text = LocRM.GetString("sMsg4_fExtenzoEdit")
        End If
        StatusStrip1.Refresh()
    End Sub

    ''' <summary>
    ''' Deletes the samples (with their values) of the object at the chosen time and records it in Deleted_data.
    ''' </summary>
    Private Sub btDeleteData_Click(sender As Object, e As EventArgs) Handles btDeleteData.Click
        If IsNothing(cbObj2EditDel.SelectedItem) OrElse IsNothing(cbDate2EditDel.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg36_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            Exit Sub
        End If
        ' Only Yes continues; No and Cancel both exit.
        If MsgBox(LocRM.GetString("sLbl6_fInklinoEdit") & ": " & CStr(cbObj2EditDel.SelectedItem) & " " & LocRM.GetString("sLbl7_fInklinoEdit") & ": " & CStr(cbDate2EditDel.SelectedItem) & "?",
                  MsgBoxStyle.YesNoCancel, LocRM.GetString("sLbl1_fHGEdit")) <> MsgBoxResult.Yes Then Exit Sub
        If RunInTransaction(
            Sub(tr)
                ' ValueTab rows are deleted first, because the join finds them through the
                ' SampleTab rows that are deleted next.
                Dim cmd As New MySqlCommand("DELETE ValueTab FROM ValueTab INNER JOIN SampleTab ON ValueTab.SID = SampleTab.SID " &
                                            "WHERE SampleTab.Area = @Area AND SampleTab.myType = @Type AND SampleTab.Short_name = @Object AND SampleTab.myDate = @Date;", conn, tr)
                cmd.Parameters.AddWithValue("@Area", CStr(cbArea.SelectedItem))
                cmd.Parameters.AddWithValue("@Type", CStr(cbMonit.SelectedItem))
                cmd.Parameters.AddWithValue("@Object", CStr(cbObj2EditDel.SelectedItem))
                cmd.Parameters.AddWithValue("@Date", CStr(cbDate2EditDel.SelectedItem))
                cmd.Parameters.AddWithValue("@User", UserName)
                cmd.Parameters.AddWithValue("@Record", CStr(cbObj2EditDel.SelectedItem) & ", " & CStr(cbDate2EditDel.SelectedItem))
                cmd.Parameters.AddWithValue("@Now", Now.ToString("yyyy-MM-dd HH:mm:ss"))
                cmd.ExecuteNonQuery()
                ' The same command and its parameters are reused. Only CommandText changes.
                cmd.CommandText = "DELETE FROM SampleTab WHERE Area = @Area AND myType = @Type AND Short_name = @Object AND myDate = @Date;"
                cmd.ExecuteNonQuery()
                ' The Deleted_data record is written in the same transaction as the deletes.
                cmd.CommandText = "INSERT INTO Deleted_data (myUser, Area, myTable, myColumn, Record, myDate) VALUES (@User, @Area, 'SampleTab,ValueTab', 'HG data', @Record, @Now);"
                cmd.ExecuteNonQuery()
            End Sub, "Class: fHGEdit; Sub: btDeleteData_Click, Area: " & CStr(cbArea.SelectedItem)) Then
            AddAreaEdited()
            ' The date list is reloaded so the deleted time disappears from it.
            cbObj2EditDel_SelectedIndexChanged(cbObj2EditDel, EventArgs.Empty)
        End If
    End Sub
#End Region

#Region "Limity, offline data"
    Private Sub rbLimitType_CheckedChanged(sender As Object, e As EventArgs) Handles rbCreateNewLimitType.CheckedChanged, rbEditExistingLimitType.CheckedChanged
        Dim bEdit As Boolean = rbEditExistingLimitType.Checked
        tbNewLimitType.Enabled = Not bEdit
        cbLimitType.Enabled = bEdit
        btDeleteLimit.Enabled = bEdit
        ' The control that is disabled is cleared, so a stale name or selection is not used.
        If bEdit Then tbNewLimitType.Text = "" Else cbLimitType.SelectedItem = Nothing
    End Sub

    Private Sub chbSelectAllOffline_CheckedChanged(sender As Object, e As EventArgs) Handles chbSelectAllOffline.CheckedChanged
        ' Every item follows the checkbox, in both directions.
        For i As Integer = 0 To chlbObjektyOffline.Items.Count - 1
            chlbObjektyOffline.SetItemChecked(i, chbSelectAllOffline.Checked)
        Next
    End Sub

    ''' <summary>
    ''' Writes an xlsx file for collecting data offline: one sheet per checked object with the columns of
    ''' the HG import (one row per known depth when chbCheckDepth is ticked) and the hidden sheet with the
    ''' weir formulas.
    ''' </summary>
    Private Sub btSaveOffline_Click(sender As Object, e As EventArgs) Handles btSaveOffline.Click
        If chlbObjektyOffline.CheckedItems.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg28_fInklinoEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fHGEdit"))
            Exit Sub
        End If
        SaveFileDialog1.Filter = "Excel (*.xlsx)|*.xlsx"
        If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        Try
            ' The columns are name, date-time, depth, then nine parameter columns with units from
            ' dtParamTable, then three more. A missing Uni_name makes (0) throw, and the Catch
            ' below handles it.
            Dim lCols As New List(Of String) From {LocRM.GetString("myName"), LocRM.GetString("myDateTime"), LocRM.GetString("Depth_piezo")}
            For Each sUni As String In {"Waterlevel", "Temp_field", "Cond_field", "TDS_field", "pH_field", "ORP_field", "Dis_oxygen_field", "Flow_rate", "Pressure"}
                lCols.Add(dtParamTable.Select("Uni_name = '" & sUni & "'")(0)("ParamUnit").ToString)
            Next
            lCols.AddRange({LocRM.GetString("ValueType"), LocRM.GetString("Method"), LocRM.GetString("Description")})
            ' Known depths are read only when chbCheckDepth is ticked.
            Dim dtDepths As DataTable = If(chbCheckDepth.Checked, ReadObjectDepth(CStr(cbArea.SelectedItem), CStr(cbMonit.SelectedItem)), Nothing)
            Dim ds As New DataSet
            For Each sObject As String In chlbObjektyOffline.CheckedItems
                ' Sheet names are cut to 31 characters, the Excel limit. Two objects alike in
                ' their first 31 characters make Tables.Add throw.
                Dim dt As DataTable = ds.Tables.Add(Strings.Left(sObject, 31))
                For Each sCol As String In lCols
                    dt.Columns.Add(sCol, GetType(String))
                Next
                Dim lDepths As New List(Of String)
                If dtDepths IsNot Nothing Then
                    ' Only this object's non-null depths are used, with quotes doubled in the
                    ' filter.
                    lDepths = dtDepths.Select("Object = '" & sObject.Replace("'", "''") & "' AND Depth IS NOT NULL").Select(Function(r) r("Depth").ToString).ToList
                End If
                ' Without depths, each object still gets one row with an empty depth.
                If lDepths.Count = 0 Then lDepths.Add("")
                For Each sDepth As String In lDepths
                    Dim oRow As DataRow = dt.NewRow
                    oRow(0) = sObject
                    oRow(2) = sDepth
                    ' The Method cell is prefilled with the field-measurement text.
                    oRow(LocRM.GetString("Method")) = LocRM.GetString("FieldMeas")
                    dt.Rows.Add(oRow)
                Next
            Next
            ' An empty table named Miscellaneous is added after all object tables.
            ds.Tables.Add(LocRM.GetString("Miscellaneous"))
            ExportDSToExcel(ds, SaveFileDialog1.FileName)
            myStatusLabel.Text = LocRM.GetString("Ready")
        Catch ex As Exception
            Dim asc As New VersionHelper
            ' Any failure, including a missing parameter row or a duplicate sheet name, is shown
            ' with the area, user and version context.
            Using fErr As New fErrorMessage(ex.Message, ex.ToString, "Class: fHGEdit; Sub: btSaveOffline_Click, Area: " & CStr(cbArea.SelectedItem) & ", User: " & UserName & getMacAddressHostName() & ", Version: " & asc.GetCurrentVersion)
                fErr.ShowDialog()
            End Using
        End Try
        ' The cursor is reset after both the success path and the error path.
        Cursor.Current = Cursors.Default
    End Sub
#End Region

End Class
