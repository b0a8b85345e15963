' Reads a pictures path and a logo path from HKEY_LOCAL_MACHINE, each from its own subkey under
' the Store Operations key. The read happens lazily the first time either property is read. The
' results are cached in shared fields. A missing subkey or value, or a logged registry error,
' leaves the affected path empty.
Imports RALVELIX.PosObjects
Imports Microsoft.Win32
Imports RALVELIX.Common
Imports RALVELIX.Common.TraceHelper

Namespace Global.RALVELIX.RmsInterop
Public NotInheritable Class RmsRegistrySettings
    ''' <summary>
    ''' The private constructor stops instantiation; every member is Shared.
    ''' </summary>
    Private Sub New()

    End Sub

    ''' <summary>
    ''' Opened read-only under HKEY_LOCAL_MACHINE; the two relative subkey paths below are opened
    ''' beneath this key.
    ''' </summary>
    Private Const RmsStoreOperationsPath As String = "Software\Microsoft\Retail Management System\Store Operations"
    Private Const RmsStoreOperationsManagerPath As String = "Manager\Path"
    Private Const RmsPosUserPath As String = "POSUser\Path"

    Private Const RmsPicturesValueName As String = "Pictures"
    Private Const RmsLogoValueName As String = "Logo"

    ''' <summary>
    ''' Both fields start empty, so a missing key or value, or a caught read error, makes the
    ''' properties return String.Empty rather than Nothing.
    ''' </summary>
    Private Shared m_LogoPath As String = String.Empty
    Private Shared m_PicturesPath As String = String.Empty
    ''' <summary>
    ''' Set only when ReadRegistry runs to its end. The early Returns for a missing main key or a
    ''' missing POSUser\Path subkey leave it False, so the next property read queries the registry
    ''' again.
    ''' </summary>
    Private Shared m_Loaded As Boolean

    Private Shared Sub ReadRegistry()
        Dim RmsKey As RegistryKey = Nothing

        Try
            RmsKey = Registry.LocalMachine.OpenSubKey(RmsStoreOperationsPath, False)
            If RmsKey Is Nothing Then Return

            Dim RmsPath As RegistryKey = Nothing
            Try
                RmsPath = RmsKey.OpenSubKey(RmsStoreOperationsManagerPath, False)
                ' Leaving here skips only the pictures read; the logo read below still runs.
                If RmsPath Is Nothing Then Exit Try

                Try
                    ' GetValue returns the supplied String.Empty default when the value name is
                    ' absent from the subkey.
                    m_PicturesPath = CStr(RmsPath.GetValue(RmsPicturesValueName, String.Empty))
                Catch ex As System.Security.SecurityException
                    LogException(ex, RalvelixLogLevel.Error)
                Catch ex As ObjectDisposedException
                    LogException(ex, RalvelixLogLevel.Error)
                Catch ex As IO.IOException
                    LogException(ex, RalvelixLogLevel.Error)
                Catch ex As UnauthorizedAccessException
                    LogException(ex, RalvelixLogLevel.Error)
                End Try
            Catch ex As ArgumentException
                LogException(ex, RalvelixLogLevel.Error)
            Catch ex As ObjectDisposedException
                LogException(ex, RalvelixLogLevel.Error)
            Catch ex As System.Security.SecurityException
                LogException(ex, RalvelixLogLevel.Error)
            Finally
                ' Closing in Finally releases the handle on every path, including the Exit Try
                ' above; RmsPath is then reused for the second subkey.
                If RmsPath IsNot Nothing Then RmsPath.Close()
            End Try

            Try
                RmsPath = RmsKey.OpenSubKey(RmsPosUserPath, False)
                ' Returning here still runs both Finally blocks and closes both handles, but it
                ' skips setting m_Loaded.
                If RmsPath Is Nothing Then Return

                Try
                    m_LogoPath = CStr(RmsPath.GetValue(RmsLogoValueName, String.Empty))
                Catch ex As System.Security.SecurityException
                    LogException(ex, RalvelixLogLevel.Error)
                Catch ex As ObjectDisposedException
                    LogException(ex, RalvelixLogLevel.Error)
                Catch ex As IO.IOException
                    LogException(ex, RalvelixLogLevel.Error)
                Catch ex As UnauthorizedAccessException
                    LogException(ex, RalvelixLogLevel.Error)
                End Try
            Catch ex As ArgumentException
                LogException(ex, RalvelixLogLevel.Error)
            Catch ex As ObjectDisposedException
                LogException(ex, RalvelixLogLevel.Error)
            Catch ex As System.Security.SecurityException
                LogException(ex, RalvelixLogLevel.Error)
            Finally
                If RmsPath IsNot Nothing Then RmsPath.Close()
            End Try
        Catch ex As ArgumentException
            LogException(ex, RalvelixLogLevel.Error)
        Catch ex As ObjectDisposedException
            LogException(ex, RalvelixLogLevel.Error)
        Catch ex As System.Security.SecurityException
            LogException(ex, RalvelixLogLevel.Error)
        Finally
            ' This Finally runs on every exit from the outer Try, including the early Returns, so
            ' the root key handle is always closed.
            If RmsKey IsNot Nothing Then RmsKey.Close()
        End Try

        ' Also reached after any caught exception, so a logged failure still marks the settings as
        ' loaded. The affected path then stays empty until the process restarts.
        m_Loaded = True
    End Sub

    Public Shared ReadOnly Property RmsLogoPath() As String
        Get
            ' The first read triggers the registry load; once m_Loaded is True, later reads return
            ' the cached field without touching the registry.
            If Not m_Loaded Then ReadRegistry()
            Return m_LogoPath
        End Get
    End Property

    Public Shared ReadOnly Property RmsPicturesPath() As String
        Get
            ' Reading either property loads both paths, because ReadRegistry fills both fields in
            ' one pass.
            If Not m_Loaded Then ReadRegistry()
            Return m_PicturesPath
        End Get
    End Property
End Class
End Namespace
