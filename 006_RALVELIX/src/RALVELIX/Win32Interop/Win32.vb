Imports System.Runtime.InteropServices

Namespace RALVELIX.Win32Interop

    ''' <summary>
    ''' Win32 API declarations shared by the RALVELIX parts.
    ''' </summary>
    Public NotInheritable Class Win32

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Handle of the open form of this program whose title is windowName, or IntPtr.Zero when
        ''' there is none (RmsWindowManager). Forms have no Win32 class name here, so className
        ''' is not compared.
        ''' </summary>
        Public Shared Function FindWindow(ByVal parentHandle As IntPtr, ByVal childAfterHandle As IntPtr, ByVal className As String, ByVal windowName As String) As IntPtr
            For Each openForm As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms
                If openForm.Text = windowName Then Return openForm.Handle
            Next
            Return IntPtr.Zero
        End Function

        ''' <summary>
        ''' Activates the form of this program with this window handle; False when there is none
        ''' (RmsWindowManager).
        ''' </summary>
        Public Shared Function SetForegroundWindow(ByVal handle As IntPtr) As Boolean
            Dim window As System.Windows.Forms.Form = TryCast(System.Windows.Forms.Control.FromHandle(handle), System.Windows.Forms.Form)
            If window Is Nothing Then Return False
            window.Activate()
            Return True
        End Function

        ''' <summary>
        ''' True when keyboard mnemonics are underlined at all times (RalvelixTabControl).
        ''' </summary>
        Public Shared Function IsMnemonicVisible() As Boolean
            Return System.Windows.Forms.SystemInformation.MenuAccessKeysUnderlined
        End Function

        ''' <summary>
        ''' Index of the tab of the TabControl with this window handle under the client point, or
        ''' -1 when no tab is there (RalvelixTabControl).
        ''' </summary>
        Public Shared Function PerformTabHitTest(ByVal point As System.Drawing.Point, ByVal handle As IntPtr) As Integer
            Dim tabs As System.Windows.Forms.TabControl = TryCast(System.Windows.Forms.Control.FromHandle(handle), System.Windows.Forms.TabControl)
            If tabs Is Nothing Then Return -1
            For index As Integer = 0 To tabs.TabCount - 1
                If tabs.GetTabRect(index).Contains(point) Then Return index
            Next
            Return -1
        End Function

        ''' <summary>
        ''' True when controls are drawn with the current visual style (RalvelixTabControl).
        ''' </summary>
        Public Shared Function VisualStylesEnabled() As Boolean
            Return System.Windows.Forms.Application.RenderWithVisualStyles
        End Function

    End Class

End Namespace
