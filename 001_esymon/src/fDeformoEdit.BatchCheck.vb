' Validates a batch of new monitoring objects typed or pasted into the grid dgvBatchBHs before
' they are imported. Row 0 holds combo cells whose chosen values name each column's role, and data
' starts at row 2. CheckInputBatch runs its checks in stages: form selections, header choices,
' required cells, name characters, reserved words, duplicates within the batch, duplicates already
' in the Objects_pnts table for the selected area, and value types. Each stage marks bad cells in
' salmon with a tooltip, and the function stops after any stage that found a problem. Later stages
' therefore run only on input that passed the earlier ones.
Imports esymon.PublicSubsFcsVars
Imports MySql.Data.MySqlClient
Imports DocumentFormat.OpenXml

Imports System.Data.SqlClient

Imports System.Math
Imports System.IO


Partial Public Class fDeformoEdit
    Inherits System.Windows.Forms.Form


#Region "fFixingLorralinEdit Batch"

    ''' <summary>
    ''' Returns True only when every stage passes; on False the offending cells stay highlighted so
    ''' the user can correct them in the grid.
    ''' </summary>
    Private Function CheckInputBatch() As Boolean
        ' The result variable starts True and is set False by each failing cell, so one stage can
        ' flag all of its bad cells before the function exits.
        CheckInputBatch = True
        Dim sqlStmt As String
        Dim myAdapter As MySqlDataAdapter
        Dim mydt As DataTable

        myStatusLabel.Text = LocRM.GetString("sMsg22_fASCIIDataImportOption")
        Me.Refresh()
        ' An area and a monitoring object must be chosen first, because the area is later used to
        ' look for existing names.
        If IsNothing(cbArea.SelectedItem) Then
            MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDeformoEdit"))
            Return False
        End If
        If IsNothing(cbMonit.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg5_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDeformoEdit"))
            Return False
        End If

        'Replace empty strings (spaces) with Database NULL
        Dim myVoidNull As Char() = {" "c} 'If = "" then NULL will be set in the DB 
        ' Rows 0 and 1 are skipped here and in every data loop below; only rows from index 2 hold
        ' object data.
        For iRow As Integer = 2 To dgvBatchBHs.Rows.Count - 1
            For iCol As Integer = 0 To dgvBatchBHs.Columns.Count - 1
                If IsDBNull(dgvBatchBHs.Rows(iRow).Cells(iCol).Value) Then Continue For
                ' Only spaces are trimmed, so a cell of spaces becomes DBNull and counts as empty
                ' in the required-cell check, while a tab-only cell stays as text.
                If dgvBatchBHs.Rows(iRow).Cells(iCol).Value.ToString.Trim(myVoidNull) = "" Then dgvBatchBHs.Rows(iRow).Cells(iCol).Value = DBNull.Value
            Next
        Next

        'Like Column Headers are not allowed to repeat because of extracting DataTable, 
        'Verify that first row has no column repetitions
        Dim hList As New List(Of String)
        ' Reads each column's role from the combo cell in row 0; columns set to the sLbl13 label
        ' are ignored and may repeat.
        For iCol As Integer = 0 To dgvBatchBHs.Columns.Count - 1
            Dim dgvCboCellDetail As New DataGridViewComboBoxCell
            dgvCboCellDetail = dgvBatchBHs.Rows(0).Cells(iCol)
            If LocRM.GetString("sLbl13_fASCIIDataImportOption") = dgvCboCellDetail.Value Then Continue For
            hList.Add(dgvCboCellDetail.Value)
        Next

        ' Distinct removes repeats, so any drop in count means two columns share a role, e.g. two
        ' columns both set to Longitude_X.
        If hList.Count > hList.Distinct.Count Then
            MsgBox(LocRM.GetString("sMsg2_fInklinoEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDeformoEdit"))
            Return False
        End If

        'name, date and coordinate columns have to be defined
        Dim iCount As Integer = 0
        ' Counts how many of the five required roles are assigned; since repeats were rejected
        ' above, each counts once.
        For iCol As Integer = 0 To dgvBatchBHs.Columns.Count - 1
            Dim dgvCboCellDetail As New DataGridViewComboBoxCell
            dgvCboCellDetail = dgvBatchBHs.Rows(0).Cells(iCol)
            If LocRM.GetString("sLbl13_fASCIIDataImportOption") = dgvCboCellDetail.Value Then Continue For
            Select Case dgvCboCellDetail.Value
                Case LocRM.GetString("myName") : iCount = iCount + 1
                Case "Longitude_X" : iCount = iCount + 1
                Case "Latitude_Y" : iCount = iCount + 1
                Case LocRM.GetString("sLbl6_fAdd_Object") : iCount = iCount + 1
                Case LocRM.GetString("myDate") : iCount = iCount + 1
            End Select
        Next
        ' For example, name, Longitude_X, Latitude_Y and sLbl6 without a date column give 4 and
        ' fail.
        If iCount < 5 Then
            MsgBox(LocRM.GetString("sMsg3_fInklinoEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDeformoEdit"))
            Return False
        End If

        'Check if none Nullable cell has Null value
        'header Labels are not specified for specific cells, therefore Name and Date has to be 
        'check too
        For iRow As Integer = 2 To dgvBatchBHs.Rows.Count - 1
            For iCol As Integer = 0 To dgvBatchBHs.Columns.Count - 1
                Dim dgvCboCellDetail As New DataGridViewComboBoxCell
                dgvCboCellDetail = dgvBatchBHs.Rows(0).Cells(iCol)
                ' The colour is reset first so highlights from an earlier run disappear once a
                ' cell is fixed.
                dgvBatchBHs.Rows(iRow).Cells(iCol).Style.BackColor = Color.White
                ' Description, Depth, Stationing and ignored columns may be empty; every other
                ' column, including name and date, must hold a value.
                If _
                    dgvCboCellDetail.Value <> LocRM.GetString("Description") _
                    And dgvCboCellDetail.Value <> LocRM.GetString("Depth") _
                    And dgvCboCellDetail.Value <> LocRM.GetString("Stationing") _
                    And dgvCboCellDetail.Value <> LocRM.GetString("sLbl13_fASCIIDataImportOption") _
                    Then

                    If _
                        IsDBNull(dgvBatchBHs.Rows(iRow).Cells(iCol).Value) _
                        OrElse dgvBatchBHs.Rows(iRow).Cells(iCol).Value = "" Then
                        dgvBatchBHs.Rows(iRow).Cells(iCol).Style.BackColor = Color.Salmon
                        dgvBatchBHs.Rows(iRow).Cells(iCol).ToolTipText = LocRM.GetString("sMsg8_fAdd_Object")
                        CheckInputBatch = False
                    End If

                End If
            Next
        Next


        'Check if duplicated Objects ID numbers or name labels exist in List File.
        If Not CheckInputBatch Then
            ' Leaves with False so that later checks do not run on rows with missing values.
            Exit Function
        End If


        myStatusLabel.Text = LocRM.GetString("sMsg21_fAdd_Object")
        Me.Refresh()

        'get column index of column name in array
        Dim myNameIndex As Integer = -1
        ' The required-role check above is what guarantees a name column, so myNameIndex is set
        ' before the name checks use it.
        For iCol As Integer = 0 To dgvBatchBHs.Columns.Count - 1
            Dim dgvCboCellDetail As New DataGridViewComboBoxCell
            dgvCboCellDetail = dgvBatchBHs.Rows(0).Cells(iCol)
            If LocRM.GetString("myName") = dgvCboCellDetail.Value Then
                myNameIndex = iCol
                Exit For
            End If
        Next


        'Text Qualifiers are not user defined  
        'Check if any of the text qualifier symbols {+ ? : * / \ % ^ ( ) ! < > . , ' }
        'are used in names
        Dim myTextQualifiers As Char() = {"+"c, "?"c, ":"c, "*"c, "/"c, "\"c, "|"c, "¨"c, "@"c, "#"c, "$"c, "%"c, "^"c, "&"c,
                                          "("c, ")"c, "!"c, "¤"c, "="c, "{"c, "}"c, "["c, "]"c, "°"c, "ˇ"c, "´"c, "'"c, ";"c, "."c, "<"c, ">"c, ","c}
        'spaces are allowed in names, while SQL structure query protection is still activated
        For iRow As Integer = 2 To dgvBatchBHs.Rows.Count - 1
            ' Each name is scanned for every listed character; one match is enough to flag the
            ' cell, though the loop keeps going.
            dgvBatchBHs.Rows(iRow).Cells(myNameIndex).Style.BackColor = Color.White
            For Each myChar In myTextQualifiers
                If dgvBatchBHs.Rows(iRow).Cells(myNameIndex).Value.ToString.Contains(myChar) Then
                    dgvBatchBHs.Rows(iRow).Cells(myNameIndex).Style.BackColor = Color.Salmon
                    dgvBatchBHs.Rows(iRow).Cells(myNameIndex).ToolTipText = LocRM.GetString("sMsg6_fAdd_Object")
                    CheckInputBatch = False
                End If
            Next
        Next

        'Check if KEY words are used in short names
        If Not CheckInputBatch Then Exit Function
        For iRow As Integer = 2 To dgvBatchBHs.Rows.Count - 1
            dgvBatchBHs.Rows(iRow).Cells(myNameIndex).Style.BackColor = Color.White
            ' The name is upper-cased before the lookup in sKeyWords, so reserved words match
            ' regardless of the case typed.
            If sKeyWords.Contains(dgvBatchBHs.Rows(iRow).Cells(myNameIndex).Value.ToString.ToUpper) Then
                dgvBatchBHs.Rows(iRow).Cells(myNameIndex).Style.BackColor = Color.Salmon
                dgvBatchBHs.Rows(iRow).Cells(myNameIndex).ToolTipText = LocRM.GetString("sMsg4_fAdd_Object")
                CheckInputBatch = False
            End If
        Next

        'Verify that Object Short Names are not duplicate within the import batch
        If Not CheckInputBatch Then Exit Function

        myStatusLabel.Text = LocRM.GetString("sMsg22_fAdd_Object")
        Me.Refresh()
        Dim myList As New List(Of String)
        ' Names are copied into a list and sorted so that duplicates can be found by comparing
        ' neighbours instead of every pair.
        For iRow As Integer = 2 To dgvBatchBHs.Rows.Count - 1
            dgvBatchBHs.Rows(iRow).Cells(myNameIndex).Style.BackColor = Color.White
            myList.Add(dgvBatchBHs.Rows(iRow).Cells(myNameIndex).Value.ToString)
        Next

        'sorting list of objects
        myList.Sort()

        'checking neighbor items in sorted list for equality
        For iItem As Integer = 1 To myList.Count - 1
            ' Neighbours are compared in lower case. For example, names P2, P1, p1 lead to an
            ' equal pair p1/p1, and the inner loop then flags both grid rows whose name lowercases
            ' to p1.
            If myList(iItem).ToString.ToLower = myList(iItem - 1).ToString.ToLower Then
                For iRow As Integer = 0 To dgvBatchBHs.Rows.Count - 1
                    If myList(iItem).ToString.ToLower = dgvBatchBHs.Rows(iRow).Cells(myNameIndex).Value.ToString.ToLower Then
                        dgvBatchBHs.Rows(iRow).Cells(myNameIndex).Style.BackColor = Color.Salmon
                        dgvBatchBHs.Rows(iRow).Cells(myNameIndex).ToolTipText = LocRM.GetString("sMsg12_fAdd_Object")
                        CheckInputBatch = False
                    End If
                Next
            End If
        Next
        ' Names repeated within the batch are reported before any database work is done.
        If Not CheckInputBatch Then Exit Function


        'Verify  that new Monitoring Names are not duplicate with existing ones
        myStatusLabel.Text = LocRM.GetString("sMsg23_fAdd_Object")
        Me.Refresh()
        ' Shows the wait cursor because one query is sent per row; it is restored at the end of
        ' the loop.
        Cursor.Current = Cursors.WaitCursor
        For iRow As Integer = 2 To dgvBatchBHs.Rows.Count - 1
            dgvBatchBHs.Rows(iRow).Cells(myNameIndex).Style.BackColor = Color.White
            ' Parameters carry the area and name, so the name text is never placed inside the SQL
            ' string. A match only counts within the selected area.
            sqlStmt = "SELECT Short_name FROM Objects_pnts " &
                              "WHERE Area=@Area AND Short_name=@ShortName;"
            myAdapter = New MySqlDataAdapter(sqlStmt, conn)
            myAdapter.SelectCommand.Parameters.AddWithValue("@Area", cbArea.SelectedItem)
            myAdapter.SelectCommand.Parameters.AddWithValue("@ShortName", dgvBatchBHs.Rows(iRow).Cells(myNameIndex).Value)
            mydt = New DataTable
            myAdapter.Fill(mydt)
            ' Any returned row means the short name already exists in that area and cannot be
            ' imported again.
            If mydt.Rows.Count > 0 Then
                dgvBatchBHs.Rows(iRow).Cells(myNameIndex).Style.BackColor = Color.Salmon
                dgvBatchBHs.Rows(iRow).Cells(myNameIndex).ToolTipText = LocRM.GetString("sMsg13_fAdd_Object")
                CheckInputBatch = False
            End If
        Next
        Cursor.Current = Cursors.Default

        If Not CheckInputBatch Then Exit Function

        ''Initialize in order to check inputs
        myStatusLabel.Text = LocRM.GetString("sMsg24_fAdd_Object")
        Me.Refresh()

        'check if all cells are filled accordingly in table for data, after column definitions
        For iCol As Integer = 0 To dgvBatchBHs.Columns.Count - 1

            'get type of value to check DataTypes
            Dim dgvCboCellDetail As New DataGridViewComboBoxCell
            dgvCboCellDetail = dgvBatchBHs.Rows(0).Cells(iCol)
            ' The header role decides the type check; the name column needs none here, and columns
            ' with other roles fall through untouched.
            Select Case dgvCboCellDetail.Value


                Case LocRM.GetString("myName")


                Case LocRM.GetString("myDate")
                    For iRow As Integer = 2 To dgvBatchBHs.Rows.Count - 1
                        dgvBatchBHs.Rows(iRow).Cells(iCol).Style.BackColor = Color.White

                        ' IsDate parses with the current culture, so the date format accepted
                        ' depends on the machine's settings.
                        If Not IsDate(dgvBatchBHs.Rows(iRow).Cells(iCol).Value) Then
                            dgvBatchBHs.Rows(iRow).Cells(iCol).Style.BackColor = Color.Salmon
                            dgvBatchBHs.Rows(iRow).Cells(iCol).ToolTipText = LocRM.GetString("sMsg8_fBHinfo")
                            CheckInputBatch = False
                        End If
                    Next

                ' Both coordinates and the sLbl6 column are required, so they were already known
                ' to be non-empty and now must also be numeric.
                Case "Longitude_X", "Latitude_Y", LocRM.GetString("sLbl6_fAdd_Object")
                    For iRow As Integer = 2 To dgvBatchBHs.Rows.Count - 1
                        dgvBatchBHs.Rows(iRow).Cells(iCol).Style.BackColor = Color.White
                        If Not IsNumeric(dgvBatchBHs.Rows(iRow).Cells(iCol).Value) Then
                            dgvBatchBHs.Rows(iRow).Cells(iCol).Style.BackColor = Color.Salmon
                            dgvBatchBHs.Rows(iRow).Cells(iCol).ToolTipText = LocRM.GetString("sMsg26_fInklinoEdit") & "."
                            CheckInputBatch = False
                        End If
                    Next


                ' Depth and Stationing are optional: empty cells are skipped, and any value
                ' present must be numeric.
                Case LocRM.GetString("Depth"), LocRM.GetString("Stationing")
                    For iRow As Integer = 2 To dgvBatchBHs.Rows.Count - 1
                        dgvBatchBHs.Rows(iRow).Cells(iCol).Style.BackColor = Color.White
                        If IsDBNull(dgvBatchBHs.Rows(iRow).Cells(iCol).Value) OrElse dgvBatchBHs.Rows(iRow).Cells(iCol).Value = "" Then
                            Continue For
                        ElseIf Not IsNumeric(dgvBatchBHs.Rows(iRow).Cells(iCol).Value) Then
                            dgvBatchBHs.Rows(iRow).Cells(iCol).Style.BackColor = Color.Salmon
                            dgvBatchBHs.Rows(iRow).Cells(iCol).ToolTipText = LocRM.GetString("sMsg26_fInklinoEdit") & "."
                            CheckInputBatch = False
                        End If

                    Next

            End Select
        Next
        If Not CheckInputBatch Then Exit Function

        ' Reached only when every stage left the result True.
        Return CheckInputBatch
    End Function

#End Region

End Class
