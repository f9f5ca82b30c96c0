' Validates the batch grid dgvBatchBHs in a fixed sequence of passes and returns False at the
' first pass that fails. Row 0 holds combo cells whose values are the column header labels, and
' data rows start at index 2. The passes check the area and monitoring selections, then the
' headers, then required cells, labels, uniqueness and existence in the Objects_pnts table, and
' finally value formats. Failing cells are painted Salmon and given a tooltip, so the user sees
' every problem a pass found.
Imports MySql.Data.MySqlClient
Partial Public Class fExtenzoEdit
    Inherits Form

    ''' <summary>
    ''' Returns True only when every pass succeeds. Only the selection and header checks show a
    ''' message box. Cell-level failures are reported only by colour and tooltip.
    ''' </summary>
    Private Function CheckInputBatch() As Boolean

        Dim bValid As Boolean = True

        ' The status label is set and Refresh is called so the text repaints before the slower
        ' passes run on the UI thread.
        Me.myStatusLabel.Text = LocRM.GetString("sMsg22_fASCIIDataImportOption")
        Me.Refresh()

        'PODPORA ZA PODJETJE
        If IsNothing(Me.cbArea.SelectedItem) = True Then
            MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") + ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fExtenzoEdit"))
            Return False
        End If
        'PODPORA ZA MERILNO MESTO
        If IsNothing(Me.cbMonit.SelectedItem) = True Then
            MsgBox(LocRM.GetString("sMsg5_fAdd_Object") + ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fExtenzoEdit"))
            Return False
        End If

        'STAVI PRAZNE CELICE V NULL
        Dim splitter As Char() = {" "}
        ' Rows 0 and 1 are skipped because they are not data rows. Cells holding only spaces
        ' become DBNull, so the later empty checks treat them as blank.
        For u As Integer = 2 To Me.dgvBatchBHs.Rows.Count - 1
            For v As Integer = 0 To Me.dgvBatchBHs.Columns.Count - 1
                If IsDBNull(Me.dgvBatchBHs.Rows(u).Cells(v).Value) = False Then
                    If Me.dgvBatchBHs.Rows(u).Cells(v).Value.ToString.Trim(splitter) = "" Then
                        Me.dgvBatchBHs.Rows(u).Cells(v).Value = DBNull.Value
                    End If
                End If
            Next
        Next

        'SE PREVERJA UNIKATNOST PARAMETROV
        Dim aList As New List(Of String)
        ' Header labels are collected from row 0. Columns labelled with the sLbl13 string are left
        ' out here and in the later header-based checks.
        For j As Integer = 0 To Me.dgvBatchBHs.Columns.Count - 1
            Dim dgComboCell As New DataGridViewComboBoxCell
            dgComboCell = Me.dgvBatchBHs.Rows(0).Cells(j)
            If LocRM.GetString("sLbl13_fASCIIDataImportOption") <> dgComboCell.Value Then
                aList.Add(dgComboCell.Value) 'vse oznake v headerju
            End If
        Next
        Dim uniqueList2 = (From element In aList Select element).Distinct

        ' A repeated label makes the list longer than its distinct set. For example, headers Name,
        ' Longitude_X, Longitude_X give 3 against 2.
        If aList.Count > uniqueList2.Count Then
            MsgBox(LocRM.GetString("sMsg2_fInklinoEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fExtenzoEdit")) 'Vsak stolpec mora imeti unikatno glavo.
            Return False
        End If

        'SE PREVERJAJO OBVEZNI PARAMETRI STOLPCEV
        Dim i2 As Integer = 0
        ' Duplicates were rejected above, so i2 reaches 3 only when the name, Longitude_X and
        ' Latitude_Y columns are all present.
        For s As Integer = 0 To Me.dgvBatchBHs.Columns.Count - 1
            Dim dgComboCell As New DataGridViewComboBoxCell
            dgComboCell = Me.dgvBatchBHs.Rows(0).Cells(s)
            If LocRM.GetString("sLbl13_fASCIIDataImportOption") <> dgComboCell.Value Then
                Select Case dgComboCell.Value
                    Case LocRM.GetString("myName")
                        i2 += 1
                    Case "Longitude_X"
                        i2 += 1
                    Case "Latitude_Y"
                        i2 += 1
                End Select
            End If
        Next
        If i2 < 3 Then
            MsgBox(LocRM.GetString("sMsg3_fInklinoEdit"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fExtenzoEdit"))
            Return False
        End If

        'SE PREVERJAJO VREDNOSTI, NALIVNO NI DISPLACEMENT
        Dim dr As DataRow() = Me.dtParameters.Select("Uni_name = 'displacement'")
        For r As Integer = 2 To Me.dgvBatchBHs.Rows.Count - 1
            For k As Integer = 0 To Me.dgvBatchBHs.Columns.Count - 1
                Dim dgComboCell As New DataGridViewComboBoxCell
                dgComboCell = Me.dgvBatchBHs.Rows(0).Cells(k)
                Me.dgvBatchBHs.Rows(r).Cells(k).Style.BackColor = Color.White
                ' Every column not in this list is mandatory, including name, X, Y and any other
                ' label. Each cell is reset to white first so marks from an earlier run clear. The
                ' loop finishes all rows before returning, so every blank cell gets marked.
                If dgComboCell.Value <> LocRM.GetString("Description") And dgComboCell.Value <> LocRM.GetString("Depth") And dgComboCell.Value <> LocRM.GetString("Stationing") And dgComboCell.Value <> LocRM.GetString("sLbl13_fASCIIDataImportOption") And dgComboCell.Value <> LocRM.GetString("sLbl6_fAdd_Object") And dgComboCell.Value <> LocRM.GetString("myDate") And dgComboCell.Value <> LocRM.GetString("LimitValue") + " - " + dr(0).Item("Param_orig").ToString Then
                    If IsDBNull(Me.dgvBatchBHs.Rows(r).Cells(k).Value) OrElse Me.dgvBatchBHs.Rows(r).Cells(k).Value = "" Then
                        Me.dgvBatchBHs.Rows(r).Cells(k).Style.BackColor = Color.Salmon
                        Me.dgvBatchBHs.Rows(r).Cells(k).ToolTipText = LocRM.GetString("sMsg8_fAdd_Object")
                        bValid = False
                    End If
                End If
            Next
        Next
        If bValid = False Then
            Return False
        End If

        'PREVERJANJE DA OZNAK NE VSEBUJEJO RESERVED KARAKTERJEV
        Me.myStatusLabel.Text = LocRM.GetString("sMsg21_fAdd_Object")
        Me.Refresh()
        ' k2 is the index of the name column. The required-header check above guarantees it is
        ' found, so it is not -1 from here on.
        Dim k2 As Integer = -1
        For y As Integer = 0 To Me.dgvBatchBHs.Columns.Count - 1
            Dim dgComboCell As New DataGridViewComboBoxCell
            dgComboCell = Me.dgvBatchBHs.Rows(0).Cells(y)
            If LocRM.GetString("myName") = dgComboCell.Value Then
                k2 = y
                Exit For
            End If
        Next
        ' A label containing any one of these characters is rejected.
        Dim sChars() As Char = {"+"c, "?"c, ":"c, "*"c, "/"c, "\"c, "|"c, "¨"c, "@"c, "#"c, "$"c, "%"c, "^"c, "&"c, "("c, ")"c, "!"c, "¤"c, "="c, "{"c, "}"c, "["c, "]"c, "°"c, "ˇ"c, "´"c, "'"c, ";"c, "<"c, ">"c, ","c}
        For k As Integer = 2 To Me.dgvBatchBHs.Rows.Count - 1
            ' The name cell is reset before its characters are tested, so a label fixed since the
            ' last run loses its mark.
            Me.dgvBatchBHs.Rows(k).Cells(k2).Style.BackColor = Color.White
            For Each aChar As Char In sChars
                If Me.dgvBatchBHs.Rows(k).Cells(k2).Value.ToString.Contains(aChar) = True Then
                    Me.dgvBatchBHs.Rows(k).Cells(k2).Style.BackColor = Color.Salmon
                    Me.dgvBatchBHs.Rows(k).Cells(k2).ToolTipText = LocRM.GetString("sMsg6_fAdd_Object") 'Oznaka vsebuje nedovoljene znake.
                    bValid = False
                End If
            Next
        Next
        If bValid = False Then
            Return False
        End If

        'PREVERI ALI STOLPEC Oznaka NE VSEBUJE PRESLOVNIH IZRAZOV
        For i As Integer = 2 To Me.dgvBatchBHs.Rows.Count - 1
            Me.dgvBatchBHs.Rows(i).Cells(k2).Style.BackColor = Color.White
            If PublicSubsFcsVars.sKeyWords.Contains(Me.dgvBatchBHs.Rows(i).Cells(k2).Value.ToString.ToUpper) = True Then
                Me.dgvBatchBHs.Rows(i).Cells(k2).Style.BackColor = Color.Salmon
                Me.dgvBatchBHs.Rows(i).Cells(k2).ToolTipText = LocRM.GetString("sMsg4_fAdd_Object") 'Oznaka ne sme vsebovati preslovnih izrazov !
                bValid = False
            End If
        Next
        If bValid = False Then
            Return False
        End If

        'PREVERJA ALI ISTA ZAPIS V VEC SERIH - V EXCLU
        Me.myStatusLabel.Text = LocRM.GetString("sMsg22_fAdd_Object")
        Me.Refresh()
        ' Labels are sorted so equal ones sit next to each other. For example, A1, B1, a1 sorts
        ' with the two A1 forms adjacent, and adjacent entries are then compared in lower case.
        Dim aList2 As New List(Of String)
        For j As Integer = 2 To Me.dgvBatchBHs.Rows.Count - 1
            Me.dgvBatchBHs.Rows(j).Cells(k2).Style.BackColor = Color.White
            aList2.Add(Me.dgvBatchBHs.Rows(j).Cells(k2).Value.ToString)
        Next
        aList2.Sort()
        For j As Integer = 1 To aList2.Count - 1
            If aList2(j).ToString.ToLower = aList2(j - 1).ToString.ToLower Then
                ' When a duplicate pair is found, every grid row with that label is marked, not
                ' just one of the pair.
                For k As Integer = 0 To Me.dgvBatchBHs.Rows.Count - 1
                    If aList2(j).ToString.ToLower = Me.dgvBatchBHs.Rows(k).Cells(k2).Value.ToString.ToLower Then
                        Me.dgvBatchBHs.Rows(k).Cells(k2).Style.BackColor = Color.Salmon
                        Me.dgvBatchBHs.Rows(k).Cells(k2).ToolTipText = LocRM.GetString("sMsg12_fAdd_Object")
                        bValid = False
                    End If
                Next
            End If
        Next
        If bValid = False Then
            Return False
        End If


        'PREVERI ČE TOČKA OZNAKA VPISANA V DATETABELO JE ŽE VNESENA NOTRI
        Me.myStatusLabel.Text = LocRM.GetString("sMsg23_fAdd_Object") 'Funkcija preverja ali kakšna oznaka in podjetje že obstaja. Prosimo, bodite malo potrpežljivi...
        Me.Refresh()
        Cursor.Current = Cursors.WaitCursor
        ' One parameterised query is run per row. A row is marked when a point with the same Area
        ' and Short_name already exists. The wait cursor covers the whole loop and is reset
        ' afterwards.
        For i As Integer = 2 To Me.dgvBatchBHs.Rows.Count - 1
            Me.dgvBatchBHs.Rows(i).Cells(k2).Style.BackColor = Color.White
            Dim aStr22 As String = "SELECT Short_name FROM Objects_pnts WHERE Area=@area AND Short_name=@shortName;"
            Dim cmd22 As New MySqlDataAdapter(aStr22, conn)
            cmd22.SelectCommand.Parameters.AddWithValue("@area", CStr(Me.cbArea.SelectedItem))
            cmd22.SelectCommand.Parameters.AddWithValue("@shortName", Me.dgvBatchBHs.Rows(i).Cells(k2).Value.ToString)
            Dim dt22 As New DataTable
            cmd22.Fill(dt22)
            If dt22.Rows.Count > 0 Then
                Me.dgvBatchBHs.Rows(i).Cells(k2).Style.BackColor = Color.Salmon
                Me.dgvBatchBHs.Rows(i).Cells(k2).ToolTipText = LocRM.GetString("sMsg13_fAdd_Object")
                bValid = False
            End If
        Next
        Cursor.Current = Cursors.Default
        If bValid = False Then
            Return False
        End If

        'PREVERJA VELJAVNOST DATUMA
        Me.myStatusLabel.Text = LocRM.GetString("sMsg24_fAdd_Object") 'Funkcija preverja ali so vsi vneseni vnosi ustrezne zapisne oblike, prosimo, da počakate...
        Me.Refresh()
        ' The value format check chosen for each column depends on its header label.
        For ii As Integer = 0 To Me.dgvBatchBHs.Columns.Count - 1
            Dim dgComboCell As New DataGridViewComboBoxCell
            dgComboCell = Me.dgvBatchBHs.Rows(0).Cells(ii)
            Select Case dgComboCell.Value
                ' This Continue For sits inside the Select Case, so it moves on to the next
                ' column.
                Case LocRM.GetString("myName") 'PRESKOČI PRI IMENU
                    Continue For
                Case LocRM.GetString("myDate")
                    For i As Integer = 2 To Me.dgvBatchBHs.Rows.Count - 1
                        Me.dgvBatchBHs.Rows(i).Cells(ii).Style.BackColor = Color.White
                        ' The date is optional, so an empty cell skips only this row. A filled
                        ' cell must pass IsDate.
                        If IsDBNull(Me.dgvBatchBHs.Rows(i).Cells(ii).Value) = True OrElse Me.dgvBatchBHs.Rows(i).Cells(ii).Value = "" Then
                            Continue For
                        End If
                        If IsDate(Me.dgvBatchBHs.Rows(i).Cells(ii).Value) = False Then
                            Me.dgvBatchBHs.Rows(i).Cells(ii).Style.BackColor = Color.Salmon
                            Me.dgvBatchBHs.Rows(i).Cells(ii).ToolTipText = LocRM.GetString("sMsg8_fBHinfo")
                            bValid = False
                        End If
                    Next
                ' Coordinates have no empty-cell skip, so a blank X or Y fails IsNumeric and is
                ' marked.
                Case "Longitude_X", "Latitude_Y" 'PREVERJA ALI NUMBER
                    For i As Integer = 2 To Me.dgvBatchBHs.Rows.Count - 1
                        Me.dgvBatchBHs.Rows(i).Cells(ii).Style.BackColor = Color.White
                        If IsNumeric(Me.dgvBatchBHs.Rows(i).Cells(ii).Value) = False Then
                            Me.dgvBatchBHs.Rows(i).Cells(ii).Style.BackColor = Color.Salmon
                            Me.dgvBatchBHs.Rows(i).Cells(ii).ToolTipText = LocRM.GetString("sMsg26_fInklinoEdit") + "."
                            bValid = False
                        End If
                    Next
                ' Depth, stationing, limit value and sLbl6 columns are optional, but when filled
                ' they must be numeric.
                Case LocRM.GetString("Depth"), LocRM.GetString("Stationing"), LocRM.GetString("LimitValue") + " - " + dr(0).Item("Param_orig").ToString, LocRM.GetString("sLbl6_fAdd_Object")
                    For i As Integer = 2 To Me.dgvBatchBHs.Rows.Count - 1
                        Me.dgvBatchBHs.Rows(i).Cells(ii).Style.BackColor = Color.White
                        If IsDBNull(Me.dgvBatchBHs.Rows(i).Cells(ii).Value) = True OrElse Me.dgvBatchBHs.Rows(i).Cells(ii).Value = "" Then
                            Continue For
                        End If
                        If IsNumeric(Me.dgvBatchBHs.Rows(i).Cells(ii).Value) = False Then
                            Me.dgvBatchBHs.Rows(i).Cells(ii).Style.BackColor = Color.Salmon
                            Me.dgvBatchBHs.Rows(i).Cells(ii).ToolTipText = LocRM.GetString("sMsg26_fInklinoEdit") + "."
                            bValid = False
                        End If
                    Next
            End Select
        Next

        ' Reaching the Else means every pass succeeded, so the function returns True.
        If bValid = False Then
            Return False
        Else
            Return bValid
        End If


    End Function

End Class
