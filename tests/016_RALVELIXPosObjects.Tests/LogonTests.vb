Imports RALVELIX.Common.Forms
Imports RALVELIX.PosObjects
Imports RALVELIX.PosObjects.Processes

Public Class LogonTests

    ''' <summary>
    ''' Builds a login-form step for cashier T16LOG with the given password. When a list is passed,
    ''' the label text is read after OK is clicked, so it holds what the form shows in response to
    ''' that attempt.
    ''' </summary>
    Private Shared Function LogOn(ByVal password As String, Optional ByVal message As List(Of String) = Nothing) As Action(Of LoginForm)
        Return Sub(f)
                   UiDriver.SetText(f, "txtUserName", "T16LOG")
                   UiDriver.SetText(f, "txtPassword", password)
                   UiDriver.Click(f, "btnOk")
                   If message IsNot Nothing Then message.Add(UiDriver.Find(Of Label)(f, "lblMessage").Text)
               End Sub
    End Function

    ''' <summary>
    ''' The cashier is deleted and inserted again, so each test starts from the same number,
    ''' password and privileges.
    ''' </summary>
    Private Shared Sub AddCashier()
        StoreDatabase.Execute("DELETE FROM [Cashier] WHERE [Number] = 'T16LOG'")
        StoreDatabase.Execute("INSERT INTO [Cashier] ([Number], [Name], [Password], [Privileges]) VALUES ('T16LOG', 'Tester016', 'pw16', 4096)")
    End Sub

    ''' <summary>
    ''' A wrong password is refused on the form; the right one returns the cashier, in the roles of
    ''' its rights alone, as is its read-only copy.
    ''' </summary>
    <Fact>
    Public Sub CashierLogsOnWithNumberAndPassword()
        AddCashier()
        Dim messages As New List(Of String)
        Dim cashier As Cashier = Nothing
        Using process As New LogonProcessController()
            Dim driver As New UiDriver()
            ' The login form is answered twice in this order: first with the wrong password,
            ' collecting its message, and then with the right one.
            driver.When(LogOn("wrong", messages)).When(LogOn("pw16"))
            ' Start runs inside Run, and its result is written to the outer variable so it can be
            ' checked after the process is disposed.
            driver.Run(Sub() cashier = process.Start("Tests", LogonRights.Any))
        End Using
        ' Single also asserts that exactly one message was collected, because only the
        ' wrong-password step passes a list.
        Assert.NotEqual(String.Empty, messages.Single())
        Assert.Equal("T16LOG", cashier.Number)
        Assert.True(DirectCast(cashier, Security.Principal.IIdentity).IsAuthenticated)
        Assert.True(DirectCast(cashier, Security.Principal.IPrincipal).IsInRole("PerformNoSales"))
        Assert.False(DirectCast(cashier, Security.Principal.IPrincipal).IsInRole("ManagerRights"))
        ' The read-only copy is checked separately, so a copy that gained manager rights would
        ' fail here even though the cashier itself passed.
        Assert.False(DirectCast(cashier.GetReadOnlyCopy(), Security.Principal.IPrincipal).IsInRole("ManagerRights"))
    End Sub

    ''' <summary>A cashier without manager rights cannot log on where a manager is asked for.</summary>
    <Fact>
    Public Sub ManagerLogonRefusesPlainCashier()
        AddCashier()
        Dim cashier As Cashier = Nothing
        Using process As New LogonProcessController()
            Dim driver As New UiDriver()
            ' The valid password is tried against a manager log-on first. The form that is still
            ' up afterwards is then cancelled, and Start must return Nothing.
            driver.When(LogOn("pw16")).When(Of LoginForm)(Sub(f) UiDriver.Click(f, "btnCancel"))
            driver.Run(Sub() cashier = process.Start("Tests", LogonRights.Manager))
        End Using
        Assert.Null(cashier)
    End Sub

    ''' <summary>A log-on that is cancelled after an earlier one succeeded returns no cashier.</summary>
    <Fact>
    Public Sub CancelledLogonAfterAnEarlierOneReturnsNoCashier()
        AddCashier()
        Dim cashiers As New List(Of Cashier)
        Using process As New LogonProcessController()
            Dim driver As New UiDriver()
            driver.When(LogOn("pw16")).When(Of LoginForm)(Sub(f) UiDriver.Click(f, "btnCancel"))
            ' The same process instance is started twice: the first log-on succeeds and the second
            ' is cancelled. A cashier carried over from the first call would make the second entry
            ' non-null.
            driver.Run(Sub()
                           cashiers.Add(process.Start("Tests", LogonRights.Any))
                           cashiers.Add(process.Start("Tests", LogonRights.Any))
                       End Sub)
        End Using
        Assert.Equal("T16LOG", cashiers(0).Number)
        Assert.Null(cashiers(1))
    End Sub

End Class
