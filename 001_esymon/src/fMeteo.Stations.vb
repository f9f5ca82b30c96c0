Imports System.ComponentModel
Imports System.Globalization
Imports System.IO
Imports MySql.Data.MySqlClient

Partial Public Class fMeteo
    Inherits System.Windows.Forms.Form

#Region "READ TABLES"
    ''' <summary>
    ''' Condition for the station list: area and monitoring type (empty when none is chosen) and,
    ''' when tbPointName holds text, a name containing it. ReadObjects binds the values.
    ''' </summary>
    Private Function SestavWhere() As String
        Dim sWhere As String = "WHERE Area = @Area AND Type = @Type"
        If tbPointName.Text <> "" Then sWhere &= " AND Short_name LIKE @Name"
        Return sWhere
    End Function

    ''' <summary>
    ''' Stations matching sWhere (see SestavWhere). OID and ObjectID come first, as UlozDataIntoDB reads
    ''' them from ListView1.
    ''' </summary>
    Private Function ReadObjects(ByVal sWhere As String) As DataTable
        Dim dt As New DataTable
        Dim da As New MySqlDataAdapter("SELECT OID, Short_name AS ObjectID, Lon_dec AS X, Lat_dec AS Y, OrigID, Description FROM Objects_pnts " & sWhere & " ORDER BY Short_name;", conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", Convert.ToString(cbArea.SelectedItem))
        da.SelectCommand.Parameters.AddWithValue("@Type", Convert.ToString(cbMonit.SelectedItem))
        da.SelectCommand.Parameters.AddWithValue("@Name", "%" & tbPointName.Text & "%")
        Try
            da.Fill(dt)
        Catch ex As Exception
            ShowError(ex, "ReadObjects")
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' One ListView1 row per station (columns as in dtIn); the station names also fill cbObject2Delete.
    ''' </summary>
    Private Sub FillListview(ByVal dtIn As DataTable)
        ListView1.Clear()
        ListView1.View = View.Details
        For Each dc As DataColumn In dtIn.Columns
            ListView1.Columns.Add(dc.ColumnName, -2, HorizontalAlignment.Left)
        Next
        cbObject2Delete.Items.Clear()
        For Each dr As DataRow In dtIn.Rows
            ListView1.Items.Add(New ListViewItem((From o In dr.ItemArray Select s = o.ToString).ToArray))
            cbObject2Delete.Items.Add(dr("ObjectID").ToString)
        Next
        ListView1.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
    End Sub

    ''' <summary>
    ''' Name of the station added last (highest OID) among those SestavWhere selects, or "n/a".
    ''' </summary>
    Private Function LastRecord() As String
        Dim sLast As String = "n/a", iMax As Integer = -1
        For Each dr As DataRow In ReadObjects(SestavWhere).Rows
            If CInt(dr("OID")) > iMax Then iMax = CInt(dr("OID")) : sLast = dr("ObjectID").ToString
        Next
        Return sLast
    End Function

    ''' <summary>
    ''' Shows dtImportTable in dgvImportData: row 0 holds a combo per column (not imported, date and
    ''' time, or a parameter of Parameter_LangName in Ord order), row 1 the column names (heading row)
    ''' and the table rows follow from row 2; row headers show the row numbers nudRow counts in. A combo
    ''' is preset to date and time when the heading or the first table row mentions a date, to a
    ''' parameter of exactly that name, else to not imported.
    ''' </summary>
    Private Sub FillDgvImport()
        If dtImportTable.Columns.Count = 0 Then Exit Sub
        bUploadingFlag = True
        Dim da As New MySqlDataAdapter("SELECT Parameter_" & LangName & ".Param_name FROM Parameter_" & LangName & " INNER JOIN OrderParam_" & LangName &
                                       " ON Parameter_" & LangName & ".PID = OrderParam_" & LangName & ".PID ORDER BY Ord;", conn)
        dtParameters = New DataTable
        da.Fill(dtParameters)
        Dim lItems As New List(Of String) From {LocRM.GetString("sLbl13_fASCIIDataImportOption"), LocRM.GetString("myDateTime")}
        For Each dr As DataRow In dtParameters.Rows
            lItems.Add(dr("Param_name").ToString)
        Next

        dgvImportData.DataSource = Nothing
        dgvImportData.Rows.Clear()
        dgvImportData.Columns.Clear()
        dgvImportData.EditMode = DataGridViewEditMode.EditOnEnter
        For iCol As Integer = 0 To dtImportTable.Columns.Count - 1
            dgvImportData.Columns.Add("Col" & iCol + 1, "")
            dgvImportData.Columns(iCol).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        dgvImportData.Rows.Add(1)
        dgvImportData.Rows.Add((From c As DataColumn In dtImportTable.Columns Select CObj(c.ColumnName)).ToArray)
        For Each dr As DataRow In dtImportTable.Rows
            dgvImportData.Rows.Add(dr.ItemArray)
        Next
        For iCol As Integer = 0 To dtImportTable.Columns.Count - 1
            Dim cb As New DataGridViewComboBoxCell
            cb.Items.AddRange(lItems.ToArray)
            dgvImportData.Rows(0).Cells(iCol) = cb
            cb.Value = lItems(0)
            For Each sText As String In {Convert.ToString(dgvImportData.Rows(1).Cells(iCol).Value).Trim, Convert.ToString(dgvImportData.Rows(2).Cells(iCol).Value).Trim}
                If sText.ToLower.Contains("date") Then cb.Value = lItems(1) : Exit For
                If lItems.IndexOf(sText) > 1 Then cb.Value = sText : Exit For
            Next
        Next
        For iRow As Integer = 1 To dgvImportData.Rows.Count - 1
            dgvImportData.Rows(iRow).HeaderCell.Value = iRow.ToString
        Next
        dgvImportData.Rows(0).HeaderCell.Value = LocRM.GetString("Parameter")
        dgvImportData.RowHeadersWidth = 80
        bUploadingFlag = False
    End Sub
#End Region

    Private Sub ShowError(ByVal ex As Exception, ByVal sSub As String)
        Dim oVersion As New VersionHelper
        Using f As New fErrorMessage(ex.Message, ex.ToString, "Class: fMeteo; Sub: " & sSub & ", Area: " & Convert.ToString(cbArea.SelectedItem) &
                                     ", User: " & UserName & getMacAddressHostName() & ", Version: " & oVersion.GetCurrentVersion())
            f.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' The chosen station becomes the import target (Label11); its OID goes to dgvSensors.Tag (the
    ''' ZL6 conversion reads it) and its sensor layout (Objects_data: level in Parameter, depth in
    ''' ValPar) to dgvSensors.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        Dim iOID As Integer = CInt(ListView1.SelectedItems(0).SubItems(0).Text)
        Label11.Text = LocRM.GetString("sMsg16_fConvergence") & ": '" & ListView1.SelectedItems(0).SubItems(1).Text & "', " & LocRM.GetString("Area") & ": '" & Convert.ToString(cbArea.SelectedItem) & "'"
        Try
            Dim da As New MySqlDataAdapter("SELECT Parameter, ValPar FROM Objects_data WHERE OID = @OID ORDER BY Parameter;", conn)
            da.SelectCommand.Parameters.AddWithValue("@OID", iOID)
            Dim dtSensors As New DataTable
            da.Fill(dtSensors)
            dgvSensors.DataSource = dtSensors
            dgvSensors.Tag = iOID
            dgvSensors.Columns("Parameter").HeaderText = LocRM.GetString("Level")
            dgvSensors.Columns("ValPar").HeaderText = LocRM.GetString("Depth") & " (cm)"
        Catch ex As Exception
            ShowError(ex, "ListView1_SelectedIndexChanged")
        End Try
    End Sub

    Private Sub tbPointIDAdd_TextChanged(sender As Object, e As EventArgs) Handles tbPointIDAdd.TextChanged
        Label11.Text = LocRM.GetString("sMsg16_fConvergence") & ": '" & tbPointIDAdd.Text & "', " & LocRM.GetString("Area") & ": '" & Convert.ToString(cbArea.SelectedItem) & "'"
    End Sub

    ''' <summary>
    ''' A combo cell holding a value that is not among its items is set to the first item.
    ''' </summary>
    Private Sub dgvImportData_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgvImportData.DataError
        Dim cb As DataGridViewComboBoxCell = TryCast(dgvImportData.Rows(e.RowIndex).Cells(e.ColumnIndex), DataGridViewComboBoxCell)
        If cb IsNot Nothing Then cb.Value = cb.Items(0)
    End Sub

#Region "CHECK AND IMPORT"
    ''' <summary>
    ''' A station must be chosen in ListView1 and data shown in dgvImportData.
    ''' </summary>
    Private Function KontrolaVyberu() As Boolean
        Dim sMsg As String = If(ListView1.SelectedItems.Count = 0, "sMsg8_fMeteo", If(dgvImportData.Rows.Count < 3, "sMsg17_fConvergence", Nothing))
        If sMsg Is Nothing Then Return True
        MsgBox(LocRM.GetString(sMsg), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fMeteo"))
        Return False
    End Function

    ''' <summary>
    ''' From row nudRow on, marks the values already stored for the chosen station at the same time and
    ''' parameter light yellow, and the cells of rows whose date and time is not valid yellow, so that
    ''' UlozDataIntoDB leaves them out. Nothing (after a message) when no column is set to date and
    ''' time, False when a date is not valid.
    ''' </summary>
    Private Function KontrolaDatumuVsDB() As Boolean?
        Dim lMeaning As New List(Of String)
        For Each oCell As DataGridViewCell In dgvImportData.Rows(0).Cells
            lMeaning.Add(Convert.ToString(oCell.Value))
        Next
        Dim iDate As Integer = lMeaning.IndexOf(LocRM.GetString("myDateTime"))
        If iDate < 0 Then
            MsgBox(LocRM.GetString("myDateTime") & ": " & LocRM.GetString("sMsg35_fAdd_Object"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fMeteo"))
            Return Nothing
        End If
        Dim da As New MySqlDataAdapter("SELECT myDate, Parameter FROM `vSampleValue_" & UserName.Replace("`", "``") & "` WHERE OID = @OID AND myType = @myType;", conn)
        da.SelectCommand.Parameters.AddWithValue("@OID", CInt(ListView1.SelectedItems(0).SubItems(0).Text))
        da.SelectCommand.Parameters.AddWithValue("@myType", Convert.ToString(cbMonit.SelectedItem))
        Dim dtStored As New DataTable
        da.Fill(dtStored)
        Dim bOK As Boolean = True
        For iR As Integer = CInt(nudRow.Value) To dgvImportData.Rows.Count - 2
            Dim oRow As DataGridViewRow = dgvImportData.Rows(iR)
            Dim bDate As Boolean = IsDate(oRow.Cells(iDate).Value)
            If Not bDate Then
                oRow.Cells(iDate).Style.BackColor = Color.Yellow
                oRow.Cells(iDate).ToolTipText = LocRM.GetString("sMsg8_fBHinfo")
                bOK = False
            End If
            For iCol As Integer = 0 To lMeaning.Count - 1
                If iCol = iDate OrElse lMeaning(iCol) = "" OrElse lMeaning(iCol) = LocRM.GetString("sLbl13_fASCIIDataImportOption") Then Continue For
                If Not bDate Then
                    oRow.Cells(iCol).Style.BackColor = Color.Yellow
                ElseIf dtStored.Select("myDate = #" & CDate(oRow.Cells(iDate).Value).ToString("MM/dd/yyyy HH:mm:ss", CultureInfo.InvariantCulture) &
                                       "# AND Parameter = '" & lMeaning(iCol).Replace("'", "''") & "'").Length > 0 Then
                    oRow.Cells(iCol).Style.BackColor = Color.LightYellow
                End If
            Next
        Next
        Return bOK
    End Function

    Private Sub btKontrola_Click(sender As Object, e As EventArgs) Handles btKontrola.Click
        If Not KontrolaVyberu() Then Exit Sub
        myStatusLabel.Text = LocRM.GetString("sMsg38_fConvergence")
        StatusStrip1.Refresh()
        VycistitDGV(dgvImportData, CInt(nudRow.Value))
        Dim bDatum As Boolean? = KontrolaDatumuVsDB()
        If bDatum Is Nothing Then Exit Sub
        Dim bHodnoty As Boolean = KontrolaHodnot("kontrola")
        myStatusLabel.Text = LocRM.GetString(If(bDatum.Value AndAlso bHodnoty, "sMsg44_fConvergence", "sMsg39_fConvergence"))
    End Sub

    ''' <summary>
    ''' Checks the grid as btKontrola_Click does and, after the user agreed to leave out invalid rows
    ''' and values, saves the new (white) values for the chosen station.
    ''' </summary>
    Private Sub btAddData_Click(sender As Object, e As EventArgs) Handles btAddData.Click
        If Not KontrolaVyberu() Then Exit Sub
        If cbAuthor.SelectedItem Is Nothing Then
            MsgBox(LocRM.GetString("sMsg7_fMeteo"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fMeteo"))
            Exit Sub
        End If
        myStatusLabel.Text = LocRM.GetString("sMsg38_fConvergence")
        StatusStrip1.Refresh()
        VycistitDGV(dgvImportData, CInt(nudRow.Value))
        Dim bDatum As Boolean? = KontrolaDatumuVsDB()
        If bDatum Is Nothing OrElse (Not bDatum.Value AndAlso MsgBox(LocRM.GetString("sMsg26_fConvergence"), MsgBoxStyle.YesNo, LocRM.GetString("sLbl1_fMeteo")) <> MsgBoxResult.Yes) OrElse
            Not KontrolaHodnot("import") Then
            myStatusLabel.Text = LocRM.GetString("sMsg39_fConvergence")
            Exit Sub
        End If
        myStatusLabel.Text = LocRM.GetString("sMsg40_fConvergence")
        StatusStrip1.Refresh()
        If UlozDataIntoDB() Then sAreasEdited.Add(New List(Of String) From {cbArea.SelectedItem.ToString, cbMonit.SelectedItem.ToString})
    End Sub

    ''' <summary>
    ''' Runs the script UlozDataIntoDB wrote (statements ending with "$$" at the line end) statement by
    ''' statement on one connection; on an error the transaction is rolled back and the error goes to
    ''' RunWorkerCompleted.
    ''' </summary>
    Private Sub bWorker_DoWork(sender As Object, e As DoWorkEventArgs) Handles bWorker.DoWork
        Dim sScript As String = File.ReadAllText(sAppLocalTemp + "\SampleValueTab.sql")
        conn.Open()
        Try
            For Each sStatement As String In sScript.Split(New String() {"$$" & vbCrLf, "$$" & vbLf}, StringSplitOptions.RemoveEmptyEntries)
                If sStatement.Trim <> "" Then Call New MySqlCommand(sStatement, conn).ExecuteNonQuery()
            Next
        Catch
            Call New MySqlCommand("ROLLBACK;", conn).ExecuteNonQuery()
            Throw
        Finally
            conn.Close()
        End Try
    End Sub

    Private Sub bWorker_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bWorker.RunWorkerCompleted
        ProgressBar1.Value = ProgressBar1.Minimum
        If e.Error IsNot Nothing Then ShowError(e.Error, "bWorker_DoWork")
    End Sub
#End Region

#Region "STATIONS AND SENSORS"
    ''' <summary>
    ''' Replaces the sensor layout of the station in dgvSensors.Tag by the rows of dgvSensors that have a
    ''' level.
    ''' </summary>
    Private Sub btSaveSensors_Click(sender As Object, e As EventArgs) Handles btSaveSensors.Click
        If dgvSensors.Tag Is Nothing OrElse ListView1.SelectedItems.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg8_fMeteo"), MsgBoxStyle.Information, LocRM.GetString("sLbl1_fMeteo"))
            Exit Sub
        End If
        dgvSensors.EndEdit()
        Dim dtSensors As DataTable = CType(dgvSensors.DataSource, DataTable)
        Dim sName As String = ListView1.SelectedItems(0).SubItems(1).Text
        If RunInTransaction(Sub(tr)
                                Dim cmd As New MySqlCommand("DELETE FROM Objects_data WHERE OID = @OID;", conn, tr)
                                cmd.Parameters.AddWithValue("@OID", dgvSensors.Tag)
                                cmd.ExecuteNonQuery()
                                For Each dr As DataRow In dtSensors.Select("Parameter IS NOT NULL AND Parameter <> ''")
                                    InsertSensor(tr, CInt(dgvSensors.Tag), sName, dr("Parameter"), dr("ValPar"))
                                Next
                            End Sub, "Class: fMeteo; Sub: btSaveSensors_Click, Area: " & Convert.ToString(cbArea.SelectedItem)) Then
            myStatusLabel.Text = LocRM.GetString("sMsg2_fMeteo")
        End If
    End Sub

    Private Sub InsertSensor(ByVal tr As MySqlTransaction, ByVal iOID As Long, ByVal sName As String, ByVal oLevel As Object, ByVal oDepth As Object)
        Dim cmd As New MySqlCommand("INSERT INTO Objects_data (OID, Short_name, Area, Parameter, ValPar) VALUES (@OID, @Short_name, @Area, @Parameter, @ValPar);", conn, tr)
        cmd.Parameters.AddWithValue("@OID", iOID)
        cmd.Parameters.AddWithValue("@Short_name", sName)
        cmd.Parameters.AddWithValue("@Area", cbArea.SelectedItem.ToString)
        cmd.Parameters.AddWithValue("@Parameter", oLevel)
        cmd.Parameters.AddWithValue("@ValPar", If(oDepth, DBNull.Value))
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Creates the station of tpAddObject in one transaction: Objects_pnts (the ZENTRA serial number
    ''' as OrigID), its OrderObjects row after the highest Ord and its sensors (dgvSensors_new) in
    ''' Objects_data.
    ''' </summary>
    Private Sub btAddObject_Click(sender As Object, e As EventArgs) Handles btAddObject.Click
        If Not KontrolaNovehoObjektu() Then Exit Sub
        Dim sArea As String = cbArea.SelectedItem.ToString, sType As String = cbMonit.SelectedItem.ToString, sName As String = tbName.Text
        Dim da As New MySqlDataAdapter("SELECT OID FROM Objects_pnts WHERE Area = @Area AND Short_name = @Short_name;", conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        da.SelectCommand.Parameters.AddWithValue("@Short_name", sName)
        Dim dt As New DataTable
        da.Fill(dt)
        If dt.Rows.Count > 0 Then
            MsgBox(LocRM.GetString("myObject") & " '" & sName & "' " & LocRM.GetString("sMsg3_fAdd_Object"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fMeteo"))
            myStatusLabel.Text = LocRM.GetString("sMsg95_fGTMGeolDok")
            Exit Sub
        End If
        dgvSensors_new.EndEdit()
        If RunInTransaction(Sub(tr)
                                Dim cmd As New MySqlCommand("INSERT INTO Objects_pnts (OrigID, Short_name, Area, Type, Lat_dec, Lon_dec, Description) VALUES (@OrigID, @Short_name, @Area, @Type, @Lat, @Lon, @Description);", conn, tr)
                                Dim oPars() As Object = {"@OrigID", tbZentraSN.Text, "@Short_name", sName, "@Area", sArea, "@Type", sType, "@Lat", tbY_new.Text.Replace(",", "."),
                                                         "@Lon", tbX_new.Text.Replace(",", "."), "@Description", If(tbDesc.Text = "", CObj(DBNull.Value), tbDesc.Text)}
                                For p As Integer = 0 To oPars.Length - 1 Step 2
                                    cmd.Parameters.AddWithValue(oPars(p), oPars(p + 1))
                                Next
                                cmd.ExecuteNonQuery()
                                Dim lOID As Long = cmd.LastInsertedId
                                Dim iOrd As Integer = CInt(New MySqlCommand("SELECT IFNULL(MAX(Ord), 0) + 1 FROM OrderObjects;", conn, tr).ExecuteScalar())
                                cmd = New MySqlCommand("INSERT INTO OrderObjects (OID, Ord, Short_name, Area) VALUES (@OID, @Ord, @Short_name, @Area);", conn, tr)
                                cmd.Parameters.AddWithValue("@OID", lOID)
                                cmd.Parameters.AddWithValue("@Ord", iOrd)
                                cmd.Parameters.AddWithValue("@Short_name", sName)
                                cmd.Parameters.AddWithValue("@Area", sArea)
                                cmd.ExecuteNonQuery()
                                For Each oRow As DataGridViewRow In dgvSensors_new.Rows
                                    If Not oRow.IsNewRow AndAlso Convert.ToString(oRow.Cells("Parameter").Value) <> "" Then InsertSensor(tr, lOID, sName, oRow.Cells("Parameter").Value, oRow.Cells("ValPar").Value)
                                Next
                            End Sub, "Class: fMeteo; Sub: btAddObject_Click, Area: " & sArea) Then
            sAreasEdited.Add(New List(Of String) From {sArea, sType})
            FillListview(ReadObjects(SestavWhere))
            FillSensorTable_new()
            myStatusLabel.Text = LocRM.GetString("sMsg2_fMeteo")
        End If
    End Sub

    ''' <summary>
    ''' Deletes the station chosen in cbObject2Delete with its data (DeleteObjects asks about samples and
    ''' documents).
    ''' </summary>
    Private Sub btDeleteObject_Click(sender As Object, e As EventArgs) Handles btDeleteObject.Click
        If cbObject2Delete.SelectedItem Is Nothing Then
            MsgBox(LocRM.GetString("sMsg36_fAdd_Object"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fMeteo"))
            Exit Sub
        End If
        Dim sName As String = cbObject2Delete.SelectedItem.ToString
        Dim iOID As Integer = GetObjectOID(cbArea.SelectedItem.ToString, cbMonit.SelectedItem.ToString, sName)
        If iOID < 0 OrElse MsgBox(LocRM.GetString("sLbl12_fAdd_Object") & " '" & sName & "'. " & LocRM.GetString("GoOn"), MsgBoxStyle.YesNo, LocRM.GetString("sLbl1_fMeteo")) <> MsgBoxResult.Yes Then Exit Sub
        myStatusLabel.Text = LocRM.GetString("sMsg16_fAdd_Object")
        StatusStrip1.Refresh()
        sAreasEdited.AddRange(DeleteObjects(New List(Of Integer) From {iOID}, LocRM.GetString("sLbl1_fMeteo")))
        FillListview(ReadObjects(SestavWhere))
        myStatusLabel.Text = LocRM.GetString("sMsg2_fMeteo")
    End Sub
#End Region
End Class
