' Extends a lookup dialog with New, Delete, Properties and Copy buttons that do no editing
' themselves. Each click wraps the current selections (or Nothing for New) in a
' SelectionMadeEventArgs and raises an event for the host to act on. Button enabled states are
' recomputed from whether the lookup list has items, whether the form is disabled, and the
' AllowNew/AllowDelete flags. This happens whenever the form is enabled or disabled, the list
' changes, or a flag changes. OnLoad rearranges the inherited table layout so the buttons stack in
' a column beside the lookup control, and the Enter key targets OK, Properties or New depending on
' list contents and AllowSelection.
Imports RALVELIX.Common.Forms, RALVELIX.Common
Imports System.Windows.Forms
Imports System.ComponentModel
Imports RALVELIX.Data
Imports System.ComponentModel.Design

Namespace Forms
#Disable Warning CA1704 ' Identifiers should be spelled correctly
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId:="btn", Justification:="Design choice.")> _
Partial Public Class EditableObjectLookupForm
#Enable Warning CA1704 ' Identifiers should be spelled correctly
    Inherits LookupForm


    ''' <summary>
    ''' Both default to True and are changed only through AllowDelete/AllowNew, whose setters
    ''' refresh just the matching button.
    ''' </summary>
    Private m_AllowDelete As Boolean = True
    Private m_AllowNew As Boolean = True

    ''' <summary>
    ''' Handlers receive this form as sender; the form itself performs no copy, delete or edit.
    ''' </summary>
    Public Event CopyingObject As EventHandler(Of SelectionMadeEventArgs)
    Public Event DeletingObject As EventHandler(Of SelectionMadeEventArgs)
    Public Event EditingObject As EventHandler(Of SelectionMadeEventArgs)

    ''' <summary>
    ''' The cursor is restored in Finally so an exception from a handler never leaves the wait
    ''' cursor showing.
    ''' </summary>
    Private Sub btnCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopy.Click

        Me.Cursor = Cursors.WaitCursor

        Try
            Dim args As New SelectionMadeEventArgs(CurrentSelections)
            OnCopyingObject(args)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Me.Cursor = Cursors.WaitCursor

        Try

            Dim args As New SelectionMadeEventArgs(CurrentSelections)
            OnDeletingObject(args)
        Finally
            Me.Cursor = Cursors.Default
        End Try


    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click

        Me.Cursor = Cursors.WaitCursor

        Try
            ' Passing Nothing instead of the selections lets EditingObject handlers tell a
            ' new-object request from a Properties request, since both raise the same event.
            Dim args As New SelectionMadeEventArgs(Nothing)
            OnEditingObject(args)
        Finally
            Me.Cursor = Cursors.Default
        End Try


    End Sub

    Private Sub btnProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProperties.Click

        Me.Cursor = Cursors.WaitCursor

        Try
            Dim args As New SelectionMadeEventArgs(CurrentSelections)
            OnEditingObject(args)
        Finally
            Me.Cursor = Cursors.Default
        End Try


    End Sub

    ''' <summary>
    ''' The refreshes run after the base call so that Disabled already reflects the new state when
    ''' each button's rule is evaluated.
    ''' </summary>
    Public Overrides Sub DisableForm()
        MyBase.DisableForm()
        RefreshCopyButton()
        RefreshDeleteButton()
        RefreshPropertiesButton()
        RefreshNewButton()
    End Sub

    Public Overrides Sub EnableForm()
        MyBase.EnableForm()
        RefreshCopyButton()
        RefreshDeleteButton()
        RefreshPropertiesButton()
        RefreshNewButton()
    End Sub

    Protected Sub OnCopyingObject(ByVal e As SelectionMadeEventArgs)
        ' A null argument is rejected here, so event handlers never receive Nothing for e.
        If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(SelectionMadeEventArgs))

        RaiseEvent CopyingObject(Me, e)
    End Sub

    Protected Sub OnDeletingObject(ByVal e As SelectionMadeEventArgs)
        If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(SelectionMadeEventArgs))

        RaiseEvent DeletingObject(Me, e)
    End Sub

    Protected Sub OnEditingObject(ByVal e As SelectionMadeEventArgs)
        If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(SelectionMadeEventArgs))

        RaiseEvent EditingObject(Me, e)
    End Sub

    ''' <summary>
    ''' New is not refreshed here because its state does not depend on the item count, while the
    ''' accept button is re-chosen because emptying the list switches Enter to New.
    ''' </summary>
    Protected Overrides Sub OnListChanged(ByVal e As System.ComponentModel.ListChangedEventArgs)
        MyBase.OnListChanged(e)
        RefreshCopyButton()
        RefreshDeleteButton()
        RefreshPropertiesButton()
        RefreshOkButton()
        UpdateAcceptButton()
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        Me.Cursor = Cursors.WaitCursor

        Try

            MyBase.OnLoad(e)

            Me.SuspendLayout()

            LookupControl.Margin = New Padding(3)

            ' Row 0 keeps the Find button and rows 1–3 take New, Delete and Properties. Row 4,
            ' sized at 100 percent, holds Copy and absorbs spare height, pushing OK and Cancel to
            ' the bottom.
            tlpMain.RowStyles(0).SizeType = SizeType.AutoSize
            tlpMain.RowStyles.Insert(1, New RowStyle(SizeType.AutoSize))
            tlpMain.RowStyles.Insert(2, New RowStyle(SizeType.AutoSize))
            tlpMain.RowStyles.Insert(3, New RowStyle(SizeType.AutoSize))
            tlpMain.RowStyles.Insert(4, New RowStyle(SizeType.Percent, 100))
            tlpMain.RowStyles.Insert(5, New RowStyle(SizeType.AutoSize))

            tlpMain.SetCellPosition(FindButton, New TableLayoutPanelCellPosition(1, 0))
            FindButton.Anchor = AnchorStyles.Top Or AnchorStyles.Right

            tlpMain.Controls.Add(btnNew)
            tlpMain.SetCellPosition(btnNew, New TableLayoutPanelCellPosition(1, 1))

            tlpMain.Controls.Add(btnDelete)
            tlpMain.SetCellPosition(btnDelete, New TableLayoutPanelCellPosition(1, 2))

            tlpMain.Controls.Add(btnProperties)
            tlpMain.SetCellPosition(btnProperties, New TableLayoutPanelCellPosition(1, 3))

            tlpMain.Controls.Add(btnCopy)
            tlpMain.SetCellPosition(btnCopy, New TableLayoutPanelCellPosition(1, 4))

            tlpMain.SetCellPosition(OkButton, New TableLayoutPanelCellPosition(1, 5))
            tlpMain.SetCellPosition(ButtonCancel, New TableLayoutPanelCellPosition(1, 6))

            ' The lookup control spans rows 0–6 of its column so it sits beside the whole button
            ' stack.
            tlpMain.SetColumnSpan(LookupControl, 1)
            tlpMain.SetRowSpan(LookupControl, 7)

            ' Column 3 is collapsed to zero width so it takes no space in the dialog.
            tlpMain.ColumnStyles(3).SizeType = SizeType.Absolute
            tlpMain.ColumnStyles(3).Width = 0

            ' Tab order follows the top-to-bottom order in which the buttons are laid out.
            btnNew.TabIndex = 2
            btnDelete.TabIndex = 3
            btnProperties.TabIndex = 4
            btnCopy.TabIndex = 5
            OkButton.TabIndex = 6
            ButtonCancel.TabIndex = 7

            UpdateAcceptButton()
            CancelButton = ButtonCancel

            Me.ResumeLayout(True)

            ' In the designer, focusing is skipped; the Finally block still restores the cursor.
            If Me.DesignMode Then Exit Sub


            LookupControl.Focus()
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Protected Sub RefreshCopyButton()
        ' Copy is governed by AllowNew rather than its own flag, so with 3 items, an enabled form
        ' and AllowNew False, Copy is disabled.
        btnCopy.Enabled = (LookupControl.ItemCount > 0 AndAlso Not Disabled AndAlso AllowNew)
    End Sub

    Protected Sub RefreshDeleteButton()
        btnDelete.Enabled = (LookupControl.ItemCount > 0 AndAlso Not Disabled AndAlso AllowDelete)
    End Sub

    Protected Sub RefreshNewButton()
        btnNew.Enabled = (AllowNew AndAlso Not Disabled)
    End Sub

    Protected Sub RefreshPropertiesButton()
        btnProperties.Enabled = (LookupControl.ItemCount > 0 AndAlso Not Disabled)
    End Sub

    Protected Sub UpdateAcceptButton()
        If LookupControl.ItemCount > 0 Then
            ' With items and AllowSelection False, Enter opens Properties; with an empty list,
            ' Enter triggers New whatever AllowSelection is.
            AcceptButton = If(AllowSelection, OkButton, btnProperties)
        Else
            AcceptButton = btnNew
        End If
    End Sub

    Public Property AllowDelete() As Boolean
        Get
            Return m_AllowDelete
        End Get
        Set(ByVal value As Boolean)
            ' Setting the same value returns early and skips the button refresh.
            If value = AllowDelete Then Exit Property

            m_AllowDelete = value
            RefreshDeleteButton()
        End Set
    End Property

    Public Property AllowNew() As Boolean
        Get
            Return m_AllowNew
        End Get
        Set(ByVal value As Boolean)
            If value = AllowNew Then Exit Property
            m_AllowNew = value
            RefreshNewButton()
        End Set
    End Property

    Public Property AllowSelection() As Boolean
        Get
            ' Whether selection is allowed is stored only as the OK button's visibility, with no
            ' separate field.
            Return OkButton.Visible
        End Get
        Set(ByVal value As Boolean)
            OkButton.Visible = value
            If value Then
                ' The cancel button reads Cancel when a selection can be confirmed and Close when
                ' the dialog is only for maintenance.
                ButtonCancel.Text = My.Resources.CancelButton
            Else
                ButtonCancel.Text = My.Resources.CloseButton
            End If
        End Set
    End Property

    ''' <summary>
    ''' This controls only visibility; whether Copy is enabled is still decided by
    ''' RefreshCopyButton.
    ''' </summary>
    Public Property CopyEnabled() As Boolean
        Get
            Return btnCopy.Visible
        End Get
        Set(ByVal value As Boolean)
            btnCopy.Visible = value
        End Set
    End Property

End Class
End Namespace
