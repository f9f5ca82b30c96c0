' Checks a batch of new points typed into the dgvBatchBHs grid before they are saved, and clears
' the grid's highlight marks. Row 0 of the grid holds combo box cells that assign a parameter to
' each column, and point rows are read from row 2 onward. CheckInputBatch runs its checks in a
' fixed order: the area and monitoring selections, turning blank cells into DBNull, the header
' parameters, required cells, then the name column (forbidden characters, keywords, repeats within
' the batch, names already in the database for the area), and last numeric and date values. A
' failing stage colours cells salmon, sets a tooltip and returns False before the next stage runs.
' VycistitDGV resets every cell to white with no tooltip, then shades rows 1 and 2 light gray.
Partial Public Class fHGEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only if every stage passes. A failing stage returns at once, so the user sees
    ''' one kind of error at a time and later stages can rely on what earlier ones proved.
    ''' </summary>
    Private Function CheckInputBatch() As Boolean
        Dim bGoodInputBatch As Boolean = True

        'KONTROLA DOSTUPNOSTI 
        myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg22_fASCIIDataImportOption")
        ' Refresh repaints the status strip at once, because the checks run on the UI thread and
        ' the new text would not show until they finished.
        StatusStrip1.Refresh()


        ' The area chosen here is also a parameter of the database query for existing names
        ' further down.
        If IsNothing(cbArea.SelectedItem) = True Then
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sLbl2_fAdd_TypMon") & ".", MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fHGEdit"))
            Return False
        End If

        If IsNothing(cbMonit.SelectedItem) = True Then
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg5_fAdd_Object") & ".", MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fHGEdit"))
            Return False
        End If

        '!reseni mezer v polích
        Dim separators As Char() = {" "}
        ' Cells that hold only spaces become DBNull so the required-cell check treats them as
        ' empty. Only the space character is trimmed.
        For i = 2 To dgvBatchBHs.Rows.Count - 1
            For j = 0 To dgvBatchBHs.Columns.Count - 1
                If IsDBNull(dgvBatchBHs.Rows(i).Cells(j).Value) = False Then
                    If dgvBatchBHs.Rows(i).Cells(j).Value.ToString.Trim(separators) = "" Then
                        dgvBatchBHs.Rows(i).Cells(j).Value = DBNull.Value
                    End If
                End If
            Next
        Next

        'KONTROLA COMBOBOXU S PARAMETRY      
        Dim sHeaderList As New List(Of String)
        '!Existují duplicitní parametery v hlavičce ? sheaderList vs. unique
        For iCol = 0 To dgvBatchBHs.Columns.Count - 1
            ' Columns whose header equals the sLbl13_fASCIIDataImportOption text are left out of
            ' this check and the checks after it.
            Dim col As New System.Windows.Forms.DataGridViewComboBoxCell
            col = CType(dgvBatchBHs.Rows(0).Cells(iCol), DataGridViewComboBoxCell)
            If Not PublicSubsFcsVars.LocRM.GetString("sLbl13_fASCIIDataImportOption") = col.Value Then sHeaderList.Add(col.Value)
        Next
        ' Distinct drops repeats, so a repeated parameter makes the counts differ. For example,
        ' headers X, X, name give a count of 3 against 2 distinct.
        If sHeaderList.Count > sHeaderList.Distinct.Count Then
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg2_fInklinoEdit"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fHGEdit"))
            Return False
        End If

        '!Existují požadované parametery v hlavičce ?
        Dim iCount As Integer = 0
        ' Counts headers that match the five required parameters. Repeats were rejected above, so
        ' a total of 5 means each one appears exactly once. This is why the name column found
        ' further down always exists.
        For iCol = 0 To dgvBatchBHs.Columns.Count - 1
            Dim col As New System.Windows.Forms.DataGridViewComboBoxCell
            col = CType(dgvBatchBHs.Rows(0).Cells(iCol), DataGridViewComboBoxCell)
            If Not PublicSubsFcsVars.LocRM.GetString("sLbl13_fASCIIDataImportOption") = col.Value Then
                Select Case col.Value
                    Case PublicSubsFcsVars.LocRM.GetString("myName") : iCount += 1
                    Case "Longitude_X" : iCount += 1
                    Case "Latitude_Y" : iCount += 1
                    Case PublicSubsFcsVars.LocRM.GetString("sLbl6_fAdd_Object") : iCount += 1
                    Case PublicSubsFcsVars.LocRM.GetString("myDate") : iCount += 1
                End Select
            End If
        Next

        ' Missing even one required parameter makes the count fall below 5.
        If iCount < 5 Then
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg3_fInklinoEdit"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fHGEdit"))
            Return False
        End If

        '!Vsechny datove Cells ve vybranych sloupecich musi byt vyplneny
        For iRow = 2 To dgvBatchBHs.Rows.Count - 1
            For iCol = 0 To dgvBatchBHs.Columns.Count - 1
                Dim col As New System.Windows.Forms.DataGridViewComboBoxCell
                col = CType(dgvBatchBHs.Rows(0).Cells(iCol), DataGridViewComboBoxCell)
                dgvBatchBHs.Rows(iRow).Cells(iCol).Style.BackColor = Color.White
                If col.Value <> PublicSubsFcsVars.LocRM.GetString("Description") And col.Value <> PublicSubsFcsVars.LocRM.GetString("Depth") And col.Value <> PublicSubsFcsVars.LocRM.GetString("Stationing") And col.Value <> PublicSubsFcsVars.LocRM.GetString("sLbl13_fASCIIDataImportOption") Then
                    If IsDBNull(dgvBatchBHs.Rows(iRow).Cells(iCol).Value) = True OrElse dgvBatchBHs.Rows(iRow).Cells(iCol).Value = "" Then
                        dgvBatchBHs.Rows(iRow).Cells(iCol).Style.BackColor = Color.Salmon 'color
                        dgvBatchBHs.Rows(iRow).Cells(iCol).ToolTipText = PublicSubsFcsVars.LocRM.GetString("sMsg8_fAdd_Object")
                        bGoodInputBatch = False
                    End If
                End If
            Next
        Next
        ' All rows and columns are checked before returning, so every empty cell is marked in one
        ' pass.
        If bGoodInputBatch = False Then Return False


        '!Nazev objektu neobsahuje nezadouci znaky
        myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg21_fAdd_Object")
        StatusStrip1.Refresh()
        ' From here iCount holds the index of the name column rather than a count.
        iCount = -1
        For iCol = 0 To dgvBatchBHs.Columns.Count - 1
            Dim col As New System.Windows.Forms.DataGridViewComboBoxCell
            col = CType(dgvBatchBHs.Rows(0).Cells(iCol), DataGridViewComboBoxCell)
            If PublicSubsFcsVars.LocRM.GetString("myName") = col.Value Then
                iCount = iCol
                Exit For
            End If
        Next
        ' A name containing any one of these characters is rejected.
        Dim chars() As Char = {"+"c, "?"c, ":"c, "*"c, "/"c, "\"c, "|"c, "¨"c, "@"c, "#"c, "$"c, "%"c, "^"c, "&"c, "("c, ")"c, "!"c, "¤"c, "="c, "{"c, "}"c, "["c, "]"c, "°"c, "ˇ"c, "´"c, "'"c, ";"c, "<"c, ">"c, ","c}
        For iRow = 2 To dgvBatchBHs.Rows.Count - 1
            dgvBatchBHs.Rows(iRow).Cells(iCount).Style.BackColor = Color.White
            For Each Ch In chars
                ' Each forbidden character is tested separately, so one bad character is enough to
                ' mark the cell.
                If dgvBatchBHs.Rows(iRow).Cells(iCount).Value.ToString.Contains(Ch) Then
                    dgvBatchBHs.Rows(iRow).Cells(iCount).Style.BackColor = Color.Salmon 'color
                    dgvBatchBHs.Rows(iRow).Cells(iCount).ToolTipText = PublicSubsFcsVars.LocRM.GetString("sMsg6_fAdd_Object")
                    bGoodInputBatch = False
                End If
            Next
        Next
        If bGoodInputBatch = False Then Return False


        '!Nazev objektu neni klicove slovo
        For iRow = 2 To dgvBatchBHs.Rows.Count - 1
            dgvBatchBHs.Rows(iRow).Cells(iCount).Style.BackColor = Color.White
            ' The name is converted to upper case before it is looked up in sKeyWords.
            If PublicSubsFcsVars.sKeyWords.Contains(dgvBatchBHs.Rows(iRow).Cells(iCount).Value.ToString.ToUpper) Then
                dgvBatchBHs.Rows(iRow).Cells(iCount).Style.BackColor = Color.Salmon 'color
                dgvBatchBHs.Rows(iRow).Cells(iCount).ToolTipText = PublicSubsFcsVars.LocRM.GetString("sMsg4_fAdd_Object")
                bGoodInputBatch = False
            End If
        Next
        If bGoodInputBatch = False Then Return False


        '!Nazev objektu neni duplicitni
        myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg22_fAdd_Object")
        StatusStrip1.Refresh()
        Dim myNameList As New List(Of String)
        For iRow = 2 To dgvBatchBHs.Rows.Count - 1
            dgvBatchBHs.Rows(iRow).Cells(iCount).Style.BackColor = Color.White
            myNameList.Add(dgvBatchBHs.Rows(iRow).Cells(iCount).Value.ToString)
        Next
        ' Sorting brings repeated names next to each other, so comparing each name with the one
        ' before it finds them. The comparison ignores case, so, for example, P1 and p1 count as
        ' the same name.
        myNameList.Sort()
        For i = 1 To myNameList.Count - 1
            If myNameList(i).ToString.ToLower = myNameList(i - 1).ToString.ToLower Then
                ' Scans every row for the repeated name so that all copies are marked, not only
                ' the second one.
                For k = 0 To dgvBatchBHs.Rows.Count - 1
                    If myNameList(i).ToString.ToLower = dgvBatchBHs.Rows(k).Cells(iCount).Value.ToString.ToLower Then
                        dgvBatchBHs.Rows(k).Cells(iCount).Style.BackColor = Color.Salmon 'color
                        dgvBatchBHs.Rows(k).Cells(iCount).ToolTipText = PublicSubsFcsVars.LocRM.GetString("sMsg12_fAdd_Object")
                        bGoodInputBatch = False
                    End If
                Next
            End If
        Next
        If bGoodInputBatch = False Then Return False


        '!Nazev objektu neexistuje v dane lokalite. PROJEDE SE CELY SLOUPEC
        myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg23_fAdd_Object")
        StatusStrip1.Refresh()
        Dim sSQL As String
        Dim objMySqlAdapt As MySql.Data.MySqlClient.MySqlDataAdapter
        Dim objData As DataTable
        ' The wait cursor covers one database query per row and is reset to the default once the
        ' loop ends.
        Cursor.Current = Cursors.WaitCursor
        ' Runs a parameterized query for each row. Any returned row means a point with this short
        ' name already exists in the selected area.
        For iRow = 2 To dgvBatchBHs.Rows.Count - 1
            dgvBatchBHs.Rows(iRow).Cells(iCount).Style.BackColor = Color.White
            sSQL = "SELECT Short_name FROM Objects_pnts WHERE Area=@Area AND Short_name=@ShortName;"
            objMySqlAdapt = New MySql.Data.MySqlClient.MySqlDataAdapter(sSQL, PublicSubsFcsVars.conn)
            objMySqlAdapt.SelectCommand.Parameters.AddWithValue("@Area", cbArea.SelectedItem.ToString)
            objMySqlAdapt.SelectCommand.Parameters.AddWithValue("@ShortName", dgvBatchBHs.Rows(iRow).Cells(iCount).Value.ToString)
            objData = New DataTable
            objMySqlAdapt.Fill(objData)
            If objData.Rows.Count > 0 Then
                dgvBatchBHs.Rows(iRow).Cells(iCount).Style.BackColor = Color.Salmon 'color
                dgvBatchBHs.Rows(iRow).Cells(iCount).ToolTipText = PublicSubsFcsVars.LocRM.GetString("sMsg13_fAdd_Object")
                bGoodInputBatch = False
            End If
        Next
        Cursor.Current = Cursors.Default
        If bGoodInputBatch = False Then Return False


        '!Sloupce, Udaje: 
        myStatusLabel.Text = PublicSubsFcsVars.LocRM.GetString("sMsg24_fAdd_Object")
        StatusStrip1.Refresh()
        Dim myColumnName As String()
        'myDate , "Longitude_X", "Latitude_Y", Elevation, Depth, Stationing
        myColumnName = New String() {"Longitude_X", "Latitude_Y", PublicSubsFcsVars.LocRM.GetString("sLbl6_fAdd_Object"), PublicSubsFcsVars.LocRM.GetString("Depth"), PublicSubsFcsVars.LocRM.GetString("Stationing"), PublicSubsFcsVars.LocRM.GetString("myDate")}
        For i = 0 To myColumnName.Count - 1
            iCount = -1
            For iCol = 0 To dgvBatchBHs.Columns.Count - 1
                Dim col As New System.Windows.Forms.DataGridViewComboBoxCell
                col = CType(dgvBatchBHs.Rows(0).Cells(iCol), DataGridViewComboBoxCell)
                If col.Value = myColumnName(i) Then
                    iCount = iCol
                    Exit For
                End If
            Next
            If iCount >= 0 Then
                ' Values in the date column must pass IsDate.
                If myColumnName(i) = PublicSubsFcsVars.LocRM.GetString("myDate") Then
                    For iRow = 2 To dgvBatchBHs.Rows.Count - 1
                        dgvBatchBHs.Rows(iRow).Cells(iCount).Style.BackColor = Color.White
                        If Not IsDate(dgvBatchBHs.Rows(iRow).Cells(iCount).Value) Then
                            dgvBatchBHs.Rows(iRow).Cells(iCount).Style.BackColor = Color.Salmon 'color
                            dgvBatchBHs.Rows(iRow).Cells(iCount).ToolTipText = PublicSubsFcsVars.LocRM.GetString("sMsg8_fBHinfo")
                            bGoodInputBatch = False
                        End If
                    Next
                Else
                    ' Depth and stationing are optional. Empty cells are skipped, and cells that
                    ' are filled must be numeric.
                    If myColumnName(i) = PublicSubsFcsVars.LocRM.GetString("Depth") Or myColumnName(i) = PublicSubsFcsVars.LocRM.GetString("Stationing") Then
                        For iRow = 2 To dgvBatchBHs.Rows.Count - 1
                            dgvBatchBHs.Rows(iRow).Cells(iCount).Style.BackColor = Color.White
                            If IsDBNull(dgvBatchBHs.Rows(iRow).Cells(iCount).Value) = True OrElse dgvBatchBHs.Rows(iRow).Cells(iCount).Value = "" Then
                                Continue For
                            Else
                                If Not IsNumeric(dgvBatchBHs.Rows(iRow).Cells(iCount).Value) Then
                                    dgvBatchBHs.Rows(iRow).Cells(iCount).Style.BackColor = Color.Salmon 'color
                                    dgvBatchBHs.Rows(iRow).Cells(iCount).ToolTipText = PublicSubsFcsVars.LocRM.GetString("sMsg26_fInklinoEdit") & "."
                                    bGoodInputBatch = False
                                End If
                            End If
                        Next
                    Else
                        ' Longitude, latitude and the sLbl6_fAdd_Object column are numeric fields.
                        ' They were already required to be filled, so every cell here is tested
                        ' with IsNumeric.
                        For iRow = 2 To dgvBatchBHs.Rows.Count - 1
                            dgvBatchBHs.Rows(iRow).Cells(iCount).Style.BackColor = Color.White
                            If Not IsNumeric(dgvBatchBHs.Rows(iRow).Cells(iCount).Value) Then
                                dgvBatchBHs.Rows(iRow).Cells(iCount).Style.BackColor = Color.Salmon 'color
                                dgvBatchBHs.Rows(iRow).Cells(iCount).ToolTipText = PublicSubsFcsVars.LocRM.GetString("sMsg26_fInklinoEdit") & "."
                                bGoodInputBatch = False
                            End If
                        Next
                    End If

                End If
            End If
        Next

        ' Unlike earlier stages, every listed column is checked before returning, so errors in
        ' several columns can be marked at once.
        If bGoodInputBatch = False Then Return False
        Return bGoodInputBatch
    End Function

    ''' <summary>
    ''' Indexes rows 1 and 2 directly, so the grid needs at least three rows. Tooltips are cleared
    ''' along with colours, which removes messages left by CheckInputBatch.
    ''' </summary>
    Private Sub VycistitDGV(dgv As DataGridView)
        For iCol = 0 To dgv.Columns.Count - 1
            For iRow = 0 To dgv.Rows.Count - 1
                dgv.Rows(iRow).Cells(iCol).Style.BackColor = Color.White
                dgv.Rows(iRow).Cells(iCol).ToolTipText = ""
            Next
        Next
        For i = 1 To 2
            For j = 0 To dgv.Columns.Count - 1
                dgv.Rows(i).Cells(j).Style.BackColor = Color.LightGray
            Next
        Next
    End Sub

End Class
