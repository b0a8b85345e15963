' Splits a five-group license key across five text boxes. Each group sits in its own box, and
' together the boxes act as one value. The shared key and focus handlers move the caret between
' boxes as groups fill or empty, tracking the box in use in _CurrentTextBox. Context-menu items
' and Ctrl shortcuts both go through the same TextBox helper methods. Every helper that changes
' text raises ValueChanged, and Value joins or splits the boxes in order, from txtA through txtE.
Imports System.ComponentModel
Imports System.Text.RegularExpressions

Namespace RALVELIX.Common.Forms
Public Class LicenseKeyControl
    Inherits UserControl

#Region " Constants "

    ''' <summary>
    ''' The pattern has no anchors, so IsMatch is true when the text holds at least one letter or
    ''' digit anywhere.
    ''' </summary>
    Private Const LicenseInputPattern As String = "[0-9A-Z]"

    ''' <summary>
    ''' Matches a whole pasted key of five five-character groups joined by dashes, with each group
    ''' captured under the names a to e.
    ''' </summary>
    Private Const LicenseKeyPattern As String = "^(?<a>[0-9A-Z]{5})-(?<b>[0-9A-Z]{5})-(?<c>[0-9A-Z]{5})-(?<d>[0-9A-Z]{5})-(?<e>[0-9A-Z]{5})$"

#End Region ' Constants

#Region " Fields "

    ''' <summary>
    ''' Compiled once and shared by all instances. IgnoreCase lets lowercase letters match the
    ''' uppercase class.
    ''' </summary>
    Private Shared ReadOnly _InputMatcher As New Regex(LicenseInputPattern, RegexOptions.Compiled Or RegexOptions.IgnoreCase)

    Private Shared ReadOnly _KeyMatcher As New Regex(LicenseKeyPattern, RegexOptions.Compiled Or RegexOptions.IgnoreCase)

    ''' <summary>
    ''' Set only in TextBox_GotFocus. SelectNextTextBox and SelectPreviousTextBox use it to decide
    ''' where to move, so they do nothing until some box has had focus.
    ''' </summary>
    Private _CurrentTextBox As TextBox

    Private _ReadOnly As Boolean

#End Region ' Fields

#Region " Events "

    ''' <summary> Notifies clients that the value has changed. </summary>
    Public Event ValueChanged As EventHandler

#End Region ' Events

#Region " Event Handlers "

    ''' <summary>
    ''' Enables menu items to suit the box under the menu. For a read-only box, or a source that is
    ''' not a TextBox, only Copy stays enabled.
    ''' </summary>
    Private Sub cmsTextbox_Opening(ByVal sender As Object, ByVal e As CancelEventArgs) _
    Handles cmsTextbox.Opening

        Dim textBox As TextBox = TryCast(cmsTextbox.SourceControl, TextBox)

        ' Suspending layout batches the six Enabled changes into one layout pass before the menu
        ' shows.
        cmsTextbox.SuspendLayout()

        If textBox Is Nothing OrElse textBox.ReadOnly Then
            tsmiContextUndo.Enabled = False
            tsmiContextCut.Enabled = False
            tsmiContextCopy.Enabled = True
            tsmiContextPaste.Enabled = False
            tsmiContextDelete.Enabled = False
            tsmiContextSelectAll.Enabled = False
        Else
            Dim selected As Boolean = textBox.SelectionLength > 0

            ' Undo is offered only after the user has edited the box, since Modified tracks user
            ' edits.
            tsmiContextUndo.Enabled = textBox.Modified
            tsmiContextCut.Enabled = selected
            tsmiContextCopy.Enabled = selected
            tsmiContextPaste.Enabled = My.Computer.Clipboard.ContainsText()
            tsmiContextDelete.Enabled = selected
            tsmiContextSelectAll.Enabled = textBox.TextLength > 0
        End If

        cmsTextbox.ResumeLayout()

    End Sub

    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As EventArgs) _
    Handles txtA.GotFocus, txtB.GotFocus, txtC.GotFocus, txtD.GotFocus, txtE.GotFocus

        Dim textBox As TextBox = DirectCast(sender, TextBox)
        _CurrentTextBox = textBox

        ' Selecting all on entry means typing replaces the whole group instead of inserting into
        ' it.
        textBox.SelectAll()

    End Sub

    Private Sub TextBox_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) _
    Handles txtA.KeyDown, txtB.KeyDown, txtC.KeyDown, txtD.KeyDown, txtE.KeyDown

        Dim textBox As TextBox = DirectCast(sender, TextBox)

        Select Case e.KeyCode
            Case Keys.Back
                ' Backspace in an empty box steps back to the previous group. The key is
                ' suppressed so it does not act on the newly focused box.
                If textBox.TextLength = 0 Then
                    SelectPreviousTextBox()

                    e.Handled = True
                    e.SuppressKeyPress = True
                End If
            Case Keys.Down, Keys.Right
                ' Five is the end of a full group, so Right or Down moves on only when the caret
                ' is past the last character.
                If textBox.SelectionStart = 5 Then
                    SelectNextTextBox()

                    e.Handled = True
                    e.SuppressKeyPress = True
                End If
            Case Keys.Left, Keys.Up
                If textBox.SelectionStart = 0 Then
                    SelectPreviousTextBox()

                    e.Handled = True
                    e.SuppressKeyPress = True
                End If
        End Select

        ' Ctrl shortcuts are routed through the helpers so that ValueChanged is raised and a full
        ' pasted key is split across all boxes, instead of relying on the TextBox defaults.
        If e.Control Then
            Select Case e.KeyCode
                Case Keys.A
                    TextBoxSelectAll(textBox)

                    e.Handled = True
                    e.SuppressKeyPress = True
                Case Keys.C
                    TextBoxCopy(textBox)

                    e.Handled = True
                    e.SuppressKeyPress = True
                Case Keys.V
                    TextBoxPaste(textBox)

                    e.Handled = True
                    e.SuppressKeyPress = True
                Case Keys.X
                    TextBoxCut(textBox)

                    e.Handled = True
                    e.SuppressKeyPress = True
                Case Keys.Z
                    TextBoxUndo(textBox)

                    e.Handled = True
                    e.SuppressKeyPress = True
            End Select
        End If

    End Sub

    Private Sub TextBox_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) _
    Handles txtA.KeyPress, txtB.KeyPress, txtC.KeyPress, txtD.KeyPress, txtE.KeyPress

        ' Drops any typed character that is not a letter or digit, but still lets Backspace
        ' through.
        If Char.IsLetterOrDigit(e.KeyChar) = False _
        AndAlso e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If

    End Sub

    Private Sub TextBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) _
    Handles txtA.TextChanged, txtB.TextChanged, txtC.TextChanged, txtD.TextChanged, txtE.TextChanged

        Dim textBox As TextBox = DirectCast(sender, TextBox)
        ' Reaching five characters advances to the next box. This fires for any text change,
        ' including ones made by Value or TextBoxPaste, and moves on from whichever box last had
        ' focus.
        If textBox.TextLength <> 5 Then Return

        SelectNextTextBox()

    End Sub

    Private Sub TextBox_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) _
    Handles txtA.Validating, txtB.Validating, txtC.Validating, txtD.Validating, txtE.Validating

        Dim textBox As TextBox = DirectCast(sender, TextBox)
        Dim value As String = textBox.Text
        ' An empty group passes validation, so a partly filled key can lose focus.
        If value.IsNullOrEmpty() Then Return

        Dim valid As Boolean = _InputMatcher.IsMatch(value)
        If valid Then Return

        Dim message As String = String.Format(My.Application.Culture, _
            My.Resources.InvalidCharacterMessage, value)
        RalvelixMessageBox.Show(message, My.Resources.InputValidation, MessageBoxButtons.OK, MessageBoxIcon.Warning)

        ' Cancelling keeps focus in the offending box after the warning, and the text is selected
        ' so it can be retyped.
        e.Cancel = True

        textBox.SelectAll()
        textBox.Focus()

    End Sub

    Private Sub tsmiContextCopy_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles tsmiContextCopy.Click

        ' Each menu handler finds its box from the menu's SourceControl, not from _CurrentTextBox,
        ' and does nothing when that is not a TextBox.
        Dim textBox As TextBox = ExtractCallingTextBox(tsmiContextCopy)
        If textBox Is Nothing Then Return

        TextBoxCopy(textBox)

    End Sub

    Private Sub tsmiContextCut_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles tsmiContextCut.Click

        Dim textBox As TextBox = ExtractCallingTextBox(tsmiContextCut)
        If textBox Is Nothing Then Return

        TextBoxCut(textBox)

    End Sub

    Private Sub tsmiContextDelete_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles tsmiContextDelete.Click

        Dim textBox As TextBox = ExtractCallingTextBox(tsmiContextDelete)
        If textBox Is Nothing Then Return

        TextBoxDelete(textBox)

    End Sub

    Private Sub tsmiContextPaste_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles tsmiContextPaste.Click

        Dim textBox As TextBox = ExtractCallingTextBox(tsmiContextPaste)
        If textBox Is Nothing Then Return

        TextBoxPaste(textBox)

    End Sub

    Private Sub tsmiContextSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles tsmiContextSelectAll.Click

        Dim textBox As TextBox = ExtractCallingTextBox(tsmiContextSelectAll)
        If textBox Is Nothing Then Return

        TextBoxSelectAll(textBox)

    End Sub

    Private Sub tsmiContextUndo_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles tsmiContextUndo.Click

        Dim textBox As TextBox = ExtractCallingTextBox(tsmiContextUndo)
        If textBox Is Nothing Then Return

        TextBoxUndo(textBox)

    End Sub

#End Region ' Event Handlers

#Region " Methods "

    ''' <summary>
    ''' Empties all five boxes and raises ValueChanged once for the whole reset.
    ''' </summary>
    Public Sub Clear()

        txtA.Clear()
        txtB.Clear()
        txtC.Clear()
        txtD.Clear()
        txtE.Clear()

        OnValueChanged(EventArgs.Empty)

    End Sub

    ''' <summary>
    ''' Returns the box that opened the context menu owning the item, or Nothing when the item is
    ''' not on a ContextMenuStrip.
    ''' </summary>
    Private Shared Function ExtractCallingTextBox(ByVal item As ToolStripMenuItem) As TextBox

        Dim menu As ContextMenuStrip = TryCast(item.Owner, ContextMenuStrip)
        If menu Is Nothing Then Return Nothing

        Return TryCast(menu.SourceControl, TextBox)

    End Function

    ' Required to support backwards compatibility.
    <EditorBrowsable(EditorBrowsableState.Never), _
    Obsolete("Use the SelectFirstTextBox method instead.")> _
    Public Sub FocusFirstTextBox()

        ' Kept only as a forwarder to SelectFirstTextBox.
        SelectFirstTextBox()

    End Sub

    Protected Overridable Sub OnValueChanged(ByVal e As EventArgs)

        ' Replaces Nothing with EventArgs.Empty so that handlers always receive an argument
        ' object.
        If e Is Nothing Then e = EventArgs.Empty

        RaiseEvent ValueChanged(Me, e)

    End Sub

    Public Sub SelectFirstTextBox()

        ' Makes this control the form's active control before focusing txtA inside it. This needs
        ' a parent form, because ParentForm is dereferenced directly.
        ParentForm.ActiveControl = Me

        Me.Select()

        ActiveControl = txtA

        txtA.Select()

    End Sub

    Private Sub SelectNextTextBox()

        Dim textBox As TextBox = Nothing

        ' txtE has no successor, so from the last box, or before any box has had focus, the method
        ' returns without moving.
        If _CurrentTextBox Is txtA Then
            textBox = txtB
        ElseIf _CurrentTextBox Is txtB Then
            textBox = txtC
        ElseIf _CurrentTextBox Is txtC Then
            textBox = txtD
        ElseIf _CurrentTextBox Is txtD Then
            textBox = txtE
        End If

        If textBox Is Nothing Then Return

        textBox.SelectAll()
        textBox.Focus()

    End Sub

    Private Sub SelectPreviousTextBox()

        Dim textBox As TextBox = Nothing

        ' txtA has no predecessor, so moving back from the first group leaves focus where it is.
        If _CurrentTextBox Is txtB Then
            textBox = txtA
        ElseIf _CurrentTextBox Is txtC Then
            textBox = txtB
        ElseIf _CurrentTextBox Is txtD Then
            textBox = txtC
        ElseIf _CurrentTextBox Is txtE Then
            textBox = txtD
        End If

        If textBox Is Nothing Then Return

        textBox.SelectAll()
        textBox.Focus()

    End Sub

    Private Shared Sub TextBoxCopy(ByVal textBox As TextBox)

        ' A read-only box copies its whole text, because its selection may be empty. An editable
        ' box copies only the selection.
        If textBox.ReadOnly Then
            My.Computer.Clipboard.SetText(textBox.Text)
        Else
            textBox.Copy()
        End If

    End Sub

    Private Sub TextBoxCut(ByVal textBox As TextBox)

        textBox.Cut()
        OnValueChanged(EventArgs.Empty)

    End Sub

    Private Sub TextBoxDelete(ByVal textBox As TextBox)

        ' Pasting an empty string replaces the selection with nothing, which deletes it.
        textBox.Paste(String.Empty)
        OnValueChanged(EventArgs.Empty)

    End Sub

    Private Sub TextBoxPaste(ByVal textBox As TextBox)

        Dim text As String = My.Computer.Clipboard.GetText()
        ' Example: clipboard text "ABCDE-12345-FGHIJ-67890-KLMNO" matches, so txtA gets "ABCDE"
        ' and txtE gets "KLMNO". Any text that does not match goes whole into the target box.
        Dim match As Match = _KeyMatcher.Match(text)

        If match Is Nothing OrElse match.Success = False Then
            textBox.Text = text

            OnValueChanged(EventArgs.Empty)
            Return
        End If

        txtA.Text = match.Groups.Item("a").Value
        txtB.Text = match.Groups.Item("b").Value
        txtC.Text = match.Groups.Item("c").Value
        txtD.Text = match.Groups.Item("d").Value
        txtE.Text = match.Groups.Item("e").Value

        OnValueChanged(EventArgs.Empty)

    End Sub

    Private Shared Sub TextBoxSelectAll(ByVal textBox As TextBox)

        textBox.SelectAll()

    End Sub

    Private Sub TextBoxUndo(ByVal textBox As TextBox)

        textBox.Undo()
        OnValueChanged(EventArgs.Empty)

    End Sub

    Private Sub UpdateReadOnlyStatus()

        txtA.ReadOnly = [ReadOnly]
        txtB.ReadOnly = [ReadOnly]
        txtC.ReadOnly = [ReadOnly]
        txtD.ReadOnly = [ReadOnly]
        txtE.ReadOnly = [ReadOnly]

    End Sub

#End Region ' Methods

#Region " Properties "

    <Browsable(False)> _
    Public ReadOnly Property IsValid() As Boolean
        Get
            ' Valid means only that the five boxes together hold 25 characters, which is five full
            ' groups. The characters themselves are not checked here.
            Return Value.Length = 25
        End Get
    End Property

    Public Property [ReadOnly]() As Boolean
        Get
            Return _ReadOnly
        End Get
        Set(ByVal value As Boolean)
            ' Setting the same value again skips the update of the five boxes.
            If value = [ReadOnly] Then Return

            _ReadOnly = value
            UpdateReadOnlyStatus()
        End Set
    End Property

    Public Property Value() As String
        Get
            Return String.Concat(txtA.Text, txtB.Text, txtC.Text, txtD.Text, txtE.Text)
        End Get
        Set(ByVal value As String)
            ' The comparison ignores case, so assigning "abcde" when the boxes hold "ABCDE"
            ' changes nothing and raises no event.
            If value.Equals(Me.Value, StringComparison.OrdinalIgnoreCase) Then Return

            ' Clear raises ValueChanged itself, so every path past this point raises it again at
            ' its end.
            Clear()
            If value.IsNullOrEmpty() Then
                OnValueChanged(EventArgs.Empty)
                Return
            End If

            Dim length As Integer = value.Length
            ' Fills groups of five from the left and puts any remainder in the last box used. For
            ' example, "ABCDEFGH" has length 8, so txtA gets "ABCDE" and txtB gets "FGH". Input
            ' longer than 25 characters matches no branch and leaves all boxes empty.
            If length <= 5 Then
                txtA.Text = value.Substring(0, length)
            ElseIf length <= 10 Then
                txtA.Text = value.Substring(0, 5)
                txtB.Text = value.Substring(5, length - 5)
            ElseIf length <= 15 Then
                txtA.Text = value.Substring(0, 5)
                txtB.Text = value.Substring(5, 5)
                txtC.Text = value.Substring(10, length - 10)
            ElseIf length <= 20 Then
                txtA.Text = value.Substring(0, 5)
                txtB.Text = value.Substring(5, 5)
                txtC.Text = value.Substring(10, 5)
                txtD.Text = value.Substring(15, length - 15)
            ElseIf length <= 25 Then
                txtA.Text = value.Substring(0, 5)
                txtB.Text = value.Substring(5, 5)
                txtC.Text = value.Substring(10, 5)
                txtD.Text = value.Substring(15, 5)
                txtE.Text = value.Substring(20, length - 20)
            End If

            OnValueChanged(EventArgs.Empty)
        End Set
    End Property

#End Region ' Properties

End Class
End Namespace
