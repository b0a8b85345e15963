Imports RALVELIX.PosObjects.DataAccess
Imports RALVELIX.Common.Forms
Imports RALVELIX.Common
Imports System.Data.Common
Imports System.Windows.Forms
Imports System.ComponentModel

Namespace Processes
    ''' <summary>
    ''' Coordinates the Authentiation Process.
    ''' </summary>
    Partial Public Class LogonProcessController
        Inherits RALVELIX.Data.DisposableBase

#Region " Constructors "
#End Region

#Region " Methods "

        Private Sub LogonForm_LogonRequested(ByVal sender As Object, ByVal e As LogOnEventArgs)

            Me.OnLogonRequested(e)

        End Sub
        ''' <summary>
        ''' Authenticates the cashier named in a log-on request. The request is refused when no
        ''' cashier has that number and password, or when the cashier lacks the requested rights.
        ''' </summary>
        Protected Overridable Sub OnLogonRequested(ByVal e As LogOnEventArgs)

            Me.m_AuthenticatedUser = Nothing
            Dim user As Cashier = Me.PerformDatabaseAuthentication(e)
            If user Is Nothing Then
                e.Cancel = True
                Return
            End If

            Dim isManager As Boolean = (user.Privileges And UserRights.ManagerRights) = UserRights.ManagerRights
            Dim isAdministrator As Boolean = (user.Privileges And UserRights.AdministratorRights) = UserRights.AdministratorRights
            Select Case Me.LogonRights
                Case LogonRights.Manager : e.Cancel = Not isManager
                Case LogonRights.Administrator : e.Cancel = Not isAdministrator
                Case LogonRights.ManagerOrAdministrator : e.Cancel = Not (isManager OrElse isAdministrator)
            End Select
            If e.Cancel Then Return

            user.MarkAsAuthenicated()
            Me.m_AuthenticatedUser = user

        End Sub
        ''' <summary>
        ''' Performs Database Authentication.
        ''' </summary>
        Private Function PerformDatabaseAuthentication(ByVal e As LogOnEventArgs) As Cashier

            Try
                ' CashierDataLayer builds a new instance on every read, so this Using block owns
                ' it and disposes it after Authenticate.
                Using dl As CashierDataLayer = CashierDataLayer
                    Return dl.Authenticate(e.UserName, e.Password)
                End Using
            Catch ex As DbException
                ' Only DbException is handled: the request is flagged through e.Cancel with a
                ' connection error message. Other exceptions propagate to the caller.
                e.Cancel = True

                e.ErrorMessage = My.Resources.DatabaseConnectionError
            End Try

            ' Reached only after a DbException.
            Return Nothing

        End Function
        ''' <summary>
        ''' Displays the Logon Form.
        ''' </summary>
        ''' <remarks>
        ''' This method is marked as virtual for testing purposes.
        ''' </remarks>
        Protected Overridable Function ShowLogonForm(ByVal owner As IWin32Window) As DialogResult

            ' Set up the form to capture Log On Events.
            Me.LogonForm.ApplicationName = Me.ApplicationName
            ' ApplicationName is pushed to the form on every show because the same form instance
            ' is reused.
            Return Me.LogonForm.ShowDialog(owner)

        End Function
        Public Function Start() As Cashier

            ' Defaults are an empty name, any rights, no owner, and only the primary connection
            ' shown.
            Return Me.Start(String.Empty, RALVELIX.PosObjects.Processes.LogonRights.Any)

        End Function
        Public Function Start(ByVal applicationName As String, ByVal rights As LogonRights) As Cashier

            Return Me.Start(applicationName, rights, Nothing)

        End Function
        Public Function Start(ByVal applicationName As String, ByVal rights As LogonRights, ByVal owner As IWin32Window) As Cashier

            Return Me.Start(applicationName, rights, owner, False)

        End Function
        Public Function Start(ByVal applicationName As String, ByVal rights As LogonRights, ByVal owner As IWin32Window, ByVal hideDatabaseConfiguration As Boolean) As Cashier

            ' Hiding the configuration maps to None, which also turns off connection editing.
            ' Otherwise only the primary connection is shown.
            Return Me.Start(applicationName, rights, owner, If(hideDatabaseConfiguration, RALVELIX.Common.DatabaseConnectionTypes.None, RALVELIX.Common.DatabaseConnectionTypes.PrimaryRmsDatabaseConnection))

        End Function

        Public Function Start(ByVal applicationName As String, ByVal rights As LogonRights, ByVal owner As IWin32Window, ByVal visibleConnections As RALVELIX.Common.DatabaseConnectionTypes) As Cashier

            ' A Nothing name is stored as empty, so ApplicationName never returns Nothing.
            If applicationName Is Nothing Then
                applicationName = String.Empty
            End If

            ' Capture the Application Name
            Me.m_ApplicationName = applicationName

            ' Capture the rights requested.
            Me.m_LogonRights = rights

            ' Use booleans to improve readability.
            Dim allowEdit As Boolean = (visibleConnections <> RALVELIX.Common.DatabaseConnectionTypes.None)
            ' Editing is allowed whenever any flag is set, while each Show property below follows
            ' its own flag.
            Dim showCustom As Boolean = visibleConnections.HasFlag(RALVELIX.Common.DatabaseConnectionTypes.CustomDatabaseConnections)
            Dim showHq As Boolean = visibleConnections.HasFlag(RALVELIX.Common.DatabaseConnectionTypes.HeadquartersDatabaseConnection)
            Dim showOffline As Boolean = visibleConnections.HasFlag(RALVELIX.Common.DatabaseConnectionTypes.OfflineDatabaseConnection)
            Dim showPrimary As Boolean = visibleConnections.HasFlag(RALVELIX.Common.DatabaseConnectionTypes.PrimaryRmsDatabaseConnection)

            ' Configure which database connections will be available to the End-User.
            Me.LogonForm.AllowDatabaseConnectionEditing = allowEdit
            Me.LogonForm.ShowCustomConnections = showCustom
            Me.LogonForm.ShowHeadquartersConnection = showHq
            Me.LogonForm.ShowOfflineConnection = showOffline
            Me.LogonForm.ShowPrimaryConnection = showPrimary

            ' Clear any user from an earlier log on.
            Me.m_AuthenticatedUser = Nothing

            ' Display the Log On Screen
            Me.ShowLogonForm(owner)

            ' The dialog result is ignored. The outcome is whatever AuthenticatedUser holds after
            ' the dialog closes, which is Nothing unless it was set while the dialog ran.
            Return Me.AuthenticatedUser

        End Function

#End Region

#Region " Properties "

        Protected Overridable ReadOnly Property ApplicationName() As String
            Get
                Return Me.m_ApplicationName
            End Get
        End Property
        Protected Overridable ReadOnly Property AuthenticatedUser() As Cashier
            Get
                Return Me.m_AuthenticatedUser
            End Get
        End Property
        Protected Overridable ReadOnly Property CashierDataLayer() As CashierDataLayer
            Get
                ' Each read creates a new data layer on a new connection from the primary
                ' connection, and the caller must dispose it.
                Return New CashierDataLayer(ConnectionManager.PrimaryConnection.CreateDbConnection())
            End Get
        End Property
        Protected Overridable ReadOnly Property LogonForm() As LoginForm
            Get
                ' Built once, so the log-on handler is attached a single time; the form is
                ' disposed with this controller.
                If m_LogonForm Is Nothing Then
                    m_LogonForm = New LoginForm
                    AddHandler m_LogonForm.LogOnRequested, AddressOf Me.LogonForm_LogonRequested

                    m_LogonForm.StartPosition = FormStartPosition.CenterScreen

                    Me.AddDisposableItem(m_LogonForm)
                End If

                Return m_LogonForm
            End Get
        End Property
        ''' <summary>
        ''' Gets the Logon Rights.
        ''' </summary>
        Protected ReadOnly Property LogonRights() As LogonRights
            Get
                Return m_LogonRights
            End Get
        End Property
        Private m_ApplicationName As String = String.Empty
        ''' <summary>
        ''' Security Information for the Current User.
        ''' </summary>
        Private m_AuthenticatedUser As Cashier
        Private m_CashierDataLayer As CashierDataLayer
        Private m_LogonForm As LoginForm
        Private m_LogonRights As LogonRights
        ''' <summary>
        ''' Exception Name associated with underlying Errors that should be ignored.
        ''' </summary>
        ''' <remarks>
        ''' This is prepared as a constant instead of a resource string because
        ''' it is a name and not a displayable value.
        ''' </remarks>
        Private Const ComWrapperExceptionName As String = "RALVELIX.RmsInterop.ComWrapper.ComWrapperException"

#End Region

    End Class
End Namespace
