' Handles deleting monitoring objects and editing one object's weir (flow) parameters in the
' dgvWeir grid. The delete command checks the combo and column selections, gathers OIDs from the
' first row of dgvObject, asks for confirmation and passes the list to DeleteObj. Choosing an
' object in cbObjectNewData stores its OID in iOID and binds its stored parameters (dtObjectData)
' to dgvWeir. If nothing is stored, picking a type in cbWeirType builds a blank parameter table
' from that type's ListOfParams in dtWeir, and changing the FlowType cell in the grid rebuilds it
' the same way. Both rebuilds reuse the iOID and object name left by the object selection, so that
' selection has to come first.
Partial Public Class fHGEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The three combo selections are checked in order (area, monitoring, object), and the first
    ''' one missing stops the delete with a message. Each early exit restores the sMsg15 status
    ''' text, so the status set just below does not stay on screen.
    ''' </summary>
    Private Sub tsmiDelete_Click(sender As Object, e As EventArgs) Handles tsmiDelete.Click

        myStatusLabel.Text = LocRM.GetString("sMsg16_fAdd_Object")
        ' Refresh repaints the status strip right away. The handler runs on the UI thread, which
        ' would otherwise repaint only after the handler returns.
        Me.StatusStrip1.Refresh()

        If IsNothing(cbArea.SelectedItem) Then
            MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") + ".", vbExclamation, LocRM.GetString("sLbl1_fHGEdit"))

            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.StatusStrip1.Refresh()

            Exit Sub
        End If

        If IsNothing(cbMonit.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg5_fAdd_Object") + ".", vbExclamation, LocRM.GetString("sLbl1_fHGEdit"))

            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.StatusStrip1.Refresh()

            Exit Sub
        End If

        If IsNothing(cbObject.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg36_fAdd_Object") + ".", vbExclamation, LocRM.GetString("sLbl1_fHGEdit"))

            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.StatusStrip1.Refresh()

            Exit Sub
        End If

        ' GetColumnCount with None counts every column whatever its state. More than two columns
        ' means extra data columns exist, and the user must then select at least one so the
        ' deletion target is explicit. For example, four columns with none selected gives the
        ' message and exits.
        If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) > 2 Then    'Es gibt neue Datenspalte(n)
            If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.Selected) = 0 Then    'Nichts ausgewählt
                MsgBox(LocRM.GetString("sMsg35_fAdd_Object") + ".", vbExclamation, LocRM.GetString("sLbl1_fHGEdit"))

                myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
                Me.StatusStrip1.Refresh()

                Exit Sub
            End If
        End If

        Dim myOIDList = New List(Of Integer)
        Dim myOIDListText As String
        ' With exactly two columns there is only one object, and its OID is read from the second
        ' cell of the first row.
        If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) = 2 Then    'Es gibt bisher KEINE neue Datenspalte
            myOIDList.Add(CInt(dgvObject.Rows(0).Cells(1).Value))
        Else                                                                            'Es gibt neue Datenspalte(n)
            ' Each selected column contributes the value of its first-row cell, but only if
            ' IsNumeric accepts it. A selected column whose first-row value is not numeric is
            ' skipped without a message.
            For Each selcol As DataGridViewColumn In dgvObject.SelectedColumns
                If IsNumeric(dgvObject.Rows(0).Cells(selcol.Index).Value) Then
                    myOIDList.Add(CInt(dgvObject.Rows(0).Cells(selcol.Index).Value))
                End If
            Next
        End If
        ' The OIDs 12 and 15 become "12, 15" for the confirmation text. If no selected column gave
        ' a number, the list and the text are empty and still reach the prompt.
        myOIDListText = String.Join(", ", myOIDList.ToArray())

        ' Only Yes leads to DeleteObj. No and Cancel both end the handler without any further
        ' change.
        If MsgBox(LocRM.GetString("sMsg39_fAdd_Object") + ": " + myOIDListText + "." + vbNewLine + LocRM.GetString("GoOn"), vbYesNoCancel, LocRM.GetString("sLbl1_fHGEdit")) = MsgBoxResult.Yes Then
            DeleteObj(myOIDList)
        End If

    End Sub

    Private Sub cbObjectNewData_SelectedIndexChanged(sender As Object, e As EventArgs) _
        Handles cbObjectNewData.SelectedIndexChanged
        ' A non-empty selection enables the measurement inputs and loads the object's data. A
        ' cleared selection (the Else branch) disables those inputs again.
        If Not IsNothing(cbObjectNewData.SelectedItem) Then
            'Очистка таблицы с Вводимой информацией
            dgvWeir.DataSource = Nothing

            Label9.Enabled = True
            tbTemp.Enabled = True
            Label17.Enabled = True
            tbCond.Enabled = True
            Label19.Enabled = True
            tbO2.Enabled = True
            Label20.Enabled = True
            tbPH.Enabled = True
            Label21.Enabled = True
            tbORP.Enabled = True
            Label30.Enabled = True
            tbTDS.Enabled = True
            Label22.Enabled = True
            tbMethod.Enabled = True
            Label23.Enabled = True
            rtbComment.Enabled = True

            ' The area and short name together pick the object's row in Objects_pnts, and the
            ' first returned row supplies the OID.
            Dim myArea As String = cbArea.SelectedItem.ToString
            Dim myObject As String = cbObjectNewData.SelectedItem.ToString

            'Получение OID
            Dim command As String = "SELECT * FROM Objects_pnts WHERE Area=@area AND Short_name=@name;"
            Dim myAdapter As New MySql.Data.MySqlClient.MySqlDataAdapter(command, conn)
            myAdapter.SelectCommand.Parameters.AddWithValue("@area", myArea)
            myAdapter.SelectCommand.Parameters.AddWithValue("@name", myObject)
            Dim myTable As New DataTable
            myTable.Clear()
            myAdapter.Fill(myTable)
            ' iOID is shared state. The cbWeirType and CellValueChanged handlers stamp it into
            ' every row of a newly built parameter table.
            iOID = CInt(myTable.Rows(0).Item("OID"))

            'Создание таблиц dtObjectData
            command = "SELECT OID, Short_name, Parameter, ValPar FROM Objects_data WHERE OID = @oid AND Area = @area;"
            myAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter(command, conn)
            myAdapter.SelectCommand.Parameters.AddWithValue("@oid", myTable.Rows(0).Item("OID"))
            myAdapter.SelectCommand.Parameters.AddWithValue("@area", myArea)
            ' A new table replaces the previous object's data rather than adding to it. Clear on a
            ' table that was just created changes nothing.
            dtObjectData = New DataTable
            dtObjectData.Clear()
            myAdapter.Fill(dtObjectData)

            ' With no stored parameters, the type combo is opened so the user must choose a weir
            ' type first, the panel turns red and btCalcSlave stays off. With stored rows, the
            ' stored FlowType fixes the type and the combo is locked.
            If dtObjectData.Rows.Count = 0 Then
                myStatusLabel.Text = LocRM.GetString("sMsg32_fHGEdit")
                cbWeirType.Enabled = True
                Panel1.BackColor = Color.Red
                btCalcSlave.Enabled = False
                Refresh()
            Else
                myStatusLabel.Text = LocRM.GetString("Ready")
                cbWeirType.Enabled = False
                Panel1.BackColor = Color.Transparent
                Refresh()

                'Определение iWeirType
                Dim myRow = dtObjectData.Select("Parameter = 'FlowType'")
                ' The FlowType row's ValPar holds the type name. Matching that name against myType
                ' in dtWeir gives the numeric myTypeID, which is kept in iWeirType. CByte limits
                ' the IDs to 0 to 255.
                Dim myWeirType As String = CStr(myRow(0)("ValPar"))
                myRow = dtWeir.Select("myType = '" & myWeirType & "'")
                iWeirType = CByte(myRow(0)("myTypeID"))

                ' A type ID above zero enables the H input and disables Q. ID 0 does the reverse.
                If iWeirType > 0 Then
                    Label25.Enabled = True
                    Label27.Enabled = True
                    tbH.Enabled = True

                    Label26.Enabled = False
                    tbQ.Enabled = False
                    Label28.Enabled = False
                Else
                    Label25.Enabled = False
                    Label27.Enabled = False
                    tbH.Enabled = False

                    Label26.Enabled = True
                    tbQ.Enabled = True
                    Label28.Enabled = True
                End If

                'Настройка dgvWeir
                dgvWeir.DataSource = dtObjectData
                ' Columns 0 to 2 are read-only, so only the value column can be edited. Sorting is
                ' turned off on all four so the rows keep their loaded order.
                For i = 0 To 3
                    If i < 3 Then dgvWeir.Columns.Item(i).ReadOnly = True '1.09.2019
                    dgvWeir.Columns.Item(i).SortMode = DataGridViewColumnSortMode.NotSortable
                Next
                dgvWeir.Columns.Item(1).HeaderText = LocRM.GetString("myObject")
                dgvWeir.Columns.Item(2).HeaderText = LocRM.GetString("Parameter")
                dgvWeir.Columns.Item(3).HeaderText = LocRM.GetString("myValue")

                ' создаем экземпляр класса dataGridViewComboBoxCell
                Dim cb As DataGridViewComboBoxCell = New DataGridViewComboBoxCell()
                ' One combo cell is filled with every type name in dtWeir. It replaces the
                ' FlowType row's value cell, so the type is chosen from a list rather than typed.
                For i = 0 To dtWeir.Rows.Count - 1
                    ' добавляем варианты выбора
                    cb.Items.Add(dtWeir.Rows(i)("myType"))
                Next
                ' связываем ячейку со списком

                For i = 0 To dgvWeir.Rows.Count - 1
                    If dgvWeir.Rows(i).Cells("Parameter").Value = "FlowType" Then
                        dgvWeir.Rows(i).Cells("ValPar") = cb
                    Else

                        ' Non-null values are normalized. If IsNumeric rejects the text, commas
                        ' are first changed to dots, then dots to commas, and the first form
                        ' IsNumeric accepts is stored as its CDbl result. If neither form is
                        ' accepted, the value stays as it was.
                        If Not IsDBNull(dgvWeir.Rows(i).Cells("ValPar").Value) Then
                            Dim myValue As String
                            myValue = dgvWeir.Rows(i).Cells("ValPar").Value.ToString
                            ' A min value starting with "<" or a max value starting with ">" is a
                            ' bound. Only the text after that first character is normalized, and
                            ' the sign is put back in front of the CDbl result.
                            If (dgvWeir.Rows(i).Cells("Parameter").Value = "min" AndAlso myValue.Chars(0) = "<") Or
                               (dgvWeir.Rows(i).Cells("Parameter").Value = "max" AndAlso myValue.Chars(0) = ">") Then
                                'is numeric
                                If Not IsNumeric(myValue.Substring(1, myValue.Length - 1)) Then
                                    If IsNumeric(myValue.Substring(1, myValue.Length - 1).Replace(",", ".")) Then
                                        dgvWeir.Rows(i).Cells("ValPar").Value = myValue.Chars(0) & CDbl(myValue.Substring(1, myValue.Length - 1).Replace(",", "."))
                                    ElseIf IsNumeric(myValue.Substring(1, myValue.Length - 1).Replace(".", ",")) Then
                                        dgvWeir.Rows(i).Cells("ValPar").Value = myValue.Chars(0) & CDbl(myValue.Substring(1, myValue.Length - 1).Replace(".", ","))
                                    End If
                                End If
                            Else
                                If Not IsNumeric(dgvWeir.Rows(i).Cells("ValPar").Value) Then
                                    If IsNumeric(dgvWeir.Rows(i).Cells("ValPar").Value.ToString.Replace(",", ".")) Then
                                        dgvWeir.Rows(i).Cells("ValPar").Value = CDbl(dgvWeir.Rows(i).Cells("ValPar").Value.ToString.Replace(",", "."))
                                    ElseIf IsNumeric(dgvWeir.Rows(i).Cells("ValPar").Value.ToString.Replace(".", ",")) Then
                                        dgvWeir.Rows(i).Cells("ValPar").Value = CDbl(dgvWeir.Rows(i).Cells("ValPar").Value.ToString.Replace(".", ","))
                                    End If
                                End If
                            End If
                        End If

                    End If
                Next
            End If
        Else
            ' Clearing the object disables the Q input and the measurement fields. The H controls
            ' keep whatever state they had.
            Label26.Enabled = False
            tbQ.Enabled = False

            Label9.Enabled = False
            tbTemp.Enabled = False
            Label17.Enabled = False
            tbCond.Enabled = False
            Label19.Enabled = False
            tbO2.Enabled = False
            Label20.Enabled = False
            tbPH.Enabled = False
            Label21.Enabled = False
            tbORP.Enabled = False
            Label30.Enabled = False
            tbTDS.Enabled = False
            Label22.Enabled = False
            tbMethod.Enabled = False
            Label23.Enabled = False
            rtbComment.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Runs when the user picks a weir type for an object with no stored parameters. The grid is
    ''' replaced by an unsaved table with one row per parameter of that type.
    ''' </summary>
    Private Sub cbWeirType_SelectedIndexChanged(sender As Object, e As EventArgs) _
        Handles cbWeirType.SelectedIndexChanged
        If Not IsNothing(cbWeirType.SelectedItem) Then
            Dim tType As String = CStr(cbWeirType.SelectedItem)
            ' The type row is looked up by name in dtWeir, and its ListOfParams field is read from
            ' the first match.
            Dim myType = dtWeir.Select("myType = '" & tType & "'")

            dgvWeir.DataSource = Nothing

            ' The info button is enabled only for the type named "Poncelet", and it opens that
            ' type's picture.
            If tType = "Poncelet" Then
                btInfo.Enabled = True
            Else
                btInfo.Enabled = False
            End If

            ' Create temneTable
            Dim tableWeir = New DataTable

            ' Create columns and add it
            Dim myclmOID = New DataColumn
            Dim myclmObject = New DataColumn
            Dim myclmParameter = New DataColumn
            Dim myclmValuePar = New DataColumn

            myclmOID.ColumnName = "OID"
            ' The column names match the Objects_data query, so the name-based cell access below
            ' works on either source. OID is typed Double but holds the integer iOID.
            myclmOID.DataType = Type.GetType("System.Double")

            myclmObject.ColumnName = "Short_name"
            myclmObject.DataType = Type.GetType("System.String")

            myclmParameter.ColumnName = "Parameter"
            myclmParameter.DataType = Type.GetType("System.String")

            myclmValuePar.ColumnName = "ValPar"
            myclmValuePar.DataType = Type.GetType("System.String")
            tableWeir.Columns.Add(myclmOID)
            tableWeir.Columns.Add(myclmObject)
            tableWeir.Columns.Add(myclmParameter)
            tableWeir.Columns.Add(myclmValuePar)

            ' ListOfParams is split on commas only, so any space after a comma stays part of the
            ' next name. "FlowType,a,b" gives three rows. Only the FlowType row is filled (with
            ' the chosen type name), and the others are left as DBNull.
            Dim lp = myType(0)("ListOfParams").ToString.Split(","c)
            Dim myRow As DataRow
            ' The object's name comes from the current cbObjectNewData selection, matching the
            ' iOID that selection set.
            Dim myObject As String = cbObjectNewData.SelectedItem.ToString

            For Each param As String In lp
                myRow = tableWeir.NewRow
                myRow(0) = iOID
                myRow(1) = myObject
                myRow(2) = param
                If param = "FlowType" Then myRow(3) = tType
                tableWeir.Rows.Add(myRow)
            Next

            ' Binding raises DataBindingComplete, which sets btCalcSlave again for the new rows.
            dgvWeir.DataSource = tableWeir
            For i = 0 To 3
                If i < 3 Then dgvWeir.Columns.Item(i).ReadOnly = True
                dgvWeir.Columns.Item(i).SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            dgvWeir.Columns.Item(1).HeaderText = LocRM.GetString("myObject")
            dgvWeir.Columns.Item(2).HeaderText = LocRM.GetString("Parameter")
            dgvWeir.Columns.Item(3).HeaderText = LocRM.GetString("myValue")

            ' создаем экземпляр класса dataGridViewComboBoxCell
            Dim cb As DataGridViewComboBoxCell = New DataGridViewComboBoxCell()
            For i = 0 To dtWeir.Rows.Count - 1
                ' добавляем варианты выбора
                cb.Items.Add(dtWeir.Rows(i)("myType"))
            Next
            ' связываем ячейку со списком

            For i = 0 To dgvWeir.Rows.Count - 1
                ' In a newly built table only the FlowType row has a value, so the normalization
                ' branch below finds nothing else to change.
                If dgvWeir.Rows(i).Cells("Parameter").Value = "FlowType" Then
                    dgvWeir.Rows(i).Cells("ValPar") = cb
                Else

                    If Not IsDBNull(dgvWeir.Rows(i).Cells("ValPar").Value) Then
                        Dim myValue As String
                        myValue = dgvWeir.Rows(i).Cells("ValPar").Value.ToString
                        If (dgvWeir.Rows(i).Cells("Parameter").Value = "min" AndAlso myValue.Chars(0) = "<") Or
                           (dgvWeir.Rows(i).Cells("Parameter").Value = "max" AndAlso myValue.Chars(0) = ">") Then
                            'is numeric
                            If Not IsNumeric(myValue.Substring(1, myValue.Length - 1)) Then
                                If IsNumeric(myValue.Substring(1, myValue.Length - 1).Replace(",", ".")) Then
                                    dgvWeir.Rows(i).Cells("ValPar").Value = myValue.Chars(0) & CDbl(myValue.Substring(1, myValue.Length - 1).Replace(",", "."))
                                ElseIf IsNumeric(myValue.Substring(1, myValue.Length - 1).Replace(".", ",")) Then
                                    dgvWeir.Rows(i).Cells("ValPar").Value = myValue.Chars(0) & CDbl(myValue.Substring(1, myValue.Length - 1).Replace(".", ","))
                                End If
                            End If
                        Else
                            If Not IsNumeric(dgvWeir.Rows(i).Cells("ValPar").Value) Then
                                If IsNumeric(dgvWeir.Rows(i).Cells("ValPar").Value.ToString.Replace(",", ".")) Then
                                    dgvWeir.Rows(i).Cells("ValPar").Value = CDbl(dgvWeir.Rows(i).Cells("ValPar").Value.ToString.Replace(",", "."))
                                ElseIf IsNumeric(dgvWeir.Rows(i).Cells("ValPar").Value.ToString.Replace(".", ",")) Then
                                    dgvWeir.Rows(i).Cells("ValPar").Value = CDbl(dgvWeir.Rows(i).Cells("ValPar").Value.ToString.Replace(".", ","))
                                End If
                            End If
                        End If
                    End If

                End If
            Next
        End If
    End Sub

    Private Sub btInfo_Click(sender As Object, e As EventArgs) Handles btInfo.Click
        ' ShowDialog opens the picture window as a modal dialog and blocks until it is closed.
        Dim myPicture As New fViewPicture("Poncelet_picture.png", 4)
        myPicture.ShowDialog()
    End Sub

    ''' <summary>
    ''' btCalcSlave turns on at the first row whose Parameter contains "ConnSlave" and whose ValPar
    ''' is not DBNull, and the scan stops there. Each earlier row that fails the test sets it off.
    ''' An empty grid leaves the button as it was.
    ''' </summary>
    Private Sub dgvWeir_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvWeir.DataBindingComplete
        For Each myRow As DataGridViewRow In dgvWeir.Rows
            If myRow.Cells("Parameter").Value.ToString.Contains("ConnSlave") AndAlso Not myRow.Cells("ValPar").Value Is System.DBNull.Value Then
                btCalcSlave.Enabled = True
                Exit For
            Else
                btCalcSlave.Enabled = False
            End If
        Next
    End Sub

    Private Sub dgvWeir_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvWeir.CellValueChanged

        ' Reacts only to edits of the value column (index 3) on the FlowType row. Header events
        ' with row index -1 are excluded before the row is read.
        If e.ColumnIndex = 3 AndAlso e.RowIndex >= 0 AndAlso dgvWeir.Rows(e.RowIndex).Cells(2).Value = "FlowType" Then
            ' The grid cannot be rebound while it is still committing the edit, so the rebuild is
            ' posted to run after the current event has finished.
            If sender IsNot Nothing Then
                ' The rebuild is re-posted with sender Nothing and the same event arguments. The
                ' queued call passes this check and does the rebuild once the edit has been
                ' committed.
                Me.BeginInvoke(New DataGridViewCellEventHandler(AddressOf dgvWeir_CellValueChanged), Nothing, e)
                Exit Sub
            End If
            ' The new type name is read from the edited cell and then looked up in dtWeir, in the
            ' same way as in the cbWeirType handler.
            Dim tType As String = CStr(dgvWeir.Rows(e.RowIndex).Cells(3).Value)
            Dim myType = dtWeir.Select("myType = '" & tType & "'")

            ' The rebuild discards every value typed for the previous type. Only the FlowType row
            ' carries the newly chosen name into the new table.
            dgvWeir.DataSource = Nothing

            If tType = "Poncelet" Then
                btInfo.Enabled = True
            Else
                btInfo.Enabled = False
            End If

            ' Create temneTable
            Dim tableWeir = New DataTable

            ' Create columns and add it
            Dim myclmOID = New DataColumn
            Dim myclmObject = New DataColumn
            Dim myclmParameter = New DataColumn
            Dim myclmValuePar = New DataColumn

            myclmOID.ColumnName = "OID"
            myclmOID.DataType = Type.GetType("System.Double")

            myclmObject.ColumnName = "Short_name"
            myclmObject.DataType = Type.GetType("System.String")

            myclmParameter.ColumnName = "Parameter"
            myclmParameter.DataType = Type.GetType("System.String")

            myclmValuePar.ColumnName = "ValPar"
            myclmValuePar.DataType = Type.GetType("System.String")
            tableWeir.Columns.Add(myclmOID)
            tableWeir.Columns.Add(myclmObject)
            tableWeir.Columns.Add(myclmParameter)
            tableWeir.Columns.Add(myclmValuePar)

            ' Each name in the new type's comma-separated ListOfParams becomes one row stamped
            ' with iOID and the selected object's name.
            Dim lp = myType(0)("ListOfParams").ToString.Split(","c)
            Dim myRow As DataRow
            Dim myObject As String = cbObjectNewData.SelectedItem.ToString

            For Each param As String In lp
                myRow = tableWeir.NewRow
                myRow(0) = iOID
                myRow(1) = myObject
                myRow(2) = param
                If param = "FlowType" Then myRow(3) = tType
                tableWeir.Rows.Add(myRow)
            Next

            ' Rebinding raises DataBindingComplete, so btCalcSlave is set again for the new
            ' parameter list.
            dgvWeir.DataSource = tableWeir
            For i = 0 To 3
                If i < 3 Then dgvWeir.Columns.Item(i).ReadOnly = True
                dgvWeir.Columns.Item(i).SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            dgvWeir.Columns.Item(1).HeaderText = LocRM.GetString("myObject")
            dgvWeir.Columns.Item(2).HeaderText = LocRM.GetString("Parameter")
            dgvWeir.Columns.Item(3).HeaderText = LocRM.GetString("myValue")

            ' создаем экземпляр класса dataGridViewComboBoxCell
            Dim cb As DataGridViewComboBoxCell = New DataGridViewComboBoxCell()
            For i = 0 To dtWeir.Rows.Count - 1
                ' добавляем варианты выбора
                cb.Items.Add(dtWeir.Rows(i)("myType"))
            Next
            ' связываем ячейку со списком

            For i = 0 To dgvWeir.Rows.Count - 1
                ' The new FlowType row again gets a combo cell listing every type in dtWeir, so
                ' the type can be changed again from the grid.
                If dgvWeir.Rows(i).Cells("Parameter").Value = "FlowType" Then
                    dgvWeir.Rows(i).Cells("ValPar") = cb
                Else

                    If Not IsDBNull(dgvWeir.Rows(i).Cells("ValPar").Value) Then
                        Dim myValue As String
                        myValue = dgvWeir.Rows(i).Cells("ValPar").Value.ToString
                        If (dgvWeir.Rows(i).Cells("Parameter").Value = "min" AndAlso myValue.Chars(0) = "<") Or
                           (dgvWeir.Rows(i).Cells("Parameter").Value = "max" AndAlso myValue.Chars(0) = ">") Then
                            'is numeric
                            If Not IsNumeric(myValue.Substring(1, myValue.Length - 1)) Then
                                If IsNumeric(myValue.Substring(1, myValue.Length - 1).Replace(",", ".")) Then
                                    dgvWeir.Rows(i).Cells("ValPar").Value = myValue.Chars(0) & CDbl(myValue.Substring(1, myValue.Length - 1).Replace(",", "."))
                                ElseIf IsNumeric(myValue.Substring(1, myValue.Length - 1).Replace(".", ",")) Then
                                    dgvWeir.Rows(i).Cells("ValPar").Value = myValue.Chars(0) & CDbl(myValue.Substring(1, myValue.Length - 1).Replace(".", ","))
                                End If
                            End If
                        Else
                            If Not IsNumeric(dgvWeir.Rows(i).Cells("ValPar").Value) Then
                                If IsNumeric(dgvWeir.Rows(i).Cells("ValPar").Value.ToString.Replace(",", ".")) Then
                                    dgvWeir.Rows(i).Cells("ValPar").Value = CDbl(dgvWeir.Rows(i).Cells("ValPar").Value.ToString.Replace(",", "."))
                                ElseIf IsNumeric(dgvWeir.Rows(i).Cells("ValPar").Value.ToString.Replace(".", ",")) Then
                                    dgvWeir.Rows(i).Cells("ValPar").Value = CDbl(dgvWeir.Rows(i).Cells("ValPar").Value.ToString.Replace(".", ","))
                                End If
                            End If
                        End If
                    End If

                End If
            Next
        End If
    End Sub
End Class
