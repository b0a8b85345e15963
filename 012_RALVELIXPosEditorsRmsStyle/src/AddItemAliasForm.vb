' A dialog that collects one alias string and lets subscribers reject it before closing. Loading
' clears and focuses the text box; OK raises ValidatingAlias with the current text, and a handler
' that sets Cancel keeps the dialog open with focus back in the box. Callers read Alias after an
' OK result.
Imports System.ComponentModel
Imports RALVELIX.Common
Imports RALVELIX.Data

Public Class AddItemAliasForm

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            ' The args carry the text as it stands at click time, so handlers judge exactly what
            ' Alias will return.
            Dim ea As New ValidateEntityEventArgs(Of String)(Me.[Alias])
            OnValidatingAlias(ea)

            If ea.Cancel Then
                Me.ActiveControl = Me.txtAlias
                Me.txtAlias.Select()
                Me.txtAlias.Focus()
                Return
            Else
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Finally
            ' Runs on both the early return and the close path, so the wait cursor never sticks.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Me.Cursor = Cursors.WaitCursor
        Try
            MyBase.OnLoad(e)
            ' Skips the reset when hosted in the designer.
            If Me.DesignMode Then
                Return
            End If
            Me.ResetForm()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Public Event ValidatingAlias As EventHandler(Of ValidateEntityEventArgs(Of String))

    Protected Overridable Sub OnValidatingAlias(ByVal e As ValidateEntityEventArgs(Of String))
        ' Rejects a null args object before raising, so handlers can rely on e.
        If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(ValidateEntityEventArgs(Of String)))
        RaiseEvent ValidatingAlias(Me, e)
    End Sub

    Protected Overridable Sub ResetForm()
        Me.txtAlias.Clear()
        Me.ActiveControl = Me.txtAlias
        Me.txtAlias.Focus()
    End Sub

    ''' <summary>
    ''' Reads the text box directly, with no trimming and no stored copy.
    ''' </summary>
    Public ReadOnly Property [Alias]() As String
        Get
            Return Me.txtAlias.Text
        End Get
    End Property

End Class
