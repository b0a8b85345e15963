Imports RALVELIX.Common
Imports RALVELIX.Common.Forms
Imports RALVELIX.Pos.RmsHeadquarters

''' <summary>
''' RmsHqLogonProcess.PerformLogon against the headquarters database (ConnectionManager's
''' headquarters connection, the SQL Server stand-in); each test makes its own HQUser rows.
''' </summary>
Public Class RmsHqLogonProcessTests
    Implements IDisposable

    ''' <summary>
    ''' Logs on to the headquarters database through RmsHqLogonProcess.PerformLogon while a timer
    ''' fills in and submits the LoginForm it opens, then checks which user comes back and which
    ''' refusal messages were shown. Each test seeds its own HQUser rows through AddUser, and every
    ''' account it seeds starts with m_Prefix. Dispose then deletes every account with that prefix,
    ''' and xUnit runs it after each test on the instance it created for that test. m_Prefix is
    ''' "t011" plus the tick count with its first 8 digits dropped, so an 18-digit count leaves 10
    ''' fast-changing digits and each instance gets its own accounts.
    ''' </summary>
    Private ReadOnly m_Prefix As String = "t011" & DateTime.Now.Ticks.ToString().Substring(8)

    <Fact>
    Public Sub AUserWithTheRightAccountAndPasswordIsReturned()
        ' The clerk has no administrator privilege, which is enough when LogonRights.Any is asked;
        ' the first attempt succeeds, so no message is recorded.
        AddUser("clerk", "secret", HqUserRights.ApproveWorksheets)
        Dim messages As New List(Of String)
        Dim user As IHQUser = LogOn(LogonRights.Any, messages, m_Prefix & "clerk", "secret")
        Assert.Empty(messages)
        Assert.NotNull(user)
        Assert.Equal(m_Prefix & "clerk", user.Account)
    End Sub

    <Fact>
    Public Sub AWrongPasswordAndANonAdministratorAreRefusedWhenAdministratorRightsAreAsked()
        AddUser("clerk", "secret", HqUserRights.ApproveWorksheets)
        AddUser("admin", "boss", HqUserRights.AdministratorPrivleges Or HqUserRights.DeleteWorksheets)
        Dim messages As New List(Of String)
        ' Three attempts in order: the administrator with a wrong password, the clerk with the
        ' right password but no administrator rights, then the administrator correctly. Each of
        ' the first two leaves one message, hence the count of 2, and the third closes the form
        ' with OK.
        Dim user As IHQUser = LogOn(LogonRights.Administrator, messages,
                                    m_Prefix & "admin", "wrong",
                                    m_Prefix & "clerk", "secret",
                                    m_Prefix & "admin", "boss")
        Assert.Equal(2, messages.Count)
        Assert.NotNull(user)
        Assert.Equal(m_Prefix & "admin", user.Account)
    End Sub

    <Fact>
    Public Sub ADatabaseThatCannotBeReachedCancelsWithTheConnectionError()
        ' HeadquartersConnection is shared by every test, so the original port and timeout are
        ' saved here and put back in Finally even if LogOn throws; port 1 with a timeout of 1
        ' makes the connection fail without any user being seeded.
        Dim settings As IInternalDatabaseConnection = ConnectionManager.HeadquartersConnection
        Dim port As Integer = settings.PortNumber
        Dim timeout As Integer = settings.Timeout
        settings.PortNumber = 1
        settings.Timeout = 1
        Dim messages As New List(Of String)
        Dim user As IHQUser
        Try
            user = LogOn(LogonRights.Any, messages, m_Prefix & "clerk", "secret")
        Finally
            settings.PortNumber = port
            settings.Timeout = timeout
        End Try
        ' The one attempt shows the connection error, the loop then ends and closes the form, and
        ' PerformLogon returns Nothing.
        Assert.Null(user)
        Assert.Equal({"An error occurred connecting to or querying the database."}, messages.ToArray())
    End Sub

    ''' <summary>
    ''' Runs PerformLogon while its LoginForm is filled in with each account and password in turn;
    ''' the message of each refused attempt is kept, and a form still open at the end is cancelled.
    ''' </summary>
    Private Shared Function LogOn(ByVal rights As LogonRights, ByVal messages As List(Of String), ByVal ParamArray attempts() As String) As IHQUser
        ' The WinForms timer ticks on the UI thread while PerformLogon waits on its form, so the
        ' handler can set the form's controls directly; the Using disposes the timer once
        ' PerformLogon returns.
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick,
                Sub()
                    ' Polls every 50 ms until a visible LoginForm exists; the timer is stopped
                    ' before the attempts so they are made only once.
                    Dim form As LoginForm = Application.OpenForms.OfType(Of LoginForm)().FirstOrDefault(Function(f) f.Visible)
                    If form Is Nothing Then Return
                    timer.Stop()
                    ' attempts holds account and password pairs, so index steps by 2, and an odd
                    ' count would put attempts(index + 1) out of range. A click that sets
                    ' DialogResult.OK ends the handler and leaves the form to close itself; any
                    ' other result records lblMessage's text as that attempt's refusal.
                    For index As Integer = 0 To attempts.Length - 1 Step 2
                        form.Controls.Find("txtUserName", True)(0).Text = attempts(index)
                        form.Controls.Find("txtPassword", True)(0).Text = attempts(index + 1)
                        DirectCast(form.Controls.Find("btnOk", True)(0), Button).PerformClick()
                        If form.DialogResult = DialogResult.OK Then Return
                        messages.Add(form.Controls.Find("lblMessage", True)(0).Text)
                    Next
                    ' Closing the form after every attempt was refused lets PerformLogon return;
                    ' the unreachable-database test relies on this to get Nothing back.
                    form.Close()
                End Sub
            timer.Start()
            Return RmsHqLogonProcess.PerformLogon("Tests", rights)
        End Using
    End Function

    Private Sub AddUser(ByVal name As String, ByVal password As String, ByVal rights As HqUserRights)
        Using data As New RmsHqDataContext(ConnectionManager.HeadquartersConnection.CreateDbConnection())
            ' Account carries the prefix so Dispose can find the row; UserName and the e-mail
            ' address keep the bare name.
            data.HQUsers.InsertOnSubmit(New HQUser With {.Account = m_Prefix & name, .UserName = name, .Password = password,
                                                         .UserPrivileges = rights, .EmailAddress = name & "@example.com"})
            data.SubmitChanges()
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Using connection As IDbConnection = ConnectionManager.HeadquartersConnection.CreateDbConnection(), command As IDbCommand = connection.CreateCommand()
            connection.Open()
            ' A parameterised LIKE on the prefix removes every account this test added, including
            ' rows from a test that failed before its assertions.
            command.CommandText = "DELETE FROM HQUser WHERE Account LIKE @prefix"
            Dim parameter As IDbDataParameter = command.CreateParameter()
            parameter.ParameterName = "@prefix"
            parameter.Value = m_Prefix & "%"
            command.Parameters.Add(parameter)
            command.ExecuteNonQuery()
        End Using
    End Sub

End Class
