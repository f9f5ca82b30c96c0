' Drives a form with three tabs for adding, deleting and repairing document links for monitored
' sites. The flow is area, then monitoring type, then site list, with each choice reloading the
' next list from MySQL. The add tab takes the files to upload from a file dialog or a drag-drop.
' Area and target-folder changes call ReadDocuments, and picking a site on the delete tab calls
' ReadDocuments2DelRepair. The handlers share the form's connection `conn`, the site tables
' `dtObjects` and `dtObjectsDel`, and the path list `sFileNamesUploaded`.
Imports MySql.Data.MySqlClient

Partial Public Class fAddDocs
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts False. Callers read it through DocumentsEdited after the form closes.
    ''' </summary>
    Private bDocEdit As Boolean = False
    Private sSFTPstatus As String = "ok"
    ''' <summary>
    ''' Full paths from the most recent file-dialog pick or drop. Each new pick replaces the list
    ''' rather than appending to it.
    ''' </summary>
    Private sFileNamesUploaded As New List(Of String)
    Public ReadOnly Property DocumentsEdited As Boolean
        Get
            Return bDocEdit
        End Get
    End Property
    ''' <summary>
    ''' All three arguments are optional. Their defaults, an empty string or Nothing, make the Load
    ''' handler skip preselection for that level.
    ''' </summary>
    Public Sub New(Optional Area As String = "", Optional Monitoring As String = "", Optional Objects As List(Of String) = Nothing)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        sArea = Area
        sMonitor = Monitoring
        lObjects = Objects
    End Sub
    ''' <summary>
    ''' The order of steps matters. Choosing an area fires cbArea_SelectedIndexChanged, which fills
    ''' cbMonitor, and only after that can the monitoring value be matched. Choosing the monitoring
    ''' value then fills chlbObjects, so the site preselection must come last.
    ''' </summary>
    Private Sub fAddDocs_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Translate form
        Me.Text = LocRM.GetString("sLbl1_fAddDocs")
        ' Each tab has its own copy of the area, monitoring and site labels, so each caption is
        ' set three times.
        Label1.Text = LocRM.GetString("Area") & ":"
        Label5.Text = LocRM.GetString("Area") & ":"
        Label10.Text = LocRM.GetString("Area") & ":"

        Label2.Text = LocRM.GetString("Monitoring") & ":"
        Label6.Text = LocRM.GetString("Monitoring") & ":"
        Label11.Text = LocRM.GetString("Monitoring") & ":"

        Label3.Text = LocRM.GetString("myObjects") & ":"
        Label7.Text = LocRM.GetString("myObjects") & ":"
        Label12.Text = LocRM.GetString("myObjects") & ":"

        Label8.Text = LocRM.GetString("myFile") & ":"
        Label13.Text = LocRM.GetString("myFile") & ":"

        Label14.Text = LocRM.GetString("sLbl9_fAddDocs") & ":"
        chbSelectAll.Text = LocRM.GetString("sLbl2_fAddDocs")

        Label4.Text = LocRM.GetString("Documents") & ":"

        GroupBox1.Text = LocRM.GetString("sLbl3_fAddDocs")

        rbNewFile.Text = LocRM.GetString("sLbl4_fAddDocs")

        rbExistingFile.Text = LocRM.GetString("sLbl5_fAddDocs")

        btOk.Text = LocRM.GetString("myOK")
        btDelLink.Text = LocRM.GetString("sLbl11_fAddDocs")

        btOkDel.Text = LocRM.GetString("Delete")
        btOKRep.Text = LocRM.GetString("myOK")

        btClose.Text = LocRM.GetString("Close")
        btCloseDel.Text = LocRM.GetString("Close")
        btCloseRep.Text = LocRM.GetString("Close")

        Label9.Text = LocRM.GetString("sLbl8_fAddDocs")

        tpAdd.Text = LocRM.GetString("sLbl6_fAddDocs")
        tpDel.Text = LocRM.GetString("sLbl7_fAddDocs")
        tpRepair.Text = LocRM.GetString("sLbl10_fAddDocs")

        myStatus.Text = LocRM.GetString("Ready")
        ' Repaints the status strip at once, so "Ready" shows before the database query below
        ' runs.
        StatusStrip1.Refresh()


        ' Setting this fires rbNewFile_CheckedChanged, which enables the controls for a new
        ' upload.
        rbNewFile.Checked = True

        Dim dDoc As New DataTable
        ' Returns one row per area, because of the GROUP BY. Only areas that also appear in the
        ' user's own vUser_areas_ view are included.
        Dim sSqlSorted As String = "SELECT Objects_pnts.Area FROM Objects_pnts INNER JOIN vUser_areas_" & UserName & " ON Objects_pnts.Area = vUser_areas_" & UserName & ".Area GROUP BY Area;"
        dDoc.Clear()
        Try
            conn.Open()
            Dim daDoc As New MySqlDataAdapter(sSqlSorted, conn)
            daDoc.Fill(dDoc)
            conn.Close()
        Catch ex As Exception
            ' The connection is closed on both the success path and the failure path. On failure
            ' dDoc stays empty, so all three area lists stay empty.
            conn.Close()
            Dim VersionHelper As New VersionHelper
            Dim sInputErrorForMessageBox As String = "Class: fAddDocs; Sub: fAddDocs_Load, Area: " & sArea & ", User: " & UserName & getMacAddressHostName() & ", " & Environment.UserName & ", Version: " & VersionHelper.GetCurrentVersion()
            Using fChyba As New fErrorMessage(ex.Message, ex.ToString, sInputErrorForMessageBox)
                fChyba.ShowDialog()
            End Using
        End Try
        For Each r As DataRow In dDoc.Rows
            cbArea.Items.Add(r("Area"))
            cbAreaDel.Items.Add(r("Area"))
            cbAreaRep.Items.Add(r("Area"))
        Next

        ' The target folder list has two entries, and the "Dokumenty" entry is the default.
        cbTargetFolder.Items.Add(GetActualFTPFolderName("Dokumenty"))
        cbTargetFolder.Items.Add(GetActualFTPFolderName("Konvergence"))
        ' Setting the selection fires cbTargetFolder_SelectedIndexChanged. This happens before any
        ' area is selected, so the folder is already known when the area handler calls
        ' ReadDocuments.
        cbTargetFolder.SelectedItem = GetActualFTPFolderName("Dokumenty")

        ' Only the "Master" role can change the target folder. Every other user stays on the
        ' default entry.
        If UserRole = "Master" Then
            Label9.Enabled = True
            cbTargetFolder.Enabled = True
        Else
            Label9.Enabled = False
            cbTargetFolder.Enabled = False
        End If

        sTargetFolder = cbTargetFolder.SelectedItem

        ' Matching is by exact item equality. If the given area is not in the user's list, nothing
        ' is selected and the later monitoring and site lookups find no items.
        If Not sArea = "" Then
            For i As Integer = 0 To cbArea.Items.Count - 1
                If cbArea.Items(i) = sArea Then
                    cbArea.SelectedItem = cbArea.Items(i)
                End If
            Next

            For i As Integer = 0 To cbAreaDel.Items.Count - 1
                If cbAreaDel.Items(i) = sArea Then
                    cbAreaDel.SelectedItem = cbAreaDel.Items(i)
                End If
            Next

            For i As Integer = 0 To cbAreaRep.Items.Count - 1
                If cbAreaRep.Items(i) = sArea Then
                    cbAreaRep.SelectedItem = cbAreaRep.Items(i)
                End If
            Next
        End If
        If Not sMonitor = "" Then
            For i As Integer = 0 To cbMonitor.Items.Count - 1
                If cbMonitor.Items(i) = sMonitor Then
                    cbMonitor.SelectedItem = cbMonitor.Items(i)
                End If
            Next

            For i As Integer = 0 To cbMonitorDel.Items.Count - 1
                If cbMonitorDel.Items(i) = sMonitor Then
                    cbMonitorDel.SelectedItem = cbMonitorDel.Items(i)
                End If
            Next

            For i As Integer = 0 To cbMonitorRep.Items.Count - 1
                If cbMonitorRep.Items(i) = sMonitor Then
                    cbMonitorRep.SelectedItem = cbMonitorRep.Items(i)
                End If
            Next
        End If

        ' Every given site is checked in the multi-select list, but only the first is selected in
        ' the single-select lists. An empty Objects list preselects nothing, as Nothing does.
        If Not IsNothing(lObjects) AndAlso lObjects.Count > 0 Then
            For Each add As String In lObjects
                For i As Integer = 0 To chlbObjects.Items.Count - 1
                    If chlbObjects.Items(i) = add Then
                        chlbObjects.SetItemChecked(i, True)
                    End If
                Next
            Next
            For i As Integer = 0 To lbObjects.Items.Count - 1
                If lbObjects.Items(i) = lObjects(0) Then
                    lbObjects.SetSelected(i, True)
                End If
            Next
            For i As Integer = 0 To lbObjectsRep.Items.Count - 1
                If lbObjectsRep.Items(i) = lObjects(0) Then
                    lbObjectsRep.SetSelected(i, True)
                End If
            Next
        End If
    End Sub

    Private Sub cbArea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbArea.SelectedIndexChanged
        ' Runs whenever the add-tab area changes, including when the Load handler preselects it.
        If Not IsNothing(cbArea.SelectedItem) Then
            Dim dtMonitoring As New DataTable
            Dim sSqlMonitoring As String = "SELECT myType FROM vTypMon_" & UserName & " WHERE Area=@area;"
            dtMonitoring = New DataTable
            ' No Open call is needed here, because a data adapter opens and closes a closed
            ' connection itself during Fill.
            Dim daMonitoring As New MySqlDataAdapter(sSqlMonitoring, conn)
            daMonitoring.SelectCommand.Parameters.AddWithValue("@area", cbArea.SelectedItem.ToString)
            daMonitoring.Fill(dtMonitoring)
            ' The selection is cleared before the items, so the previous area's monitoring type
            ' does not stay selected.
            cbMonitor.SelectedItem = Nothing
            cbMonitor.Items.Clear()
            For i As Integer = 0 To dtMonitoring.Rows.Count - 1
                cbMonitor.Items.Add(dtMonitoring.Rows(i)("myType"))
            Next
            ' Refreshes the document list for the target folder that is currently selected, since
            ' the area it belongs to has changed.
            ReadDocuments(cbTargetFolder.SelectedItem)
        End If
    End Sub

    Private Sub cbMonitor_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMonitor.SelectedIndexChanged
        If Not IsNothing(cbMonitor.SelectedItem) Then
            ' A fresh table is created first. If the query fails, the site list below is still
            ' cleared and left empty rather than showing the previous type's sites.
            dtObjects = New DataTable
            Try

                ' Only sites with both coordinates set are returned, in OrderObjects.Ord order.
                ' Short_name is aliased as Object, which is the column the list and later lookups
                ' use.
                Dim sSql As String = "Select Objects_pnts.OID, Objects_pnts.Short_name As Object, Objects_pnts.Type, " _
                            & "Objects_pnts.Lat_dec, Objects_pnts.Lon_dec, Objects_pnts.Description, OrderObjects.Ord " _
                            & "FROM Objects_pnts INNER JOIN OrderObjects ON Objects_pnts.OID = OrderObjects.OID " _
                            & "WHERE Objects_pnts.Area = @area AND " _
                            & "Objects_pnts.Type = @type AND " _
                            & "Objects_pnts.Lat_dec is not null AND Objects_pnts.Lon_dec is not null " _
                            & "ORDER BY OrderObjects.Ord ASC;"
                dtObjects.Clear()
                Dim da As New MySqlDataAdapter(sSql, conn)
                da.SelectCommand.Parameters.AddWithValue("@area", cbArea.SelectedItem.ToString)
                da.SelectCommand.Parameters.AddWithValue("@type", cbMonitor.SelectedItem.ToString)
                da.Fill(dtObjects)
            Catch ex As Exception
                Dim VersionHelper As New VersionHelper
                Dim sInputErrorForMessageBox As String = "Class: fAddDocs; Sub: cbMonitor_SelectedIndexChanged, Area: " & cbArea.SelectedItem.ToString & ", User: " & UserName & getMacAddressHostName() & ", " & Environment.UserName & ", Version: " & VersionHelper.GetCurrentVersion()
                Using fChyba As New fErrorMessage(ex.Message, ex.ToString, sInputErrorForMessageBox)
                    fChyba.ShowDialog()
                End Using
            Finally

            End Try
            chlbObjects.SelectedItem = Nothing
            chlbObjects.Items.Clear()

            Dim fontItem As New Font("Microsoft Sans Serif", 11, FontStyle.Regular)
            ' Measuring "1" sets a minimum width. Each wider name then raises it, so the column
            ' fits the longest name. For example, if the widest name measures 120 px, ColumnWidth
            ' becomes 125.
            Dim myLargestSize As Size = TextRenderer.MeasureText("1", fontItem)

            For Each rw As DataRow In dtObjects.Rows
                chlbObjects.Items.Add(rw("Object").ToString)
                If myLargestSize.Width < TextRenderer.MeasureText(rw("Object").ToString, fontItem).Width Then
                    myLargestSize = TextRenderer.MeasureText(rw("Object").ToString, fontItem)
                End If
            Next
            fontItem.Dispose()
            chlbObjects.ColumnWidth = myLargestSize.Width + 5
        End If

    End Sub

    ''' <summary>
    ''' Delete-tab counterpart of cbArea_SelectedIndexChanged. It refills only cbMonitorDel and does
    ''' not reload any documents.
    ''' </summary>
    Private Sub cbAreaDel_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbAreaDel.SelectedIndexChanged
        If Not IsNothing(cbAreaDel.SelectedItem) Then
            Dim dtMonitoring As New DataTable
            Dim sSqlMonitoring As String = "SELECT myType FROM vTypMon_" & UserName & " WHERE Area=@area;"
            dtMonitoring = New DataTable
            Dim daMonitoring As New MySqlDataAdapter(sSqlMonitoring, conn)
            daMonitoring.SelectCommand.Parameters.AddWithValue("@area", cbAreaDel.SelectedItem.ToString)
            daMonitoring.Fill(dtMonitoring)
            cbMonitorDel.SelectedItem = Nothing
            cbMonitorDel.Items.Clear()
            For i As Integer = 0 To dtMonitoring.Rows.Count - 1
                cbMonitorDel.Items.Add(dtMonitoring.Rows(i)("myType"))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Fills lbObjects, the delete-tab site list, from dtObjectsDel. The
    ''' lbObjects_SelectedIndexChanged handler later looks up the selected name in dtObjectsDel to
    ''' get its OID.
    ''' </summary>
    Private Sub cbMonitorDel_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMonitorDel.SelectedIndexChanged
        If Not IsNothing(cbMonitorDel.SelectedItem) Then
            dtObjectsDel = New DataTable
            Try

                Dim sSql As String = "Select Objects_pnts.OID, Objects_pnts.Short_name As Object, Objects_pnts.Type, " _
                            & "Objects_pnts.Lat_dec, Objects_pnts.Lon_dec, Objects_pnts.Description, OrderObjects.Ord " _
                            & "FROM Objects_pnts INNER JOIN OrderObjects ON Objects_pnts.OID = OrderObjects.OID " _
                            & "WHERE Objects_pnts.Area = @area AND " _
                            & "Objects_pnts.Type = @type AND " _
                            & "Objects_pnts.Lat_dec is not null AND Objects_pnts.Lon_dec is not null " _
                            & "ORDER BY OrderObjects.Ord ASC;"
                dtObjectsDel.Clear()
                Dim da As New MySqlDataAdapter(sSql, conn)
                da.SelectCommand.Parameters.AddWithValue("@area", cbAreaDel.SelectedItem.ToString)
                da.SelectCommand.Parameters.AddWithValue("@type", cbMonitorDel.SelectedItem.ToString)
                da.Fill(dtObjectsDel)
            Catch ex As Exception
                Dim VersionHelper As New VersionHelper
                Dim sInputErrorForMessageBox As String = "Class: fAddDocs; Sub: cbMonitorDel_SelectedIndexChanged, Area: " & cbAreaDel.SelectedItem.ToString & ", User: " & UserName & getMacAddressHostName() & ", " & Environment.UserName & ", Version: " & VersionHelper.GetCurrentVersion()
                Using fChyba As New fErrorMessage(ex.Message, ex.ToString, sInputErrorForMessageBox)
                    fChyba.ShowDialog()
                End Using
            Finally

            End Try
            lbObjects.SelectedItem = Nothing
            lbObjects.Items.Clear()

            Dim fontItem As New Font("Microsoft Sans Serif", 11, FontStyle.Regular)
            Dim myLargestSize As Size = TextRenderer.MeasureText("1", fontItem)

            For Each rw As DataRow In dtObjectsDel.Rows
                lbObjects.Items.Add(rw("Object").ToString)
                If myLargestSize.Width < TextRenderer.MeasureText(rw("Object").ToString, fontItem).Width Then
                    myLargestSize = TextRenderer.MeasureText(rw("Object").ToString, fontItem)
                End If
            Next
            fontItem.Dispose()
            ' Unlike the add tab, no 5 px padding is added here, so the column is exactly as wide
            ' as the widest name.
            lbObjects.ColumnWidth = myLargestSize.Width

        End If
    End Sub

    ''' <summary>
    ''' Checks or unchecks every site in the add-tab list to match the checkbox. Sites loaded after
    ''' the checkbox is ticked are not checked automatically.
    ''' </summary>
    Private Sub chbSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles chbSelectAll.CheckedChanged
        If chbSelectAll.Checked Then
            For i As Integer = 0 To chlbObjects.Items.Count - 1
                chlbObjects.SetItemChecked(i, True)
            Next

        Else
            For i As Integer = 0 To chlbObjects.Items.Count - 1
                chlbObjects.SetItemChecked(i, False)
            Next

        End If
    End Sub

    ''' <summary>
    ''' Each radio button handler clears the other button, and that fires the other button's
    ''' handler. Its Else branch then sets the same enabled states, so the two handlers agree on
    ''' which input is active.
    ''' </summary>
    Private Sub rbNewFile_CheckedChanged(sender As Object, e As EventArgs) Handles rbNewFile.CheckedChanged
        If rbNewFile.Checked Then
            Label4.Enabled = True
            tbDoc2upload.Enabled = True
            btOpen.Enabled = True
            lvExisting.Enabled = False
            rbExistingFile.Checked = False
        Else
            Label4.Enabled = False
            tbDoc2upload.Enabled = False
            btOpen.Enabled = False
            lvExisting.Enabled = True
        End If
    End Sub

    Private Sub rbExistingFile_CheckedChanged(sender As Object, e As EventArgs) Handles rbExistingFile.CheckedChanged
        If rbExistingFile.Checked Then
            Label4.Enabled = False
            tbDoc2upload.Enabled = False
            btOpen.Enabled = False
            lvExisting.Enabled = True
            rbNewFile.Checked = False
            ' Label9 is the target-folder caption. Only the label is disabled here, not
            ' cbTargetFolder.
            Label9.Enabled = False
        Else
            Label4.Enabled = True
            tbDoc2upload.Enabled = True
            btOpen.Enabled = True
            lvExisting.Enabled = False
            Label9.Enabled = True
        End If
    End Sub

    Private Sub btOpen_Click(sender As Object, e As EventArgs) Handles btOpen.Click
        OpenFileDialog1.Filter = "All files (*.*)|*.*"

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Dim sOutput As String = ""
            ' Picking files again replaces the earlier list rather than adding to it.
            sFileNamesUploaded = New List(Of String)
            For Each sLine As String In OpenFileDialog1.FileNames
                sOutput = sOutput & sLine & ","
                sFileNamesUploaded.Add(sLine)
            Next
            ' Drops the trailing comma. For example, the paths a and b build "a,b," and the text
            ' box shows "a,b".
            sOutput = Strings.Left(sOutput, Len(sOutput) - 1)
            tbDoc2upload.Text = sOutput
        End If
    End Sub

    Private Sub tbDoc2upload_DragDrop(sender As Object, e As DragEventArgs) Handles tbDoc2upload.DragDrop
        ' The dropped paths replace any earlier selection, in the same way as btOpen_Click.
        Dim strFiles() As String = e.Data.GetData(DataFormats.FileDrop)
        sFileNamesUploaded = New List(Of String)
        Dim sOutput As String = ""
        For Each sLine As String In strFiles
            sOutput = sOutput & sLine & ","
            sFileNamesUploaded.Add(sLine)
        Next
        sOutput = Strings.Left(sOutput, Len(sOutput) - 1)
        tbDoc2upload.Text = sOutput
    End Sub

    Private Sub tbDoc2upload_DragEnter(sender As Object, e As DragEventArgs) Handles tbDoc2upload.DragEnter
        ' Only file drops show the copy cursor. Any other dragged data gets no effect, so it
        ' cannot be dropped.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    Private Sub tbSelect_TextChanged(sender As Object, e As EventArgs) Handles tbSelect.TextChanged
        ' Does nothing until dDocTable has been set. An empty filter text passes "" to
        ' ListDocTable.
        If Not IsNothing(dDocTable) Then
            If tbSelect.Text = "" Then
                ListDocTable(dDocTable, "")
            Else
                ListDocTable(dDocTable, tbSelect.Text)
            End If
        End If
    End Sub

    Private Sub lbObjects_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lbObjects.SelectedIndexChanged
        If Not IsNothing(lbObjects.SelectedItem) Then
            ' Single quotes in the name are doubled for the DataTable filter syntax, so O'Brien
            ' becomes 'O''Brien'. If two sites share a name, the first match's OID is used.
            Dim sel() As DataRow = dtObjectsDel.Select("Object='" & lbObjects.SelectedItem.ToString.Replace("'", "''") & "'")
            Dim OID As Integer = sel(0)("OID")
            ' The wait cursor is shown only while ReadDocuments2DelRepair fills lvDoc2Del, and is
            ' reset afterwards.
            Cursor.Current = Cursors.WaitCursor
            ReadDocuments2DelRepair(OID, lvDoc2Del)
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub cbTargetFolder_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbTargetFolder.SelectedIndexChanged
        ' Keeps sTargetFolder in step with the combo box and reloads the document list from the
        ' newly chosen folder.
        sTargetFolder = cbTargetFolder.SelectedItem
        ReadDocuments(cbTargetFolder.SelectedItem)
    End Sub
End Class
