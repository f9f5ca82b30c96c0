''' <summary>
''' Runs against the MariaDB that scripts/servers.sh starts and loads with sql/isymon.sql.
''' </summary>
<Collection("database")>
Public Class DatabaseTests
    <Theory>
    <InlineData("esadmin", "Admin.123", "full access", "Master")>
    <InlineData("espower", "Power.123", "power user", "Supervizor")>
    <InlineData("esreader", "Reader.123", "select only", "Reader")>
    Public Sub LoginOfEachAccountKindGivesItsRightsAndRole(user As String, pass As String, rights As String, role As String)
        UserName = user
        UserPass = pass
        ' Dropping the shared connection makes CheckAndUpdateMySQLConnection connect anew with
        ' this account, after which UserRights and UserRole must match the account kind.
        conn = Nothing
        Assert.True(CheckAndUpdateMySQLConnection(conn))
        Assert.Equal(rights, UserRights)
        Assert.Equal(role, UserRole)
    End Sub
End Class
