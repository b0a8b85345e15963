Imports System.Windows.Forms

Imports RALVELIX.Common
Imports RALVELIX.Win32Interop


''' <summary>
''' Represents a manager for displaying windows and switching focus between RMS and
''' ancillary programs.
''' </summary>
<System.Diagnostics.CodeAnalysis.SuppressMessageAttribute( _
"Microsoft.Naming", _
"CA1704:IdentifiersShouldBeSpelledCorrectly", _
MessageId:="Rms", _
Justification:="Correct abbreviation")> _
Public NotInheritable Class RmsWindowManager
    ''' <summary>
    ''' The class has only shared members, so it is never instantiated.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' ThunderRT6FormDC is the class name of all forms present in both RMS.2.3(x) and
    ''' RMS.2.4(x). 
    ''' RMSR.20.01 has a new form class name for each of its forms. However, the parent 
    ''' form- StoreOperationsPOS has this 'ThunderRT6FormDC' class name. So, still on 
    ''' finding this window handle, we will pick up the correct parent window.
    ''' </summary>
    Private Const RmsFormClassName As String = "ThunderRT6FormDC"

    Private Const StoreOperationsPos2xWindowTitle _
        As String = "Store Operations POS"
    Private Const StoreOperationsPos1xWindowTitle _
        As String = "Microsoft Store Operations POS"

    ''' <summary>
    ''' This is the process name without the .exe extension, which is the form
    ''' GetProcessesByName expects.
    ''' </summary>
    Private Const StoreOperationsPosProcessName As String = "SOPOSUSER"

    ''' <summary>
    ''' Returns Nothing when no POS window is found. A wrapper created here holds the handle
    ''' through AssignHandle, and the callers later free it with ReleaseHandle.
    ''' </summary>
    Private Shared Function FindStoreOperationsPosWindow() As NativeWindow
        Dim rmsHandle As IntPtr = FindStoreOperationsPosWindowHandle()
        Dim rmsWindow As NativeWindow

        If rmsHandle = IntPtr.Zero Then
            ' RMS is not present
            Return Nothing
        Else
            ' Attempt to retrieve a .Net NativeWindow object from
            ' the handle.
            rmsWindow = NativeWindow.FromHandle(rmsHandle)

            ' If the .Net NativeWindow is unable to provide a wrapper
            ' for an existing window handle, we make one and assign 
            ' it the handle to use.
            If rmsWindow Is Nothing Then
                rmsWindow = New NativeWindow

                Try
                    rmsWindow.AssignHandle(rmsHandle)
                Catch ex As NullReferenceException
                    MsgBox(ex.ToString())
                End Try
            End If

            Return rmsWindow
        End If
    End Function

    ''' <summary>
    ''' The lookups run in a fixed order and stop at the first non-zero handle. First comes the
    ''' main window of the POS process, then a window of the RMS form class with the newer
    ''' title, then the same class with the older title. The result is IntPtr.Zero when all
    ''' three fail.
    ''' </summary>
    Private Shared Function FindStoreOperationsPosWindowHandle() _
        As IntPtr
        Dim rmsHandle As IntPtr = IntPtr.Zero

        ' Failures in the process lookup are swallowed so the window searches below still run.
        Try
            Dim processes() As Process = Process.GetProcessesByName( _
                StoreOperationsPosProcessName)

            If processes IsNot Nothing _
                AndAlso processes.Count > 0 Then
                ' Only the first matching process is used when several are running.
                ' MainWindowHandle is zero when the process has no main window, and that lets
                ' the searches below run.
                rmsHandle = processes(0).MainWindowHandle
            End If
        Catch ex As InvalidOperationException
            ' Ignore
        Catch ex As PlatformNotSupportedException
            ' Ignore
        Catch ex As NotSupportedException
            ' Ignore
        End Try

        If rmsHandle = IntPtr.Zero Then
            rmsHandle = Win32.FindWindow( _
                IntPtr.Zero, _
                IntPtr.Zero, _
                RmsFormClassName, _
                StoreOperationsPos2xWindowTitle)
        End If

        If rmsHandle = IntPtr.Zero Then
            rmsHandle = Win32.FindWindow( _
                IntPtr.Zero, _
                IntPtr.Zero, _
                RmsFormClassName, _
                StoreOperationsPos1xWindowTitle)
        End If

        Return rmsHandle
    End Function

    ''' <summary>
    ''' Brings the RMS Manager main window to the foreground and forces
    ''' input focus to that window.
    ''' </summary>
    ''' <remarks>
    ''' This method will fail if any modal or modeless popup window
    ''' (for example a message box or dialog) is owned by RMS. The
    ''' popup window may first be closed before calling this method for
    ''' a more deterministic way of switching focus to RMS.
    ''' </remarks>
    ''' <returns>
    ''' <c>True</c> if successful; <c>False</c> if RMS is not running or
    ''' the method fails.
    ''' </returns>
    Public Shared Function SelectStoreOperationsPos() As Boolean
        Dim rmsHandle As IntPtr = FindStoreOperationsPosWindowHandle()

        ' When no window is found, the function falls through and returns False, the default
        ' Boolean.
        If rmsHandle <> IntPtr.Zero Then
            Return Win32.SetForegroundWindow(rmsHandle)
        End If
    End Function

    ''' <summary>
    ''' Shows a popup window as owned by the RMS Manager and then switches
    ''' input focus to that window.
    ''' </summary>
    ''' <remarks>
    ''' This method will fail if any modal or modeless popup window (for
    ''' example a message box or dialog) is owned by RMS. The popup window
    ''' may first closed before calling this method for a more deterministic
    ''' way of switching focus to RMS.
    ''' </remarks>
    ''' <param name="child">
    ''' <c>System.Windows.Forms.Form</c> of the popup window to show.
    ''' </param>
    Public Shared Sub ShowStoreOperationsPosChild(ByVal child As Form)
        If child Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException( _
                "child", _
                GetType(Form))
        End If

        Dim rmsWindow As NativeWindow = FindStoreOperationsPosWindow()

        If rmsWindow Is Nothing OrElse _
            rmsWindow.Handle = IntPtr.Zero Then
            ' With no POS window to own the form, TopMost keeps it above other windows
            ' instead.
            child.TopMost = True
            child.Show()
        Else
            child.Show(rmsWindow)
            ' Show returns at once, so the handle is detached while the form is still open.
            ' ReleaseHandle drops only the .NET wrapper and leaves the POS window itself in
            ' place.
            rmsWindow.ReleaseHandle()
        End If
    End Sub

    ''' <summary>
    ''' Shows a modal dialog box as owned by the RMS Manager.
    ''' </summary>
    ''' <remarks>The return value indicates the button with which the
    ''' dialog was closed.</remarks>
    ''' <param name="child">
    ''' <c>System.Windows.Forms.Form</c> of the dialog box to show.
    ''' </param>
    ''' <returns>
    ''' One of the <c>System.Windows.Forms.DialogResult</c> values,
    ''' indicating the button with which the dialog box was closed.
    ''' </returns>
    Public Shared Function ShowStoreOperationsPosChildDialog( _
        ByVal child As Form _
        ) As DialogResult

        If child Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException( _
                "child", _
                GetType(Form))
        End If

        Dim rmsWindow As NativeWindow = FindStoreOperationsPosWindow()

        If rmsWindow Is Nothing OrElse _
            rmsWindow.Handle = IntPtr.Zero Then
            child.TopMost = True

            Return child.ShowDialog()
        Else
            ' ShowDialog blocks until the dialog closes, so the handle is released only after
            ' that.
            Dim result As DialogResult = child.ShowDialog(rmsWindow)

            rmsWindow.ReleaseHandle()

            Return result
        End If
    End Function
End Class
