' Sets up and drives a form for adding point objects to a MySQL database and tracking which area
' and monitoring-type pairs were changed. Loading localizes captions through LocRM and fills the
' area list. Choosing an area reloads monitoring types, CRS text, authors, value types and
' parameters, and choosing a type reloads the objects. Creating an object validates input, inserts
' it inside a transaction, then adds its OrderObjects row and an optional ObjectsRL row. The
' shared connection conn is opened and closed around each step, and every successful creation is
' appended to sAreasEdited.
Imports System.ComponentModel
Imports MySql.Data.MySqlClient
Imports ZedGraph

Partial Public Class fExtenzoEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Exposes sAreasEdited with duplicates removed, so callers see each area and type pair once.
    ''' </summary>
    Public ReadOnly Property AreasEdited() As List(Of List(Of String))
        Get
            ' Pairs are compared by their tab-joined text, keeping the first of each group in its
            ' original order: [A,X],[A,X],[B,Y] becomes [A,X],[B,Y].
            Return sAreasEdited.GroupBy(Function(l) String.Join(vbTab, l)).Select(Function(g) g.First).ToList
        End Get
    End Property

    ''' <summary>
    ''' Applies localized captions to every control, then fills the area list and optionally
    ''' preselects an area.
    ''' </summary>
    Private Sub fExtenzoEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = LocRM.GetString("sLbl1_fExtenzoEdit")
        tpEditBHs.Text = LocRM.GetString("sMsg21_fInklinoEdit") & ":"
        tpData.Text = LocRM.GetString("sLbl2_fExtenzoEdit") & ":"
        Label1.Text = LocRM.GetString("Area") & ":"
        Label2.Text = LocRM.GetString("TypMon") & ":"
        Label3.Text = LocRM.GetString("sLbl26_fGTMGeolDok") & ":"
        Label31.Text = LocRM.GetString("sLbl11_fHGEdit") & ":"
        btViewWarn.Text = LocRM.GetString("sLbl19_fConvergence") '"Edit values"
        chbWarnEditObjs.Text = LocRM.GetString("sLbl20_fConvergence") '"Warn before editing values"

        tpAddSingle.Text = LocRM.GetString("sLbl10_fAdd_Object") 'Vnos posamezne meritve reflektorja
        tpAddBatch.Text = LocRM.GetString("sLbl11_fAdd_Object") 'Vnos serije meritev reflektorjev
        tpDelete.Text = LocRM.GetString("sLbl12_fAdd_Object") '"Delete data"
        tpLimits.Text = LocRM.GetString("LimitValues")

        Label12.Text = LocRM.GetString("sLbl2_fAdd_Object") & ":" 'Ime: 
        Label4.Text = LocRM.GetString("sLbl3_fAdd_Object") & ":" 'X GK (m):
        Label5.Text = LocRM.GetString("sLbl4_fAdd_Object") & ":" 'Y GK (m):
        Label7.Text = LocRM.GetString("sLbl6_fAdd_Object") & " (" & LocRM.GetString("mamsl") & ")  (" & LocRM.GetString("myOptional") & "):"
        Label8.Text = LocRM.GetString("sLbl7_fAdd_Object") & " (" & LocRM.GetString("myOptional") & "):" 'Opis:
        Label10.Text = LocRM.GetString("Depth") & " (" & LocRM.GetString("myOptional") & ")  (m):"
        Label13.Text = LocRM.GetString("Stationing") & " (" & LocRM.GetString("myOptional") & ")  (m):"
        Label6.Text = LocRM.GetString("Description") & " (" & LocRM.GetString("myOptional") & "):"
        btCreate.Text = LocRM.GetString("sMsg15_fInklinoEdit") '"Add"
        btPaste.Text = LocRM.GetString("Paste") '"Paste data from clipboard"
        btClear.Text = LocRM.GetString("sLbl14_fAdd_Object") '"Empty all fields"

        btAddBHs.Text = LocRM.GetString("sMsg16_fInklinoEdit") '"Add all..."

        Label18.Text = LocRM.GetString("sLbl2_fAdd_Object") & ":"
        btDelete.Text = LocRM.GetString("sMsg17_fInklinoEdit") '"Delete"
        tsmiDelete.Text = LocRM.GetString("sMsg17_fInklinoEdit") '"Delete"
        btPasteNewData.Text = LocRM.GetString("Paste") '"Paste data from clipboard"

        btClearNewData.Text = LocRM.GetString("sLbl14_fAdd_Object") '"Empty all fields"

        btCheckNewData.Text = LocRM.GetString("sLbl6_fGTMGeolDok") '"Basic check"
        btSaveNewData.Text = LocRM.GetString("sMsg20_fInklinoEdit") '"Save"
        tpAddNewInclino.Text = LocRM.GetString("sLbl4_fInklinoEdit")
        tpDelInclino.Text = LocRM.GetString("sLbl5_fInklinoEdit")

        Label15.Text = LocRM.GetString("myObject") & ":"
        Label16.Text = LocRM.GetString("myDate") & ":"
        btDeleteData.Text = LocRM.GetString("Delete") & " data"

        btSaveDatalog.Text = LocRM.GetString("sLbl3_fTiltEdit")

        myStatusLabel.Text = LocRM.GetString("Ready")

        ' The loop below can only match AreaName among items already placed in cbArea.
        ReadArea()

        If Not IsNothing(AreaName) = True Or AreaName <> "" Then
            For i As Integer = 0 To cbArea.Items.Count - 1
                If cbArea.Items(i).ToString = AreaName Then
                    ' Setting SelectedItem raises cbArea_SelectedIndexChanged, so the dependent
                    ' lists load at once; disabling the combo then keeps the form on that area.
                    cbArea.SelectedItem = cbArea.Items(i)
                    cbArea.Enabled = False
                End If
            Next
        End If

    End Sub

    Private Sub fExtenzoEdit_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' Keeps the progress bar as wide as the right panel minus 25 pixels: a form 800 wide with
        ' the splitter at 300 gives 475.
        ProgressBar1.Width = SplitContainer1.Width - SplitContainer1.SplitterDistance - 25
        StatusStrip1.Refresh()
    End Sub

    Private Sub SplitContainer1_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        ' Same width rule as the resize handler, so moving the splitter and resizing the form both
        ' keep the bar in step.
        ProgressBar1.Width = SplitContainer1.Width - SplitContainer1.SplitterDistance - 25
        StatusStrip1.Refresh()
    End Sub

    Private Sub cbArea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbArea.SelectedIndexChanged
        If IsNothing(cbArea.SelectedItem) = False Then
            ReadTypMonit(cbArea.SelectedItem)
            ' Single quotes are doubled because the area name is placed inside a quoted
            ' DataTable.Select filter.
            Dim EPSGr() As DataRow = dtAreaEPSG.Select("Area = '" & cbArea.SelectedItem.ToString.Replace("'", "''") & "'")
            Dim crs As String = ""
            ' No matching row leaves the label as "CRS: ". When the EPSG code is DBNull, the ESRI
            ' code and description are shown instead.
            If EPSGr.Length = 0 Then
                crs = ""
            ElseIf IsDBNull(EPSGr(0).Item("epsgE")) = True Then
                crs = "EPSG: " & EPSGr(0).Item("esriE") & ", Description: " & EPSGr(0).Item("esriD")
            Else
                crs = "EPSG: " & EPSGr(0).Item("epsgE") & ", Description: " & EPSGr(0).Item("epsgD")
            End If
            Label11.Text = "CRS: " & crs

            ReadAuthor()
            ReadValueTypes()
            ReadParameters()
        End If
    End Sub

    Private Sub cbMonit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMonit.SelectedIndexChanged
        If IsNothing(cbMonit.SelectedItem) = False Then
            ' Objects are read for the pair of the current area and the just-chosen monitoring
            ' type.
            ReadObject(cbArea.SelectedItem, cbMonit.SelectedItem)
        End If
    End Sub

    ''' <summary>
    ''' Opens the author editor for the selected area and afterwards reselects the author it
    ''' returned.
    ''' </summary>
    Private Sub btEditAuthor_Click(sender As Object, e As EventArgs) Handles btEditAuthor.Click
        Dim dlg As fAdd_TypMon
        If IsNothing(cbArea.SelectedItem) = False Then
            dlg = New fAdd_TypMon(cbArea.SelectedItem.ToString, "Authors")
            dlg.ShowDialog()

            ' The result is read before Dispose, and the author list is reloaded before selecting
            ' it so the returned name can be found among the items.
            Dim outp As String = dlg.sOutputType
            dlg.Dispose()
            ReadAuthor()
            If outp = "" Then
                cbAuthor.SelectedItem = Nothing
            Else
                cbAuthor.SelectedItem = outp
            End If
        Else
            ' Without an area the editor still opens, but its result is not used.
            dlg = New fAdd_TypMon("", "Authors")
            dlg.ShowDialog()
            dlg.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Adds one point object from the single-entry fields and records its area and type in
    ''' sAreasEdited.
    ''' </summary>
    Private Sub btCreate_Click(sender As Object, e As EventArgs) Handles btCreate.Click
        If CheckInput() = False Then
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.Refresh()
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        Dim OName As String = tbName.Text
        ' Commas become dots so values typed with a comma decimal separator reach MySQL as dot
        ' decimals.
        Dim X As String = tbX.Text.Replace(",", ".")
        Dim Y As String = tbY.Text.Replace(",", ".")
        Dim Area As String = cbArea.SelectedItem.ToString
        Dim typm As String = cbMonit.SelectedItem.ToString
        ' Optional fields that are left empty are sent as DBNull.Value, so the columns receive
        ' NULL rather than an empty string.
        Dim Desc As Object = DBNull.Value
        If tbDesc.Text <> "" Then
            Desc = tbDesc.Text
        End If
        Dim Stationing As Object = DBNull.Value
        If tbStationing.Text <> "" Then
            Stationing = tbStationing.Text.Replace(",", ".")
        End If
        Dim Depth As Object = DBNull.Value
        If tbDepth.Text <> "" Then
            Depth = tbDepth.Text.Replace(",", ".")
        End If

        Dim sSQL As String

        'Check if name exists!
        Dim oTable As New DataTable
        ' A name counts as taken only within the same area, so the same Short_name may exist in
        ' other areas.
        sSQL = "SELECT Short_name FROM Objects_pnts WHERE Area=@Area AND Short_name=@Name;"
        Dim adap As New MySqlDataAdapter(sSQL, conn)
        adap.SelectCommand.Parameters.AddWithValue("@Area", Area)
        adap.SelectCommand.Parameters.AddWithValue("@Name", OName)
        oTable.Clear()
        adap.Fill(oTable)
        If oTable.Rows.Count > 0 Then
            MsgBox(LocRM.GetString("myObject") & " '" & OName & "' " & LocRM.GetString("sMsg3_fAdd_Object"), vbExclamation, LocRM.GetString("sLbl1_fExtenzoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.Refresh()
        Else
            myStatusLabel.Text = LocRM.GetString("sMsg17_fAdd_Object") '"Dodajam ..."
            Me.Refresh()
            ' The transaction and LAST_INSERT_ID run on one open connection, because
            ' LAST_INSERT_ID reports the id generated on that same connection.
            Dim cmd As New MySqlCommand("START TRANSACTION;", conn)
            Dim tbl As New DataTable
            Dim OID As Integer
            conn.Open()
            Try
                cmd.ExecuteNonQuery()

                sSQL = "INSERT INTO Objects_pnts ( OID, OrigID, Short_name, Area, Type, Lat_dec, Lon_dec, MetricPoint, Depth, Description ) " &
                        "VALUES ( null, null, @Name, @Area, @Type, @Lat, @Lon, @Metric, @Depth, @Desc );"
                cmd = New MySqlCommand(sSQL, conn)
                cmd.Parameters.AddWithValue("@Name", OName)
                cmd.Parameters.AddWithValue("@Area", Area)
                cmd.Parameters.AddWithValue("@Type", typm)
                ' Y is written to Lat_dec and X to Lon_dec.
                cmd.Parameters.AddWithValue("@Lat", Y)
                cmd.Parameters.AddWithValue("@Lon", X)
                cmd.Parameters.AddWithValue("@Metric", Stationing)
                cmd.Parameters.AddWithValue("@Depth", Depth)
                cmd.Parameters.AddWithValue("@Desc", Desc)
                cmd.ExecuteNonQuery()
                adap = New MySqlDataAdapter("SELECT LAST_INSERT_ID() AS OID;", conn)
                tbl.Clear()
                adap.Fill(tbl)
                OID = tbl.Rows(0).Item("OID")
                cmd = New MySqlCommand("COMMIT;", conn)
                cmd.ExecuteNonQuery()
            Catch
                ' On any failure the insert is rolled back and the exception is rethrown. The
                ' Finally block still closes the connection.
                cmd = New MySqlCommand("ROLLBACK;", conn)
                cmd.ExecuteNonQuery()
                Throw
            Finally
                conn.Close()
            End Try

            ' This block has no Catch, so errors propagate to the caller. Its Finally closes conn
            ' if a failure left it open.
            Try
            sSQL = "SELECT Max(Ord) AS Maximum FROM OrderObjects;"
            tbl = New DataTable
            adap = New MySqlDataAdapter(sSQL, conn)
            tbl.Clear()
            adap.Fill(tbl)
            ' The new object is ordered after the highest existing Ord, e.g. a maximum of 41 gives
            ' 42. An empty OrderObjects gives NULL, and then 1.
            Dim ord As Integer = 1
            If Not IsDBNull(tbl.Rows(0).Item(0)) Then ord = tbl.Rows(0).Item(0) + 1

            ' OID and ord are integers concatenated into the SQL, while the name and area go in as
            ' parameters.
            sSQL = "INSERT INTO OrderObjects ( OID, Ord, Short_name, Area ) VALUES ( " & OID & ", " & ord & ", @Name, @Area );"
            cmd = New MySqlCommand(sSQL, conn)
            cmd.Parameters.AddWithValue("@Name", OName)
            cmd.Parameters.AddWithValue("@Area", Area)
            conn.Open()
            cmd.ExecuteNonQuery()
            conn.Close()

            ' The ObjectsRL row is written only when an RL value was typed.
            If tbRL.Text <> "" Then
                ' CDate reads tbDatRL using the current culture, and the result is stored as
                ' yyyy-MM-dd text.
                Dim datRL As String = Format(CDate(tbDatRL.Text), "yyyy-MM-dd")
                Dim sRL As String = tbRL.Text.Replace(",", ".")
                sSQL = "INSERT INTO ObjectsRL ( OID, Short_name, myDate, RL ) VALUES ( " & OID & ", @Name, @Date, @RL );"
                cmd = New MySqlCommand(sSQL, conn)
                cmd.Parameters.AddWithValue("@Name", OName)
                cmd.Parameters.AddWithValue("@Date", datRL)
                cmd.Parameters.AddWithValue("@RL", sRL)
                conn.Open()
                cmd.ExecuteNonQuery()
                conn.Close()
            End If
            Finally
                If conn.State <> ConnectionState.Closed Then conn.Close()
            End Try

            ' Reloads the object list so the new object appears.
            ReadObject(Area, typm)

            Dim asi As New List(Of String)
            asi.Add(Area)
            asi.Add(typm)
            ' The pair is appended on every creation; AreasEdited removes the repeats.
            sAreasEdited.Add(asi)

            myStatusLabel.Text = LocRM.GetString("Ready")
            Me.Refresh()
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub btPaste_Click(sender As Object, e As EventArgs) Handles btPaste.Click
        Dim cplb As DataTable = PasteClipboard()
        ' A Nothing result from PasteClipboard leaves the batch grid unchanged.
        If IsNothing(cplb) = False Then
            FillDGVBatchBHs(cplb)
            Me.Refresh()
        End If
    End Sub

    Private Sub btClear_Click(sender As Object, e As EventArgs) Handles btClear.Click
        ' The data source is detached first, because a DataGridView refuses Rows.Clear while it is
        ' data-bound.
        dgvBatchBHs.DataSource = Nothing
        dgvBatchBHs.Rows.Clear()
        dgvBatchBHs.Columns.Clear()
    End Sub

End Class
