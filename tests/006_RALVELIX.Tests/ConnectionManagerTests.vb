Imports System.IO
Imports RALVELIX.Common

''' <summary>
''' Connection Manager job: the saved connections of this machine. Each test puts the machine's
''' saved file back afterwards.
''' </summary>
<Collection("Machine state")>
Public Class ConnectionManagerTests
    Implements IDisposable

    ''' <summary>
    ''' The bytes of the machine's saved connections file, or Nothing when no such file existed;
    ''' Dispose puts back whichever it was.
    ''' </summary>
    Private ReadOnly _SavedFile As Byte()

    ''' <summary>
    ''' xUnit creates a new instance for each test, so every test takes its own snapshot, and Reload
    ''' makes the in-memory connections match the file before the test changes them.
    ''' </summary>
    Public Sub New()
        If File.Exists(ConnectionManager.ConnectionsFilePath) Then _SavedFile = File.ReadAllBytes(ConnectionManager.ConnectionsFilePath)
        ConnectionManager.Reload()
    End Sub

    ''' <summary>
    ''' Deleting when there was no file puts the machine back in that state; Reload then drops any
    ''' in-memory changes so the next test starts from the file.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If _SavedFile Is Nothing Then
            File.Delete(ConnectionManager.ConnectionsFilePath)
        Else
            File.WriteAllBytes(ConnectionManager.ConnectionsFilePath, _SavedFile)
        End If
        ConnectionManager.Reload()
    End Sub

    <Fact>
    Public Sub SavedConnectionIsEncryptedOnDiskAndReadBack()
        ' The offline connection is the one no other program here uses.
        Dim offline As IInternalDatabaseConnection = ConnectionManager.OfflineConnection
        offline.Server = "storeserver"
        offline.PortNumber = 1500
        offline.DatabaseName = "storedb"
        offline.UserName = "clerk"
        offline.Password = "S3cret-Pa55"

        ' Writes every connection, including these edits, to ConnectionsFilePath.
        ConnectionManager.Save()

        ' Code page 28591 maps each byte to one character, so the search sees the raw bytes and a
        ' plain-text server name or password would show up.
        Dim onDisk As String = Text.Encoding.GetEncoding(28591).GetString(File.ReadAllBytes(ConnectionManager.ConnectionsFilePath))
        Assert.DoesNotContain("S3cret-Pa55", onDisk)
        Assert.DoesNotContain("storeserver", onDisk)
        ' Saving leaves the live connection usable.
        Assert.Equal("S3cret-Pa55", offline.Password)

        ConnectionManager.Reload()
        ' Reload builds new connection objects, so the values below come from decrypting the file
        ' and not from the edited object.
        Assert.NotSame(offline, ConnectionManager.OfflineConnection)
        ' The port is appended to the server after a comma, and Connect Timeout shows 15 although
        ' the test never set a timeout.
        Assert.Equal("Data Source=storeserver,1500;Initial Catalog=storedb;User ID=clerk;Password=S3cret-Pa55;Connect Timeout=15",
                     ConnectionManager.OfflineConnection.GenerateConnectionString())
    End Sub

    <Fact>
    Public Sub UnsavedDefaultsPointAtTheSettingsServer()
        ' With no saved file, Reload falls back to the built-in connections.
        File.Delete(ConnectionManager.ConnectionsFilePath)
        ConnectionManager.Reload()

        Assert.Contains("Initial Catalog=rmsstore", ConnectionManager.PrimaryConnection.GenerateConnectionString())
        Assert.Contains("Initial Catalog=rmshq", ConnectionManager.HeadquartersConnection.GenerateConnectionString())
        ' The offline connection has no default, unlike the primary and headquarters ones.
        Assert.False(ConnectionManager.OfflineConnection.IsDefined)
        Assert.Empty(ConnectionManager.CustomConnections)
    End Sub

    <Fact>
    Public Sub BuiltInConnectionCannotBeRenamed()
        Dim headquarters As IInternalDatabaseConnection = ConnectionManager.HeadquartersConnection
        ' The setter throws NotSupportedException and leaves the built-in name as it was.
        Assert.Throws(Of NotSupportedException)(Sub() headquarters.ConnectionName = "Other")
        Assert.Equal("Headquarters", headquarters.ConnectionName)
    End Sub

    <Fact>
    Public Sub IntegratedSecurityAndLocalServerFormTheConnectionString()
        Dim offline As IInternalDatabaseConnection = ConnectionManager.OfflineConnection
        ' "LOCAL" is written as "(local)" in the string, and with no port set there is no comma
        ' part.
        offline.Server = "LOCAL"
        offline.DatabaseName = "offlinedb"
        ' With integrated security on, the user name is left out and no User ID or Password
        ' appears in the string.
        offline.UseIntegratedSecurity = True
        offline.UserName = "ignored"

        Assert.Equal("Data Source=(local);Initial Catalog=offlinedb;Integrated Security=True;Connect Timeout=15",
                     ConnectionManager.OfflineConnection.GenerateConnectionString())
    End Sub

    <Fact>
    Public Sub TimeoutTextOutsideTheRangeIsRejected()
        ' Surrounding spaces are trimmed; zero, a very large number and non-numeric text all
        ' return -1.
        Assert.Equal(30, DatabaseConnection.ParseTimeout(" 30 "))
        Assert.Equal(-1, DatabaseConnection.ParseTimeout("0"))
        Assert.Equal(-1, DatabaseConnection.ParseTimeout("1000000000"))
        Assert.Equal(-1, DatabaseConnection.ParseTimeout("abc"))
    End Sub

    <Fact>
    Public Sub OkValidatesTheHeadquartersTabOnceItWasShown()
        ' The database name is emptied in memory only; the cancel in PressOkOnTab leaves the
        ' setting as it was.
        DirectCast(ConnectionManager.HeadquartersConnection, IInternalDatabaseConnection).DatabaseName = String.Empty
        Dim messages As New List(Of String)

        ' PressOkOnTab cancels after the message, so Cancel is expected; the message list shows
        ' that OK was refused.
        Assert.Equal(DialogResult.Cancel, PressOkOnTab("tabHeadquarters", messages))
        Assert.Equal({"Please enter the name of the database."}, messages)
        ' Cancel drops the unsaved change.
        Assert.Equal("rmshq", DirectCast(ConnectionManager.HeadquartersConnection, IInternalDatabaseConnection).DatabaseName)
    End Sub

    <Fact>
    Public Sub OkValidatesTheTabShownFirst()
        ' The emptied primary database is caught without selecting any tab, so the tab shown first
        ' is validated too.
        DirectCast(ConnectionManager.PrimaryConnection, IInternalDatabaseConnection).DatabaseName = String.Empty
        Dim messages As New List(Of String)

        Assert.Equal(DialogResult.Cancel, PressOkOnTab(Nothing, messages))
        Assert.Equal({"Please enter the name of the database."}, messages)
    End Sub

    ''' <summary>
    ''' Shows the Connection Manager, selects the named tab (none: the one shown first) and presses OK.
    ''' Each "Missing Information" message is noted and closed, and the dialog is then cancelled.
    ''' </summary>
    Private Shared Function PressOkOnTab(ByVal tabName As String, ByVal messages As List(Of String)) As DialogResult
        ' The handlers are registered before ShowConnectionManager, because that call shows the
        ' dialog modally and does not return until it closes.
        DialogDriver.WhenShown(
            Function(f) f.Name = "ConnectionManagerForm",
            Sub(form)
                If tabName IsNot Nothing Then DialogDriver.Find(Of TabControl)(form, "tcMain").SelectedTab = DialogDriver.Find(Of TabPage)(form, tabName)
                ' Registered inside the first callback, so it watches for the message box only
                ' while this dialog is open; "f IsNot form" keeps it from matching the dialog
                ' itself.
                DialogDriver.WhenShown(
                    Function(f) f IsNot form AndAlso f.Text = "Missing Information",
                    Sub(box)
                        messages.Add(DialogDriver.Find(Of Label)(box, "lblMessageText").Text)
                        DialogDriver.Find(Of Button)(box, "button1").PerformClick()
                        ' The cancel is posted with BeginInvoke so it runs after the OK click
                        ' handler has finished, not inside it.
                        form.BeginInvoke(New Action(Sub() DialogDriver.Find(Of Button)(form, "btnCancel").PerformClick()))
                    End Sub)
                ' OK runs the validation, which shows the "Missing Information" box modally; the
                ' nested handler answers it.
                DialogDriver.Find(Of Button)(form, "btnOK").PerformClick()
            End Sub)

        Return ConnectionManager.ShowConnectionManager(Nothing, DatabaseConnectionTypes.All)
    End Function

    <Fact>
    Public Sub HeadquartersAloneIsShownAndCancelledWithoutAMessage()
        Dim pageVisible As Boolean
        Dim timeoutText As String = Nothing
        Dim messages As New List(Of String)

        ' Every message box is noted and closed, so the dialog can always be cancelled.
        Dim boxes As New Timer With {.Interval = 100}
        ' Only visible message boxes are handled, so a box that is already closing is not clicked
        ' twice.
        AddHandler boxes.Tick, Sub()
                                   For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible AndAlso f.Name = "InternalRalvelixMessageBox").ToList()
                                       messages.Add(DialogDriver.Find(Of Label)(box, "lblMessageText").Text)
                                       DialogDriver.Find(Of Button)(box, "button1").PerformClick()
                                   Next
                               End Sub
        boxes.Start()
        DialogDriver.WhenShown(
            Function(f) f.Name = "ConnectionManagerForm",
            Sub(form)
                Try
                    ' Read while the dialog is still open; the Finally posts the cancel even if a
                    ' control is not found, otherwise ShowConnectionManager would never return.
                    pageVisible = DialogDriver.Find(Of TabPage)(form, "tabHeadquarters").Visible
                    timeoutText = DialogDriver.Find(Of TextBox)(form, "txtTimeout").Text
                Finally
                    form.BeginInvoke(New Action(Sub() DialogDriver.Find(Of Button)(form, "btnCancel").PerformClick()))
                End Try
            End Sub)

        Dim result As DialogResult
        Try
            result = ConnectionManager.ShowConnectionManager(Nothing, DatabaseConnectionTypes.Headquarters)
        Finally
            ' Stops the polling timer once the dialog has closed, even when the call throws.
            boxes.Dispose()
        End Try

        Assert.Equal(DialogResult.Cancel, result)
        Assert.True(pageVisible)
        ' The timeout box shows 15, the same default as the generated connection strings.
        Assert.Equal("15", timeoutText)
        ' No message appeared, so cancelling did not trigger validation.
        Assert.Empty(messages)
    End Sub

    <Fact>
    Public Sub CustomConnectionAddedInTheDialogIsSaved()
        DialogDriver.WhenShown(
            Function(f) f.Name = "ConnectionManagerForm",
            Sub(form)
                ' Selects the custom tab first so that tab's Add button is the one in use.
                DialogDriver.Find(Of TabControl)(form, "tcMain").SelectedTab = DialogDriver.Find(Of TabPage)(form, "tabCustom")
                DialogDriver.WhenShown(
                    Function(f) f.Name = "CustomDatabaseConnectionForm",
                    Sub(editor)
                        DialogDriver.Find(Of TextBox)(editor, "txtConnectionName").Text = "Reports"
                        DialogDriver.Find(Of TextBox)(editor, "txtServerName").Text = "reportserver"
                        DialogDriver.Find(Of TextBox)(editor, "txtDatabase").Text = "reports"
                        ' ValidateChildren runs the editor's validating handlers so the typed
                        ' values are taken before OK is pressed.
                        editor.ValidateChildren()
                        DialogDriver.Find(Of Button)(editor, "btnOk").PerformClick()
                        ' The main form's OK is posted to run after the editor's OK click has
                        ' closed the editor.
                        form.BeginInvoke(New Action(Sub()
                                                        form.ValidateChildren()
                                                        DialogDriver.Find(Of Button)(form, "btnOK").PerformClick()
                                                    End Sub))
                    End Sub)
                ' The Add click is posted so it runs after this callback returns and the dialog is
                ' fully shown.
                form.BeginInvoke(New Action(Sub() DialogDriver.Find(Of Button)(form, "btnCustomAdd").PerformClick()))
            End Sub)

        Dim result As DialogResult = ConnectionManager.ShowConnectionManager(Nothing, DatabaseConnectionTypes.Custom)

        Assert.Equal(DialogResult.OK, result)
        ' Reading the file again shows the new connection was saved, and Single shows it is the
        ' only custom one.
        ConnectionManager.Reload()
        Dim saved As DatabaseConnection = ConnectionManager.CustomConnections.Single()
        Assert.Equal("Reports", saved.ConnectionName)
        ' With no port given, the server appears without a comma part.
        Assert.StartsWith("Data Source=reportserver;Initial Catalog=reports;", saved.GenerateConnectionString())
        ' A second connection of that name is refused.
        Assert.Throws(Of ArgumentException)(Sub() ConnectionManager.CustomConnections.Add(CopyOf(saved)))
    End Sub

    ''' <summary>
    ''' A second instance of a connection, read back from its saved form.
    ''' </summary>
    Private Shared Function CopyOf(ByVal connection As DatabaseConnection) As DatabaseConnection
        ' A BinaryFormatter round trip gives a separate object with the same name, so the Add
        ' below is refused for the duplicate name, not for being the same instance.
        Dim formatter As New Runtime.Serialization.Formatters.Binary.BinaryFormatter()
        Using stream As New MemoryStream()
            formatter.Serialize(stream, connection)
            stream.Position = 0
            Return DirectCast(formatter.Deserialize(stream), DatabaseConnection)
        End Using
    End Function

End Class
