Imports MySql.Data.MySqlClient
Imports System.Text.RegularExpressions

''' <summary>
''' Lists and edits the program users: the MariaDB accounts 'name'@'localhost' with their grants on
''' isymon (told apart by GetUserRights), their Users row, their areas (User_areas) and their views
''' (make_user_views). Creating, dropping and changing accounts needs the CREATE USER privilege.
''' </summary>
Public Class fEditUser
    Private dtUsers As DataTable
    ''' <summary>
    ''' The values of GetUserRights in the order of the items of cbRights.
    ''' </summary>
    Private ReadOnly sRights() As String = {"full access", "power user", "select only"}
    Private bCurrentEdited As Boolean = False
    ''' <summary>
    ''' The index in cbRights of the selected user's rights as read from its grants, -1 for a new user.
    ''' </summary>
    Private iOldRights As Integer = -1

    ''' <summary>
    ''' True once the signed-in user's own record was saved, so the caller reloads its area list.
    ''' </summary>
    Public ReadOnly Property CurrentUserEdited As Boolean
        Get
            Return bCurrentEdited
        End Get
    End Property

    Private Sub fEditUser_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = LocRM.GetString("sLbl1_fEditUser")
        Dim oLabels() As Label = {Label1, Label2, Label3, Label4, Label5, Label6, Label7, Label8}
        For i As Integer = 0 To oLabels.Length - 1
            oLabels(i).Text = LocRM.GetString("sLbl" & (i + 2) & "_fEditUser") & ":"
        Next
        btNew.Text = LocRM.GetString("sLbl10_fEditUser")
        btSave.Text = LocRM.GetString("sLbl11_fEditUser")
        btDelete.Text = LocRM.GetString("sLbl12_fEditUser")
        cbRights.Items.AddRange({LocRM.GetString("sLbl13_fEditUser"), LocRM.GetString("sLbl14_fEditUser"), LocRM.GetString("sLbl15_fEditUser")})
        cbRole.Items.AddRange({"Master", "Supervizor", "Localadmin", "Geologist", "Geophysicist", "Surveyor", "Reader"})
        myStatusLabel.Text = LocRM.GetString("Ready")
        Try
            Dim da As New MySqlDataAdapter("SELECT Area FROM Areas ORDER BY Area;", conn)
            Dim dt As New DataTable
            da.Fill(dt)
            For Each oRow As DataRow In dt.Rows
                clbAreas.Items.Add(oRow("Area").ToString)
            Next
            ReadUsers()
        Catch ex As Exception
            ShowError(ex, "fEditUser_Load")
        End Try
    End Sub

    Private Sub ShowError(ByVal ex As Exception, ByVal sSub As String)
        Dim asc As New VersionHelper
        Using f As New fErrorMessage(ex.Message, ex.ToString, "Class: fEditUser; Sub: " & sSub & ", User: " & UserName & getMacAddressHostName() & ", Version: " & asc.GetCurrentVersion)
            f.ShowDialog()
        End Using
    End Sub

    Private Sub ReadUsers()
        Dim da As New MySqlDataAdapter("SELECT User_name, Email, Company, Role FROM Users ORDER BY User_name;", conn)
        dtUsers = New DataTable
        da.Fill(dtUsers)
        lbUsers.Items.Clear()
        For Each oRow As DataRow In dtUsers.Rows
            lbUsers.Items.Add(oRow("User_name").ToString)
        Next
        btNew_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Empties the fields for a new user; the name can be typed only here.
    ''' </summary>
    Private Sub btNew_Click(sender As Object, e As EventArgs) Handles btNew.Click
        lbUsers.SelectedItem = Nothing
        tbName.ReadOnly = False
        For Each tb As TextBox In {tbName, tbPassword, tbEmail, tbCompany}
            tb.Text = ""
        Next
        cbRole.SelectedIndex = -1
        cbRights.SelectedIndex = -1
        iOldRights = -1
        For i As Integer = 0 To clbAreas.Items.Count - 1
            clbAreas.SetItemChecked(i, False)
        Next
    End Sub

    ''' <summary>
    ''' Shows the selected user's Users row, its rights read from its grants and its areas.
    ''' </summary>
    Private Sub lbUsers_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lbUsers.SelectedIndexChanged
        If lbUsers.SelectedItem Is Nothing Then Exit Sub
        Dim sUser As String = lbUsers.SelectedItem.ToString
        Dim oRow As DataRow = dtUsers.Rows(lbUsers.SelectedIndex)
        tbName.Text = sUser
        tbName.ReadOnly = True
        tbPassword.Text = ""
        tbEmail.Text = oRow("Email").ToString
        tbCompany.Text = oRow("Company").ToString
        cbRole.SelectedItem = oRow("Role").ToString
        Try
            Dim da As New MySqlDataAdapter("SELECT Area FROM User_areas WHERE User_name = @User;", conn)
            da.SelectCommand.Parameters.AddWithValue("@User", sUser)
            Dim dt As New DataTable
            da.Fill(dt)
            For i As Integer = 0 To clbAreas.Items.Count - 1
                clbAreas.SetItemChecked(i, dt.Select("Area = '" & clbAreas.Items(i).ToString.Replace("'", "''") & "'").Length > 0)
            Next
            iOldRights = Array.IndexOf(sRights, GetUserRights(sUser))
            cbRights.SelectedIndex = iOldRights
        Catch ex As Exception
            ShowError(ex, "lbUsers_SelectedIndexChanged")
        End Try
    End Sub

    ''' <summary>
    ''' Runs the statements in order on conn with the user's values as parameters (@User, @Pwd,
    ''' @Email, @Company, @Role and @Area0, @Area1... for the checked areas). False after an error.
    ''' </summary>
    Private Function RunSQL(ByVal lSQL As List(Of String), ByVal sUser As String) As Boolean
        Cursor.Current = Cursors.WaitCursor
        Try
            conn.Open()
            For Each sSQL As String In lSQL
                Dim cmd As New MySqlCommand(sSQL, conn)
                cmd.Parameters.AddWithValue("@User", sUser)
                cmd.Parameters.AddWithValue("@Pwd", tbPassword.Text)
                cmd.Parameters.AddWithValue("@Email", tbEmail.Text.Trim)
                cmd.Parameters.AddWithValue("@Company", tbCompany.Text.Trim)
                cmd.Parameters.AddWithValue("@Role", Convert.ToString(cbRole.SelectedItem))
                For i As Integer = 0 To clbAreas.CheckedItems.Count - 1
                    cmd.Parameters.AddWithValue("@Area" & i, clbAreas.CheckedItems(i).ToString)
                Next
                cmd.ExecuteNonQuery()
            Next
            Return True
        Catch ex As Exception
            ShowError(ex, "RunSQL, User: " & sUser)
            Return False
        Finally
            If conn.State = ConnectionState.Open Then conn.Close()
            Cursor.Current = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Creates the account of a new user, or changes the password of an existing one when one is
    ''' typed; writes the Users row and the areas and makes the views. When the rights are new or
    ''' changed, the grants are set on isymon as the shipped accounts have them: all privileges with
    ''' grant option, the power user's privileges, or select only with the reader's own settings, axes
    ''' and general select.
    ''' </summary>
    Private Sub btSave_Click(sender As Object, e As EventArgs) Handles btSave.Click
        Dim sUser As String = tbName.Text.Trim
        Dim bNew As Boolean = Not tbName.ReadOnly
        ' The name goes into account and view names, which can't be parameters.
        If Not Regex.IsMatch(sUser, "^[A-Za-z0-9_.-]{1,40}$") Then
            MsgBox(LocRM.GetString("sMsg1_fEditUser"), MsgBoxStyle.Exclamation, Me.Text)
        ElseIf bNew AndAlso lbUsers.Items.Contains(sUser) Then
            MsgBox(LocRM.GetString("sMsg3_fEditUser"), MsgBoxStyle.Exclamation, Me.Text)
        ElseIf bNew AndAlso tbPassword.Text = "" Then
            MsgBox(LocRM.GetString("sMsg2_fEditUser"), MsgBoxStyle.Exclamation, Me.Text)
        ElseIf cbRole.SelectedIndex < 0 OrElse cbRights.SelectedIndex < 0 Then
            MsgBox(LocRM.GetString("sMsg4_fEditUser"), MsgBoxStyle.Exclamation, Me.Text)
        Else
            Dim sAccount As String = "'" & MySqlHelper.EscapeString(sUser) & "'@'localhost'"
            Dim lSQL As New List(Of String)
            If bNew Then
                lSQL.Add("CREATE USER " & sAccount & " IDENTIFIED BY @Pwd;")
                lSQL.Add("INSERT INTO Users (User_name, Email, Company, Role) VALUES (@User, @Email, @Company, @Role);")
            Else
                If tbPassword.Text <> "" Then lSQL.Add("ALTER USER " & sAccount & " IDENTIFIED BY @Pwd;")
                lSQL.Add("UPDATE Users SET Email = @Email, Company = @Company, Role = @Role WHERE User_name = @User;")
            End If
            lSQL.Add("DELETE FROM User_areas WHERE User_name = @User;")
            For i As Integer = 0 To clbAreas.CheckedItems.Count - 1
                lSQL.Add("INSERT INTO User_areas (User_name, Area) VALUES (@User, @Area" & i & ");")
            Next
            lSQL.Add("CALL make_user_views(@User);")
            If cbRights.SelectedIndex <> iOldRights Then lSQL.Add("REVOKE ALL PRIVILEGES, GRANT OPTION FROM " & sAccount & ";")
            Select Case If(cbRights.SelectedIndex = iOldRights, -1, cbRights.SelectedIndex)
                Case 0
                    lSQL.Add("GRANT ALL PRIVILEGES ON isymon.* TO " & sAccount & " WITH GRANT OPTION;")
                Case 1
                    lSQL.Add("GRANT SELECT, INSERT, UPDATE, DELETE, CREATE, CREATE TEMPORARY TABLES, EXECUTE ON isymon.* TO " & sAccount & ";")
                Case 2
                    lSQL.Add("GRANT SELECT ON isymon.* TO " & sAccount & ";")
                    lSQL.Add("GRANT SELECT, INSERT, DELETE ON isymon.user_entries TO " & sAccount & ";")
                    lSQL.Add("GRANT SELECT, INSERT, DELETE ON isymon.`AxesNum_" & sUser & "` TO " & sAccount & ";")
                    lSQL.Add("GRANT EXECUTE ON PROCEDURE isymon.prepare_general_select TO " & sAccount & ";")
            End Select
            If RunSQL(lSQL, sUser) Then
                If sUser = UserName Then bCurrentEdited = True
                ReadUsers()
                lbUsers.SelectedItem = sUser
                myStatusLabel.Text = LocRM.GetString("sMsg10_fEditUser") & ": " & sUser
            End If
        End If
    End Sub

    ''' <summary>
    ''' Drops the selected account with its Users and User_areas rows and its views; the signed-in
    ''' account can't be deleted.
    ''' </summary>
    Private Sub btDelete_Click(sender As Object, e As EventArgs) Handles btDelete.Click
        If lbUsers.SelectedItem Is Nothing Then Exit Sub
        Dim sUser As String = lbUsers.SelectedItem.ToString
        If sUser = UserName Then
            MsgBox(LocRM.GetString("sMsg9_fEditUser"), MsgBoxStyle.Exclamation, Me.Text)
        ElseIf MsgBox(LocRM.GetString("sMsg5_fEditUser") & " " & sUser & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) = MsgBoxResult.Yes Then
            If RunSQL(New List(Of String) From {"DROP USER IF EXISTS '" & MySqlHelper.EscapeString(sUser) & "'@'localhost';", "DELETE FROM Users WHERE User_name = @User;",
                                                "DELETE FROM User_areas WHERE User_name = @User;", "CALL drop_user_views(@User);"}, sUser) Then ReadUsers()
        End If
    End Sub
End Class
