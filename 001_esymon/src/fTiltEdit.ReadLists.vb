' Fills the tilt-editing form's pick lists from MySQL, deletes stored tilt readings or objects,
' and validates object input. Choices cascade. ReadArea fills cbArea and keeps dtAreaEPSG, which
' ReadValueTypes later searches for the area's language. ReadTypMonit, ReadObject and
' ReadDates2Del narrow the lists by area, monitoring type and object, and each clears the lists
' and grids that depend on it. Deleting readings finds sample ids through the per-user view,
' removes their rows from SampleTab and ValueTab, logs the deletion in Deleted_data, and rereads
' the date list. All queries share the connection conn; non-query commands open and close it
' explicitly, while data adapters open it themselves for Fill.
Imports MySql.Data.MySqlClient


Partial Public Class fTiltEdit
    Inherits Form

    ''' <summary>
    ''' Deletes every sample of the chosen object at the chosen date. All four combo boxes need a
    ''' non-empty selection, and any missing one exits silently with no prompt.
    ''' </summary>
    Private Sub btDeleteData_Click(sender As Object, e As EventArgs) Handles btDeleteData.Click
        If IsNothing(cbArea.SelectedItem) OrElse cbArea.SelectedItem = "" Then Exit Sub
        If IsNothing(cbMonit.SelectedItem) OrElse cbMonit.SelectedItem = "" Then Exit Sub
        If IsNothing(cbDate2Del.SelectedItem) OrElse cbDate2Del.SelectedItem = "" Then Exit Sub
        If IsNothing(cbObj2Del.SelectedItem) OrElse cbObj2Del.SelectedItem = "" Then Exit Sub

        ' Only Yes proceeds. No and Cancel leave the data untouched and skip the date-list
        ' refresh.
        If MsgBox(LocRM.GetString("sLbl6_fInklinoEdit") & ": " & cbObj2Del.SelectedItem & " " & LocRM.GetString("sLbl7_fInklinoEdit") & ": " & cbDate2Del.SelectedItem & "?", MsgBoxStyle.YesNoCancel, LocRM.GetString("sLbl1_fTiltEdit")) = MsgBoxResult.Yes Then
            'Load SID needed to delete
            Dim sSQL As String = "SELECT SID FROM vSampleValue_" & UserName & " WHERE Area = @Area AND myType = @myType AND Object = @Object AND myDate = @myDate GROUP BY SID;"
            Dim da As MySqlDataAdapter = New MySqlDataAdapter(sSQL, conn)
            da.SelectCommand.Parameters.AddWithValue("@Area", cbArea.SelectedItem)
            da.SelectCommand.Parameters.AddWithValue("@myType", cbMonit.SelectedItem)
            da.SelectCommand.Parameters.AddWithValue("@Object", cbObj2Del.SelectedItem)
            ' The combo holds dates as text written by ReadDates2Del, so they are parsed back and
            ' reformatted to MySQL datetime text for an exact match. Date.Parse uses the current
            ' culture, so that text must parse under it.
            da.SelectCommand.Parameters.AddWithValue("@myDate", Date.Parse(cbDate2Del.SelectedItem).ToString("yyyy-MM-dd HH:mm:ss"))
            Dim dt As New DataTable
            dt.Clear()
            da.Fill(dt)
            ' If no SID matches, nothing is deleted or logged, but the date list is still reread
            ' below.
            If dt.Rows.Count > 0 Then
                ' Builds an IN list from the SIDs. For example, SIDs 12 and 15 give "In (12, 15,
                ' ", and trimming the last two characters yields "In (12, 15)". The values are
                ' written into the SQL text because a single parameter cannot carry a list.
                Dim sWHERE As String = "In ("
                For i = 0 To dt.Rows.Count - 1
                    sWHERE += dt.Rows(i)("SID") & ", "
                Next
                sWHERE = Strings.Left(sWHERE, Len(sWHERE) - 2) & ")"
                'Delete SampleTab
                sSQL = "DELETE FROM SampleTab WHERE SID " & sWHERE & ";"
                ' The three statements run one after another with no transaction around them. If
                ' one throws, the earlier deletes stay done and the later steps, including the log
                ' entry, do not run.
                Dim cmd As MySqlCommand = New MySqlCommand(sSQL, conn)
                conn.Open()
                cmd.ExecuteNonQuery()
                conn.Close()
                'Delete ValueTab
                sSQL = "DELETE FROM ValueTab WHERE SID " & sWHERE & ";"
                cmd = New MySqlCommand(sSQL, conn)
                conn.Open()
                cmd.ExecuteNonQuery()
                conn.Close()
                'Insert into Deleted_data
                sSQL = "INSERT INTO Deleted_data ( myUser, Area, myTable, myColumn, Record, myDate ) VALUES ( @myUser, @Area, 'SampleTab,ValueTab', 'Tilt data', @Record, @myDate );"
                cmd = New MySqlCommand(sSQL, conn)
                cmd.Parameters.AddWithValue("@myUser", UserName)
                cmd.Parameters.AddWithValue("@Area", cbArea.SelectedItem)
                cmd.Parameters.AddWithValue("@Record", cbObj2Del.SelectedItem & ", " & cbDate2Del.SelectedItem)
                cmd.Parameters.AddWithValue("@myDate", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                conn.Open()
                cmd.ExecuteNonQuery()
                conn.Close()
            End If
            ' Rereads dates for the same object so the deleted date drops out of cbDate2Del; this
            ' also clears dgvData2Del.
            ReadDates2Del(cbArea.SelectedItem, cbMonit.SelectedItem, cbObj2Del.SelectedItem)
        End If
    End Sub

    ''' <summary>
    ''' Deletes the objects shown in dgvObject after confirmation by passing their ids to DeleteObj.
    ''' Each failed precondition shows a message, resets the status label and exits.
    ''' </summary>
    Private Sub tsmiDelete_Click(sender As Object, e As EventArgs) Handles tsmiDelete.Click
        myStatusLabel.Text = LocRM.GetString("sMsg16_fAdd_Object")
        Me.Refresh()
        If IsNothing(cbArea.SelectedItem) Then
            MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fTiltEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.Refresh()
            Exit Sub
        End If
        If IsNothing(cbMonit.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg5_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fTiltEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Exit Sub
        End If
        If IsNothing(cbObject.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg36_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fTiltEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.Refresh()
            Exit Sub
        End If

        'More columns are selected (only the first is OID)
        If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) > 2 AndAlso dgvObject.Columns.GetColumnCount(DataGridViewElementStates.Selected) = 0 Then
            MsgBox(LocRM.GetString("sMsg35_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fTiltEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.Refresh()
            Exit Sub
        End If
        Dim OID2Del As New List(Of Integer)
        ' With two columns the single id sits in cell 1 of row 0.
        If dgvObject.Columns.GetColumnCount(DataGridViewElementStates.None) = 2 Then
            'Delete one point per time
            OID2Del.Add(dgvObject.Rows(0).Cells(1).Value)
        Else
            For Each c As DataGridViewColumn In dgvObject.SelectedColumns
                ' Only selected columns whose row-0 value is numeric are taken, so a selected
                ' column with non-numeric content is skipped. If none is numeric, the list is
                ' empty and the prompt shows no ids.
                If IsNumeric(dgvObject.Rows(0).Cells(c.Index).Value) Then OID2Del.Add(dgvObject.Rows(0).Cells(c.Index).Value)
            Next
        End If
        ' For example, ids 7 and 9 become "7, 9" in the prompt. DeleteObj runs only on Yes.
        Dim sOIDs As String = String.Join(Of Integer)(", ", OID2Del.ToArray)
        If MsgBox(LocRM.GetString("sMsg39_fAdd_Object") & ": " & sOIDs & "." & vbCrLf & LocRM.GetString("GoOn"), MsgBoxStyle.YesNoCancel, LocRM.GetString("sLbl1_fTiltEdit")) = MsgBoxResult.Yes Then DeleteObj(OID2Del)
    End Sub

    ''' <summary>
    ''' Fills cbArea with the user's areas and keeps the full result in dtAreaEPSG, which holds each
    ''' area's projection codes and descriptions from the epsg and esri tables along with its Lang.
    ''' Items are appended without clearing cbArea first.
    ''' </summary>
    Private Sub ReadArea()
        If Not IsNothing(cbArea.SelectedItem) OrElse cbArea.SelectedItem = "" Then
            ' The LEFT JOINs keep areas whose Proj matches neither table, with null codes and
            ' descriptions. GROUP BY collapses duplicate rows coming from the per-user view.
            Dim sSQL As String = "SELECT Area, epsg.EPSG AS epsgE, epsg.Descript AS epsgD, esri.EPSG AS esriE, esri.Descript AS esriD, Lang 
                FROM `vUser_areas_" & UserName & "` LEFT JOIN epsg ON `vUser_areas_" & UserName & "`.Proj = epsg.EPSG LEFT JOIN esri ON `vUser_areas_" & UserName & "`.Proj = esri.EPSG 
                GROUP BY Area, epsgE, epsgD, esriE, esriD, Lang;"
            Dim da As MySqlDataAdapter = New MySqlDataAdapter(sSQL, conn)
            dtAreaEPSG = New DataTable
            dtAreaEPSG.Clear()
            da.Fill(dtAreaEPSG)
            For i = 0 To dtAreaEPSG.Rows.Count - 1
                cbArea.Items.Add(dtAreaEPSG.Rows(i)("Area").ToString)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Lists the area's monitoring types that are assigned to this form.
    ''' </summary>
    Private Sub ReadTypMonit(sArea As String)
        Dim sSQL As String
        Dim dt As New DataTable
        sSQL = "Select myType FROM vTypMon_" & UserName & " WHERE Area = @Area AND FormWrite = 'fTiltEdit';"
        dt = New DataTable
        Dim da As MySqlDataAdapter = New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        da.Fill(dt)
        cbMonit.SelectedItem = Nothing
        cbMonit.Items.Clear()
        ' With no rows the list stays empty and the status turns red. Any rows reset the status to
        ' black.
        If dt.Rows.Count = 0 Then
            myStatusLabel.Text = LocRM.GetString("sMsg2_fTiltEdit")
            myStatusLabel.ForeColor = Color.Red
        Else
            For i = 0 To dt.Rows.Count - 1
                cbMonit.Items.Add(dt.Rows(i)("myType"))
            Next
            myStatusLabel.Text = LocRM.GetString("Ready")
            myStatusLabel.ForeColor = Color.Black
        End If
        ' A single type is selected automatically and the combo is locked, so the user cannot
        ' change it. Zero or several types leave the combo enabled.
        If dt.Rows.Count = 1 Then
            cbMonit.SelectedItem = cbMonit.Items(0)
            cbMonit.Enabled = False
        Else
            cbMonit.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Refills cbAuthor with the area's authors and clears any previous selection. With no rows the
    ''' list stays empty.
    ''' </summary>
    Private Sub ReadAuthor()
        If Not IsNothing(cbArea.SelectedItem) OrElse Not cbArea.SelectedItem = "" Then
            Dim sArea As String = cbArea.SelectedItem.ToString
            Dim sSQL As String = "Select Author FROM Authors WHERE Area = @Area;"
            Dim da As MySqlDataAdapter = New MySqlDataAdapter(sSQL, conn)
            da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
            Dim dt As New DataTable
            dt.Clear()
            da.Fill(dt)
            cbAuthor.Items.Clear()
            cbAuthor.SelectedItem = Nothing
            If dt.Rows.Count > 0 Then
                For i = 0 To dt.Rows.Count - 1
                    cbAuthor.Items.Add(dt.Rows(i)("Author"))
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' One query feeds cbObject, cbObj2Del and cbObjectDatalog with the area's objects of the given
    ''' type, in OrderObjects.Ord order. The INNER JOIN drops objects that have no OrderObjects row.
    ''' </summary>
    Private Sub ReadObject(sArea As String, sType As String)
        Dim sSQL As String = "SELECT Objects_pnts.Short_name, Objects_pnts.Area, Lat_dec, Lon_dec, Description 
                FROM Objects_pnts INNER JOIN OrderObjects ON Objects_pnts.OID = OrderObjects.OID WHERE Objects_pnts.Area = @Area AND Objects_pnts.Type = @Type ORDER BY Ord;"
        Dim da As MySqlDataAdapter = New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        da.SelectCommand.Parameters.AddWithValue("@Type", sType)
        Dim dt As New DataTable
        dt.Clear()
        da.Fill(dt)

        cbObject.SelectedItem = Nothing
        cbObject.Items.Clear()
        If dt.Rows.Count > 0 Then
            For n = 0 To dt.Rows.Count - 1
                cbObject.Items.Add(dt.Rows(n)("Short_name").ToString)
            Next
        End If

        ' Unbinding the grids keeps them from showing data from the previous selection.
        dgvObject.DataSource = Nothing

        cbObj2Del.SelectedItem = Nothing
        cbObj2Del.Items.Clear()
        ' DataSource is cleared before Items because WinForms does not allow direct changes to
        ' Items while a data source is bound.
        cbObjectDatalog.DataSource = Nothing
        cbObjectDatalog.Items.Clear()
        If dt.Rows.Count > 0 Then
            For n = 0 To dt.Rows.Count - 1
                cbObj2Del.Items.Add(dt.Rows(n)("Short_name").ToString)
                cbObjectDatalog.Items.Add(dt.Rows(n)("Short_name").ToString)
            Next
        End If

        dgvData2Del.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' Lists each distinct measurement time of an object, oldest first, as yyyy-MM-dd HH:mm:ss
    ''' text. btDeleteData parses this text back to match myDate, so both methods must keep the same
    ''' format.
    ''' </summary>
    Private Sub ReadDates2Del(sArea As String, sType As String, sObject As String)
        Dim sSQL As String = "SELECT DATE_FORMAT(myDate,'%Y-%m-%d %H:%i:%s') AS myDate_str, myDate FROM vSampleValue_" & UserName & " WHERE Area = @Area AND myType = @myType AND Object = @Object GROUP BY myDate_str, myDate ORDER BY myDate ASC;"
        Dim da As MySqlDataAdapter = New MySqlDataAdapter(sSQL, conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        da.SelectCommand.Parameters.AddWithValue("@myType", sType)
        da.SelectCommand.Parameters.AddWithValue("@Object", sObject)
        Dim dt As New DataTable
        dt.Clear()
        da.Fill(dt)

        cbDate2Del.SelectedItem = Nothing
        cbDate2Del.DataSource = Nothing
        cbDate2Del.Items.Clear()
        If dt.Rows.Count > 0 Then
            For n = 0 To dt.Rows.Count - 1
                cbDate2Del.Items.Add(dt.Rows(n)("myDate_str").ToString)
            Next n
        End If

        dgvData2Del.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' Loads the four parameters this form needs from the table for the current LangName into
    ''' dtParameters. Fewer than four rows means at least one of the four names is absent, so the
    ''' form warns and closes.
    ''' </summary>
    Private Sub ReadParameters()
        Dim sSQL As String = "SELECT Param_orig, Param_name, Uni_name, Unit_soil, Negative FROM Parameter_" & LangName & " WHERE Uni_name In('tilt_change_13', 'subsidence_irregular_13', 'tilt_change_24', 'subsidence_irregular_24');"

        Dim da As MySqlDataAdapter = New MySqlDataAdapter(sSQL, conn)
        dtParameters = New DataTable
        dtParameters.Clear()
        da.Fill(dtParameters)
        If dtParameters.Rows.Count < 4 Then
            MsgBox(LocRM.GetString("sMsg3_fTiltEdit") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fTiltEdit"))
            ' Close does not stop the caller, which continues after this method returns.
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Shows the value types in the area's language. The language is read from dtAreaEPSG, so
    ''' ReadArea must have run first.
    ''' </summary>
    Private Sub ReadValueTypes()
        If Not IsNothing(cbArea.SelectedItem) OrElse Not cbArea.SelectedItem = "" Then
            ' Single quotes in the area name are doubled for the DataTable.Select filter, so Bay's
            ' becomes 'Bay''s'. An area missing from dtAreaEPSG leaves arrProj empty, and
            ' arrProj(0) then throws.
            Dim arrProj() = dtAreaEPSG.Select("Area = '" & cbArea.SelectedItem.ToString.Replace("'", "''") & "'")
            Dim sLangName As String = arrProj(0)("Lang")

            Dim sSQL As String = "SELECT ValueType, Description FROM ValueType WHERE LangName = @LangName ORDER BY ValueType ASC;"
            Dim da As MySqlDataAdapter = New MySqlDataAdapter(sSQL, conn)
            da.SelectCommand.Parameters.AddWithValue("@LangName", sLangName)
            dtValueType = New DataTable
            dtValueType.Clear()
            da.Fill(dtValueType)
            ' Binding creates the columns in query order, so column 0 is ValueType (bold, centred)
            ' and column 1 is Description (italic).
            dgvValueTypes.DataSource = dtValueType
            dgvValueTypes.Columns(0).HeaderText = LocRM.GetString("ValueType")
            dgvValueTypes.Columns(0).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold)
            dgvValueTypes.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvValueTypes.Columns(1).HeaderText = LocRM.GetString("Description")
            dgvValueTypes.Columns(1).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Italic)
        End If
    End Sub

    ''' <summary>
    ''' Checks the object entry fields in order and returns False at the first failure after showing
    ''' a message. It returns True only when every check passes. The status label is set at the
    ''' start and is not reset on failure.
    ''' </summary>
    Private Function CheckInput() As Boolean
        myStatusLabel.Text = LocRM.GetString("sMsg16_fAdd_Object")
        Me.Refresh()
        If IsNothing(cbArea.SelectedItem) Then
            MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fTiltEdit"))
            Return False
        End If
        If IsNothing(cbMonit.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg5_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fTiltEdit"))
            Return False
        End If
        If tbName.Text = "" Or tbX.Text = "" Or tbY.Text = "" Then
            MsgBox(LocRM.GetString("sMsg1_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fTiltEdit"))
            Return False
        End If
        ' A name containing any of these punctuation or symbol characters is rejected, and the
        ' text is selected so it can be corrected.
        Dim arr() As Char = {"+", "?", ":", "*", "/", "\", "|", "¨", "@", "#", "$", "%", "^", "&", "(", ")", "!", "¤", "=", "{", "}", "[", "]", "°", "ˇ", "´", "'", ";", ".", "<", ">", ","}
        For Each c As Char In arr
            If tbName.Text.Contains(c) Then
                MsgBox(LocRM.GetString("sMsg6_fAdd_Object"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fTiltEdit"))
                tbName.Focus()
                tbName.SelectAll()
                Return False
            End If
        Next
        ' The name is upper-cased before the lookup in sKeyWords, so a lower-case entry there
        ' would never match.
        If sKeyWords.Contains(tbName.Text.ToUpper) Then
            MsgBox(LocRM.GetString("sMsg4_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fTiltEdit"))
            Return False
        End If
        ' Both coordinates must be numeric; a value such as "12,5" passes or fails depending on
        ' the current culture's separators.
        If Not IsNumeric(tbX.Text) Or Not IsNumeric(tbY.Text) Then
            MsgBox(LocRM.GetString("sMsg2_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fTiltEdit"))
            Return False
        End If
        ' The reference level and its date go together. A value in either box requires a numeric
        ' level and a valid date, so a level with an empty date fails IsDate, and a date with an
        ' empty level fails IsNumeric.
        If Not tbRL.Text = "" Then
            If Not IsNumeric(tbRL.Text) Then
                MsgBox(LocRM.GetString("sMsg2_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fTiltEdit"))
                Return False
            End If
            If Not IsDate(tbDatRL.Text) Then
                MsgBox(LocRM.GetString("sMsg8_fBHinfo") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fTiltEdit"))
                Return False
            End If
        End If
        If Not tbDatRL.Text = "" Then
            If Not IsNumeric(tbRL.Text) Then
                MsgBox(LocRM.GetString("sMsg2_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fTiltEdit"))
                Return False
            End If
            If Not IsDate(tbDatRL.Text) Then
                MsgBox(LocRM.GetString("sMsg8_fBHinfo") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fTiltEdit"))
                Return False
            End If
        End If
        ' Depth, stationing and both limit values are optional, but each must be numeric when
        ' filled. The two limits share one message.
        If Not tbDepth.Text = "" Then
            If Not IsNumeric(tbDepth.Text) Then
                MsgBox(LocRM.GetString("sMsg24_fInklinoEdit") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fTiltEdit"))
                Return False
            End If
        End If
        If Not tbStationing.Text = "" Then
            If Not IsNumeric(tbStationing.Text) Then
                MsgBox(LocRM.GetString("sMsg25_fInklinoEdit") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fTiltEdit"))
                Return False
            End If
        End If
        If Not tbLimitValueTilt.Text = "" Then
            If Not IsNumeric(tbLimitValueTilt.Text) Then
                MsgBox(LocRM.GetString("sMsg1_fTiltEdit") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fTiltEdit"))
                Return False
            End If
        End If
        If Not tbLimitValueSubs.Text = "" Then
            If Not IsNumeric(tbLimitValueSubs.Text) Then
                MsgBox(LocRM.GetString("sMsg1_fTiltEdit") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fTiltEdit"))
                Return False
            End If
        End If
        Return True
    End Function

End Class
