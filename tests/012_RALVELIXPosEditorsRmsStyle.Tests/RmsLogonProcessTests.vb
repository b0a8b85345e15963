Imports RALVELIX.Common.Forms
Imports RALVELIX.Pos.Editors.RmsStyle
Imports RALVELIX.Pos.Rms

Public Class RmsLogonProcessTests

    ''' <summary>
    ''' A refused attempt leaves the login form visible, so each refusal adds exactly one message. A
    ''' logon that is accepted adds nothing.
    ''' </summary>
    Private Shared Sub LogOn(ByVal form As LoginForm, ByVal number As String, ByVal password As String, ByVal messages As List(Of String))
        UiDriver.SetText(form, "txtUserName", number)
        UiDriver.SetText(form, "txtPassword", password)
        UiDriver.Click(form, "btnOk")
        If form.Visible Then messages.Add(UiDriver.Find(Of Label)(form, "lblMessage").Text)
    End Sub

    <Fact>
    Public Sub AManagerLogsOnAndAWrongPasswordOrMissingRightsAreRefused()
        ' Cashier numbers are "C" or "M" plus six time digits, for example "M140307".
        Dim stamp As String = DateTime.Now.ToString("HHmmss")
        Dim clerk As String = "C" & stamp
        Dim manager As String = "M" & stamp
        ' The clerk has no privilege bits, while the manager carries ManagerRights, which
        ' LogonRights.Manager requires.
        StoreDatabase.Execute("INSERT INTO [Cashier] ([Number], [Name], [Password], [Privileges]) VALUES (@p0, 'Clerk 012', 'secret', 0)", clerk)
        StoreDatabase.Execute("INSERT INTO [Cashier] ([Number], [Name], [Password], [Privileges]) VALUES (@p0, 'Manager 012', 'secret', @p1)", manager, CInt(CashierRights.ManagerRights))
        Dim messages As New List(Of String)
        Dim cashier As ICashier = Nothing
        Try
            Dim driver As New UiDriver()
            driver.When(Of LoginForm)(Sub(f)
                                          ' The three attempts are a wrong password, a valid clerk
                                          ' without the required rights, and then the valid
                                          ' manager. Only the first two should be refused.
                                          LogOn(f, manager, "wrong", messages)
                                          LogOn(f, clerk, "secret", messages)
                                          LogOn(f, manager, "secret", messages)
                                      End Sub)
            driver.Run(Sub() cashier = RmsLogonProcess.PerformLogon("Test", LogonRights.Manager))
            Assert.Equal(2, messages.Count)
            ' A missing right is reported with the same text as a wrong password.
            Assert.All(messages, Sub(m) Assert.Equal("The user name or password is incorrect. Please try again.", m))
            Assert.Equal("Manager 012", cashier.Name)
        Finally
            StoreDatabase.Execute("DELETE FROM [Cashier] WHERE [Number] IN (@p0, @p1)", clerk, manager)
        End Try
    End Sub

End Class
