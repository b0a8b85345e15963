Imports System.ComponentModel
Imports System.Data.Common
Imports System.Data.Linq
Imports System.Windows.Forms
Imports RALVELIX.Common
Imports RALVELIX.Common.Forms
Imports RALVELIX.Data
Imports RALVELIX.Pos.Entities
Imports RALVELIX.Pos.Rms

Partial Public NotInheritable Class RmsLogonProcess
    Inherits DisposableBase

#Region " Constructors "

    ''' <summary>
    ''' No instances are created outside the class; callers use the shared PerformLogon overloads.
    ''' </summary>
    Private Sub New()
    End Sub

#End Region

    ''' <summary>
    ''' Set by the LogOnRequested handler when a cashier passes; PerformLogon clears it before
    ''' showing the form and returns it afterwards, so Nothing means no successful log-on.
    ''' </summary>
    Private Shared _AuthenticatedUser As ICashier
    ''' <summary>
    ''' Rights the current dialog demands, read by the handler; both shared fields hold one dialog's
    ''' state, so PerformLogon sets and reads them inside the lock on _SyncObject.
    ''' </summary>
    Private Shared _LogonRights As LogonRights
    Private Const ComWrapperAssemblyName As String = "RALVELIX.RmsInterop.ComWrapper"
    ''' <summary>
    ''' Serializes PerformLogon so two concurrent calls cannot overwrite each other's user or
    ''' rights.
    ''' </summary>
    Private Shared ReadOnly _SyncObject As New Object

    ''' <summary>
    ''' Looks up a cashier whose Number and Password both equal what was typed; returns Nothing when
    ''' none matches or the database fails, and on failure also cancels the request and sets an
    ''' error message.
    ''' </summary>
    Private Shared Function PerformDatabaseAuthentication(ByVal e As LogOnEventArgs) As RALVELIX.Pos.Rms.Cashier
        Try
            ' The Using block disposes the context even when Return leaves from inside it.
            Using rmsContext As New RmsDataContext(ConnectionManager.PrimaryConnection.CreateDbConnection)
                ' Turned off because the query only reads rows.
                rmsContext.ObjectTrackingEnabled = False
                ' FirstOrDefault yields Nothing when no row matches, which the caller treats as a
                ' refusal.
                Return (From c In rmsContext.Cashiers
                            Where c.Number = e.UserName AndAlso c.Password = e.Password).FirstOrDefault()
            End Using
        Catch ex As DbException
            ' Only DbException is caught; other exceptions propagate out of the handler.
            e.Cancel = True
            e.ErrorMessage = My.Resources.DatabaseConnectionError
        End Try

        Return Nothing
    End Function

    ''' <summary>
    ''' Authenticates the cashier of a log-on request; a cashier not found by number and password,
    ''' or without the rights asked for, is refused.
    ''' </summary>
    Private Shared Sub LogonForm_LogonRequested(ByVal sender As Object, ByVal e As LogOnEventArgs)
        ' A database failure also returns Nothing here, but with the error message already set.
        Dim user As RALVELIX.Pos.Rms.Cashier = PerformDatabaseAuthentication(e)
        If user Is Nothing Then
            e.Cancel = True
            Return
        End If

        Dim isManager As Boolean = user.HasRights(CashierRights.ManagerRights)
        Dim isAdministrator As Boolean = user.HasRights(CashierRights.AdministratorRights)
        ' With LogonRights.Any no case matches and e.Cancel is left as it was, so any matching
        ' cashier passes.
        Select Case _LogonRights
            Case LogonRights.Manager : e.Cancel = Not isManager
            Case LogonRights.Administrator : e.Cancel = Not isAdministrator
            Case LogonRights.ManagerOrAdministrator : e.Cancel = Not (isManager OrElse isAdministrator)
        End Select
        ' Refused cashiers are not stored in _AuthenticatedUser.
        If e.Cancel Then Return

        _AuthenticatedUser = user
    End Sub

    ''' <summary>
    ''' The shorter overloads fill in defaults step by step: empty application name,
    ''' LogonRights.Any, no owner window, then only the primary connection shown.
    ''' </summary>
    Public Shared Function PerformLogon() As ICashier
        Return RmsLogonProcess.PerformLogon(String.Empty)
    End Function

    Public Shared Function PerformLogon(ByVal applicationName As String) As ICashier
        Return RmsLogonProcess.PerformLogon(applicationName, LogonRights.Any)
    End Function

    Public Shared Function PerformLogon(ByVal applicationName As String, ByVal rights As LogonRights) As ICashier
        Return RmsLogonProcess.PerformLogon(applicationName, rights, Nothing)
    End Function

    Public Shared Function PerformLogon(ByVal applicationName As String, ByVal rights As LogonRights, ByVal owner As IWin32Window) As ICashier
        Return RmsLogonProcess.PerformLogon(applicationName, rights, owner, RALVELIX.Common.DatabaseConnectionTypes.PrimaryDatabaseConnection)
    End Function

    <Obsolete("Use the PerformLogon overload that takes a RALVELIX.Common.DatabaseConnectionTypes parameter instead."), EditorBrowsable(EditorBrowsableState.Never)> _
    Public Shared Function PerformLogon(ByVal applicationName As String, ByVal rights As LogonRights, ByVal owner As IWin32Window, ByVal visibleConnections As DatabaseConnectionTypes) As ICashier
        ' Converts the flags to the common enum by numeric value.
        Return RmsLogonProcess.PerformLogon(applicationName, rights, owner, CType(visibleConnections, RALVELIX.Common.DatabaseConnectionTypes))
    End Function

    Public Shared Function PerformLogon(ByVal applicationName As String, ByVal rights As LogonRights, ByVal owner As IWin32Window, ByVal visibleConnections As RALVELIX.Common.DatabaseConnectionTypes) As ICashier
        ' The lock is held while the modal dialog is open, so a second caller waits until the
        ' first dialog closes.
        SyncLock _SyncObject
            'If the applicationName was not provided then make it an empty string
            If (applicationName Is Nothing) Then
                ' Nothing becomes an empty string before it is passed to the form.
                applicationName = String.Empty
            End If

            'Reset the authenticated user
            _AuthenticatedUser = Nothing
            ' Stored for the handler, which reads it when the user submits.
            _LogonRights = rights

            'Get the visible connections
            Dim AreConnectionsEditable As Boolean = visibleConnections <> RALVELIX.Common.DatabaseConnectionTypes.None
            ' Editing is allowed whenever any bit is set, and each Show flag is True only when its
            ' own bit is set; for example PrimaryDatabaseConnection Or
            ' HeadquartersDatabaseConnection makes only those two Show flags True, while None
            ' turns off editing and hides all four.
            Dim ShowCustomDatabaseConnections As Boolean = ((visibleConnections And RALVELIX.Common.DatabaseConnectionTypes.CustomDatabaseConnections) = RALVELIX.Common.DatabaseConnectionTypes.CustomDatabaseConnections)
            Dim ShowHeadquartersDatabaseConnection As Boolean = ((visibleConnections And RALVELIX.Common.DatabaseConnectionTypes.HeadquartersDatabaseConnection) = RALVELIX.Common.DatabaseConnectionTypes.HeadquartersDatabaseConnection)
            Dim ShowOfflineDatabaseConnection As Boolean = ((visibleConnections And RALVELIX.Common.DatabaseConnectionTypes.OfflineDatabaseConnection) = RALVELIX.Common.DatabaseConnectionTypes.OfflineDatabaseConnection)
            Dim ShowPrimaryDatabaseConnection As Boolean = ((visibleConnections And RALVELIX.Common.DatabaseConnectionTypes.PrimaryDatabaseConnection) = RALVELIX.Common.DatabaseConnectionTypes.PrimaryDatabaseConnection)

            'Create and display a logon form 
            Using LogonForm As New LoginForm
                'Wire up any events that we want to handle
                AddHandler LogonForm.LogOnRequested, AddressOf LogonForm_LogonRequested
                LogonForm.AllowDatabaseConnectionEditing = AreConnectionsEditable
                LogonForm.ShowCustomConnections = ShowCustomDatabaseConnections
                LogonForm.ShowHeadquartersConnection = ShowHeadquartersDatabaseConnection
                LogonForm.ShowOfflineConnection = ShowOfflineDatabaseConnection
                LogonForm.ShowPrimaryConnection = ShowPrimaryDatabaseConnection

                LogonForm.StartPosition = FormStartPosition.CenterScreen

                'Set the form's ApplicationName property and show the form
                LogonForm.ApplicationName = applicationName
                ' ShowDialog blocks until the form closes and the handler runs during it, so
                ' _AuthenticatedUser holds the result once the Using block ends.
                LogonForm.ShowDialog(owner)
            End Using
            'Return the authenticated user
            Return _AuthenticatedUser
        End SyncLock
    End Function

    ''' <param name="authenicationConnection">Ignored.</param>
    <EditorBrowsable(EditorBrowsableState.Never), Obsolete("Use the PerformLogon overload that takes a RALVELIX.Common.DatabaseConnectionTypes parameter instead.")> _
    Public Shared Function PerformLogon(ByVal applicationName As String, ByVal rights As LogonRights, ByVal owner As IWin32Window, ByVal visibleConnections As DatabaseConnectionTypes, ByVal authenicationConnection As RALVELIX.Common.DatabaseConnection) As ICashier
        ' Drops the connection argument; the flags then go through the overload that converts
        ' them.
        Return PerformLogon(applicationName, rights, owner, visibleConnections)
    End Function

    ''' <param name="authenicationConnection">Ignored.</param>
    <EditorBrowsable(EditorBrowsableState.Never), Obsolete("Removed due to problems with caching database connections. Please use other PerformLogon overloads instead.")> _
    Public Shared Function PerformLogon(ByVal applicationName As String, ByVal rights As LogonRights, ByVal owner As IWin32Window, ByVal visibleConnections As RALVELIX.Common.DatabaseConnectionTypes, ByVal authenicationConnection As RALVELIX.Common.DatabaseConnection) As ICashier
        ' Drops the connection argument and calls the main overload.
        Return PerformLogon(applicationName, rights, owner, visibleConnections)
    End Function


End Class
