' Manages areas in a MySQL database through two tabs: one adds a new area and grants it to chosen
' users, the other deletes an area together with rows keyed to it in many other tables. The Load
' handler localizes the labels, fills the user list, caches the epsg and esri tables, and calls
' ReadArea to fill the delete combo. Adding runs OverVstup first and writes only if every check
' passes. Deleting runs inside one transaction on the shared connection conn, then calls ReadArea
' again. Each completed add or delete raises the counter exposed by NumOfEditedAreas.
Imports MySql.Data.MySqlClient

Public Class fAddArea
    ''' <summary>
    ''' Loaded once in the Load handler and only read afterwards. Both tbEPSG_Leave and OverVstup
    ''' search the EPSG column here first and fall back to dtESRI, so each table needs EPSG and
    ''' Descript columns.
    ''' </summary>
    Dim dtEPSG As DataTable
    Dim dtESRI As DataTable
    ''' <summary>
    ''' Raised once per finished add or delete; a handler that throws or returns early leaves it
    ''' unchanged.
    ''' </summary>
    Dim iNum As Integer = 0

    ''' <summary>
    ''' Declared without an As clause, so callers receive the count typed as Object.
    ''' </summary>
    Public ReadOnly Property NumOfEditedAreas
        Get
            Return iNum
        End Get
    End Property

    ''' <summary>
    ''' Fills these controls once per form instance; running it again would add the language codes,
    ''' user rows and list column a second time.
    ''' </summary>
    Private Sub fAddArea_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = LocRM.GetString("sLbl44_fMap")
        Label1.Text = LocRM.GetString("sLbl2_fAddArea")
        Label2.Text = LocRM.GetString("sLbl3_fAddArea")
        Label3.Text = LocRM.GetString("sLbl4_fAddArea")
        Label4.Text = LocRM.GetString("User")
        btAdd.Text = LocRM.GetString("sLbl5_fAddArea")
        Label5.Text = LocRM.GetString("sLbl2_fDeleteArea")
        btDelete.Text = LocRM.GetString("sLbl3_fDeleteArea")
        StatusLabel1.Text = LocRM.GetString("Ready")
        tpAdd.Text = LocRM.GetString("sLbl1_fAddArea")
        tpDelete.Text = LocRM.GetString("sLbl25_fMap")

        ' The chosen code string itself is stored in Areas.Lang by btAdd, so the text here is also
        ' the stored value.
        cbLang.Items.Add("EN")
        cbLang.Items.Add("CZ")
        cbLang.Items.Add("SK")
        cbLang.Items.Add("BG")

        ' Fill opens and closes the closed connection by itself, so Load needs no explicit Open or
        ' Close.
        Dim sql As String = "SELECT User_name FROM Users;"
        Dim adapter As MySqlDataAdapter
        adapter = New MySqlDataAdapter(sql, conn)
        Dim dt As New DataTable
        dt.Clear()
        adapter.Fill(dt)

        lvUsers.View = View.Details
        lvUsers.LabelEdit = False
        lvUsers.AllowColumnReorder = True
        ' The check boxes choose which users get a User_areas row for the new area; btAdd and
        ' OverVstup both read CheckedItems.
        lvUsers.CheckBoxes = True
        lvUsers.FullRowSelect = True
        lvUsers.GridLines = True
        lvUsers.Columns.Add(LocRM.GetString("User"), 190, HorizontalAlignment.Left)
        Dim r As Integer
        For r = 0 To dt.Rows.Count - 1
            ' Each item holds only the user name as its text; btAdd reads it back through
            ' SubItems(0), which is the same text.
            Dim lvi As New ListViewItem(dt.Rows(r).Item("User_name").ToString)
            lvUsers.Items.AddRange(New ListViewItem() {lvi})
        Next r

        ' Whole tables are cached so the code lookups on leaving the field and on validation need
        ' no further queries.
        sql = "SELECT * FROM epsg;"
        adapter = New MySqlDataAdapter(sql, conn)
        dtEPSG = New DataTable
        dtEPSG.Clear()
        adapter.Fill(dtEPSG)

        sql = "SELECT * FROM esri;"
        adapter = New MySqlDataAdapter(sql, conn)
        dtESRI = New DataTable
        dtESRI.Clear()
        adapter.Fill(dtESRI)

        ' Fills cbArea on the delete tab with the areas visible to the current user.
        Call ReadArea()
    End Sub

    ''' <summary>
    ''' Shows the description of a typed code in the status bar, trying dtEPSG first and dtESRI only
    ''' when dtEPSG has no match. Empty, non-numeric or unknown input leaves the status text as it
    ''' was. CInt rounds a decimal entry, so "4326.4" looks up 4326, and a numeric text beyond
    ''' Integer range throws.
    ''' </summary>
    Private Sub tbEPSG_Leave(sender As Object, e As EventArgs) Handles tbEPSG.Leave

        If tbEPSG.Text.Length > 0 Then
            Dim drows() As DataRow
            If IsNumeric(tbEPSG.Text) Then
                drows = dtEPSG.Select("EPSG = " & CInt(tbEPSG.Text))

                If drows.Length = 0 Then
                    drows = dtESRI.Select("EPSG = " & CInt(tbEPSG.Text))
                    If drows.Length > 0 Then
                        StatusLabel1.Text = CStr(drows(0).Item("Descript"))
                    End If
                Else
                    StatusLabel1.Text = CStr(drows(0).Item("Descript"))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switching tabs drops any code description or result message left from the other tab.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        StatusLabel1.Text = LocRM.GetString("Ready")
    End Sub

    ''' <summary>
    ''' Runs every time the delete tab is entered; answering No sends the user straight back to
    ''' tpAdd, so deletion can only start after a Yes.
    ''' </summary>
    Private Sub tpDelete_Enter(sender As Object, e As EventArgs) Handles tpDelete.Enter
        Dim msg As MsgBoxResult = MsgBox(LocRM.GetString("sMsg12_fMap") & vbNewLine & LocRM.GetString("sMsg13_fMap"), MsgBoxStyle.YesNo, "eSymon")
        If msg = MsgBoxResult.No Then
            TabControl1.SelectedTab = tpAdd
        End If
    End Sub

    ''' <summary>
    ''' Validates through OverVstup, then inserts the Areas row and one User_areas row per checked
    ''' user.
    ''' </summary>
    Private Sub btAdd_Click(sender As Object, e As EventArgs) Handles btAdd.Click

        If OverVstup() = False Then
            Return
        End If
        ' The wait cursor is restored at the end of this handler only on success; every earlier
        ' return happens before it is set.
        Cursor.Current = Cursors.WaitCursor

        Dim Nazev As String = tbAreaName.Text

        ' Read before conn.Open, so Fill opens and closes the connection itself for this query.
        Dim sql As String = "SELECT max(AID) FROM Areas;"
        Dim adapter As MySqlDataAdapter
        adapter = New MySqlDataAdapter(sql, conn)
        Dim dt As New DataTable
        dt.Clear()
        adapter.Fill(dt)
        ' The new AID is one above the current maximum. For example, a maximum of 41 gives 42; an
        ' empty table (max is NULL) gives 1.
        Dim iLaz As Integer = If(IsDBNull(dt.Rows(0).Item(0)), 0, dt.Rows(0).Item(0)) + 1

        ' Opened explicitly so the inserts and the UID query below share one open connection until
        ' Close further down.
        conn.Open()

        ' Only AID is placed in the SQL text; name, language and projection go in as parameters.
        ' Proj receives the raw text box value, for example "5514", as validated by OverVstup.
        sql = "INSERT INTO Areas (AID, Area, Lang, Proj) VALUES (" & iLaz & ", @area, @lang, @proj);"
        Dim Cmd = New MySqlCommand(sql, conn)
        Cmd.Parameters.AddWithValue("@area", Nazev)
        ' OverVstup has already rejected a null selection, so this is always one of the four codes
        ' added in Load.
        Cmd.Parameters.AddWithValue("@lang", cbLang.SelectedItem)
        Cmd.Parameters.AddWithValue("@proj", tbEPSG.Text)
        Cmd.ExecuteNonQuery()

        ' With no user checked, OverVstup only let execution get here after a Yes; the area is
        ' then created without any User_areas row.
        If lvUsers.CheckedItems.Count > 0 Then

            sql = "SELECT max(UID) FROM User_areas;"
            adapter = New MySqlDataAdapter(sql, conn)
            dt = New DataTable
            dt.Clear()
            adapter.Fill(dt)
            ' Starts from the current maximum UID, and the loop adds one before each insert. For
            ' example, a maximum of 10 with three checked users gives 11, 12 and 13; an empty
            ' table gives 0, so the first row gets 1.
            Dim iLaz2 As Integer = CInt(If(IsDBNull(dt.Rows(0).Item(0)), 0, dt.Rows(0).Item(0)))

            Dim li As ListViewItem
            For Each li In lvUsers.CheckedItems
                iLaz2 = iLaz2 + 1
                sql = "INSERT INTO User_areas (UID, User_name, Area) VALUES (" & iLaz2 & ", @user, @area);"
                Cmd = New MySqlCommand(sql, conn)
                ' Every item has a single column, so SubItems(0) is the user name shown in the
                ' list.
                Cmd.Parameters.AddWithValue("@user", li.SubItems(0).Text)
                Cmd.Parameters.AddWithValue("@area", Nazev)
                Cmd.ExecuteNonQuery()
            Next li
        End If

        conn.Close()

        ' Shown only after every insert has finished; an exception earlier leaves the previous
        ' status text.
        StatusLabel1.Text = LocRM.GetString("Area") & " '" & Nazev & "' " & LocRM.GetString("sMsg1_fAddArea")
        Cursor.Current = Cursors.Default

        ' Reached only when all inserts succeeded, so the counter reflects completed adds.
        iNum += 1
    End Sub

    ''' <summary>
    ''' Deletes the selected area and, table by table, every row whose Area column holds its name,
    ''' updating the status text between steps. All statements run between BeginTransaction and
    ''' Commit, followed by one summary row in Deleted_data.
    ''' </summary>
    Private Sub btDelete_Click(sender As Object, e As EventArgs) Handles btDelete.Click
        ' Guard against pressing delete before choosing an area; no query runs in that case.
        If IsNothing(cbArea.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg1_fDeleteArea"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDeleteArea"))
            Exit Sub
        End If

        Dim msg As MsgBoxResult = MsgBox(LocRM.GetString("sMsg2_fDeleteArea") & " " & cbArea.SelectedItem.ToString & " " & LocRM.GetString("sMsg3_fDeleteArea") & vbNewLine & LocRM.GetString("sMsg4_fDeleteArea"), MsgBoxStyle.YesNo, LocRM.GetString("sLbl1_fDeleteArea"))
        If msg = MsgBoxResult.No Then
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        ' Every lookup below filters on this name, so it must be read before ReadArea clears
        ' cbArea at the end.
        Dim sName As String = cbArea.SelectedItem.ToString

        StatusLabel1.Text = LocRM.GetString("sMsg5_fDeleteArea")

        ' Runs before conn.Open, so Fill manages the connection itself. Rows(0) takes the first
        ' matching row; an empty result throws here, before any deletion starts.
        Dim sql As String = "SELECT AID FROM Areas WHERE Area = @area;"
        Dim adapter As New MySqlDataAdapter(sql, conn)
        adapter.SelectCommand.Parameters.AddWithValue("@area", sName)
        Dim dt As New DataTable
        dt.Clear()
        adapter.Fill(dt)
        Dim AreaID As Long = CLng(dt.Rows(0).Item("AID"))

        ' From here on the connection stays open: the Catch block rolls the transaction back and
        ' rethrows, and Finally closes the connection in both outcomes.
        conn.Open()
        Dim tr As MySqlTransaction = Nothing
        Try
        tr = conn.BeginTransaction()
        ' The Areas row is removed by its AID; every other table below is cleared by matching the
        ' area name or through ID lists gathered from those matches.
        sql = "DELETE FROM Areas WHERE AID = " & AreaID & ";"
        Dim Cmd As MySqlCommand = New MySqlCommand(sql, conn)
        Cmd.ExecuteNonQuery()

        StatusLabel1.Text = LocRM.GetString("sMsg6_fDeleteArea")

        ' Each block follows one pattern: select the IDs for the area, build an In list, delete by
        ' that list. For example, DIDs 3 and 7 give "In (3, 7, ", trimming the last two characters
        ' gives "In (3, 7)". The block is skipped when no rows match, so no empty list is ever
        ' sent.
        sql = "SELECT DID FROM Documents WHERE Area = @area;"
        adapter = New MySqlDataAdapter(sql, conn)
        adapter.SelectCommand.Parameters.AddWithValue("@area", sName)
        dt = New DataTable
        dt.Clear()
        adapter.Fill(dt)
        Dim sDID As String = "In ("
        If dt.Rows.Count > 0 Then
            For I As Integer = 0 To dt.Rows.Count - 1
                sDID += dt.Rows(I).Item("DID") & ", "
            Next I
            sDID = Strings.Left(sDID, Len(sDID) - 2) & ")"
            sql = "DELETE FROM Documents WHERE DID " & sDID & ";"
            Cmd = New MySqlCommand(sql, conn)
            Cmd.ExecuteNonQuery()
        End If

        StatusLabel1.Text = LocRM.GetString("sMsg7_fDeleteArea")

        ' The OID list gathered here also drives the four deletes that follow, so rows in
        ' ObjectsRL, OrderObjects, Objects_data and Objects_plgs are removed through the object
        ' IDs, not through the area name.
        sql = "SELECT OID FROM Objects_pnts WHERE Area = @area;"
        adapter = New MySqlDataAdapter(sql, conn)
        adapter.SelectCommand.Parameters.AddWithValue("@area", sName)
        dt = New DataTable
        dt.Clear()
        adapter.Fill(dt)
        ' sOID is reused as the list buffer by every later block; each block resets it to "In ("
        ' inside its own If before appending.
        Dim sOID As String = "In ("
        If dt.Rows.Count > 0 Then
            For I As Integer = 0 To dt.Rows.Count - 1
                sOID += dt.Rows(I).Item("OID") & ", "
            Next I
            sOID = Strings.Left(sOID, Len(sOID) - 2) & ")"
            sql = "DELETE FROM Objects_pnts WHERE OID " & sOID & ";"
            Cmd = New MySqlCommand(sql, conn)
            Cmd.ExecuteNonQuery()

            sql = "DELETE FROM ObjectsRL WHERE OID " & sOID & ";"
            Cmd = New MySqlCommand(sql, conn)
            Cmd.ExecuteNonQuery()

            sql = "DELETE FROM OrderObjects WHERE OID " & sOID & ";"
            Cmd = New MySqlCommand(sql, conn)
            Cmd.ExecuteNonQuery()

            sql = "DELETE FROM Objects_data WHERE OID " & sOID & ";"
            Cmd = New MySqlCommand(sql, conn)
            Cmd.ExecuteNonQuery()

            sql = "DELETE FROM Objects_plgs WHERE OID " & sOID & ";"
            Cmd = New MySqlCommand(sql, conn)
            Cmd.ExecuteNonQuery()
        End If

        ' Limits are collected by area name into their own LID list, built in sOID because the
        ' object list is no longer needed.
        sql = "SELECT LID FROM ParamObjectLimit WHERE Area = @area;"
        adapter = New MySqlDataAdapter(sql, conn)
        adapter.SelectCommand.Parameters.AddWithValue("@area", sName)
        dt = New DataTable
        dt.Clear()
        adapter.Fill(dt)
        If dt.Rows.Count > 0 Then
            sOID = "In ("
            For I As Integer = 0 To dt.Rows.Count - 1
                sOID += dt.Rows(I).Item("LID") & ", "
            Next I
            sOID = Strings.Left(sOID, Len(sOID) - 2) & ")"
            sql = "DELETE FROM ParamObjectLimit WHERE LID " & sOID & ";"
            Cmd = New MySqlCommand(sql, conn)
            Cmd.ExecuteNonQuery()
        End If

        StatusLabel1.Text = LocRM.GetString("sMsg8_fDeleteArea")

        ' Same select-then-delete pattern, keyed on TID.
        sql = "SELECT TID FROM TypMon WHERE Area = @area;"
        adapter = New MySqlDataAdapter(sql, conn)
        adapter.SelectCommand.Parameters.AddWithValue("@area", sName)
        dt = New DataTable
        dt.Clear()
        adapter.Fill(dt)
        If dt.Rows.Count > 0 Then
            sOID = "In ("
            For I As Integer = 0 To dt.Rows.Count - 1
                sOID += dt.Rows(I).Item("TID") & ", "
            Next I
            sOID = Strings.Left(sOID, Len(sOID) - 2) & ")"
            sql = "DELETE FROM TypMon WHERE TID " & sOID & ";"
            Cmd = New MySqlCommand(sql, conn)
            Cmd.ExecuteNonQuery()
        End If

        StatusLabel1.Text = LocRM.GetString("sMsg9_fDeleteArea")

        ' Removes every grant of this area to users, the rows btAdd created for checked users.
        sql = "SELECT UID FROM User_areas WHERE Area = @area;"
        adapter = New MySqlDataAdapter(sql, conn)
        adapter.SelectCommand.Parameters.AddWithValue("@area", sName)
        dt = New DataTable
        dt.Clear()
        adapter.Fill(dt)
        If dt.Rows.Count > 0 Then
            sOID = "In ("
            For I As Integer = 0 To dt.Rows.Count - 1
                sOID += dt.Rows(I).Item("UID") & ", "
            Next I
            sOID = Strings.Left(sOID, Len(sOID) - 2) & ")"
            sql = "DELETE FROM User_areas WHERE UID " & sOID & ";"
            Cmd = New MySqlCommand(sql, conn)
            Cmd.ExecuteNonQuery()
        End If

        StatusLabel1.Text = LocRM.GetString("sMsg10_fDeleteArea")

        ' The SID list serves three tables: the samples themselves, then ValueTab and GeolDokTab
        ' rows carrying the same SIDs.
        sql = "SELECT SID FROM SampleTab WHERE Area = @area;"
        adapter = New MySqlDataAdapter(sql, conn)
        adapter.SelectCommand.Parameters.AddWithValue("@area", sName)
        dt = New DataTable
        dt.Clear()
        adapter.Fill(dt)
        If dt.Rows.Count > 0 Then
            sOID = "In ("
            For I As Integer = 0 To dt.Rows.Count - 1
                sOID += dt.Rows(I).Item("SID") & ", "
            Next I
            sOID = Strings.Left(sOID, Len(sOID) - 2) & ")"
            sql = "DELETE FROM SampleTab WHERE SID " & sOID & ";"
            Cmd = New MySqlCommand(sql, conn)
            Cmd.ExecuteNonQuery()

            sql = "DELETE FROM ValueTab WHERE SID " & sOID & ";"
            Cmd = New MySqlCommand(sql, conn)
            Cmd.ExecuteNonQuery()

            sql = "DELETE FROM GeolDokTab WHERE SID " & sOID & ";"
            Cmd = New MySqlCommand(sql, conn)
            Cmd.ExecuteNonQuery()
        End If

        StatusLabel1.Text = LocRM.GetString("sMsg14_fDeleteArea")

        ' Alert recipients are collected by area name and deleted by ARID.
        sql = "SELECT ARID FROM AlertRecipients WHERE Area = @area;"
        adapter = New MySqlDataAdapter(sql, conn)
        adapter.SelectCommand.Parameters.AddWithValue("@area", sName)
        dt = New DataTable
        dt.Clear()
        adapter.Fill(dt)
        If dt.Rows.Count > 0 Then
            sOID = "In ("
            For I As Integer = 0 To dt.Rows.Count - 1
                sOID += dt.Rows(I).Item("ARID") & ", "
            Next I
            sOID = Strings.Left(sOID, Len(sOID) - 2) & ")"
            sql = "DELETE FROM AlertRecipients WHERE ARID " & sOID & ";"
            Cmd = New MySqlCommand(sql, conn)
            Cmd.ExecuteNonQuery()
        End If

        StatusLabel1.Text = LocRM.GetString("sMsg15_fDeleteArea")

        ' Authors tied to the area are removed by AuID.
        sql = "SELECT AuID FROM Authors WHERE Area = @area;"
        adapter = New MySqlDataAdapter(sql, conn)
        adapter.SelectCommand.Parameters.AddWithValue("@area", sName)
        dt = New DataTable
        dt.Clear()
        adapter.Fill(dt)
        If dt.Rows.Count > 0 Then
            sOID = "In ("
            For I As Integer = 0 To dt.Rows.Count - 1
                sOID += dt.Rows(I).Item("AuID") & ", "
            Next I
            sOID = Strings.Left(sOID, Len(sOID) - 2) & ")"
            sql = "DELETE FROM Authors WHERE AuID " & sOID & ";"
            Cmd = New MySqlCommand(sql, conn)
            Cmd.ExecuteNonQuery()
        End If

        StatusLabel1.Text = LocRM.GetString("sMsg16_fDeleteArea")

        'TypDoc ---------------------------------
        sql = "SELECT DocTID FROM TypDoc WHERE Area = @area;"
        ' Same pattern for TypDoc, keyed on DocTID.
        adapter = New MySqlDataAdapter(sql, conn)
        adapter.SelectCommand.Parameters.AddWithValue("@area", sName)
        dt = New DataTable
        dt.Clear()
        adapter.Fill(dt)
        If dt.Rows.Count > 0 Then
            sOID = "In ("
            For I As Integer = 0 To dt.Rows.Count - 1
                sOID += dt.Rows(I).Item("DocTID") & ", "
            Next I
            sOID = Strings.Left(sOID, Len(sOID) - 2) & ")"
            sql = "DELETE FROM TypDoc WHERE DocTID " & sOID & ";"
            Cmd = New MySqlCommand(sql, conn)
            Cmd.ExecuteNonQuery()
        End If

        StatusLabel1.Text = LocRM.GetString("sMsg17_fDeleteArea")

        'TypMouth -------------------------------
        sql = "SELECT MoID FROM TypMouth WHERE Area = @area;"
        ' Same pattern for TypMouth, keyed on MoID.
        adapter = New MySqlDataAdapter(sql, conn)
        adapter.SelectCommand.Parameters.AddWithValue("@area", sName)
        dt = New DataTable
        dt.Clear()
        adapter.Fill(dt)
        If dt.Rows.Count > 0 Then
            sOID = "In ("
            For I As Integer = 0 To dt.Rows.Count - 1
                sOID += dt.Rows(I).Item("MoID") & ", "
            Next I
            sOID = Strings.Left(sOID, Len(sOID) - 2) & ")"
            sql = "DELETE FROM TypMouth WHERE MoID " & sOID & ";"
            Cmd = New MySqlCommand(sql, conn)
            Cmd.ExecuteNonQuery()
        End If

        StatusLabel1.Text = LocRM.GetString("sMsg18_fDeleteArea")

        'TypStope -------------------------------------------------------
        sql = "SELECT StID FROM TypStope WHERE Area = @area;"
        ' Same pattern for TypStope, keyed on StID.
        adapter = New MySqlDataAdapter(sql, conn)
        adapter.SelectCommand.Parameters.AddWithValue("@area", sName)
        dt = New DataTable
        dt.Clear()
        adapter.Fill(dt)
        If dt.Rows.Count > 0 Then
            sOID = "In ("
            For I As Integer = 0 To dt.Rows.Count - 1
                sOID += dt.Rows(I).Item("StID") & ", "
            Next I
            sOID = Strings.Left(sOID, Len(sOID) - 2) & ")"
            sql = "DELETE FROM TypStope WHERE StID " & sOID & ";"
            Cmd = New MySqlCommand(sql, conn)
            Cmd.ExecuteNonQuery()
        End If

        StatusLabel1.Text = LocRM.GetString("sMsg19_fDeleteArea")

        'TypSubDoc -------------------------------------------------------------
        sql = "SELECT DocSTID FROM TypSubDoc WHERE Area = @area;"
        ' Same pattern for TypSubDoc, keyed on DocSTID.
        adapter = New MySqlDataAdapter(sql, conn)
        adapter.SelectCommand.Parameters.AddWithValue("@area", sName)
        dt = New DataTable
        dt.Clear()
        adapter.Fill(dt)
        If dt.Rows.Count > 0 Then
            sOID = "In ("
            For I As Integer = 0 To dt.Rows.Count - 1
                sOID += dt.Rows(I).Item("DocSTID") & ", "
            Next I
            sOID = Strings.Left(sOID, Len(sOID) - 2) & ")"
            sql = "DELETE FROM TypSubDoc WHERE DocSTID " & sOID & ";"
            Cmd = New MySqlCommand(sql, conn)
            Cmd.ExecuteNonQuery()
        End If

        StatusLabel1.Text = LocRM.GetString("sMsg20_fDeleteArea")

        'TypTube ------------------------------------------------------------------ 
        sql = "SELECT TTID FROM TypTube WHERE Area = @area;"
        ' Same pattern for TypTube, keyed on TTID.
        adapter = New MySqlDataAdapter(sql, conn)
        adapter.SelectCommand.Parameters.AddWithValue("@area", sName)
        dt = New DataTable
        dt.Clear()
        adapter.Fill(dt)
        If dt.Rows.Count > 0 Then
            sOID = "In ("
            For I As Integer = 0 To dt.Rows.Count - 1
                sOID += dt.Rows(I).Item("TTID") & ", "
            Next I
            sOID = Strings.Left(sOID, Len(sOID) - 2) & ")"
            sql = "DELETE FROM TypTube WHERE TTID " & sOID & ";"
            Cmd = New MySqlCommand(sql, conn)
            Cmd.ExecuteNonQuery()
        End If
        StatusLabel1.Text = LocRM.GetString("sMsg21_fDeleteArea")

        'Warning -------------------------------------------------------------
        sql = "SELECT WID FROM Warning WHERE Area = @area;"
        ' Warnings belonging to the area are deleted by WID.
        adapter = New MySqlDataAdapter(sql, conn)
        adapter.SelectCommand.Parameters.AddWithValue("@area", sName)
        dt = New DataTable
        dt.Clear()
        adapter.Fill(dt)
        If dt.Rows.Count > 0 Then
            sOID = "In ("
            For I As Integer = 0 To dt.Rows.Count - 1
                sOID += dt.Rows(I).Item("WID") & ", "
            Next I
            sOID = Strings.Left(sOID, Len(sOID) - 2) & ")"
            sql = "DELETE FROM Warning WHERE WID " & sOID & ";"
            Cmd = New MySqlCommand(sql, conn)
            Cmd.ExecuteNonQuery()
        End If

        StatusLabel1.Text = LocRM.GetString("sMsg22_fDeleteArea")

        'WMS services ----------------------------------------------------------------
        sql = "SELECT WID FROM WMS_services WHERE Area = @area;"
        ' Service WIDs feed the nested WMS_params step below, which runs only when at least one
        ' service existed.
        adapter = New MySqlDataAdapter(sql, conn)
        adapter.SelectCommand.Parameters.AddWithValue("@area", sName)
        dt = New DataTable
        dt.Clear()
        adapter.Fill(dt)
        If dt.Rows.Count > 0 Then
            sOID = "In ("
            For I As Integer = 0 To dt.Rows.Count - 1
                sOID += dt.Rows(I).Item("WID") & ", "
            Next I
            sOID = Strings.Left(sOID, Len(sOID) - 2) & ")"
            sql = "DELETE FROM WMS_services WHERE WID " & sOID & ";"
            Cmd = New MySqlCommand(sql, conn)
            Cmd.ExecuteNonQuery()

            StatusLabel1.Text = LocRM.GetString("sMsg23_fDeleteArea")

            'WMS params ----------------------------------------------------------------
            sql = "SELECT WPID FROM WMS_params WHERE WID " & sOID & ";"
            adapter = New MySqlDataAdapter(sql, conn)
            dt = New DataTable
            dt.Clear()
            adapter.Fill(dt)
            If dt.Rows.Count > 0 Then
                sOID = "In ("
                For I As Integer = 0 To dt.Rows.Count - 1
                    sOID += dt.Rows(I).Item("WPID") & ", "
                Next I
                sOID = Strings.Left(sOID, Len(sOID) - 2) & ")"
                ' Parameters are removed by their own WPIDs, collected just above from the service
                ' list.
                sql = "DELETE FROM WMS_params WHERE WPID " & sOID & ";"
                Cmd = New MySqlCommand(sql, conn)
                Cmd.ExecuteNonQuery()
            End If
        End If

        StatusLabel1.Text = LocRM.GetString("sMsg24_fDeleteArea")

        'AreaForms ------------------------------------------------------------
        sql = "SELECT FrID FROM AreaForms WHERE Area = @area;"
        ' Forms attached to the area are removed by FrID.
        adapter = New MySqlDataAdapter(sql, conn)
        adapter.SelectCommand.Parameters.AddWithValue("@area", sName)
        dt = New DataTable
        dt.Clear()
        adapter.Fill(dt)
        If dt.Rows.Count > 0 Then
            sOID = "In ("
            For I As Integer = 0 To dt.Rows.Count - 1
                sOID += dt.Rows(I).Item("FrID") & ", "
            Next I
            sOID = Strings.Left(sOID, Len(sOID) - 2) & ")"
            sql = "DELETE FROM AreaForms WHERE FrID " & sOID & ";"
            Cmd = New MySqlCommand(sql, conn)
            Cmd.ExecuteNonQuery()
        End If

        StatusLabel1.Text = LocRM.GetString("sMsg11_fDeleteArea")

        ' Writes one summary row rather than one per deleted record, with the time from the local
        ' clock formatted as yyyy-MM-dd HH:mm:ss. Being inside the transaction, it commits or
        ' rolls back together with the deletes.
        sql = "INSERT INTO Deleted_data (myUser, Area, myTable, myColumn, Record, myDate) VALUES (@user, @area, 'Areas, Documents, Objects_pnts, ObjectsRL, OrderObjects, TypMon, User_areas, SampleTab, ValueTab, etc', '<all>', '<all associated data>', '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "');"
        Cmd = New MySqlCommand(sql, conn)
        Cmd.Parameters.AddWithValue("@user", UserName)
        Cmd.Parameters.AddWithValue("@area", sName)
        Cmd.ExecuteNonQuery()

        ' Nothing above becomes final until this commit; any exception before it reaches the Catch
        ' block.
        tr.Commit()
        Catch
            ' tr is still Nothing if BeginTransaction itself failed, hence the check. Throw
            ' rethrows the original exception, so ReadArea, the success message and the counter
            ' below are skipped.
            If tr IsNot Nothing Then tr.Rollback()
            Throw
        Finally
            ' Closes the connection opened before the transaction in both the success and failure
            ' paths.
            conn.Close()
        End Try

        ' Reloads the combo so the deleted name disappears and the selection is cleared.
        Call ReadArea()

        Cursor.Current = Cursors.Default
        StatusLabel1.Text = LocRM.GetString("sMsg12_fDeleteArea") & " '" & sName & "' " & LocRM.GetString("sMsg13_fDeleteArea")

        ' Counted only after a committed delete.
        iNum += 1
    End Sub

    ''' <summary>
    ''' Runs the add checks in a fixed order: name present, no forbidden character, not matched by
    ''' sKeyWords, not already in Areas, language chosen, code present, numeric, and found in dtEPSG
    ''' or dtESRI. The first failure shows its message and returns False. A final Yes/No question
    ''' covers the case where no user is checked.
    ''' </summary>
    Private Function OverVstup() As Boolean
        If tbAreaName.Text.Length = 0 Then
            MsgBox(LocRM.GetString("sMsg2_fAddArea"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl44_fMap")) 'Musite zadat nazev oblasti, prosim..."
            Return False
        End If

        ' Any one of these characters rejects the name; for example "North-1" passes because '-'
        ' is not listed, while "North.1" fails on the dot.
        Dim pom As Char() = {"+"c, "?"c, ":"c, "*"c, "/"c, "\"c, "|"c, "¨"c, "@"c, "#"c, "$"c, "%"c, "^"c, "&"c, "("c, ")"c, "!"c, "¤"c, "="c, "{"c, "}"c, "["c, "]"c, "°"c, "ˇ"c, "´"c, "'"c, ";"c, "."c, "<"c, ">"c, ","c}
        For Each ch As Char In pom
            If tbAreaName.Text.Contains(ch) Then
                MsgBox(LocRM.GetString("sMsg3_fAddArea"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl44_fMap"))
                tbAreaName.Focus()
                tbAreaName.SelectAll()
                Return False
            End If
        Next

        ' Checked before the database query, so a name matched by sKeyWords never reaches the
        ' duplicate lookup.
        If sKeyWords.Contains(tbAreaName.Text) = True Then
            MsgBox(LocRM.GetString("sMsg4_fAddArea"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl44_fMap"))
            tbAreaName.Focus()
            tbAreaName.SelectAll()
            Return False
        End If
        ' Exact-name lookup with a parameter; any returned row means the area already exists and
        ' nothing is inserted.
        Dim sql As String = "SELECT Area FROM Areas WHERE Area = @area;"
        Dim adapter As New MySqlDataAdapter(sql, conn)
        adapter.SelectCommand.Parameters.AddWithValue("@area", tbAreaName.Text)
        Dim dt As New DataTable
        dt.Clear()
        adapter.Fill(dt)
        If dt.Rows.Count > 0 Then
            MsgBox(LocRM.GetString("sMsg5_fAddArea"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl44_fMap"))
            tbAreaName.SelectAll()
            tbAreaName.Focus()
            Return False
        End If

        If IsNothing(cbLang.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg6_fAddArea"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl44_fMap"))
            Return False
        End If
        ' Each check is guarded by the previous one, so the CInt calls below only see non-empty
        ' text that IsNumeric accepts.
        If tbEPSG.Text.Length = 0 Then
            MsgBox(LocRM.GetString("sMsg7_fAddArea"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl44_fMap"))
            Return False
        End If
        If Not IsNumeric(tbEPSG.Text) Then
            MsgBox(LocRM.GetString("sMsg8_fAddArea"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl44_fMap"))
            tbEPSG.SelectAll()
            tbEPSG.Focus()
            Return False
        End If

        Dim drows() As DataRow
        ' Same two-table lookup as tbEPSG_Leave, but here a miss in both tables blocks the insert
        ' instead of being ignored.
        drows = dtEPSG.Select("EPSG = " & CInt(tbEPSG.Text))

        If drows.Length = 0 Then
            drows = dtESRI.Select("EPSG = " & CInt(tbEPSG.Text))
            If drows.Length = 0 Then
                MsgBox(LocRM.GetString("sMsg9_fAddArea"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl44_fMap"))
                tbEPSG.SelectAll()
                tbEPSG.Focus()
                Return False
            End If
        End If

        ' Answering Yes lets the add go ahead without users; btAdd then skips the User_areas
        ' inserts.
        If lvUsers.CheckedItems.Count = 0 Then
            Dim msg As MsgBoxResult = MsgBox(LocRM.GetString("sMsg10_fAddArea"), MsgBoxStyle.YesNo, LocRM.GetString("sLbl44_fMap"))
            If msg = MsgBoxResult.No Then
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Refills cbArea from a per-user view whose name is built from UserName; for user "demo" the
    ''' query reads vUser_areas_demo. When the query fails, the error form is shown and dt stays
    ''' empty, so the combo ends up empty instead of the handler throwing.
    ''' </summary>
    Private Sub ReadArea()
        ' Clearing the selection before the items keeps no stale area selected for btDelete.
        cbArea.SelectedItem = Nothing
        cbArea.Items.Clear()

        Dim dt As New DataTable
        Dim sql As String = "SELECT Area FROM vUser_areas_" & UserName & ";"
        Try
            Dim adapter = New MySqlDataAdapter(sql, conn)
            adapter.Fill(dt)
        Catch ex As Exception
            ' The context text passed to the error form ends with the value from
            ' getMacAddressHostName, appended straight after the user name.
            Dim sInfo As String = "Class: fMap; Sub: fMap_Load, Area: " & AreaName & ", User: " & UserName & getMacAddressHostName()
            Using fErr As New fErrorMessage(ex.Message, ex.ToString, sInfo)
                fErr.ShowDialog()
            End Using
        End Try

        Dim dr As DataRow
        ' Items are added in the order the view returns them; no sorting is applied here.
        For Each dr In dt.Rows
            cbArea.Items.Add(dr("Area"))
        Next dr
    End Sub
End Class
