Namespace RALVELIX.Common
    ''' <summary>
    ''' Shows a message box (<see cref="InternalRalvelixMessageBox" />) with text, caption, buttons
    ''' and icon, and returns the button the user pressed.
    ''' </summary>
    Public NotInheritable Class RalvelixMessageBox

        ''' <summary>
        ''' Only shared Show overloads exist, so no instance is ever created.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Each shorter overload fills what it lacks with the same defaults (no owner, empty
        ''' caption, OK button, no icon, first button as default) and forwards to the full overload,
        ''' so all display logic lives in one place.
        ''' </summary>
        Public Shared Function Show(ByVal text As String) As DialogResult
            Return Show(Nothing, text, String.Empty, MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
        End Function

        Public Shared Function Show(ByVal text As String, ByVal caption As String) As DialogResult
            Return Show(Nothing, text, caption, MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
        End Function

        Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons) As DialogResult
            Return Show(Nothing, text, caption, buttons, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
        End Function

        Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult
            Return Show(Nothing, text, caption, buttons, icon, MessageBoxDefaultButton.Button1)
        End Function

        Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton) As DialogResult
            Return Show(Nothing, text, caption, buttons, icon, defaultButton)
        End Function

        ''' <summary>
        ''' The owner overloads use the same defaults but keep the given owner, which also leaves
        ''' the box not top-most.
        ''' </summary>
        Public Shared Function Show(ByVal owner As IWin32Window, ByVal text As String) As DialogResult
            Return Show(owner, text, String.Empty, MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
        End Function

        Public Shared Function Show(ByVal owner As IWin32Window, ByVal text As String, ByVal caption As String) As DialogResult
            Return Show(owner, text, caption, MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
        End Function

        Public Shared Function Show(ByVal owner As IWin32Window, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons) As DialogResult
            Return Show(owner, text, caption, buttons, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
        End Function

        Public Shared Function Show(ByVal owner As IWin32Window, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult
            Return Show(owner, text, caption, buttons, icon, MessageBoxDefaultButton.Button1)
        End Function

        ''' <summary>
        ''' Builds the box, sets caption and text, decides top-most from the owner, shows it modally
        ''' and returns the pressed button.
        ''' </summary>
        Public Shared Function Show(ByVal owner As IWin32Window, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton) As DialogResult
            ' Using disposes the form after ShowForm returns or throws, so no window handle
            ' outlives the call.
            Using box As New InternalRalvelixMessageBox(buttons, icon, defaultButton, owner)
                box.SetCaption(caption)
                box.SetText(text)
                ' Without an owner the box must not hide behind other windows.
                box.SetTopMost(owner Is Nothing)
                ' The result is taken before disposal; Return inside Using still runs Dispose.
                Return box.ShowForm()
            End Using
        End Function

    End Class
End Namespace
