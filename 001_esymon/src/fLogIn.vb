Imports System.Configuration
Imports System.Globalization
Imports MySql.Data.MySqlClient

''' <summary>
''' Logs the user in to the isymon database with his own MariaDB account. OK sets conn, cous,
''' UserName, UserPass, UserRights, UserRole, LangName and the file server settings; Cancel sets
''' nothing.
''' </summary>
Public Class fLogIn

    ''' <summary>
    ''' The online/offline choice; fMap_Load reads it after OK.
    ''' </summary>
    Public ReadOnly Property IsOnline As Boolean
        Get
            Return rbOnline.Checked
        End Get
    End Property

    Private Sub fLogIn_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The language codes are the suffixes of the Parameter_ tables and the Lang values of
        ' ParamTranslat.
        cbLanguage.Items.AddRange(New Object() {"CZ", "EN", "SK", "BG"})
        Dim sLang As String = LangName
        If sLang = "" Then
            Select Case CultureInfo.CurrentUICulture.TwoLetterISOLanguageName
                Case "cs" : sLang = "CZ"
                Case "sk" : sLang = "SK"
                Case "bg" : sLang = "BG"
                Case Else : sLang = "EN"
            End Select
        End If
        If cbLanguage.Items.Contains(sLang.ToUpper) Then cbLanguage.SelectedItem = sLang.ToUpper Else cbLanguage.SelectedItem = "EN"
        tbUserName.Text = UserName
        Me.ActiveControl = If(tbUserName.Text = "", CType(tbUserName, Control), tbPassword)
    End Sub

    Private Sub cbLanguage_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbLanguage.SelectedIndexChanged
        ' The chosen language is also the language of the user interface.
        Select Case CStr(cbLanguage.SelectedItem)
            Case "CZ" : Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo("cs-CZ")
            Case "SK" : Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo("sk-SK")
            Case "BG" : Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo("bg-BG")
            Case Else : Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo("en")
        End Select
        Me.Text = LocRM.GetString("sLbl1_fLogIn")
        lbUserName.Text = LocRM.GetString("sLbl2_fLogIn")
        lbPassword.Text = LocRM.GetString("sLbl3_fLogIn")
        lbLanguage.Text = LocRM.GetString("sLbl4_fLogIn")
        rbOnline.Text = LocRM.GetString("sLbl5_fLogIn")
        rbOffline.Text = LocRM.GetString("sLbl6_fLogIn")
        btOK.Text = LocRM.GetString("sLbl7_fLogIn")
        btCancel.Text = LocRM.GetString("Cancel")
    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        If tbUserName.Text = "" Or tbPassword.Text = "" Then
            MsgBox(LocRM.GetString("sMsg1_fLogIn"), MsgBoxStyle.Exclamation, "eSymon")
            Exit Sub
        End If

        ' The same server, port and database as CheckAndUpdateMySQLConnection; the account is
        ' the user's own MariaDB account. A pooled session is reset when it is taken again, so a
        ' SET SQL_SAFE_UPDATES = 1 that a form leaves behind does not reach the next statements.
        Dim csb As New MySqlConnectionStringBuilder With {.Server = "127.0.0.1", .Port = 3306, .Database = "isymon",
            .UserID = tbUserName.Text, .Password = tbPassword.Text, .ConnectionTimeout = CUInt(iConnectionTimeout), .CharacterSet = "utf8mb4",
            .ConnectionReset = True}
        Dim myConn As New MySqlConnection(csb.ConnectionString)
        Cursor.Current = Cursors.WaitCursor
        Try
            myConn.Open()
            myConn.Close()
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox(LocRM.GetString("sMsg9_fLogIn") & vbCrLf & ex.Message, MsgBoxStyle.Critical, "eSymon")
            Exit Sub
        End Try

        ' Offline work reads the user's options through cous as well, so both modes need the
        ' connection.
        conn = myConn
        cous = New MySqlConnection(csb.ConnectionString)
        UserName = tbUserName.Text
        UserPass = tbPassword.Text
        LangName = CStr(cbLanguage.SelectedItem)
        Try
            UserRights = GetUserRights(UserName)
            UserRole = GetUserRole(UserName)
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            Dim vh As New VersionHelper
            Using f As New fErrorMessage(ex.Message, ex.ToString, "Class: fLogIn; Sub: btOK_Click, Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & vh.GetCurrentVersion)
                f.ShowDialog()
            End Using
            Exit Sub
        End Try

        ' The file server (FTP or SFTP) is set in the appSettings of App.config.
        Dim cfg = ConfigurationManager.AppSettings
        sFTPType = If(cfg("FTPType"), String.Empty)
        sFTPLinq = cfg("FTPLinq")
        If Not Integer.TryParse(cfg("FTPPort"), iFTPPort) Then iFTPPort = -999
        sFTPUserName = cfg("FTPUserName")
        sFTPPassword = cfg("FTPPassword")
        sFTPSubDir = If(cfg("FTPSubDir"), String.Empty)

        Cursor.Current = Cursors.Default
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
