Imports RALVELIX.Common
Imports RALVELIX.Common.Forms

Public Class LoginFormTests

    <Fact>
    Public Sub LogOnRequestedGetsUserAndPasswordAndARefusedLogOnKeepsTheFormOpen()
        Using form As New LoginForm()
            Dim requests As New List(Of String)
            ' The handler records each user and password and cancels every attempt whose password
            ' is not "secret".
            AddHandler form.LogOnRequested,
                Sub(s, e)
                    requests.Add(e.UserName & "/" & e.Password)
                    e.Cancel = e.Password <> "secret"
                End Sub
            Dim messageAfterRefusal As String = Nothing
            Dim passwordAfterRefusal As String = Nothing
            Dim openAfterRefusal As Boolean
            ' The action runs while ShowDialog below blocks: the first click is refused and leaves
            ' the form open, the second is accepted and closes it with OK.
            Dialogs.WhenShown(Of LoginForm)(
                Sub(f)
                    f.txtUserName.Text = "clerk"
                    f.txtPassword.Text = "wrong"
                    f.btnOk.PerformClick()
                    ' The message, the password and visibility are captured between the two
                    ' clicks, while the refusal is still showing.
                    messageAfterRefusal = f.lblMessage.Text
                    passwordAfterRefusal = f.txtPassword.Text
                    openAfterRefusal = f.Visible
                    f.txtPassword.Text = "secret"
                    f.btnOk.PerformClick()
                End Sub)
            Assert.Equal(DialogResult.OK, form.ShowDialog())
            Assert.Equal({"clerk/wrong", "clerk/secret"}, requests.ToArray())
            Assert.Equal("The user name or password is incorrect. Please try again.", messageAfterRefusal)
            ' A refused attempt clears the password box.
            Assert.Equal(String.Empty, passwordAfterRefusal)
            Assert.True(openAfterRefusal)
        End Using
    End Sub

    <Fact>
    Public Sub AnEmptyUserNameIsRefusedAndAHandlersMessageIsShown()
        Using form As New LoginForm()
            Dim raised As Integer
            AddHandler form.LogOnRequested,
                Sub(s, e)
                    raised += 1
                    e.Cancel = True
                    e.ErrorMessage = "The database cannot be reached."
                End Sub
            form.Show()
            ' A user name of spaces counts as empty, so the form refuses it without raising
            ' LogOnRequested.
            form.txtUserName.Text = "   "
            form.btnOk.PerformClick()
            Assert.Equal(0, raised)
            Assert.Equal("The user name cannot be empty.", form.lblMessage.Text)

            form.txtUserName.Text = "clerk"
            form.btnOk.PerformClick()
            Assert.Equal(1, raised)
            ' When the handler cancels and supplies an ErrorMessage, the form shows that text and
            ' stays open.
            Assert.Equal("The database cannot be reached.", form.lblMessage.Text)
            Assert.True(form.Visible)
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TheConnectionPartShowsTheChosenConnections()
        Using form As New LoginForm()
            form.ShowPrimaryConnection = False
            form.ShowHeadquartersConnection = True
            form.ShowOfflineConnection = True
            form.AllowDatabaseConnectionEditing = False
            form.ApplicationName = "Example"
            form.Show()
            ' Only the offline and headquarters connections are listed, offline first, even though
            ' headquarters was switched on before it.
            Assert.Equal({ConnectionManager.OfflineConnection.ConnectionName, ConnectionManager.HeadquartersConnection.ConnectionName},
                         form.cboConnection.Items.Cast(Of String)().ToArray())
            Assert.True(form.cboConnection.Visible)
            Assert.False(form.btnConnections.Visible)
            Assert.Equal("Example - Log On", form.Text)

            form.AllowDatabaseConnectionEditing = True
            ' While the connection list is shown, the editing button follows
            ' AllowDatabaseConnectionEditing.
            Assert.True(form.btnConnections.Visible)

            form.ShowHeadquartersConnection = False
            form.ShowOfflineConnection = False
            ' With no connection left to show, both the list and the editing button are hidden,
            ' even though editing is still allowed.
            Assert.False(form.cboConnection.Visible)
            Assert.False(form.btnConnections.Visible)
            form.Close()
        End Using
    End Sub

End Class
