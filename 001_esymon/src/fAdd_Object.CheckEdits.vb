' Validates a user's edits to an object's points before saving, and marks every rejected cell with
' a salmon background and a localized tooltip. It first compares grid row 3 of each point column
' with dtEditObjPnts. If any point changed there and SampleTab already holds samples for it, the
' whole edit is refused at once. Otherwise it loads the allowed type lists for the selected area
' from four per-user views and checks rows 3 to 11 of every point column. It then checks the date
' and RL cells of each grid on the tcRL tabs. The FormWrite entry of the monitor type decides
' which empty cells count as errors.
Imports MySql.Data.MySqlClient

Partial Public Class fAdd_Object
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when every checked cell passed. It does not stop at the first failure, so
    ''' one call colours every bad cell.
    ''' </summary>
    Private Function CheckEdits() As Boolean
        ' With no data bound there is nothing to check, and the edit is reported as not valid.
        If dgvObjectEdit.DataSource Is Nothing Then
            Return False
        End If

        ' Cleared by any failing check. Each check that passes only resets its own cell's colour,
        ' so it never sets this back to True.
        Dim bAllValid As Boolean = True

        '//Überprüfung ob ein Messpunkt deaktiviert oder aktiviert werden soll
        Dim bPointChanged As Boolean = False
        ' Builds a parameterised IN list, one @oidN placeholder per changed point. OidParams holds
        ' the matching OID values in the same order, so placeholder N binds to OidParams(N).
        Dim ObjChk As String = "In ("
        Dim OidParams As New List(Of Object)
        For i As Integer = 0 To dtEditObjPnts.Rows.Count - 1
            ' Grid column i+1 belongs to data row i, because grid column 0 is skipped. Row 3 of
            ' the grid is compared with column 3 of the stored point row.
            If dtEditObjPnts.Rows(i).Item(3) <> dgvObjectEdit.Rows(3).Cells(i + 1).Value Then
                ObjChk += "@oid" & OidParams.Count & ","
                OidParams.Add(dtEditObjPnts.Rows(i).Item("OID"))
                bPointChanged = True
            End If
        Next

        ' Drops the trailing comma and closes the list. For example, two changed points give "In
        ' (@oid0,@oid1," and then "In (@oid0,@oid1)". The list is only used in a query when
        ' bPointChanged is set.
        ObjChk = Microsoft.VisualBasic.Left(ObjChk, Len(ObjChk) - 1) & ")"

        '//Kontrolle ob Auslesekontrolle Pflicht ist -> wenn ja keine deaktivierung möglich
        Dim MustSampleControl As Boolean = False
        Dim MustSamplingApproval As Boolean = False

        Dim dr() As DataRow
        If bPointChanged Then
            ' Finds the selected monitor type in dtTypMon. dr(0) expects at least one matching
            ' row.
            dr = dtTypMon.Select("myType = '" & cbMonitor.SelectedItem & "'")
            ' FormWrite "fInklinoEdit" makes sampling control mandatory; "fHGEdit" makes sampling
            ' approval mandatory. Either one makes empty reading rows invalid further down.
            MustSampleControl = (dr(0).Item("FormWrite") = "fInklinoEdit")
            MustSamplingApproval = (dr(0).Item("FormWrite") = "fHGEdit")
        End If

        '//Insert DB-Check Script
        If bPointChanged Then
            Dim SQLq As Object
            ' Any SID found for a changed point means samples already exist for it. That blocks
            ' the change before any cell is checked.
            SQLq = "SELECT SID FROM SampleTab WHERE OID " & ObjChk & ";"
            Dim da As New MySqlDataAdapter(SQLq, conn)
            For p As Integer = 0 To OidParams.Count - 1
                da.SelectCommand.Parameters.AddWithValue("@oid" & p, OidParams(p))
            Next
            Dim dtSampleExists As New DataTable
            dtSampleExists.Clear()
            da.Fill(dtSampleExists)

            ' Returns at once with a warning, leaving cell colours from earlier calls untouched.
            If dtSampleExists.Rows.Count > 0 Then
                MsgBox(LocRM.GetString("sMsg47_fAdd_Object"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fAdd_Object"))
                Return False
            End If
        End If

        '//Watertype Control
        Dim da1 As New MySqlDataAdapter("SELECT myType FROM vTypMon_" & UserName & " WHERE Area = @Area;", conn)
        ' Each of the four lookups returns the myType values allowed for the area chosen in
        ' cbAreaEdit. The same area parameter is bound to each query, while the view name itself
        ' is joined from UserName.
        da1.SelectCommand.Parameters.AddWithValue("@Area", cbAreaEdit.SelectedItem)
        Dim dtWaterTypes As New DataTable
        dtWaterTypes.Clear()
        da1.Fill(dtWaterTypes)

        Dim da2 As New MySqlDataAdapter("SELECT myType FROM vTypTube_" & UserName & " WHERE Area = @Area;", conn)
        da2.SelectCommand.Parameters.AddWithValue("@Area", cbAreaEdit.SelectedItem)
        Dim dtWaterTubeTypes As New DataTable
        dtWaterTubeTypes.Clear()
        da2.Fill(dtWaterTubeTypes)

        Dim da3 As New MySqlDataAdapter("SELECT myType FROM vTypMouth_" & UserName & " WHERE Area = @Area;", conn)
        da3.SelectCommand.Parameters.AddWithValue("@Area", cbAreaEdit.SelectedItem)
        Dim dtWaterMouthTypes As New DataTable
        dtWaterMouthTypes.Clear()
        da3.Fill(dtWaterMouthTypes)

        Dim da4 As New MySqlDataAdapter("SELECT myType FROM vTypStope_" & UserName & " WHERE Area = @Area;", conn)
        da4.SelectCommand.Parameters.AddWithValue("@Area", cbAreaEdit.SelectedItem)
        Dim dtStoreTypes As New DataTable
        dtStoreTypes.Clear()
        da4.Fill(dtStoreTypes)

        ' Column 0 is skipped; every other column is one point.
        For j As Integer = 1 To dgvObjectEdit.Columns.Count - 1

            ' Rows 0 to 2 are never checked. Rows above 11 reach the Select Case but match no
            ' branch, so they are ignored as well.
            For i As Integer = 3 To dgvObjectEdit.Rows.Count - 1
                Select Case i

                    Case 3 'WaterType
                        ' DataTable.Select takes a filter expression, not SQL parameters. Doubling
                        ' single quotes keeps a value such as O'Brien inside the string literal. A
                        ' null cell becomes an empty string and passes only if the list contains
                        ' an empty type.
                        Dim dr1() = dtWaterTypes.Select("myType = '" & Convert.ToString(dgvObjectEdit.Rows(i).Cells(j).Value).Replace("'", "''") & "'")

                        ' The water type is required: a value not in the area's list is an error,
                        ' with no exception for empty cells.
                        If dr1.Count = 0 Then
                            dgvObjectEdit.Rows(i).Cells(j).Style.BackColor = Color.Salmon
                            dgvObjectEdit.Rows(i).Cells(j).ToolTipText = LocRM.GetString("sMsg11_fAdd_Object")
                            bAllValid = False
                        Else
                            dgvObjectEdit.Rows(i).Cells(j).Style.BackColor = Color.White
                            dgvObjectEdit.Rows(i).Cells(j).ToolTipText = ""
                        End If

                    ' Both rows must hold a number. An empty or DBNull cell fails IsNumeric and is
                    ' flagged.
                    Case 4, 5 'XRef
                        If Not IsNumeric(dgvObjectEdit.Rows(i).Cells(j).Value) Then
                            dgvObjectEdit.Rows(i).Cells(j).Style.BackColor = Color.Salmon
                            dgvObjectEdit.Rows(i).Cells(j).ToolTipText = LocRM.GetString("sMsg40_fAdd_Object")
                            bAllValid = False
                        Else
                            dgvObjectEdit.Rows(i).Cells(j).Style.BackColor = Color.White
                            dgvObjectEdit.Rows(i).Cells(j).ToolTipText = ""
                        End If

                    Case 6 'WaterTubeType
                        ' Tube type is optional. An empty cell is accepted, and a filled one must
                        ' appear in the tube type list for the area.
                        If IsDBNull(dgvObjectEdit.Rows(i).Cells(j).Value) OrElse dgvObjectEdit.Rows(i).Cells(j).Value = "" Then
                            dgvObjectEdit.Rows(i).Cells(j).Style.BackColor = Color.White
                            dgvObjectEdit.Rows(i).Cells(j).ToolTipText = ""
                        Else
                            Dim dr2() = dtWaterTubeTypes.Select("myType = '" & Convert.ToString(dgvObjectEdit.Rows(i).Cells(j).Value).Replace("'", "''") & "'")
                            If dr2.Count = 0 Then
                                dgvObjectEdit.Rows(i).Cells(j).Style.BackColor = Color.Salmon
                                dgvObjectEdit.Rows(i).Cells(j).ToolTipText = LocRM.GetString("sMsg41_fAdd_Object")
                                bAllValid = False
                            Else
                                dgvObjectEdit.Rows(i).Cells(j).Style.BackColor = Color.White
                                dgvObjectEdit.Rows(i).Cells(j).ToolTipText = ""
                            End If
                        End If

                    Case 7 'WaterMouthType
                        ' Mouth type is optional in the same way, checked against the mouth type
                        ' list.
                        If IsDBNull(dgvObjectEdit.Rows(i).Cells(j).Value) OrElse dgvObjectEdit.Rows(i).Cells(j).Value = "" Then
                            dgvObjectEdit.Rows(i).Cells(j).Style.BackColor = Color.White
                            dgvObjectEdit.Rows(i).Cells(j).ToolTipText = ""
                        Else
                            Dim dr3() = dtWaterMouthTypes.Select("myType = '" & Convert.ToString(dgvObjectEdit.Rows(i).Cells(j).Value).Replace("'", "''") & "'")
                            If dr3.Count = 0 Then
                                dgvObjectEdit.Rows(i).Cells(j).Style.BackColor = Color.Salmon
                                dgvObjectEdit.Rows(i).Cells(j).ToolTipText = LocRM.GetString("sMsg42_fAdd_Object")
                                bAllValid = False
                            Else
                                dgvObjectEdit.Rows(i).Cells(j).Style.BackColor = Color.White
                                dgvObjectEdit.Rows(i).Cells(j).ToolTipText = ""
                            End If
                        End If

                    Case 8 'Stock Type
                        ' The type in row 8 is optional and checked against the list loaded from
                        ' the vTypStope view.
                        If IsDBNull(dgvObjectEdit.Rows(i).Cells(j).Value) OrElse dgvObjectEdit.Rows(i).Cells(j).Value = "" Then
                            dgvObjectEdit.Rows(i).Cells(j).Style.BackColor = Color.White
                            dgvObjectEdit.Rows(i).Cells(j).ToolTipText = ""
                        Else
                            Dim dr4() = dtStoreTypes.Select("myType = '" & Convert.ToString(dgvObjectEdit.Rows(i).Cells(j).Value).Replace("'", "''") & "'")
                            If dr4.Count = 0 Then
                                dgvObjectEdit.Rows(i).Cells(j).Style.BackColor = Color.Salmon
                                dgvObjectEdit.Rows(i).Cells(j).ToolTipText = LocRM.GetString("sMsg43_fAdd_Object")
                                bAllValid = False
                            Else
                                dgvObjectEdit.Rows(i).Cells(j).Style.BackColor = Color.White
                                dgvObjectEdit.Rows(i).Cells(j).ToolTipText = ""
                            End If
                        End If

                    Case 9 '//catchmant
                        ' The catchment value is optional, but a filled value must be numeric.
                        If IsDBNull(dgvObjectEdit.Rows(i).Cells(j).Value) OrElse dgvObjectEdit.Rows(i).Cells(j).Value = "" Then
                            dgvObjectEdit.Rows(i).Cells(j).Style.BackColor = Color.White
                            dgvObjectEdit.Rows(i).Cells(j).ToolTipText = ""
                        Else
                            If Not IsNumeric(dgvObjectEdit.Rows(i).Cells(j).Value) Then
                                dgvObjectEdit.Rows(i).Cells(j).Style.BackColor = Color.Salmon
                                dgvObjectEdit.Rows(i).Cells(j).ToolTipText = LocRM.GetString("sMsg49_fAdd_Object")
                                bAllValid = False
                            Else
                                dgvObjectEdit.Rows(i).Cells(j).Style.BackColor = Color.White
                                dgvObjectEdit.Rows(i).Cells(j).ToolTipText = ""
                            End If
                        End If

                    Case 10 'water column
                        ' An empty water column is fine unless sampling control is mandatory. In
                        ' that case the user is asked once for each empty cell.
                        If IsDBNull(dgvObjectEdit.Rows(i).Cells(j).Value) OrElse dgvObjectEdit.Rows(i).Cells(j).Value = "" Then
                            If Not MustSampleControl Then
                                dgvObjectEdit.Rows(i).Cells(j).Style.BackColor = Color.White
                                dgvObjectEdit.Rows(i).Cells(j).ToolTipText = ""
                            Else
                                ' Answering Yes accepts the empty cell and leaves its colour and
                                ' tooltip as they were. Only No marks it invalid.
                                If MsgBox(LocRM.GetString("sMsg51_fAdd_Object"), MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fAdd_Object")) = MsgBoxResult.No Then
                                    dgvObjectEdit.Rows(i).Cells(j).Style.BackColor = Color.Salmon
                                    dgvObjectEdit.Rows(i).Cells(j).ToolTipText = LocRM.GetString("sMsg52_fAdd_Object")
                                    bAllValid = False
                                End If
                            End If
                        Else
                            If Not IsNumeric(dgvObjectEdit.Rows(i).Cells(j).Value) Then
                                dgvObjectEdit.Rows(i).Cells(j).Style.BackColor = Color.Salmon
                                dgvObjectEdit.Rows(i).Cells(j).ToolTipText = LocRM.GetString("sMsg50_fAdd_Object")
                                bAllValid = False
                            Else
                                dgvObjectEdit.Rows(i).Cells(j).Style.BackColor = Color.White
                                dgvObjectEdit.Rows(i).Cells(j).ToolTipText = ""
                            End If
                        End If

                    Case 11 ' sampling control
                        ' An empty sampling control value is an error only when FormWrite made
                        ' sampling control mandatory. A filled value must always be numeric.
                        If IsDBNull(dgvObjectEdit.Rows(i).Cells(j).Value) OrElse dgvObjectEdit.Rows(i).Cells(j).Value = "" Then
                            If MustSampleControl = True Then
                                dgvObjectEdit.Rows(i).Cells(j).Style.BackColor = Color.Salmon
                                dgvObjectEdit.Rows(i).Cells(j).ToolTipText = LocRM.GetString("sMsg54_fAdd_Object")
                                bAllValid = False
                            Else
                                dgvObjectEdit.Rows(i).Cells(j).Style.BackColor = Color.White
                                dgvObjectEdit.Rows(i).Cells(j).ToolTipText = ""
                            End If
                        Else
                            If Not IsNumeric(dgvObjectEdit.Rows(i).Cells(j).Value) Then
                                dgvObjectEdit.Rows(i).Cells(j).Style.BackColor = Color.Salmon
                                dgvObjectEdit.Rows(i).Cells(j).ToolTipText = LocRM.GetString("sMsg53_fAdd_Object")
                                bAllValid = False
                            Else
                                dgvObjectEdit.Rows(i).Cells(j).Style.BackColor = Color.White
                                dgvObjectEdit.Rows(i).Cells(j).ToolTipText = ""
                            End If
                        End If

                End Select
            Next
        Next

        '//check datagridviews
        For Each tb As TabPage In tcRL.TabPages
            ' Only controls placed directly on a tab page are examined. A grid inside a nested
            ' container on the tab is not found by this loop.
            For Each c As Object In tb.Controls
                Dim g As DataGridView = TryCast(c, DataGridView)
                If Not (IsNothing(g)) Then

                    '//Überprüfung ob myDate und RL belegt ist
                    For k As Integer = 0 To g.Rows.Count - 2
                        ' The loop stops one row short of the end, so the grid's last row is never
                        ' checked. A row with both myDate and RL empty is an error only when
                        ' either flag is set. Otherwise it is skipped and its colours are not
                        ' reset.
                        If IsDBNull(g.Rows(k).Cells("myDate").Value) And IsDBNull(g.Rows(k).Cells("RL").Value) Then
                            If MustSamplingApproval Or MustSampleControl Then
                                g.Rows(k).Cells("myDate").Style.BackColor = Color.Salmon
                                g.Rows(k).Cells("myDate").ToolTipText = LocRM.GetString("sMsg55_fAdd_Object")
                                g.Rows(k).Cells("RL").Style.BackColor = Color.Salmon
                                g.Rows(k).Cells("RL").ToolTipText = LocRM.GetString("sMsg55_fAdd_Object")
                                bAllValid = False
                            End If
                        Else
                            ' Reached when at least one of the two cells holds a value. A row with
                            ' only RL filled therefore fails here, since DBNull is not a date.
                            If Not IsDate(g.Rows(k).Cells("myDate").Value) Then
                                g.Rows(k).Cells("myDate").Style.BackColor = Color.Salmon
                                g.Rows(k).Cells("myDate").ToolTipText = LocRM.GetString("sMsg8_fASCIIDataImportOption")
                                bAllValid = False
                            Else
                                g.Rows(k).Cells("myDate").Style.BackColor = Color.White
                                g.Rows(k).Cells("myDate").ToolTipText = ""
                            End If

                            ' Checked on its own after the date, so a row can have both cells
                            ' flagged at once.
                            If Not IsNumeric(g.Rows(k).Cells("RL").Value) Then
                                g.Rows(k).Cells("RL").Style.BackColor = Color.Salmon
                                g.Rows(k).Cells("RL").ToolTipText = LocRM.GetString("sMsg45_fAdd_Object")
                                bAllValid = False
                            Else
                                g.Rows(k).Cells("RL").Style.BackColor = Color.White
                                g.Rows(k).Cells("RL").ToolTipText = ""
                            End If
                        End If
                    Next
                End If
            Next
        Next

        ' False if any cell above was flagged, even when the failing cell is no longer shown as
        ' salmon.
        Return bAllValid
    End Function

End Class
