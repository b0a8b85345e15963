Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Threading

Namespace RALVELIX.Common
Partial Friend NotInheritable Class InternalRalvelixMessageBox
    Inherits System.Windows.Forms.Form

    Private Const ActivateRalvelixMessageBoxThreadName As String = "AppActivate Thread"

    Private Const AbortButtonLabel As String = "&Abort"
    Private Const CancelButtonLabel As String = "&Cancel"
    Private Const IgnoreButtonLabel As String = "&Ignore"
    Private Const NoButtonLabel As String = "&No"
    Private Const OkButtonLabel As String = "&Ok"
    Private Const RetryButtonLabel As String = "&Retry"
    Private Const YesButtonLabel As String = "&Yes"

    Private Const HorizontalPadding As Integer = 12
    Private Const VerticalPadding As Integer = 18

    Private ReadOnly _ButtonMode As System.Windows.Forms.MessageBoxButtons
    Private ReadOnly _DefaultButton As System.Windows.Forms.MessageBoxDefaultButton
    Private ReadOnly _Icon As System.Windows.Forms.MessageBoxIcon

    ' This handle is used to set the Parent visual of this form. This allows the message box to show on top of the 
    ' owner form and not behind it on certain platforms. (the wrong parent is still set in .Net, but it's 
    ' overridden by this handle as the parent visual.
    Private ReadOnly _OwnerHandle As IntPtr


    Friend Sub New(ByVal buttonMode As MessageBoxButtons, _
                ByVal icon As MessageBoxIcon, _
                ByVal defaultButton As MessageBoxDefaultButton, _
                ByVal owner As IWin32Window)

        Me.InitializeComponent()


        Dim maxHeight As Integer
        Dim maxWidth As Integer

        ' Set the maximum size based on the working area
        ' we will use some percentage of that to allow some padding around
        maxWidth = CInt(SystemInformation.WorkingArea.Width * 0.8)
        maxHeight = CInt(SystemInformation.WorkingArea.Height * 0.9)

        Me.MaximumSize = New Size(maxWidth, maxHeight)

        _ButtonMode = buttonMode
        _DefaultButton = defaultButton
        _Icon = icon

        ' With no owner, or an owner without a handle, _OwnerHandle stays IntPtr.Zero and
        ' CreateParams keeps the default parent.
        If (Not owner Is Nothing) AndAlso (Not owner.Handle = IntPtr.Zero) Then
            _OwnerHandle = owner.Handle
        End If

    End Sub

    Private Sub button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button1.Click

        ' Every MessageBoxButtons value appears here, so button1 always sets a result before
        ' closing.
        Select Case ButtonMode
            Case MessageBoxButtons.AbortRetryIgnore
                Me.DialogResult = System.Windows.Forms.DialogResult.Abort
            Case MessageBoxButtons.OK, MessageBoxButtons.OKCancel
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Case MessageBoxButtons.RetryCancel
                Me.DialogResult = System.Windows.Forms.DialogResult.Retry
            Case MessageBoxButtons.YesNo, MessageBoxButtons.YesNoCancel
                Me.DialogResult = System.Windows.Forms.DialogResult.Yes
        End Select

        Me.Close()

    End Sub

    Private Sub button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button2.Click
        Select Case ButtonMode
            Case MessageBoxButtons.AbortRetryIgnore
                Me.DialogResult = System.Windows.Forms.DialogResult.Retry
            Case MessageBoxButtons.OKCancel, MessageBoxButtons.RetryCancel
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Case MessageBoxButtons.YesNoCancel, MessageBoxButtons.YesNo
                Me.DialogResult = System.Windows.Forms.DialogResult.No
            Case Else
                ' Button2 is hidden in OK mode. Leaving here sets no result and keeps the form
                ' open.
                Exit Sub

        End Select

        Me.Close()

    End Sub

    Private Sub button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button3.Click
        Select Case ButtonMode
            Case MessageBoxButtons.AbortRetryIgnore
                Me.DialogResult = System.Windows.Forms.DialogResult.Ignore
            Case MessageBoxButtons.YesNoCancel
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Case Else
                ' Only AbortRetryIgnore and YesNoCancel show button3. Any other mode leaves the
                ' form open.
                Exit Sub
        End Select

        Me.Close()

    End Sub


    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1031:DoNotCatchGeneralExceptionTypes", Justification:="Done to supress any unmanaged excpetions.")> _
    Private Sub DisableUserClose()

        Try
            ' SC_CLOSE is the system-menu Close command. Greying it also disables the caption's X
            ' button. This is done only for AbortRetryIgnore and YesNo, which have no Cancel
            ' result to return.
            Dim SC_CLOSE As UInt32 = &HF060
            ' Reading Me.Handle creates the window if needed, so this has to run during or after
            ' load and never before.
            Dim hMenu As IntPtr = NativeMethods.GetSystemMenu(Me.Handle, False)

            NativeMethods.EnableMenuItem(hMenu, SC_CLOSE, MenuFormat.GRAYED)
        Catch ex As Exception
            ' We are going to supress any exceptions here for any unmanaged exceptions.
            ' This could occur when gracefully disabling the close method of the window.
        End Try

    End Sub

    Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)

        ' Try to look for the standard windows copy command.  If that key combo
        ' is pressed, then copy all the text and options to the clipboard for better
        ' trouble shooting.
        If e.KeyCode = Keys.C AndAlso e.Control = True Then
            ' Create a stringbuilder to actually do the building of the 
            ' string to copy.
            Dim stringToCopy As New System.Text.StringBuilder
            Dim prevOutput As Boolean

            ' Append the caption, message and the options on there.
            stringToCopy.Append("-"c, 30)
            stringToCopy.AppendLine()
            stringToCopy.AppendLine(Me.Text)
            stringToCopy.Append("-"c, 30)
            stringToCopy.AppendLine()
            stringToCopy.AppendLine(Me.lblMessageText.Text)
            stringToCopy.Append("-"c, 30)
            stringToCopy.AppendLine()

            ' The button list joins visible button texts with single spaces, keeping the '&'
            ' mnemonic markers. A Yes/No box copies as "&Yes &No".
            If Me.button1.Visible Then
                stringToCopy.Append(Me.button1.Text)
                prevOutput = True
            End If

            If Me.button2.Visible Then
                If prevOutput Then
                    stringToCopy.Append(" "c)
                End If
                stringToCopy.Append(Me.button2.Text)
                prevOutput = True
            End If

            If Me.button3.Visible Then
                If prevOutput Then
                    stringToCopy.Append(" "c)
                End If
                ' Nothing follows button3, so prevOutput does not need updating here.
                stringToCopy.Append(Me.button3.Text)
            End If
            stringToCopy.AppendLine()
            stringToCopy.Append("-"c, 30)
            stringToCopy.AppendLine()


            ' Copy the contents to the clipboard.
            My.Computer.Clipboard.SetText(stringToCopy.ToString)
            ' The beep is the only sign to the user that the copy happened.
            My.Computer.Audio.PlaySystemSound(Media.SystemSounds.Beep)
            ' SuppressKeyPress stops the 'c' character from reaching the focused control.
            e.Handled = True
            e.SuppressKeyPress = True
        End If

        ' The base handler still runs after a copy, so KeyDown subscribers see every key.
        MyBase.OnKeyDown(e)

    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        ' SetButtons must run before SetDefaultButton, because the default button is only assigned
        ' when the chosen button is visible.
        SetButtons()


        SetDefaultButton()
        SetIcon()

        ' Ensure the label will draw properly
        SetLabelMaxSize()

        PerformSystemBeep()

        MyBase.OnLoad(e)


        ' This runs after the base OnLoad so the handle exists. It brings the dialog to the
        ' foreground so keystrokes reach it.
        NativeMethods.SetForegroundWindow(Me.Handle)

    End Sub


    Private Sub PerformSystemBeep()

        ' A None icon plays the plain Beep, so every icon choice produces some sound.
        Select Case Me.MessageBoxIcon
            Case MessageBoxIcon.Asterisk, MessageBoxIcon.Information
                My.Computer.Audio.PlaySystemSound(Media.SystemSounds.Asterisk)

            Case MessageBoxIcon.Error, MessageBoxIcon.Stop, MessageBoxIcon.Error
                My.Computer.Audio.PlaySystemSound(Media.SystemSounds.Hand)

            Case MessageBoxIcon.Exclamation, MessageBoxIcon.Warning
                My.Computer.Audio.PlaySystemSound(Media.SystemSounds.Exclamation)

            Case MessageBoxIcon.Question
                My.Computer.Audio.PlaySystemSound(Media.SystemSounds.Question)

            Case MessageBoxIcon.None
                My.Computer.Audio.PlaySystemSound(Media.SystemSounds.Beep)
        End Select

    End Sub

    Private Sub SetButtons()
        ' After the form has loaded but before it displays to the user,
        ' set the available and invisible buttons on the form.

        Select Case Me.ButtonMode

            Case MessageBoxButtons.AbortRetryIgnore
                ' The system will display 3 buttons on this form:
                ' Abort  Retry  Ignore
                'Abort  -  Return AbortRetryCancel.Abort and close the form.
                'Retry  -  Return AbortRetryCancel.Retry and close the form.
                'Ignore  -  Return AbortRetryCancel. Ignore and close the form.

                ' Disable the "close X" on the form, since we want them to pick
                ' one of the three buttons
                DisableUserClose()

                ' Replace button1 with "&Abort" button.
                ' Replace button2 with "&Retry" button.
                ' Replace button3 with "&Ignore" button.

                ' Button1  ==>  Abort            
                button1.Text = AbortButtonLabel
                button1.Visible = True

                ' Button2  ==>  Retry
                button2.Text = RetryButtonLabel
                button2.Visible = True

                'Button3  ==>  Ignore
                button3.Text = IgnoreButtonLabel
                button3.Visible = True

            Case MessageBoxButtons.OK

                ' Allow for a single OK button.  Center it in the middle of the screen.

                button1.Anchor = AnchorStyles.None
                button1.Text = OkButtonLabel
                button1.Visible = True
                button2.Visible = False
                button3.Visible = False

                ' With columns 1 and 2 at zero width, column 0 takes the whole row. Anchor None
                ' then centres the single button.
                tlpButtons.ColumnStyles(0).SizeType = SizeType.Percent
                tlpButtons.ColumnStyles(0).Width = 50
                tlpButtons.ColumnStyles(1).SizeType = SizeType.Absolute
                tlpButtons.ColumnStyles(1).Width = 0
                tlpButtons.ColumnStyles(2).SizeType = SizeType.Absolute
                tlpButtons.ColumnStyles(2).Width = 0

            Case MessageBoxButtons.OKCancel
                ' The system will display 2 buttons on this form:
                ' OK   Cancel

                'OK  -  Return OKCancelButtonPressed.OK and close the form.
                'Cancel  -  Return OKCancelButtonPressed.Cancel and close the form.

                ' Replace button1 with "&Ok" button.
                ' Replace button2 with "&Cancel" button.

                ' Button 1 => Ok
                button1.Text = OkButtonLabel
                button1.Visible = True


                ' Button 2 => Cancel
                button2.Anchor = AnchorStyles.Left
                button2.Text = CancelButtonLabel
                button2.Visible = True

                button3.Visible = False

                ' Two 50% columns plus a zero-width third column. Button1 is anchored Right and
                ' button2 Left, so the pair meets at the centre.
                tlpButtons.ColumnStyles(0).SizeType = SizeType.Percent
                tlpButtons.ColumnStyles(0).Width = 50
                tlpButtons.ColumnStyles(1).SizeType = SizeType.Percent
                tlpButtons.ColumnStyles(1).Width = 50
                tlpButtons.ColumnStyles(2).SizeType = SizeType.Absolute
                tlpButtons.ColumnStyles(2).Width = 0

            Case MessageBoxButtons.RetryCancel
                ' The system will display 2 buttons on this form:
                ' Retry   Cancel

                'Retry  -  Return RetryCancel.Retry and close the form.
                'Cancel  -  Return RetryCancel.Cancel and close the form.

                ' Replace button1 with "&Retry" button.
                ' Replace button2 with "&Cancel" button.

                ' Button 1  ==>  Retry
                button1.Text = RetryButtonLabel
                button1.Visible = True

                'Button 2  ==>  Cancel
                button2.Anchor = AnchorStyles.Left
                button2.Text = CancelButtonLabel
                button2.Visible = True

                button3.Visible = False

                tlpButtons.ColumnStyles(0).SizeType = SizeType.Percent
                tlpButtons.ColumnStyles(0).Width = 50
                tlpButtons.ColumnStyles(1).SizeType = SizeType.Percent
                tlpButtons.ColumnStyles(1).Width = 50
                tlpButtons.ColumnStyles(2).SizeType = SizeType.Absolute
                tlpButtons.ColumnStyles(2).Width = 0

            Case MessageBoxButtons.YesNo
                ' The system will display 2 buttons on this form:
                ' Yes   No

                'Yes  -  Return DialogResult.Yes and close the form.
                'No  -  Return DialogResult.No and close the form.

                ' Replace button1 with "&Yes" button.
                ' Replace button2 with "&No" button.

                ' Disable the "close X" on the form, since we want them to pick
                ' one of the two buttons
                DisableUserClose()


                ' Button 1  ==>  Yes
                button1.Text = YesButtonLabel
                button1.Visible = True

                ' Button 2  ==>  No
                button2.Anchor = AnchorStyles.Left
                button2.Text = NoButtonLabel
                button2.Visible = True

                button3.Visible = False

                tlpButtons.ColumnStyles(0).SizeType = SizeType.Percent
                tlpButtons.ColumnStyles(0).Width = 50
                tlpButtons.ColumnStyles(1).SizeType = SizeType.Percent
                tlpButtons.ColumnStyles(1).Width = 50
                tlpButtons.ColumnStyles(2).SizeType = SizeType.Absolute
                tlpButtons.ColumnStyles(2).Width = 0

            Case MessageBoxButtons.YesNoCancel
                ' The system will display 3 buttons on this form:
                ' Yes   No  Cancel

                'Yes  -  Return YesNoCancelButtonPressed.Yes and close the form.
                'No  -  Return YesNoCancelButtonPressed.No and close the form.
                'Cancel  -  Return YesNoCancelButtonPressed.Cancel and close the form.

                ' Replace button1 with "&Yes" button.
                ' Replace button2 with "&No" button.
                ' Replace button3 with "&Cancel" button.

                ' Button 1  ==>  Yes
                button1.Text = YesButtonLabel
                ' The three-button layout keeps the designer's columns: 50%, 96 px, 50%. The 96 px
                ' fits the middle button exactly, 90 wide plus 3 + 3 margin.
                button1.Visible = True

                ' Button 2  ==>  No
                button2.Text = NoButtonLabel
                button2.Visible = True


                ' Button 3  ==> Cancel
                button3.Text = CancelButtonLabel
                button3.Visible = True
        End Select

    End Sub

    Friend Overloads Sub SetCaption(ByVal caption As String)

        If (Me.InvokeRequired) Then
            ' Invoke runs on the form's thread and blocks the caller until the caption is set.
            Me.Invoke(New Action(Of String)(AddressOf SetCaption), caption)
            Return
        Else
            Me.Text = caption
        End If
    End Sub

    Private Sub SetDefaultButton()

        Select Case DefaultButton
            Case MessageBoxDefaultButton.Button1
                ' Assign the first button as the acceptbutton so
                ' pressing "Enter" presses that button.
                If button1.Visible Then
                    ' If the requested button is hidden, no AcceptButton is set, and Enter acts
                    ' only on whichever control has focus.
                    Me.AcceptButton = button1
                    ' ActiveControl holds the choice until the form appears, because Focus has no
                    ' effect on a control that is not yet shown.
                    Me.ActiveControl = button1
                    button1.Focus()
                End If
            Case MessageBoxDefaultButton.Button2
                ' Assign the second button as the accept button so
                ' pressing "Enter" presses that button.
                If button2.Visible Then
                    Me.AcceptButton = button2
                    Me.ActiveControl = button2
                    button2.Focus()
                End If
            Case MessageBoxDefaultButton.Button3
                ' Assign the third button as the acceptbutton so
                ' pressing "Enter" presses that button.
                If button3.Visible Then
                    Me.AcceptButton = button3
                    Me.ActiveControl = button3
                    button3.Focus()
                End If
            Case Else
        End Select

    End Sub

    Private Sub SetIcon()

        Select Case MessageBoxIcon
            Case Windows.Forms.MessageBoxIcon.Asterisk
                pbMain.Image = My.Resources.InformationIcon
                pbMain.Visible = True
                lblMessageText.TextAlign = ContentAlignment.MiddleLeft
            Case Windows.Forms.MessageBoxIcon.Error
                pbMain.Image = My.Resources.ErrorIcon
                pbMain.Visible = True
                lblMessageText.TextAlign = ContentAlignment.MiddleLeft
            Case Windows.Forms.MessageBoxIcon.Exclamation
                pbMain.Image = My.Resources.WarningIcon
                pbMain.Visible = True
                lblMessageText.TextAlign = ContentAlignment.MiddleLeft
            Case Windows.Forms.MessageBoxIcon.Hand
                pbMain.Image = My.Resources.ErrorIcon
                pbMain.Visible = True
                lblMessageText.TextAlign = ContentAlignment.MiddleLeft
            Case Windows.Forms.MessageBoxIcon.Information
                pbMain.Image = My.Resources.InformationIcon
                pbMain.Visible = True
                lblMessageText.TextAlign = ContentAlignment.MiddleLeft
            Case Windows.Forms.MessageBoxIcon.None
                pbMain.Image = Nothing
                pbMain.Visible = False
                lblMessageText.TextAlign = ContentAlignment.MiddleCenter

                ' Collapsing the icon column lets the label span the full row, so the centred text
                ' is centred over the whole dialog.
                tlpHeader.ColumnStyles(0).SizeType = SizeType.Absolute
                tlpHeader.ColumnStyles(0).Width = 0
            Case Windows.Forms.MessageBoxIcon.Question
                pbMain.Image = My.Resources.QuestionIcon
                pbMain.Visible = True
                lblMessageText.TextAlign = ContentAlignment.MiddleLeft
            Case Windows.Forms.MessageBoxIcon.Stop
                pbMain.Image = My.Resources.ErrorIcon
                pbMain.Visible = True
                lblMessageText.TextAlign = ContentAlignment.MiddleLeft
            Case Windows.Forms.MessageBoxIcon.Warning
                pbMain.Image = My.Resources.WarningIcon
                pbMain.Visible = True
                lblMessageText.TextAlign = ContentAlignment.MiddleLeft
        End Select

    End Sub

    Private Sub SetLabelMaxSize()

        ' The label wraps at this width: the form's maximum width less its padding (12 + 12) and
        ' the icon column (60 wide plus 10 + 10 margin). With a 1920-pixel working area that gives
        ' 1536 - 24 - 60 - 20 = 1432. The height of 0 leaves the height unbounded, so long
        ' messages grow downward until the form's MaximumSize stops them. The icon column is
        ' subtracted even when the icon is hidden.
        Me.lblMessageText.MaximumSize = New Size(Me.MaximumSize.Width - Me.Padding.Horizontal - pbMain.Width - pbMain.Margin.Horizontal, 0)

    End Sub

    Friend Overloads Sub SetText(ByVal text As String)

        If (Me.lblMessageText.InvokeRequired) Then
            ' The label lives on the form's thread, so marshalling through it is equivalent to
            ' marshalling through the form.
            Me.lblMessageText.Invoke(New Action(Of String)(AddressOf SetText), text)
            Return
        Else
            Me.lblMessageText.Text = text
        End If

    End Sub

    Friend Overloads Sub SetTopMost(ByVal topMost As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of Boolean)(AddressOf SetTopMost), topMost)
            Return
        Else
            Me.TopMost = topMost
        End If
    End Sub

    Friend Overloads Function ShowForm() As System.Windows.Forms.DialogResult

        If Me.InvokeRequired Then
            ' The calling thread blocks here until the dialog closes. Invoke returns Object, which
            ' is converted back to DialogResult.
            Return Me.Invoke(New Func(Of DialogResult)(AddressOf Me.ShowForm))
        Else
            ' The visual owner comes from _OwnerHandle through CreateParams, whatever is passed
            ' here.
            Return Me.ShowDialog(Me.Parent)
        End If

    End Function

    Private ReadOnly Property ButtonMode() As System.Windows.Forms.MessageBoxButtons
        Get
            Return _ButtonMode
        End Get
    End Property

    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams

            ' CreateParams is read when the window handle is created, so _OwnerHandle must already
            ' be set by then. A zero handle leaves the framework's parent untouched. Mono's X11
            ' driver would make the box a child window clipped by its owner; there ShowDialog
            ' takes the active form as the owner instead.
            If _OwnerHandle <> IntPtr.Zero AndAlso Type.GetType("Mono.Runtime") Is Nothing Then
                cp.Parent = _OwnerHandle
            End If

            Return cp
        End Get
    End Property

    Private ReadOnly Property DefaultButton() As System.Windows.Forms.MessageBoxDefaultButton
        Get
            Return _DefaultButton
        End Get
    End Property


    Private ReadOnly Property MessageBoxIcon() As System.Windows.Forms.MessageBoxIcon
        Get
            Return _Icon
        End Get
    End Property


End Class
End Namespace
