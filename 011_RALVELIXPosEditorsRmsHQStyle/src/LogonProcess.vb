Imports RALVELIX.Common
Imports RALVELIX.Common.Forms

''' <summary>Determines the rights a user trying to log on must have. Passed in <see cref="M:RmsHqLogonProcess.PerformLogon">RmsHqLogonProcess.PerformLogon</see> method.</summary>
Public Enum LogonRights
    ''' <summary>The user doesn't need any specific rights.</summary>
    Any
    ''' <summary>Only users that have administrative rights are allowed to log on.</summary>
    Administrator
End Enum

''' <summary>Provides methods to determine the currently logged on user in the application.</summary>
Public NotInheritable Class RmsHqLogonProcess
    Inherits RALVELIX.Data.DisposableBase

    Private Sub New()
    End Sub

    Private Shared _AuthenticatedUser As Entities.IHQUser
    Private Shared _LogonRights As LogonRights

    ''' <summary>Performs the actions to authenticate the user.</summary>
    Private Shared Sub LogonForm_LogonRequested(ByVal sender As Object, ByVal e As LogOnEventArgs)
        Dim validUser As Entities.IHQUser = Nothing
        Try
            Using data As New RmsHqDataContext(ConnectionManager.HeadquartersConnection.CreateDbConnection())
                data.ObjectTrackingEnabled = False
                validUser = (From c In data.HQUsers Where c.Account = e.UserName AndAlso c.Password = e.Password).FirstOrDefault()
            End Using
        Catch ex As System.Data.Common.DbException
            e.Cancel = True
            e.ErrorMessage = My.Resources.DatabaseConnectionError
            Return
        End Try

        If validUser Is Nothing Then
            e.Cancel = True
        Else
            Dim isAdministrator As Boolean
            isAdministrator = validUser.IsInRole(HqUserRights.AdministratorPrivleges.ToString())
            If _LogonRights = LogonRights.Administrator AndAlso Not isAdministrator Then
                e.Cancel = True
                Return
            End If
            _AuthenticatedUser = validUser
        End If
    End Sub

    ''' <summary>Performs logon into application.</summary>
    ''' <returns>Returns an instance of a <see cref="RALVELIX.Pos.RmsHeadquarters.HQUser">HQUser</see> object. <c>Null</c> (<c>nothing</c> in Visual Basic) 
    ''' if the user was not authenticated.</returns>
    Public Shared Function PerformLogon() As Entities.IHQUser
        Return PerformLogon(String.Empty)
    End Function

    ''' <summary>Performs logon into application.</summary>
    ''' <param name="applicationName">A name identifying the application name who is requiring the logon process.</param>
    ''' <returns>Returns an instance of a <see cref="RALVELIX.Pos.RmsHeadquarters.HQUser">HQUser</see> object. <c>Null</c> (<c>nothing</c> in Visual Basic) 
    ''' if the user was not authenticated.</returns>
    Public Shared Function PerformLogon(ByVal applicationName As String) As Entities.IHQUser
        Return PerformLogon(applicationName, LogonRights.Any)
    End Function

    ''' <summary>Performs logon into application.</summary>
    ''' <param name="applicationName">A name identifying the application name who is requiring the logon process.</param>
    ''' <param name="rights">A value determining the rights a user trying to log on must have. The value is used
    ''' to determine whether a user that was properly authenticated is eligible to log on to the system.</param>
    ''' <returns>Returns an instance of a <see cref="RALVELIX.Pos.RmsHeadquarters.HQUser">HQUser</see> object. <c>Null</c> (<c>nothing</c> in Visual Basic) 
    ''' if the user was not authenticated.</returns>
    Public Shared Function PerformLogon(ByVal applicationName As String, ByVal rights As LogonRights) As Entities.IHQUser
        Return PerformLogon(applicationName, rights, Nothing)
    End Function

    ''' <summary>Performs logon into application.</summary>
    ''' <param name="applicationName">A name identifying the application name who is requiring the logon process.</param>
    ''' <param name="rights">A value determining the rights a user trying to log on must have. The value is used
    ''' to determine whether a user that was properly authenticated is eligible to log on to the system.</param>
    ''' <param name="owner">An instance of <see cref="T:System.Windows.Forms.IWin32Window" /> that represents a parent window
    ''' for the modal form <see cref="RALVELIX.Common.Forms.LoginForm">LoginForm</see> used as the logon form.</param>
    ''' <returns>Returns an instance of a <see cref="RALVELIX.Pos.RmsHeadquarters.HQUser">HQUser</see> object. <c>Null</c> (<c>nothing</c> in Visual Basic) 
    ''' if the user was not authenticated.</returns>
    Public Shared Function PerformLogon(ByVal applicationName As String, ByVal rights As LogonRights, ByVal owner As Windows.Forms.IWin32Window) As Entities.IHQUser
        Return PerformLogon(applicationName, rights, owner, DatabaseConnectionTypes.Headquarters)
    End Function

    ''' <summary>Performs logon into application.</summary>
    ''' <param name="applicationName">A name identifying the application name who is requiring the logon process.</param>
    ''' <param name="rights">A value determining the rights a user trying to log on must have. The value is used
    ''' to determine whether a user that was properly authenticated is eligible to log on to the system.</param>
    ''' <param name="owner">An instance of <see cref="T:System.Windows.Forms.IWin32Window" /> that represents a parent window
    ''' for the modal form <see cref="RALVELIX.Common.Forms.LoginForm">LoginForm</see> used as the logon form.</param>
    ''' <param name="visibleConnections">A value that represents the connections shown in the logon form. The default value is
    ''' <see cref="DatabaseConnectionTypes.Headquarters">DatabaseConnectionTypes.Headquarters</see>. Passing the value
    ''' <see cref="DatabaseConnectionTypes.None">DatabaseConnectionTypes.None</see> causes the connections not to be 
    ''' shown in the logon form.</param>
    ''' <returns>Returns an instance of a <see cref="RALVELIX.Pos.RmsHeadquarters.HQUser">HQUser</see> object. <c>Null</c> (<c>nothing</c> in Visual Basic) 
    ''' if the user was not authenticated.</returns>
    Public Shared Function PerformLogon(ByVal applicationName As String, ByVal rights As LogonRights, ByVal owner As Windows.Forms.IWin32Window, ByVal visibleConnections As DatabaseConnectionTypes) As Entities.IHQUser
        SyncLock _SyncObject
            If applicationName Is Nothing Then applicationName = String.Empty
            _AuthenticatedUser = Nothing
            _LogonRights = rights
            Dim allowEditing As Boolean = (visibleConnections <> DatabaseConnectionTypes.None)
            Dim showCustom As Boolean = (visibleConnections And DatabaseConnectionTypes.Custom) = DatabaseConnectionTypes.Custom
            Dim showHeadquarters As Boolean = (visibleConnections And DatabaseConnectionTypes.Headquarters) = DatabaseConnectionTypes.Headquarters
            Dim showOffline As Boolean = (visibleConnections And DatabaseConnectionTypes.Offline) = DatabaseConnectionTypes.Offline
            Dim showPrimary As Boolean = (visibleConnections And DatabaseConnectionTypes.Primary) = DatabaseConnectionTypes.Primary

            Using logonForm As New LoginForm()
                AddHandler logonForm.LogOnRequested, AddressOf LogonForm_LogonRequested
                logonForm.AllowDatabaseConnectionEditing = allowEditing
                logonForm.ShowCustomConnections = showCustom
                logonForm.ShowHeadquartersConnection = showHeadquarters
                logonForm.ShowOfflineConnection = showOffline
                logonForm.ShowPrimaryConnection = showPrimary
                logonForm.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
                logonForm.ApplicationName = applicationName
                logonForm.ShowDialog(owner)
            End Using

            Return _AuthenticatedUser
        End SyncLock
    End Function

    Private Shared ReadOnly _SyncObject As New Object

End Class
