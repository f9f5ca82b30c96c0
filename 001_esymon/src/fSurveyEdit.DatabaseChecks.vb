' Validates a survey grid against the MySQL database before an action is carried out. In the grid,
' row 0 holds the column headers in combo-box cells, and the data rows start at index 2. Columns
' are located by comparing each header with localized resource strings. Both checks first build a
' parameterized IN list from the distinct object names, then query Objects_pnts filtered by the
' area and monitoring type chosen in cbArea and cbMonit. One check flags objects missing from the
' database and returns False. The other counts the cells whose object, date and parameter already
' have a stored value.
Imports System.ComponentModel
Imports MySql.Data.MySqlClient

Partial Public Class fSurveyEdit
    Inherits System.Windows.Forms.Form

#Region "Kontroly pred akcou"

    ''' <summary>
    ''' Returns True when every object that needs to exist is found in Objects_pnts. Otherwise it
    ''' paints the object cells of each missing object OrangeRed, sets a tooltip, shows one warning
    ''' and returns False.
    ''' </summary>
    Private Function KontrolaObjektVsDB(ByVal dgv As DataGridView) As Boolean
        Dim idxObjc As Integer = -1
        Dim idxZeroFlag As Integer = -1
        Dim n_row As Integer = 2
        Dim bbl As Boolean = True
        For i = 0 To dgv.Columns.Count - 1
            Dim cc As New DataGridViewComboBoxCell
            ' The assignment converts the header cell to a combo-box cell, so every cell in row 0
            ' must be a DataGridViewComboBoxCell. The first column whose header contains the
            ' localized name text, ignoring case, is taken as the object column.
            cc = dgv.Rows(0).Cells(i)
            If Not IsNothing(cc.Value) Then
                If cc.Value.ToString.ToLower.Contains(LocRM.GetString("myName").ToLower) Then
                    idxObjc = i
                    Exit For
                End If
            End If
        Next
        Dim drParameters As DataRow()
        ' The zero-flag column is found through the display name (Param_name) of the parameter
        ' whose Uni_name is Zero_flag, so dtParameters must contain that row.
        drParameters = dtParameters.Select("Uni_name = 'Zero_flag'")
        For i = 0 To dgv.Columns.Count - 1
            Dim cc As New DataGridViewComboBoxCell
            cc = dgv.Rows(0).Cells(i)
            If Not IsNothing(cc.Value) Then
                If cc.Value.ToString.ToLower.Contains(drParameters(0)("Param_name").ToString.ToLower) Then
                    idxZeroFlag = i
                    Exit For
                End If
            End If
        Next
        Dim listOfObject As New List(Of String)
        ' Data rows start at n_row = 2, so rows 0 and 1 are never read as objects. Distinct then
        ' keeps one entry for each name, including at most one Nothing.
        For i As Integer = n_row To dgv.Rows.Count - 1
            listOfObject.Add(dgv.Rows(i).Cells(idxObjc).Value)
        Next
        Dim listOfObjectDistinct As New List(Of String)
        listOfObjectDistinct = listOfObject.Distinct.ToList
        Dim listOfObjectAsString As String = "In ("
        For j As Integer = 0 To listOfObjectDistinct.Count - 1
            listOfObjectAsString = listOfObjectAsString & "@obj" & j & ", "
        Next
        ' The loop leaves a trailing ", " that is trimmed off here. For example, three objects
        ' give "In (@obj0, @obj1, @obj2, ", which becomes "In (@obj0, @obj1, @obj2)". With no
        ' objects the outer loop never runs, so the malformed list is never sent.
        listOfObjectAsString = Strings.Left(listOfObjectAsString, Len(listOfObjectAsString) - 2)
        listOfObjectAsString = listOfObjectAsString & ")"

        ' iZeroCount counts the current object's rows whose Zero_flag cell equals 1. It is reset at the
        ' end of each pass.
        Dim iZeroCount As Integer = 0
        For j As Integer = 0 To listOfObjectDistinct.Count - 1
            Dim iRow As Integer = -1
            Dim zero As Boolean = False

            ' zero reflects only the first row found for the object, while iZeroCount counts flags over
            ' all of its rows.
            For iRowX As Integer = n_row To dgv.Rows.Count - 1
                ' The iRow < 0 test means only the object's first row sets zero and iRow. The
                ' following test runs for every matching row and adds to the flag count.
                If listOfObjectDistinct(j) = dgv.Rows(iRowX).Cells(idxObjc).Value And iRow < 0 Then
                    If dgv.Rows(iRowX).Cells(idxZeroFlag).Value = 1 Then
                        zero = True
                    End If
                    iRow = iRowX
                End If
                If listOfObjectDistinct(j) = dgv.Rows(iRowX).Cells(idxObjc).Value Then
                    If dgv.Rows(iRowX).Cells(idxZeroFlag).Value = 1 Then
                        iZeroCount = iZeroCount + 1
                    End If
                End If
            Next

            If Not zero Or iZeroCount = 0 Then
                ' The query text and parameters do not depend on j, so each qualifying pass
                ' fetches the same set of existing names for all objects. Only the Select that
                ' follows is specific to the current object.
                Dim AdapterDb As New MySqlDataAdapter("SELECT Short_name FROM Objects_pnts WHERE Short_name " & listOfObjectAsString & " AND Area = @area AND Type = @type;", conn)
                For iPar As Integer = 0 To listOfObjectDistinct.Count - 1
                    ' A Nothing object name is sent as an empty string, because AddWithValue needs
                    ' a value for each placeholder.
                    AdapterDb.SelectCommand.Parameters.AddWithValue("@obj" & iPar, If(listOfObjectDistinct(iPar), ""))
                Next
                AdapterDb.SelectCommand.Parameters.AddWithValue("@area", Convert.ToString(cbArea.SelectedItem))
                AdapterDb.SelectCommand.Parameters.AddWithValue("@type", Convert.ToString(cbMonit.SelectedItem))
                Dim TableDb As New DataTable
                TableDb.Clear()
                AdapterDb.Fill(TableDb)
                If zero = False Then
                    ' FilterLiteral is applied to the name before it is placed inside the quoted
                    ' DataTable filter. An empty result means the object is not registered for
                    ' this area and type.
                    drParameters = TableDb.Select("Short_name = '" & FilterLiteral(listOfObjectDistinct(j)) & "'")
                    If drParameters.Count = 0 Then
                        For i As Integer = n_row To dgv.Rows.Count - 1
                            If listOfObjectDistinct(j) = dgv.Rows(i).Cells(idxObjc).Value Then
                                ' Every grid row of the missing object is marked, not only its
                                ' first row, so the user sees each occurrence.
                                dgv.Rows(i).Cells(idxObjc).Style.BackColor = Color.OrangeRed
                                dgv.Rows(i).Cells(idxObjc).ToolTipText = LocRM.GetString("sMsg47_fConvergence")
                            End If
                        Next
                        bbl = False
                    End If
                Else
                    If iZeroCount = 0 Then
                        If TableDb.Rows.Count > 0 Then
                            drParameters = TableDb.Select("Short_name = '" & FilterLiteral(listOfObjectDistinct(j)) & "'")
                            If drParameters.Count = 0 Then
                                For i As Integer = n_row To dgv.Rows.Count - 1
                                    If listOfObjectDistinct(j) = dgv.Rows(i).Cells(idxObjc).Value Then
                                        dgv.Rows(i).Cells(idxObjc).Style.BackColor = Color.OrangeRed
                                        dgv.Rows(i).Cells(idxObjc).ToolTipText = LocRM.GetString("sMsg31_fConvergence")
                                    End If
                                Next
                                bbl = False
                            End If
                        Else
                            For i As Integer = n_row To dgv.Rows.Count - 1
                                If listOfObjectDistinct(j) = dgv.Rows(i).Cells(idxObjc).Value Then
                                    dgv.Rows(i).Cells(idxObjc).Style.BackColor = Color.OrangeRed
                                    dgv.Rows(i).Cells(idxObjc).ToolTipText = LocRM.GetString("sMsg31_fConvergence")
                                End If
                            Next
                            bbl = False
                        End If
                    End If
                End If
            End If
            ' The count is reset here, at the end of each pass, so flags from one object do not
            ' carry over to the next.
            iZeroCount = 0
        Next
        ' The warning is shown once, after all objects are processed, so every failing cell is
        ' already coloured when the box appears.
        If Not bbl Then
            MsgBox(LocRM.GetString("sMsg25_fConvergence"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fSurveyEdit"))
        End If
        Return bbl
    End Function

    ''' <summary>
    ''' Returns how many parameter cells already have a value in the database for the same object,
    ''' timestamp and parameter. Each such cell is painted LightYellow. It returns 0 when there are
    ''' no data rows or when none of the objects is found in Objects_pnts.
    ''' </summary>
    Private Function KontrolaObjektDatumParamVsDB(ByVal dgv As DataGridView) As Integer
        Dim idxObjc As Integer = -1
        Dim idxDate As Integer = -1
        Dim idxTime As Integer = -1
        Dim idxDateTime As Integer = -1

        Dim n_row As Integer = 2
        Dim nParam As Integer = 0
        For i = 0 To dgv.Columns.Count - 1
            Dim cc As New DataGridViewComboBoxCell
            cc = dgv.Rows(0).Cells(i)
            If Not IsNothing(cc.Value) Then
                If cc.Value.ToString.ToLower.Contains(LocRM.GetString("myName").ToLower) Then
                    idxObjc = i
                    Exit For
                End If
            End If
        Next
        For i = 0 To dgv.Columns.Count - 1
            Dim cc As New DataGridViewComboBoxCell
            cc = dgv.Rows(0).Cells(i)
            If Not IsNothing(cc.Value) Then
                If cc.Value.ToString.ToLower.Contains(LocRM.GetString("myDate").ToLower) Then
                    idxDate = i
                    Exit For
                End If
            End If
        Next
        For i = 0 To dgv.Columns.Count - 1
            Dim cc As New DataGridViewComboBoxCell
            cc = dgv.Rows(0).Cells(i)
            If Not IsNothing(cc.Value) Then
                If cc.Value.ToString.ToLower.Contains(LocRM.GetString("myTime").ToLower) Then
                    idxTime = i
                    Exit For
                End If
            End If
        Next
        For i = 0 To dgv.Columns.Count - 1
            Dim cc As New DataGridViewComboBoxCell
            cc = dgv.Rows(0).Cells(i)
            If Not IsNothing(cc.Value) Then
                If cc.Value.ToString.ToLower.Contains(LocRM.GetString("myDateTime").ToLower) Then
                    idxDateTime = i
                    Exit For
                End If
            End If
        Next
        Dim listOfObject As New List(Of String)
        For i As Integer = n_row To dgv.Rows.Count - 1
            listOfObject.Add(dgv.Rows(i).Cells(idxObjc).Value)
        Next
        Dim listOfObjectDistinct As New List(Of String)
        listOfObjectDistinct = listOfObject.Distinct.ToList
        ' This early return ensures the IN list below always holds at least one placeholder.
        If listOfObjectDistinct.Count = 0 Then Return nParam
        Dim listOfObjectAsString As String = "In ("
        For j As Integer = 0 To listOfObjectDistinct.Count - 1
            listOfObjectAsString = listOfObjectAsString & "@obj" & j & ", "
        Next
        listOfObjectAsString = Strings.Left(listOfObjectAsString, Len(listOfObjectAsString) - 2)
        listOfObjectAsString = listOfObjectAsString & ")"

        ' Both OID and Short_name are fetched, and the OIDs found become the keys for the second
        ' query.
        Dim AdapterDb As New MySqlDataAdapter("SELECT OID, Short_name FROM Objects_pnts WHERE Short_name " & listOfObjectAsString & " AND Area = @area AND Type = @type;", conn)
        For iPar As Integer = 0 To listOfObjectDistinct.Count - 1
            AdapterDb.SelectCommand.Parameters.AddWithValue("@obj" & iPar, If(listOfObjectDistinct(iPar), ""))
        Next
        AdapterDb.SelectCommand.Parameters.AddWithValue("@area", Convert.ToString(cbArea.SelectedItem))
        AdapterDb.SelectCommand.Parameters.AddWithValue("@type", Convert.ToString(cbMonit.SelectedItem))
        Dim TableDb As New DataTable
        TableDb.Clear()
        AdapterDb.Fill(TableDb)
        Dim bbl As Boolean = False
        If TableDb.Rows.Count > 0 Then
            bbl = True
        End If
        If bbl Then
            listOfObjectAsString = "In ("
            For j As Integer = 0 To TableDb.Rows.Count - 1
                listOfObjectAsString += "@oid" & j & ", "
            Next
            listOfObjectAsString = Strings.Left(listOfObjectAsString, Len(listOfObjectAsString) - 2)
            listOfObjectAsString = listOfObjectAsString & ")"
            ' The view name is built per user. Doubling any backtick keeps the user name inside
            ' one quoted identifier. The OID placeholders are filled from the rows of the first
            ' query, so objects missing from Objects_pnts are not looked up.
            AdapterDb = New MySqlDataAdapter("SELECT OID, Object, myDate, Parameter FROM `vSampleValue_" & Replace(UserName, "`", "``") & "` WHERE OID " & listOfObjectAsString & " AND Area = @area AND myType = @type;", conn)
            For iPar As Integer = 0 To TableDb.Rows.Count - 1
                AdapterDb.SelectCommand.Parameters.AddWithValue("@oid" & iPar, TableDb.Rows(iPar)("OID"))
            Next
            AdapterDb.SelectCommand.Parameters.AddWithValue("@area", Convert.ToString(cbArea.SelectedItem))
            AdapterDb.SelectCommand.Parameters.AddWithValue("@type", Convert.ToString(cbMonit.SelectedItem))
            ' The sample values replace the object list, because matching below uses the Object
            ' name column, not the OID.
            TableDb = New DataTable
            TableDb.Clear()
            AdapterDb.Fill(TableDb)
            If TableDb.Rows.Count > 0 Then
                ' The check covers every data row and every column, so one row can add several
                ' counts, one for each parameter column that already holds a value.
                For i As Integer = n_row To dgv.Rows.Count - 1
                    For j As Integer = 0 To dgv.Columns.Count - 1
                        Dim cc As New DataGridViewComboBoxCell
                        cc = dgv.Rows(0).Cells(j)
                        If Not IsNothing(cc.Value) Then
                            ' Name, date, time, date-time, description and the import-option
                            ' column are skipped, so only parameter columns are checked. The match
                            ' here is exact equality, whereas locating the columns above used a
                            ' substring match.
                            If cc.Value.ToString.ToLower = LocRM.GetString("myName").ToLower OrElse cc.Value.ToString.ToLower = LocRM.GetString("myDateTime").ToLower OrElse cc.Value.ToString.ToLower = LocRM.GetString("myDate").ToLower OrElse cc.Value.ToString.ToLower = LocRM.GetString("myTime").ToLower OrElse cc.Value.ToString.ToLower = LocRM.GetString("Description") OrElse cc.Value = LocRM.GetString("sLbl13_fASCIIDataImportOption") Then
                                Continue For
                            End If
                            Dim myDateText As String
                            ' A combined date-time column takes precedence. Otherwise the date and
                            ' time texts are joined with a space and parsed by CDate. Either way
                            ' the result is formatted as yyyy-MM-dd HH:mm:ss, so it can be
                            ' compared with myDate in the filter.
                            If idxDateTime >= 0 Then
                                myDateText = Format(CDate(dgv.Rows(i).Cells(idxDateTime).Value), "yyyy-MM-dd HH:mm:ss")
                            Else
                                myDateText = Format(CDate(dgv.Rows(i).Cells(idxDate).Value & " " & dgv.Rows(i).Cells(idxTime).Value), "yyyy-MM-dd HH:mm:ss")
                            End If
                            Dim myParamText As String = cc.Value
                            ' The header text is looked up in dtParameters, using a column whose
                            ' name comes from a localized resource, to get the stored Param_name.
                            Dim drParams() As DataRow = dtParameters.Select(LocRM.GetString("sLbl4_fSurveyEdit") & " = '" & FilterLiteral(cc.Value.ToString) & "'")
                            ' When there is no match or more than one, the header text itself is
                            ' used as the parameter name.
                            If drParams.Count = 1 Then
                                myParamText = drParams(0)("Param_name")
                            End If
                            Dim drVals() As DataRow = TableDb.Select("Object = '" & FilterLiteral(dgv.Rows(i).Cells(idxObjc).Value) & "' AND myDate = '" & myDateText & "' AND Parameter = '" & FilterLiteral(myParamText) & "'")
                            If drVals.Count > 0 Then
                                dgv.Rows(i).Cells(j).Style.BackColor = Color.LightYellow
                                ' nParam counts cells, not rows or objects, and it is the value
                                ' returned to the caller.
                                nParam += 1
                            End If
                        End If
                    Next
                Next
            End If
        End If
        Return nParam
    End Function

#End Region

End Class
