Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices

Namespace RALVELIX.Common
    ''' <summary>
    ''' Win32 calls of the framework. Where the platform has no user32 (Mono on Linux), the
    ''' window calls do nothing.
    ''' </summary>
    Friend NotInheritable Class NativeMethods

        ''' <summary>
        ''' Win32 values: SE_PRIVILEGE_ENABLED goes in the Attributes field, and the two token
        ''' rights are combined with Or to 0x28, which is enough to read and adjust the token.
        ''' </summary>
        Private Const SE_PRIVILEGE_ENABLED As Integer = &H2
        Private Const TOKEN_ADJUST_PRIVILEGES As Integer = &H20
        Private Const TOKEN_QUERY As Integer = &H8
        ''' <summary>
        ''' The subsystem value that the PE optional header holds for a console executable; a GUI
        ''' executable holds 2.
        ''' </summary>
        Private Const IMAGE_SUBSYSTEM_WINDOWS_CUI As Short = 3

        ''' <summary>
        ''' Pack 4 puts the 8-byte Luid at offset 4 right after the count, so the structure is 16
        ''' bytes and matches a TOKEN_PRIVILEGES with exactly one LUID_AND_ATTRIBUTES entry.
        ''' </summary>
        <StructLayout(LayoutKind.Sequential, Pack:=4)> _
        Private Structure TokenPrivileges
            Public PrivilegeCount As Integer
            Public Luid As Long
            Public Attributes As Integer
        End Structure

        ''' <summary>
        ''' Only shared members exist, so the class is never instantiated.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' The raw imports carry a Core suffix through Alias so the Friend wrappers of the same
        ''' name can catch load failures; Declare Auto lets the marshaller choose the ANSI or
        ''' Unicode entry point.
        ''' </summary>
        Private Declare Auto Function GetSystemMenuCore Lib "user32.dll" Alias "GetSystemMenu" (ByVal hWnd As IntPtr, ByVal bRevert As Boolean) As IntPtr
        Private Declare Auto Function EnableMenuItemCore Lib "user32.dll" Alias "EnableMenuItem" (ByVal hMenu As IntPtr, ByVal uIDEnableItem As UInteger, ByVal uEnable As UInteger) As Integer
        Private Declare Auto Function SetForegroundWindowCore Lib "user32.dll" Alias "SetForegroundWindow" (ByVal hWnd As IntPtr) As <MarshalAs(UnmanagedType.Bool)> Boolean
        Private Declare Auto Function OpenProcessToken Lib "advapi32.dll" (ByVal processHandle As IntPtr, ByVal desiredAccess As Integer, ByRef tokenHandle As IntPtr) As <MarshalAs(UnmanagedType.Bool)> Boolean
        Private Declare Auto Function LookupPrivilegeValue Lib "advapi32.dll" (ByVal systemName As String, ByVal name As String, ByRef luid As Long) As <MarshalAs(UnmanagedType.Bool)> Boolean
        Private Declare Auto Function AdjustTokenPrivileges Lib "advapi32.dll" (ByVal tokenHandle As IntPtr, ByVal disableAllPrivileges As Boolean, ByRef newState As TokenPrivileges, ByVal bufferLength As Integer, ByVal previousState As IntPtr, ByVal returnLength As IntPtr) As <MarshalAs(UnmanagedType.Bool)> Boolean
        Private Declare Auto Function CloseHandle Lib "kernel32.dll" (ByVal handle As IntPtr) As <MarshalAs(UnmanagedType.Bool)> Boolean

        ''' <summary>
        ''' Returns IntPtr.Zero instead of throwing when user32 or its entry point cannot be loaded,
        ''' and EnableMenuItem treats that zero as "no menu".
        ''' </summary>
        Friend Shared Function GetSystemMenu(ByVal hWnd As IntPtr, ByVal revert As Boolean) As IntPtr
            Try
                Return GetSystemMenuCore(hWnd, revert)
            Catch ex As DllNotFoundException
                Return IntPtr.Zero
            Catch ex As EntryPointNotFoundException
                Return IntPtr.Zero
            End Try
        End Function

        Friend Shared Function EnableMenuItem(ByVal hMenu As IntPtr, ByVal item As UInteger, ByVal format As MenuFormat) As Integer
            ' A zero handle, as GetSystemMenu returns where user32 is absent, skips the native
            ' call and returns -1.
            If hMenu = IntPtr.Zero Then Return -1
            Return EnableMenuItemCore(hMenu, item, CUInt(format))
        End Function

        ''' <summary>
        ''' Returns False instead of throwing when the library or entry point is missing.
        ''' </summary>
        Friend Shared Function SetForegroundWindow(ByVal hWnd As IntPtr) As Boolean
            Try
                Return SetForegroundWindowCore(hWnd)
            Catch ex As DllNotFoundException
                Return False
            Catch ex As EntryPointNotFoundException
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Enables the restore privilege of this process, which lets it set another owner on a
        ''' file or directory.
        ''' </summary>
        Friend Shared Sub GrantRestorePrivilege()
            Dim token As IntPtr
            Try
                ' Only DllNotFoundException is caught here; if the token cannot be opened the
                ' method quietly does nothing, and the handle is then never closed because it was
                ' never obtained.
                If Not OpenProcessToken(Process.GetCurrentProcess().Handle, TOKEN_ADJUST_PRIVILEGES Or TOKEN_QUERY, token) Then Return
            Catch ex As DllNotFoundException
                Return
            End Try
            Try
                ' One privilege entry marked enabled; LookupPrivilegeValue fills its Luid through
                ' ByRef before the adjust call uses it.
                Dim privileges As New TokenPrivileges With {.PrivilegeCount = 1, .Attributes = SE_PRIVILEGE_ENABLED}
                If LookupPrivilegeValue(Nothing, "SeRestorePrivilege", privileges.Luid) Then
                    ' Buffer length 0 with zero pointers means the previous state is not returned.
                    AdjustTokenPrivileges(token, False, privileges, 0, IntPtr.Zero, IntPtr.Zero)
                End If
            Finally
                ' The token handle is closed on every path after it has been opened, including
                ' when the lookup fails or throws.
                CloseHandle(token)
            End Try
        End Sub

        ''' <summary>
        ''' True when the program that started this process is a console program (its executable
        ''' has the console subsystem), so no dialogs should be shown.
        ''' </summary>
        Friend Shared Function IsConsoleApplication() As Boolean
            Dim entry As Assembly = Assembly.GetEntryAssembly()
            ' Without an entry assembly, or one loaded with no file location, there is nothing to
            ' read, and the process counts as not console.
            If entry Is Nothing OrElse String.IsNullOrEmpty(entry.Location) Then Return False
            ' FileShare.ReadWrite allows opening the executable while other handles to it stay
            ' open.
            Using stream As New FileStream(entry.Location, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Dim reader As New BinaryReader(stream)
                ' Offset 0x3C of the DOS header holds the file offset of the PE header.
                stream.Position = &H3C
                ' From the PE header, 4 bytes of signature and 20 of file header bring the
                ' optional header, whose subsystem field is 68 bytes in, giving 0x5C in total for
                ' both PE32 and PE32+; a PE header at 0x80 puts the field at 0xDC.
                stream.Position = reader.ReadInt32() + &H5C
                Return reader.ReadInt16() = IMAGE_SUBSYSTEM_WINDOWS_CUI
            End Using
        End Function

    End Class
End Namespace
