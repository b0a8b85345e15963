Imports System.Data.SqlClient
Imports System.Security.Principal
Imports RALVELIX.Pos.RmsHeadquarters

''' <summary>
''' The "RMSHQ" gateway through the SQL Server stand-in (127.0.0.1,14330, database rmshq), and the
''' rights of a headquarters user.
''' </summary>
Public Class HqGatewayTests

    ''' <summary>
    ''' Points at the rmshq database on the same server, not at the store database the other test
    ''' classes use.
    ''' </summary>
    Private Const HeadquartersConnectionString As String = "Data Source=127.0.0.1,14330;Initial Catalog=rmshq;User ID=sa;Password=ralvelix"

    <Fact>
    Public Sub ListsTheHeadquartersUsers()
        ' Substring(10) keeps the tick count from its eleventh digit on, so with an 18-digit count
        ' the account is "hq" plus eight digits. The second, rights-less user reuses it with "n"
        ' appended.
        Dim account As String = "hq" & DateTime.Now.Ticks.ToString().Substring(10)
        Using data As IPosDataContext = PosGateway.CreatePosDataLayer(New SqlConnection(HeadquartersConnectionString), "RMSHQ", False)
            Dim user As IHQUser = data.CreateInstance(Of IHQUser)()
            user.Account = account
            user.Username = "Test manager"
            user.Password = "secret"
            user.EmailAddress = "manager@example.com"
            ' Two rights are combined as bit flags; IsInRole below finds one of them by its member
            ' name.
            user.UserPrvileges = HqUserRights.AdministratorPrivleges Or HqUserRights.ApproveWorksheets
            data.InsertEntity(user)
            data.CommitChanges()
        End Using
        ' A user whose privileges column is NULL lists as a user without rights.
        Using connection As New SqlConnection(HeadquartersConnectionString), command As New SqlCommand("INSERT INTO HQUser (Account, UserName, Password, UserPrivileges) VALUES (@Account, 'No rights', 'secret', NULL)", connection)
            command.Parameters.AddWithValue("@Account", account & "n")
            connection.Open()
            command.ExecuteNonQuery()
        End Using
        ' The Finally deletes both accounts even when an assertion fails.
        Try
            Using data As IPosDataContext = PosGateway.CreatePosDataLayer(New SqlConnection(HeadquartersConnectionString), "RMSHQ", True)
                Dim users As List(Of IHQUser) = data.ListEntities(Of IHQUser)().ToList()
                Dim listed As IHQUser = users.Single(Function(u) u.Account = account)
                Assert.False(listed.IsNew)
                ' Name returns what was stored through Username.
                Assert.Equal("Test manager", listed.Name)
                Assert.True(listed.IsInRole("AdministratorPrivleges"))
                Assert.Equal(HqUserRights.None, users.Single(Function(u) u.Account = account & "n").UserPrvileges)
            End Using
        Finally
            Using connection As New SqlConnection(HeadquartersConnectionString), command As New SqlCommand("DELETE FROM HQUser WHERE Account IN (@Account, @NoRights)", connection)
                command.Parameters.AddWithValue("@Account", account)
                command.Parameters.AddWithValue("@NoRights", account & "n")
                connection.Open()
                command.ExecuteNonQuery()
            End Using
        End Try
    End Sub

    <Fact>
    Public Sub UserRightsFollowThePrivilegeBits()
        ' HQUser is built directly, with no data context, so the rights checks run on the flags
        ' alone.
        Dim user As New HQUser()
        user.UserPrivileges = HqUserRights.CreateOrEditWorksheets Or HqUserRights.DeleteWorksheets
        Assert.True(user.HasRights(HqUserRights.CreateOrEditWorksheets))
        ' HasRights is True only when every requested bit is set. CreateOrEditWorksheets alone
        ' passes, but adding AdministratorPrivleges fails because that bit is absent.
        Assert.False(user.HasRights(HqUserRights.CreateOrEditWorksheets Or HqUserRights.AdministratorPrivleges))

        Dim principal As IPrincipal = user
        Assert.True(principal.IsInRole("DeleteWorksheets"))
        Assert.False(principal.IsInRole("AdministratorPrivleges"))
        ' Through IPrincipal, IsInRole matches a right by its name; a name that is no member gives
        ' False rather than an exception.
        Assert.False(principal.IsInRole("NoSuchRight"))
    End Sub
End Class
