Imports System.ComponentModel
Imports RALVELIX.Common

''' <summary>
''' Asks for a user name and password and raises LogOnRequested with them. A handler that refuses
''' the logon sets e.Cancel (and may set e.ErrorMessage); the form then shows the message and stays
''' open. Otherwise the form closes with DialogResult.OK. The connection part lists the connections
''' of ConnectionManager that the Show* properties choose, and lets the user edit them when
''' AllowDatabaseConnectionEditing is set.
''' </summary>
Public Class LoginForm

#Region " Fields "

    Private _AllowDatabaseConnectionEditing As Boolean = True
    Private _ApplicationName As String = String.Empty
    Private _ShowCustomConnections As Boolean
    Private _ShowHeadquartersConnection As Boolean
    Private _ShowOfflineConnection As Boolean
    Private _ShowPrimaryConnection As Boolean = True

#End Region

#Region " Constructors "

    Public Sub New()
        InitializeComponent()
        btnOk.Text = My.Resources.Login
        btnCancel.Text = My.Resources.CancelButton
        UpdateTitle()
    End Sub

#End Region

#Region " Events "

    ''' <summary>
    ''' Occurs when the user asks to log on with the entered user name and password.
    ''' </summary>
    Public Event LogOnRequested As EventHandler(Of LogOnEventArgs)

    Protected Overridable Sub OnLogOnRequested(ByVal e As LogOnEventArgs)
        If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LogOnEventArgs))
        RaiseEvent LogOnRequested(Me, e)
    End Sub

#End Region

#Region " Properties "

    <DefaultValue(True), Category("Behavior")> _
    Public Property AllowDatabaseConnectionEditing() As Boolean
        Get
            Return _AllowDatabaseConnectionEditing
        End Get
        Set(ByVal value As Boolean)
            _AllowDatabaseConnectionEditing = value
            UpdateConnections()
        End Set
    End Property

    ''' <summary>
    ''' The name of the application asking for the logon; it is shown in the title.
    ''' </summary>
    <DefaultValue(""), Category("Appearance")> _
    Public Property ApplicationName() As String
        Get
            Return _ApplicationName
        End Get
        Set(ByVal value As String)
            _ApplicationName = If(value, String.Empty)
            UpdateTitle()
        End Set
    End Property

    <DefaultValue(False), Category("Behavior")> _
    Public Property ShowCustomConnections() As Boolean
        Get
            Return _ShowCustomConnections
        End Get
        Set(ByVal value As Boolean)
            _ShowCustomConnections = value
            UpdateConnections()
        End Set
    End Property

    <DefaultValue(False), Category("Behavior")> _
    Public Property ShowHeadquartersConnection() As Boolean
        Get
            Return _ShowHeadquartersConnection
        End Get
        Set(ByVal value As Boolean)
            _ShowHeadquartersConnection = value
            UpdateConnections()
        End Set
    End Property

    <DefaultValue(False), Category("Behavior")> _
    Public Property ShowOfflineConnection() As Boolean
        Get
            Return _ShowOfflineConnection
        End Get
        Set(ByVal value As Boolean)
            _ShowOfflineConnection = value
            UpdateConnections()
        End Set
    End Property

    <DefaultValue(True), Category("Behavior")> _
    Public Property ShowPrimaryConnection() As Boolean
        Get
            Return _ShowPrimaryConnection
        End Get
        Set(ByVal value As Boolean)
            _ShowPrimaryConnection = value
            UpdateConnections()
        End Set
    End Property

#End Region

#Region " Methods "

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        UpdateConnections()
        lblMessage.Text = String.Empty
        txtUserName.Select()
    End Sub

    ''' <summary>
    ''' Refuses an empty user name, otherwise raises LogOnRequested. A refused logon shows its
    ''' message, clears the password and keeps the form open.
    ''' </summary>
    Private Sub LogOn()
        Dim userName As String = txtUserName.Text.Trim()
        If userName.Length = 0 Then
            lblMessage.Text = My.Resources.UserNameCannotBeEmpty
            txtUserName.Select()
            Return
        End If

        Dim args As New LogOnEventArgs(userName, txtPassword.Text)
        Me.Cursor = Cursors.WaitCursor
        Try
            OnLogOnRequested(args)
        Finally
            Me.Cursor = Cursors.Default
        End Try

        If args.Cancel Then
            lblMessage.Text = If(String.IsNullOrEmpty(args.ErrorMessage), My.Resources.LogonIncorrect, args.ErrorMessage)
            txtPassword.Clear()
            txtPassword.Select()
            Return
        End If

        lblMessage.Text = String.Empty
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Lists the chosen connections of ConnectionManager; the connection row is hidden when none is
    ''' chosen.
    ''' </summary>
    Private Sub UpdateConnections()
        Dim connections As New List(Of DatabaseConnection)
        If ShowPrimaryConnection Then connections.Add(ConnectionManager.PrimaryConnection)
        If ShowOfflineConnection Then connections.Add(ConnectionManager.OfflineConnection)
        If ShowHeadquartersConnection Then connections.Add(ConnectionManager.HeadquartersConnection)
        If ShowCustomConnections Then connections.AddRange(ConnectionManager.CustomConnections)

        cboConnection.Items.Clear()
        For Each connection As DatabaseConnection In connections
            If connection IsNot Nothing Then cboConnection.Items.Add(connection.ConnectionName)
        Next
        If cboConnection.Items.Count > 0 Then cboConnection.SelectedIndex = 0

        Dim showConnections As Boolean = cboConnection.Items.Count > 0
        lblConnection.Visible = showConnections
        cboConnection.Visible = showConnections
        btnConnections.Visible = showConnections AndAlso AllowDatabaseConnectionEditing
    End Sub

    Private Sub UpdateTitle()
        If String.IsNullOrEmpty(ApplicationName) Then
            Me.Text = My.Resources.Login
        Else
            Me.Text = ApplicationName & My.Resources.TextSeperator & My.Resources.Login
        End If
    End Sub

#End Region

#Region " Event handlers "

    Private Sub btnConnections_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnConnections.Click
        Dim visible As DatabaseConnectionTypes = DatabaseConnectionTypes.None
        If ShowPrimaryConnection Then visible = visible Or DatabaseConnectionTypes.Primary
        If ShowOfflineConnection Then visible = visible Or DatabaseConnectionTypes.Offline
        If ShowHeadquartersConnection Then visible = visible Or DatabaseConnectionTypes.Headquarters
        If ShowCustomConnections Then visible = visible Or DatabaseConnectionTypes.Custom
        ConnectionManager.ShowConnectionManager(Me, visible)
        UpdateConnections()
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        LogOn()
    End Sub

#End Region

End Class
