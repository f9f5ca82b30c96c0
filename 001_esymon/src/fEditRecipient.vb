' Lets the user add or delete alert recipients (a name and email) stored in the MySQL
' AlertRecipients table for one area and monitoring type. An add tab and a delete tab each have
' their own area and type combo boxes. Choosing an area loads that area's types, and on the delete
' tab choosing a type loads its recipients into dtRecipients, which then drives the name and email
' choices. Add and delete first pass CheckInput, then write through the shared conn, refresh the
' delete list and set the RecipientsEdited flag that the caller can read after the form closes.
Imports esymon
Imports System.Text.RegularExpressions
Imports MySql.Data.MySqlClient
Imports System.Net.Mail

Public Class fEditRecipient

    ''' <summary>
    ''' Set to True after any insert or delete, so the caller can tell that the stored recipients
    ''' changed even though the form has no result of its own.
    ''' </summary>
    Private bEdited As Boolean = False
    Public ReadOnly Property RecipientsEdited As Boolean
        Get
            Return bEdited
        End Get
    End Property

    ''' <summary>
    ''' Filled by ReadArea; only its Area column feeds the combo boxes here.
    ''' </summary>
    Private dtAreaEPSG As DataTable
    Private sAreaName As String
    Private sTypMon As String

    ''' <summary>
    ''' A non-empty area or type given here is preselected and locked in both tabs, so the form can
    ''' be opened for one fixed area or type.
    ''' </summary>
    Public Sub New(Optional ByVal locAreaName As String = "", Optional TypMon As String = "")

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        sAreaName = locAreaName
        sTypMon = TypMon

    End Sub

    Private Sub fEditRecipient_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = LocRM.GetString("sLbl1_fEditRecipient")

        Label1.Text = LocRM.GetString("Area") + ":"

        Label2.Text = LocRM.GetString("TypMon") + ":"

        Label3.Text = LocRM.GetString("myNamePerson") + ":"
        tpAdd.Text = LocRM.GetString("sLbl2_fEditRecipient")
        btAdd.Text = LocRM.GetString("Add")


        Label5.Text = LocRM.GetString("Area") + ":"

        Label6.Text = LocRM.GetString("TypMon") + ":"

        Label7.Text = LocRM.GetString("myNamePerson") + ":"
        tpDel.Text = LocRM.GetString("sLbl3_fEditRecipient")
        btDel.Text = LocRM.GetString("Delete")

        ReadArea()

        ' Both area lists are filled from the same rows, so index i is valid in cbAreaDel too.
        ' Setting SelectedItem raises SelectedIndexChanged, which loads that area's types before
        ' the combo is locked.
        If sAreaName <> "" Then
            For i As Integer = 0 To cbArea.Items.Count - 1
                If cbArea.Items(i).ToString = sAreaName Then
                    cbArea.SelectedItem = cbArea.Items(i)
                    cbArea.Enabled = False
                End If
                If cbAreaDel.Items(i).ToString = sAreaName Then
                    cbAreaDel.SelectedItem = cbAreaDel.Items(i)
                    cbAreaDel.Enabled = False
                End If
            Next

        End If

    End Sub

    Private Sub cbArea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbArea.SelectedIndexChanged
        If Not IsNothing(cbArea.SelectedItem) Then
            ReadTypMonit(CStr(cbArea.SelectedItem))
        End If
    End Sub

    Private Sub cbAreaDel_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbAreaDel.SelectedIndexChanged
        If Not IsNothing(cbAreaDel.SelectedItem) Then
            ReadTypMonitDel(CStr(cbAreaDel.SelectedItem))
        End If
    End Sub

    Private Sub cbMonitDel_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMonitDel.SelectedIndexChanged
        If Not IsNothing(cbMonitDel.SelectedItem) Then
            ReadRecip(CStr(cbAreaDel.SelectedItem), CStr(cbMonitDel.SelectedItem))
        End If
    End Sub

    ''' <summary>
    ''' A name can occur in several rows with different emails, so the emails are taken from the
    ''' cached dtRecipients rows rather than from the database.
    ''' </summary>
    Private Sub cbName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbName.SelectedIndexChanged
        If Not IsNothing(cbName.SelectedItem) Then
            ' The DataTable filter is a quoted string expression, so apostrophes are doubled: a
            ' name O'Neil becomes 'O''Neil'.
            Dim dEmail() As DataRow = dtRecipients.Select("Name = '" & cbName.SelectedItem.ToString().Replace("'", "''") & "'")

            cbEmail.SelectedItem = Nothing
            cbEmail.Items.Clear()

            If dEmail.Count > 0 Then
                For i As Integer = 0 To dEmail.Count - 1
                    cbEmail.Items.Add(dEmail(i)("Email"))
                Next
            End If

            ' With exactly one email there is nothing to choose, so it is selected and locked.
            ' Otherwise the user must pick one before deleting.
            If dEmail.Count = 1 Then
                cbEmail.SelectedItem = cbEmail.Items(0)
                cbEmail.Enabled = False
            Else
                cbEmail.Enabled = True
            End If
        End If
    End Sub

    Private Sub btAdd_Click(sender As Object, e As EventArgs) Handles btAdd.Click
        If CheckInput(False) = False Then
            Exit Sub
        End If

        ' Loads every recipient of the chosen area and type, so the duplicate check below can run
        ' in memory.
        Dim sql As String = "SELECT * FROM AlertRecipients WHERE Area = @Area AND TypMon = @TypMon;"
        Dim ad As MySqlDataAdapter = New MySqlDataAdapter(sql, conn)
        ad.SelectCommand.Parameters.AddWithValue("@Area", CStr(cbArea.SelectedItem))
        ad.SelectCommand.Parameters.AddWithValue("@TypMon", CStr(cbMonit.SelectedItem))
        Dim dtSearch As DataTable = New DataTable()
        dtSearch.Clear()
        ad.Fill(dtSearch)

        ' A row is a duplicate only when both Name and Email match exactly. The same name with
        ' another email is accepted as a new recipient.
        Dim dSearch() As DataRow = dtSearch.Select("Name = '" & tbName.Text.Replace("'", "''") & "' AND Email = '" & tbEmail.Text.Replace("'", "''") & "'")

        If dSearch.Count > 0 Then
            MsgBox(LocRM.GetString("sMsg4_fEditRecipient") + ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fEditRecipient"))
            Exit Sub
        End If

        sql = "INSERT INTO AlertRecipients (Name, Email, Area, TypMon) " &
            "VALUES (@Name, @Email, @Area, @TypMon);"
        Dim cmd As MySqlCommand = New MySqlCommand(sql, conn)
        cmd.Parameters.AddWithValue("@Name", tbName.Text)
        cmd.Parameters.AddWithValue("@Email", tbEmail.Text)
        cmd.Parameters.AddWithValue("@Area", CStr(cbArea.SelectedItem))
        cmd.Parameters.AddWithValue("@TypMon", CStr(cbMonit.SelectedItem))
        conn.Open()
        cmd.ExecuteNonQuery()
        conn.Close()

        ' Refreshes the delete tab so a newly added recipient shows up there at once, if a type is
        ' already chosen on that tab.
        If Not IsNothing(cbMonitDel.SelectedItem) Then
            ReadRecip(CStr(cbAreaDel.SelectedItem), CStr(cbMonitDel.SelectedItem))
        End If

        bEdited = True

    End Sub

    Private Sub btDel_Click(sender As Object, e As EventArgs) Handles btDel.Click
        If CheckInput(True) = False Then
            Exit Sub
        End If

        ' The delete runs between switching MySQL safe-update mode off and setting it back to 1.
        ' Each statement opens and closes conn on its own.
        Dim sql As String = "SET SQL_SAFE_UPDATES = 0;"
        Dim cmd As MySqlCommand = New MySqlCommand(sql, conn)
        conn.Open()
        cmd.ExecuteNonQuery()
        conn.Close()

        ' All four columns must match, so only the chosen recipient's rows for this area and type
        ' are removed.
        sql = "DELETE FROM AlertRecipients WHERE Name = @Name AND Email = @Email AND Area = @Area AND TypMon = @TypMon;"
        cmd = New MySqlCommand(sql, conn)
        cmd.Parameters.AddWithValue("@Name", cbName.SelectedItem.ToString())
        cmd.Parameters.AddWithValue("@Email", cbEmail.SelectedItem.ToString())
        cmd.Parameters.AddWithValue("@Area", CStr(cbAreaDel.SelectedItem))
        cmd.Parameters.AddWithValue("@TypMon", CStr(cbMonitDel.SelectedItem))
        conn.Open()
        cmd.ExecuteNonQuery()
        conn.Close()

        sql = "SET SQL_SAFE_UPDATES = 1;"
        cmd = New MySqlCommand(sql, conn)
        conn.Open()
        cmd.ExecuteNonQuery()
        conn.Close()

        If Not IsNothing(cbMonitDel.SelectedItem) Then
            ReadRecip(CStr(cbAreaDel.SelectedItem), CStr(cbMonitDel.SelectedItem))
        End If

        bEdited = True
    End Sub

    Private Sub ReadArea()
        ' Runs once from Load, when nothing is selected yet.
        If Not IsNothing(cbArea.SelectedItem) OrElse cbArea.SelectedItem = "" Then

            ' The per-user view name is built from UserName by concatenation and quoted with
            ' backticks, because identifiers cannot be passed as parameters. GROUP BY keeps one
            ' row per area and projection combination.
            Dim sql As String = "SELECT Area, epsg.EPSG AS epsgE, epsg.Descript AS epsgD, esri.EPSG AS esriE, esri.Descript AS esriD 
                FROM `vUser_areas_" & UserName & "` LEFT JOIN epsg ON `vUser_areas_" & UserName & "`.Proj = epsg.EPSG LEFT JOIN esri ON `vUser_areas_" & UserName & "`.Proj = esri.EPSG 
                GROUP BY Area, epsgE, epsgD, esriE, esriD;"
            Dim ad As MySqlDataAdapter = New MySqlDataAdapter(sql, conn)
            dtAreaEPSG = New DataTable()
            dtAreaEPSG.Clear()
            ad.Fill(dtAreaEPSG)

            For i As Integer = 0 To (dtAreaEPSG.Rows.Count - 1)
                cbArea.Items.Add(dtAreaEPSG.Rows(i)("Area").ToString)
                cbAreaDel.Items.Add(dtAreaEPSG.Rows(i)("Area").ToString)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Fills the add tab's type list. ReadTypMonitDel does the same for the delete tab.
    ''' </summary>
    Private Sub ReadTypMonit(ByVal sArea As String)
        Dim sqlStizTPM As New DataTable
        Dim sql As String = "Select myType FROM vTypMon_" & UserName & " WHERE Area = @Area;"
        Dim dadapter3 As MySqlDataAdapter
        sqlStizTPM = New DataTable
        dadapter3 = New MySqlDataAdapter(sql, conn)
        dadapter3.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        dadapter3.Fill(sqlStizTPM)

        ' Clears the selection before the items, so no stale type stays selected when the area
        ' changes.
        cbMonit.SelectedItem = Nothing
        cbMonit.Items.Clear()

        If sqlStizTPM.Rows.Count > 0 Then
            For i As Integer = 0 To (sqlStizTPM.Rows.Count - 1)
                cbMonit.Items.Add(sqlStizTPM.Rows(i)("myType"))
            Next
        End If


        ' A preset type from the constructor wins over the row count. Otherwise a single type is
        ' auto-selected and locked; for example, an area with just one type gives cbMonit that
        ' type and disables it.
        If sTypMon <> "" Then
            cbMonit.SelectedItem = sTypMon
            cbMonit.Enabled = False
        Else
            If sqlStizTPM.Rows.Count = 1 Then
                cbMonit.SelectedItem = cbMonit.Items(0)
                cbMonit.Enabled = False
            Else
                cbMonit.Enabled = True
            End If
        End If
    End Sub

    Private Sub ReadTypMonitDel(ByVal sArea As String)
        Dim sqlStizTPM As New DataTable
        Dim sql As String = "Select myType FROM vTypMon_" & UserName & " WHERE Area = @Area;"
        Dim dadapter3 As MySqlDataAdapter
        sqlStizTPM = New DataTable
        dadapter3 = New MySqlDataAdapter(sql, conn)
        dadapter3.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        dadapter3.Fill(sqlStizTPM)

        cbMonitDel.SelectedItem = Nothing
        cbMonitDel.Items.Clear()

        If sqlStizTPM.Rows.Count > 0 Then
            For i As Integer = 0 To (sqlStizTPM.Rows.Count - 1)
                cbMonitDel.Items.Add(sqlStizTPM.Rows(i)("myType"))
            Next
        End If


        If sTypMon <> "" Then
            cbMonitDel.SelectedItem = sTypMon
            cbMonitDel.Enabled = False
        Else
            If sqlStizTPM.Rows.Count = 1 Then
                cbMonitDel.SelectedItem = cbMonitDel.Items(0)
                cbMonitDel.Enabled = False
            Else
                cbMonitDel.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recipients of the area and type chosen on the delete tab, filled by ReadRecip and filtered
    ''' by cbName_SelectedIndexChanged.
    ''' </summary>
    Private dtRecipients As DataTable
    ''' <summary>
    ''' Reloads the recipients, then resets the name and email lists so no selection from an earlier
    ''' area or type remains.
    ''' </summary>
    Private Sub ReadRecip(ByVal sArea As String, ByVal sType As String)

        Dim sql As String = "SELECT * FROM AlertRecipients WHERE Area = @Area AND TypMon = @TypMon;"
        Dim ad As MySqlDataAdapter = New MySqlDataAdapter(sql, conn)
        ad.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        ad.SelectCommand.Parameters.AddWithValue("@TypMon", sType)
        dtRecipients = New DataTable()
        dtRecipients.Clear()
        ad.Fill(dtRecipients)

        cbName.SelectedItem = Nothing
        cbName.Items.Clear()

        cbEmail.SelectedItem = Nothing
        cbEmail.Items.Clear()

        If dtRecipients.Rows.Count > 0 Then
            For i As Integer = 0 To (dtRecipients.Rows.Count - 1)
                cbName.Items.Add(dtRecipients.Rows(i)("Name"))
            Next
        End If


        ' Selecting the only name raises cbName_SelectedIndexChanged, which fills and possibly
        ' locks the email list as well.
        If dtRecipients.Rows.Count = 1 Then
            cbName.SelectedItem = cbName.Items(0)
            cbName.Enabled = False
        Else
            cbName.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' bDelete picks which tab's controls are checked. Deleting needs a chosen name and email;
    ''' adding needs non-empty text boxes and an email that passes both checks below. The first
    ''' failing check shows its message and returns False.
    ''' </summary>
    Private Function CheckInput(ByVal bDelete As Boolean) As Boolean

        If IsNothing(If(bDelete, cbAreaDel, cbArea).SelectedItem) Then
            MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") + ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fEditRecipient"))
            Return False
        End If

        If IsNothing(If(bDelete, cbMonitDel, cbMonit).SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg5_fAdd_Object") + ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fEditRecipient"))
            Return False
        End If

        If bDelete = True Then
            If IsNothing(cbName.SelectedItem) Then
                MsgBox(LocRM.GetString("sMsg1_fEditRecipient") + ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fEditRecipient"))
                Return False
            End If

            If IsNothing(cbEmail.SelectedItem) Then
                MsgBox(LocRM.GetString("sMsg2_fEditRecipient") + ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fEditRecipient"))
                Return False
            End If
        Else
            If tbName.Text = "" Or tbEmail.Text = "" Then
                MsgBox(LocRM.GetString("sMsg1_fAdd_Object") + ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fEditRecipient"))
                Return False
            End If

            If IsValidEmailFormat(tbEmail.Text) = False Then
                MsgBox(LocRM.GetString("sMsg3_fEditRecipient") + ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fEditRecipient"))
                Return False
            End If

            ' The MailAddress constructor throws on a string it cannot parse, which gives a second
            ' check after the regex. The created object is not used further.
            Try
                Dim address = New MailAddress(tbEmail.Text)
            Catch ex As Exception
                MsgBox(LocRM.GetString("sMsg3_fEditRecipient") + ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fEditRecipient"))
                Return False
            End Try
        End If

        Return True
    End Function

    Public Function IsValidEmailFormat(ByVal s As String) As Boolean

        Return Regex.IsMatch(s, "^([0-9a-zA-Z]([-\.\w]*[0-9a-zA-Z])*@([0-9a-zA-Z][-\w]*[0-9a-zA-Z]\.)+[a-zA-Z]{2,9})$")
    End Function
End Class
