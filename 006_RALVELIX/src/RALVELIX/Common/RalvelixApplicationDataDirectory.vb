Imports System.IO
Imports System.Security.Principal
Imports System.Security.AccessControl
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Microsoft.Win32

Namespace RALVELIX.Common
''' <summary>
''' Static helpers that locate the RALVELIX folder under the machine-wide application data folder,
''' open files beneath it with retries, and reset ownership and access rules so the built-in Users
''' group can modify what is stored there.
''' </summary>
Public NotInheritable Class RalvelixApplicationDataDirectory

    ''' <summary>
    ''' Cached handle for the RALVELIX root folder. It is created on the first read of
    ''' ApplicationDataDirectoryInfo and refreshed on every later read, so Exists reflects the disk
    ''' at the time of that read.
    ''' </summary>
    Private Shared _ApplicationDataDirectoryInfo As DirectoryInfo
    ''' <summary>
    ''' Cached handle for the Common subfolder of the root, with the same create-once and
    ''' refresh-on-read handling.
    ''' </summary>
    Private Shared _CommonApplicationDataDirectoryInfo As DirectoryInfo

    ''' <summary>
    ''' SID of the built-in Users group. A well-known built-in SID needs no domain, which is why
    ''' Nothing is passed as the domain.
    ''' </summary>
    Public Shared ReadOnly UsersGroupSID As New SecurityIdentifier(WellKnownSidType.BuiltinUsersSid, Nothing)
    ''' <summary>
    ''' Grants Users the Modify right on a folder, inherited by child files (ObjectInherit) and
    ''' child folders (ContainerInherit). Folders created or repaired by this class receive this
    ''' rule.
    ''' </summary>
    Public Shared ReadOnly DefaultDirectoryAccessRule As New FileSystemAccessRule(UsersGroupSID, FileSystemRights.Modify, InheritanceFlags.ObjectInherit Or InheritanceFlags.ContainerInherit, PropagationFlags.None, AccessControlType.Allow)

    ''' <summary>
    ''' Becomes True once GrantRestorePrivilege has been called, so later ownership changes skip the
    ''' call.
    ''' </summary>
    Private Shared _WorkAroundPerformed As Boolean

    ''' <summary>
    ''' Private constructor, so the class cannot be instantiated and only its Shared members are
    ''' used.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Obsolete with the error flag set, so any source that references this member fails to
    ''' compile. The Never browsable state hides it from IntelliSense.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Never)>
    <Obsolete("Use RalvelixApplicationDirectory.UsersGroupSID read-only field instead.", True)>
    Public Shared ReadOnly Property UsersSid() As SecurityIdentifier
        Get
            Return UsersGroupSID
        End Get
    End Property

    ''' <summary>
    ''' Reads only the access section of the template folder and appends DefaultDirectoryAccessRule.
    ''' The result is used to create a folder with the template's rules plus Users Modify.
    ''' </summary>
    Private Shared Function GenerateDirectorySecurityInfo(templateDirectoryPath As String) As DirectorySecurity
        Dim directorySecurity As DirectorySecurity
        directorySecurity = New DirectorySecurity(templateDirectoryPath, AccessControlSections.Access)
        directorySecurity.AddAccessRule(DefaultDirectoryAccessRule)
        Return directorySecurity
    End Function

    ''' <summary>
    ''' Please use the GenerateStandardFileAccessRule method instead.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Never)>
    <Obsolete("Please use the GenerateStandardFileAccessRule method instead.", True)>
    Public Shared Function GenerateInheritedAccessRule() As FileSystemAccessRule
        ' Full control for Users, marked InheritOnly, so the rule applies to children but not to
        ' the folder that carries it.
        Return New FileSystemAccessRule(UsersGroupSID, _
                              FileSystemRights.FullControl, _
                              InheritanceFlags.ContainerInherit Or InheritanceFlags.ObjectInherit, _
                              PropagationFlags.InheritOnly, _
                              AccessControlType.Allow)
    End Function

    ''' <summary>
    ''' Please use the GenerateStandardFileAccessRule method instead.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Never)>
    <Obsolete("Please use the GenerateStandardFileAccessRule method instead.", True)>
    Public Shared Function GenerateObjectAccessRule() As FileSystemAccessRule
        My.User.InitializeWithWindowsUser()
        ' With no inheritance flags, this rule applies only to the object itself.
        Return New FileSystemAccessRule(UsersGroupSID, _
                              FileSystemRights.FullControl, _
                              InheritanceFlags.None, _
                              PropagationFlags.NoPropagateInherit, _
                              AccessControlType.Allow)
    End Function

    ''' <summary>
    ''' Please use the RalvelixApplicationDataDirectory.DefaultDirectoryAccessRule read-only field instead.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Never)>
    <Obsolete("Please use the RalvelixApplicationDataDirectory.DefaultDirectoryAccessRule read-only field instead.", True)>
    Public Shared Function GenerateStandardFileAccessRule() As FileSystemAccessRule
        ' Returns the shared field itself, so every caller receives the same rule instance.
        Return DefaultDirectoryAccessRule
    End Function

    ''' <summary>
    ''' Resolves fileName under the application's CommonFilesLocation and allows three retries. A
    ''' Nothing application yields Nothing instead of an exception.
    ''' </summary>
    Public Shared Function OpenApplicationFile(application As RalvelixApplicationInfo, fileName As String, fileMode As FileMode, fileAccess As FileAccess, fileShare As FileShare) As FileStream
        If application Is Nothing Then
            Return Nothing
        End If
        Return OpenFile(IO.Path.Combine(application.CommonFilesLocation, fileName), fileMode, fileAccess, fileShare, 3)
    End Function

    ''' <summary>
    ''' Same as the overload above, but the caller picks the retry count. A value of 0 means a
    ''' single attempt.
    ''' </summary>
    Public Shared Function OpenApplicationFile(application As RalvelixApplicationInfo, fileName As String, fileMode As FileMode, fileAccess As FileAccess, fileShare As FileShare, retryCount As Integer) As FileStream
        If application Is Nothing Then
            Return Nothing
        End If
        Return OpenFile(IO.Path.Combine(application.CommonFilesLocation, fileName), fileMode, fileAccess, fileShare, retryCount)
    End Function

    ''' <summary>
    ''' Resolves fileName under the Common subfolder. A rooted fileName passes through Path.Combine
    ''' unchanged, because Combine returns its second argument when that argument is rooted.
    ''' </summary>
    Public Shared Function OpenCommonFile(fileName As String, fileMode As FileMode, fileAccess As FileAccess, fileShare As FileShare) As FileStream
        Return OpenFile(IO.Path.Combine(CommonPath, fileName), fileMode, fileAccess, fileShare, 3)
    End Function

    ''' <summary>
    ''' Three retries means up to four attempts in total.
    ''' </summary>
    Public Shared Function OpenFile(fileName As String, fileMode As FileMode, fileAccess As FileAccess, fileShare As FileShare) As FileStream
        Return OpenFile(fileName, fileMode, fileAccess, fileShare, 3)
    End Function

    ''' <summary>
    ''' Public overloads never write to the event log, so their failures go to TraceHelper.
    ''' </summary>
    Public Shared Function OpenFile(fileName As String, fileMode As FileMode, fileAccess As FileAccess, fileShare As FileShare, retryCount As Integer) As FileStream
        Return OpenFile(fileName, fileMode, fileAccess, fileShare, retryCount, False)
    End Function

    ''' <summary>
    ''' Core routine: it resolves the path, makes sure the containing folder exists with Users
    ''' Modify, then opens the file. Each handled failure calls the routine again with retryCount -
    ''' 1, so a count of 3 gives at most four attempts. At 0 the exception is logged and Nothing is
    ''' returned, so callers must test for Nothing. Exception types not caught here propagate to the
    ''' caller.
    ''' </summary>
    Private Shared Function OpenFile(fileName As String, fileMode As FileMode, fileAccess As FileAccess, fileShare As FileShare, retryCount As Integer, writeToEventLog As Boolean) As FileStream
        Dim directoryInfo As DirectoryInfo
        Dim fileInfo As FileInfo
        Dim fullPath As String = fileName
        ' Relative names go under the RALVELIX root. For example, "Logs\a.log" becomes
        ' Path\Logs\a.log.
        If Not IO.Path.IsPathRooted(fileName) Then
            fullPath = IO.Path.Combine(Path, fileName)
        End If

        fileInfo = New FileInfo(fullPath)
        directoryInfo = fileInfo.Directory
        ' DirectoryInfo.Create also creates any missing ancestors, so creating the parent here
        ' builds the whole chain above the target folder.
        If Not directoryInfo.Exists Then
            Try
                If Not directoryInfo.Parent.Exists Then
                    directoryInfo.Parent.Create()
                End If
                Dim directorySecurityInfo As DirectorySecurity
                ' The new folder starts from its parent's access rules plus the default rule. The
                ' next two lines then drop every Allow rule for Users and add the default rule
                ' back, so Users ends up with only this Modify grant.
                directorySecurityInfo = GenerateDirectorySecurityInfo(directoryInfo.Parent.FullName)
                ' RemoveAccessRuleAll matches on identity and access type and ignores the rights
                ' mask, which is why a rights value of 0 is enough here.
                directorySecurityInfo.RemoveAccessRuleAll(New FileSystemAccessRule(UsersGroupSID, 0, AccessControlType.Allow))
                directorySecurityInfo.AddAccessRule(DefaultDirectoryAccessRule)
                directoryInfo.Create(directorySecurityInfo)
            Catch ioException As IO.IOException
                ' An IO failure, such as another process creating the same folder, retries from
                ' the top, where Exists is checked again.
                If retryCount > 0 Then
                    Return OpenFile(fileName, fileMode, fileAccess, fileShare, retryCount - 1, writeToEventLog)
                Else
                    WriteException(ioException, writeToEventLog)
                    Return Nothing
                End If
            Catch unauthorized As UnauthorizedAccessException
                ' If the access rules cannot be applied, the folder is created plainly so that it
                ' inherits its parent's rules.
                Try
                    directoryInfo.Create()
                Catch ioException As IO.IOException
                    If retryCount > 0 Then
                        Return OpenFile(fileName, fileMode, fileAccess, fileShare, retryCount - 1, writeToEventLog)
                    Else
                        WriteException(ioException, writeToEventLog)
                        Return Nothing
                    End If
                Catch unauthorizedCreate As UnauthorizedAccessException
                    ' A second permission failure gives up without retrying.
                    WriteException(unauthorizedCreate, writeToEventLog)
                    Return Nothing
                End Try
            Catch notSupported As PlatformNotSupportedException
                ' Where the platform has no access control lists (Mono on Unix), the folder is
                ' created without them.
                directoryInfo.Create()
            End Try
        End If
        ' All three catches behave the same way: retry while the count allows, otherwise log and
        ' return Nothing.
        Try
            Return fileInfo.Open(fileMode, fileAccess, fileShare)
        Catch ioException As IO.IOException
            If retryCount > 0 Then
                Return OpenFile(fileName, fileMode, fileAccess, fileShare, retryCount - 1, writeToEventLog)
            End If
            WriteException(ioException, writeToEventLog)
            Return Nothing
        Catch unauthorized As UnauthorizedAccessException
            If retryCount > 0 Then
                Return OpenFile(fileName, fileMode, fileAccess, fileShare, retryCount - 1, writeToEventLog)
            End If
            WriteException(unauthorized, writeToEventLog)
            Return Nothing
        Catch securityException As Security.SecurityException
            If retryCount > 0 Then
                Return OpenFile(fileName, fileMode, fileAccess, fileShare, retryCount - 1, writeToEventLog)
            End If
            WriteException(securityException, writeToEventLog)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Appends to the application's log file and shares it for reading, so others can read the log
    ''' while it is written. Passing True sends open failures to the Windows event log instead of
    ''' TraceHelper. A relative LogFileLocation resolves under Path.
    ''' </summary>
    Friend Shared Function OpenLogFile(application As RalvelixApplicationInfo) As FileStream
        If application Is Nothing Then
            Return Nothing
        End If
        Return OpenFile(application.LogFileLocation, FileMode.Append, FileAccess.Write, FileShare.Read, 3, True)
    End Function

    ''' <summary>
    ''' Recursive walk over the given folders. Each existing folder gets Users as owner, loses its
    ''' explicit Users rules, and has inheritance turned on. Its files, then its subfolders, are
    ''' processed the same way. An exception anywhere aborts the whole walk and reaches the caller's
    ''' Catch blocks.
    ''' </summary>
    Private Shared Sub ConfigureDirectoryAccessRules(directories As DirectoryInfo())
        If directories Is Nothing Then
            Return
        End If
        If directories.Count = 0 Then
            Return
        End If
        Dim directorySecurityInfo As DirectorySecurity
        Dim directoryInfo As DirectoryInfo
        For Each directoryInfo In directories
            ' Entries deleted between listing and processing are skipped.
            If Not directoryInfo.Exists Then
                Continue For
            End If
            ' The Owner section is read as well because ConfigureFileSystemSecurityObject may
            ' change the owner, and SetAccessControl writes back the sections the object holds.
            directorySecurityInfo = directoryInfo.GetAccessControl(AccessControlSections.Access Or AccessControlSections.Owner)
            ' With topLevel False, every explicit Users rule is removed, so items below the root
            ' get Users access only through inheritance.
            ConfigureFileSystemSecurityObject(directorySecurityInfo, False)
            ' Turning protection off lets the parent's inheritable rules, including Users Modify,
            ' flow in. The second argument is ignored when the first is False.
            If directorySecurityInfo.AreAccessRulesProtected Then
                directorySecurityInfo.SetAccessRuleProtection(False, True)
            End If

            directoryInfo.SetAccessControl(directorySecurityInfo)
            ConfigureFileAccessRules(directoryInfo.GetFiles)
            ConfigureDirectoryAccessRules(directoryInfo.GetDirectories)
        Next
    End Sub

    ''' <summary>
    ''' Applies the same owner and rule handling to each existing file, without recursion and
    ''' without changing the file's protection setting.
    ''' </summary>
    Private Shared Sub ConfigureFileAccessRules(files As FileInfo())
        If files Is Nothing Then
            Return
        End If
        If files.Count = 0 Then
            Return
        End If
        Dim fileSecurityInfo As FileSecurity
        Dim fileInfo As FileInfo
        For Each fileInfo In files
            If Not fileInfo.Exists Then
                Continue For
            End If
            fileSecurityInfo = fileInfo.GetAccessControl(AccessControlSections.Access Or AccessControlSections.Owner)
            ConfigureFileSystemSecurityObject(fileSecurityInfo, False)
            fileInfo.SetAccessControl(fileSecurityInfo)
        Next
    End Sub

    ''' <summary>
    ''' Works only on the in-memory security object, so the caller must call SetAccessControl to
    ''' persist the change. With topLevel True, one rule matching DefaultDirectoryAccessRule is
    ''' kept, or the rule is added if absent. With topLevel False, all explicit Users rules are
    ''' removed.
    ''' </summary>
    Private Shared Sub ConfigureFileSystemSecurityObject(securityObject As FileSystemSecurity, topLevel As Boolean)
        If securityObject Is Nothing Then
            Return
        End If
        Dim authorizationRules As AuthorizationRuleCollection
        Dim identityType As Type = GetType(SecurityIdentifier)
        Dim ownerIdentity As SecurityIdentifier = TryCast(securityObject.GetOwner(identityType), SecurityIdentifier)

        ' If the owner cannot be read as a SID, or is not Users, the owner is set to Users. On
        ' Windows, assigning an owner other than the caller generally needs the restore privilege,
        ' which is why the workaround call comes first.
        If ownerIdentity Is Nothing OrElse Not ownerIdentity.Equals(UsersGroupSID) Then
            PerformWindowsOwnershipWorkaround()
            securityObject.SetOwner(UsersGroupSID)
        End If

        ' Reads explicit rules only (True, False), with identities expressed as SIDs so they can
        ' be compared with UsersGroupSID.
        authorizationRules = securityObject.GetAccessRules(True, False, identityType)
        Dim defaultAccessRuleFound As Boolean
        If authorizationRules IsNot Nothing AndAlso authorizationRules.Count > 0 Then
            Dim accessRule As FileSystemAccessRule
            ' GetAccessRules returns a separate collection, so removing rules from the security
            ' object does not disturb this loop.
            For Each accessRule In authorizationRules
                ' Rules for any other identity are left untouched.
                If Not accessRule.IdentityReference.Equals(UsersGroupSID) Then
                Else
                    If topLevel AndAlso accessRule.Equals(DefaultDirectoryAccessRule) Then
                        defaultAccessRuleFound = True
                    Else
                        securityObject.RemoveAccessRuleSpecific(accessRule)
                    End If
                End If
            Next
        End If
        ' Makes sure the root always carries the default rule after cleanup.
        If topLevel AndAlso Not defaultAccessRuleFound Then
            securityObject.AddAccessRule(DefaultDirectoryAccessRule)
        End If
    End Sub

    ''' <summary>
    ''' Runs GrantRestorePrivilege at most once per process, guarded by _WorkAroundPerformed.
    ''' </summary>
    Private Shared Sub PerformWindowsOwnershipWorkaround()
        If _WorkAroundPerformed Then
            Return
        End If
        NativeMethods.GrantRestorePrivilege()
        _WorkAroundPerformed = True
    End Sub

    ''' <summary>
    ''' Repairs the whole tree. An existing root gets its owner and rules rewritten, then every file
    ''' and folder below it is walked. A missing root is created, owned by Users, with the default
    ''' rule. The Common subfolder is created if it is missing. Handled failures are logged, and
    ''' permission failures also show a warning when running interactively outside a console.
    ''' </summary>
    Private Shared Sub ValidateDirectorySecurity(writeToEventLog As Boolean)
        ' Each read of the property refreshes the handle, so Exists is current.
        Dim directoryInfo As DirectoryInfo = ApplicationDataDirectoryInfo
        Try
            If directoryInfo.Exists Then
                Dim accessControl As DirectorySecurity = directoryInfo.GetAccessControl(AccessControlSections.Access Or AccessControlSections.Owner)
                If accessControl.AreAccessRulesProtected Then
                    accessControl.SetAccessRuleProtection(False, True)
                End If
                ConfigureFileSystemSecurityObject(accessControl, True)
                directoryInfo.SetAccessControl(accessControl)
                ConfigureFileAccessRules(directoryInfo.GetFiles)
                ConfigureDirectoryAccessRules(directoryInfo.GetDirectories)

            Else
                ' A fresh security object whose only explicit rule is Users Modify. With
                ' protection off, the parent's inheritable rules apply as well.
                Dim directorySecurity As New DirectorySecurity()
                directorySecurity.AddAccessRule(DefaultDirectoryAccessRule)
                directorySecurity.SetAccessRuleProtection(False, True)
                directorySecurity.SetOwner(UsersGroupSID)
                PerformWindowsOwnershipWorkaround()
                directoryInfo.Create(directorySecurity)
            End If
            ' The Common folder gets no explicit rule. Its Users access comes from inheriting the
            ' root's Modify grant.
            If Not CommonApplicationDataDirectoryInfo.Exists Then
                Dim commonDirectorySecurity As New DirectorySecurity()
                commonDirectorySecurity.SetAccessRuleProtection(False, True)
                commonDirectorySecurity.SetOwner(UsersGroupSID)
                PerformWindowsOwnershipWorkaround()
                CommonApplicationDataDirectoryInfo.Create(commonDirectorySecurity)
            End If
        Catch ex As IO.IOException When ex.Message.Contains("This security ID may not be assigned as the owner of this object.")
            WriteException(ex, writeToEventLog)
            If Environment.UserInteractive AndAlso Not NativeMethods.IsConsoleApplication() Then
                RalvelixMessageBox.Show("Permissions were not able to be properly configured on the RALVELIX ApplicationData directory, this may result in limited or no functionality.  Please try running this application as an Administrator and try again.", _
                                    "System Configuration", _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Warning)
            End If
        Catch ex As IO.IOException
            ' Other IO failures are only logged.
            WriteException(ex, writeToEventLog)
        Catch ex As System.Security.AccessControl.PrivilegeNotHeldException
            WriteException(ex, writeToEventLog)
            If Environment.UserInteractive AndAlso Not NativeMethods.IsConsoleApplication() Then
                RalvelixMessageBox.Show("Permissions were not able to be properly configured on the RALVELIX ApplicationData directory, this may result in limited or no functionality.  Please try running this application as an Administrator and try again.", _
                                    "System Configuration", _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Warning)
            End If
        Catch ex As UnauthorizedAccessException
            WriteException(ex, writeToEventLog)
            If Environment.UserInteractive AndAlso Not NativeMethods.IsConsoleApplication() Then
                RalvelixMessageBox.Show("Permissions were not able to be properly configured on the RALVELIX ApplicationData directory, this may result in limited or no functionality.  Please try running this application as an Administrator and try again.", _
                                    "System Configuration", _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Warning)
            End If
        Catch ex As SystemException
            ' Catch clauses are tried in order, so this SystemException clause handles only the
            ' system exceptions not matched above.
            WriteException(ex, writeToEventLog)
        End Try
    End Sub

    <EditorBrowsable(EditorBrowsableState.Never)>
    <Obsolete("This method has been depreciated in favor of the OpenFile methods.", True)>
    Public Shared Sub ValidateDirectorySecurity(info As DirectoryInfo)
        If info Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("info", GetType(DirectoryInfo))
        End If
        Dim fileSystemAccessRule As FileSystemAccessRule = GenerateStandardFileAccessRule()
        Try
            ' A missing folder is created with only the default rule. An existing folder has the
            ' rule appended to its current access rules.
            If Not info.Exists Then
                Dim accessControl As New DirectorySecurity
                accessControl.AddAccessRule(fileSystemAccessRule)
                info.Create(accessControl)
                Return
            End If
            Dim directoryAccessControl As DirectorySecurity
            directoryAccessControl = info.GetAccessControl(AccessControlSections.Access)
            directoryAccessControl.AddAccessRule(fileSystemAccessRule)
            info.SetAccessControl(directoryAccessControl)
        Catch ex As IO.DirectoryNotFoundException
            WriteException(ex, False)
        Catch ex As IO.IOException
            WriteException(ex, False)
        Catch ex As UnauthorizedAccessException
            WriteException(ex, False)
        Catch ex As SystemException
            WriteException(ex, False)
        End Try
    End Sub

    <EditorBrowsable(EditorBrowsableState.Never)>
    <Obsolete("Please use the private ValidateDirectorySecurity method instead to validate security.", True)>
    Private Shared Sub ValidateFileSecurity(fileInfo As FileInfo, writeToEventLog As Boolean)
        If fileInfo Is Nothing Then
            Return
        End If
        Try
            Dim accessControl As FileSecurity
            accessControl = fileInfo.GetAccessControl()
            accessControl.RemoveAccessRuleAll(New FileSystemAccessRule(UsersGroupSID, 0, AccessControlType.Allow))
            accessControl.AddAccessRule(DefaultDirectoryAccessRule)
            fileInfo.SetAccessControl(accessControl)
        Catch ex As IOException
            WriteException(ex, writeToEventLog)
        Catch ex As Security.AccessControl.PrivilegeNotHeldException
            WriteException(ex, writeToEventLog)
        Catch ex As UnauthorizedAccessException
            WriteException(ex, writeToEventLog)
        Catch ex As SystemException
            WriteException(ex, writeToEventLog)
        End Try
    End Sub

    Private Shared Sub WriteException(exception As Exception, writeToEventLog As Boolean)
        ' Exceptions logged through this overload use the Error level.
        WriteException(exception, writeToEventLog, EventLogEntryType.Error)
    End Sub

    ''' <summary>
    ''' The event log branch writes under the "RALVELIX Application Framework" source, and
    ''' exceptions from WriteEntry are swallowed so that logging never throws. Otherwise the
    ''' exception goes to TraceHelper.
    ''' </summary>
    Private Shared Sub WriteException(exception As Exception, writeToEventLog As Boolean, logLevel As EventLogEntryType)
        If writeToEventLog Then
            Try
                EventLog.WriteEntry("RALVELIX Application Framework", exception.ToString, logLevel)
            Catch ex As ArgumentException
            Catch ex As InvalidOperationException
            Catch ex As Security.SecurityException
            Catch ex As Win32Exception
            End Try
        Else
            Call TraceHelper.LogException(exception)
        End If
    End Sub

    ''' <summary>
    ''' The root folder is the machine-wide CommonApplicationData folder combined with "RALVELIX".
    ''' </summary>
    Private Shared ReadOnly Property ApplicationDataDirectoryInfo As DirectoryInfo
        Get
            If _ApplicationDataDirectoryInfo Is Nothing Then
                _ApplicationDataDirectoryInfo = New IO.DirectoryInfo(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "RALVELIX"))
            Else
                ' Refresh discards the cached file-system state so that Exists and the other
                ' properties are reread.
                _ApplicationDataDirectoryInfo.Refresh()
            End If
            Return _ApplicationDataDirectoryInfo
        End Get
    End Property

    Private Shared ReadOnly Property CommonApplicationDataDirectoryInfo As DirectoryInfo
        Get
            If _CommonApplicationDataDirectoryInfo Is Nothing Then
                ' Built from Path, so reading this property also refreshes the root handle.
                _CommonApplicationDataDirectoryInfo = New IO.DirectoryInfo(IO.Path.Combine(Path, "Common"))
            Else
                _CommonApplicationDataDirectoryInfo.Refresh()
            End If
            Return _CommonApplicationDataDirectoryInfo
        End Get
    End Property

    ''' <summary>
    ''' Full path of the Common subfolder. Reading it does not create the folder.
    ''' </summary>
    Public Shared ReadOnly Property CommonPath As String
        Get
            Return CommonApplicationDataDirectoryInfo.FullName
        End Get
    End Property

    ''' <summary>
    ''' Full path of the RALVELIX root, against which OpenFile resolves relative names.
    ''' </summary>
    Public Shared ReadOnly Property Path As String
        Get
            Return ApplicationDataDirectoryInfo.FullName
        End Get
    End Property

End Class
End Namespace
