' Reads two path strings under the Retail Management System Store Operations key in
' HKEY_LOCAL_MACHINE: the Pictures value under Manager\Path and the Logo value under POSUser\Path.
' ReadRegistry fills the shared _PicturesPath and _LogoPath fields. The two public properties call
' it whenever _Loaded is False and then return those fields, while Refresh clears the flag and
' reads again at once. Registry errors of the caught kinds are logged through TraceHelper and
' swallowed, so a caller sees an empty string or the last value read rather than an exception.
Imports Microsoft.Win32

'+------------------------------------------------------------------
'+  Legacy RMS registry values we need to read.
'+------------------------------------------------------------------
Friend NotInheritable Class RmsRegistrySettings
    Private Const RmsLogoValueName As String = "Logo"
    Private Const RmsPicturesValueName As String = "Pictures"
    Private Const RmsPosUserPath As String = "POSUser\Path"
    Private Const RmsStoreOperationsManagerPath As String = "Manager\Path"
    ''' <summary>
    ''' Absolute path under HKEY_LOCAL_MACHINE; the Manager\Path and POSUser\Path constants above
    ''' are subkeys relative to it.
    ''' </summary>
    Private Const RmsStoreOperationsPath As String = "SOFTWARE\Microsoft\Retail Management System\Store Operations"
    ''' <summary>
    ''' Starts empty and changes only when a value read succeeds, so a missing key or subkey leaves
    ''' whatever was there before.
    ''' </summary>
    Private Shared _LogoPath As String = String.Empty

    Private Shared _PicturesPath As String = String.Empty
    ''' <summary>
    ''' Checked by both properties before they return a path; Refresh clears it.
    ''' </summary>
    Private Shared _Loaded As Boolean

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Opens each key read-only, reading pictures first and then the logo. Each key it opened is
    ''' closed in a Finally block, and those blocks also run on the early Returns.
    ''' </summary>
    Private Shared Sub ReadRegistry()
        Dim key As RegistryKey = Nothing
        Try
            key = My.Computer.Registry.LocalMachine.OpenSubKey(RmsStoreOperationsPath, False)

            ' A missing Store Operations key is not an error: both paths keep their current
            ' values, and the outer Finally has nothing to close.
            If key Is Nothing Then
                Return
            End If

            Dim subkey As RegistryKey = Nothing
            Try
                subkey = key.OpenSubKey(RmsStoreOperationsManagerPath, False)
                If subkey Is Nothing Then
                    ' Leaving here skips only the pictures read; the logo read below still
                    ' runs.
                    Exit Try
                End If

                Try
                    ' The String.Empty default means an absent Pictures value overwrites the field
                    ' with an empty string, unlike a missing subkey, which leaves the field
                    ' untouched.
                    _PicturesPath = CStr(subkey.GetValue(RmsPicturesValueName, String.Empty))
                Catch ex As Security.SecurityException
                    RALVELIX.Common.TraceHelper.LogException(ex, RALVELIX.Common.RalvelixLogLevel.Error)
                Catch ex As ObjectDisposedException
                    RALVELIX.Common.TraceHelper.LogException(ex, RALVELIX.Common.RalvelixLogLevel.Error)
                Catch ex As IO.IOException
                    RALVELIX.Common.TraceHelper.LogException(ex, RALVELIX.Common.RalvelixLogLevel.Error)
                Catch ex As UnauthorizedAccessException
                    RALVELIX.Common.TraceHelper.LogException(ex, RALVELIX.Common.RalvelixLogLevel.Error)
                End Try
            Catch ex As ArgumentException
                RALVELIX.Common.TraceHelper.LogException(ex, RALVELIX.Common.RalvelixLogLevel.Error)
            Catch ex As ObjectDisposedException
                RALVELIX.Common.TraceHelper.LogException(ex, RALVELIX.Common.RalvelixLogLevel.Error)
            Catch ex As Security.SecurityException
                RALVELIX.Common.TraceHelper.LogException(ex, RALVELIX.Common.RalvelixLogLevel.Error)
            Finally
                ' Closing here matters because the same variable is reassigned to the POSUser
                ' subkey below.
                If subkey IsNot Nothing Then subkey.Close()
            End Try

            Try
                subkey = key.OpenSubKey(RmsPosUserPath, False)
                If subkey Is Nothing Then
                    ' Returning from inside the Try still runs both Finally blocks, so the Store
                    ' Operations key is closed.
                    Return
                End If

                Try
                    _LogoPath = CStr(subkey.GetValue(RmsLogoValueName, String.Empty))
                Catch ex As Security.SecurityException
                    RALVELIX.Common.TraceHelper.LogException(ex, RALVELIX.Common.RalvelixLogLevel.Error)
                Catch ex As ObjectDisposedException
                    RALVELIX.Common.TraceHelper.LogException(ex, RALVELIX.Common.RalvelixLogLevel.Error)
                Catch ex As IO.IOException
                    RALVELIX.Common.TraceHelper.LogException(ex, RALVELIX.Common.RalvelixLogLevel.Error)
                Catch ex As UnauthorizedAccessException
                    RALVELIX.Common.TraceHelper.LogException(ex, RALVELIX.Common.RalvelixLogLevel.Error)
                End Try

            Catch ex As ArgumentException
                RALVELIX.Common.TraceHelper.LogException(ex, RALVELIX.Common.RalvelixLogLevel.Error)
            Catch ex As ObjectDisposedException
                RALVELIX.Common.TraceHelper.LogException(ex, RALVELIX.Common.RalvelixLogLevel.Error)
            Catch ex As Security.SecurityException
                RALVELIX.Common.TraceHelper.LogException(ex, RALVELIX.Common.RalvelixLogLevel.Error)

            Finally
                If subkey IsNot Nothing Then subkey.Close()
            End Try

        Catch ex As ArgumentException
            RALVELIX.Common.TraceHelper.LogException(ex, RALVELIX.Common.RalvelixLogLevel.Error)
        Catch ex As ObjectDisposedException
            RALVELIX.Common.TraceHelper.LogException(ex, RALVELIX.Common.RalvelixLogLevel.Error)
        Catch ex As Security.SecurityException
            RALVELIX.Common.TraceHelper.LogException(ex, RALVELIX.Common.RalvelixLogLevel.Error)

        Finally
            If key IsNot Nothing Then key.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads immediately instead of waiting for the next property access, so the fields reflect the
    ''' registry as of this call, subject to the fallbacks in ReadRegistry.
    ''' </summary>
    Public Shared Sub Refresh()
        _Loaded = False
        ReadRegistry()
    End Sub

    Public Shared ReadOnly Property RmsLogoPath() As String
        Get
            ' When _Loaded is False the getter reads the registry before returning, so a plain
            ' property access can touch the registry and log errors.
            If _Loaded = False Then _
                ReadRegistry()
            Return _LogoPath
        End Get
    End Property

    Public Shared ReadOnly Property RmsPicturesPath() As String
        Get
            If _Loaded = False Then _
                ReadRegistry()
            Return _PicturesPath
        End Get
    End Property

End Class
