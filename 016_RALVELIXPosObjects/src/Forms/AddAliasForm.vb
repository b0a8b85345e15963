Imports RALVELIX.Data
Imports RALVELIX.Common
Imports RALVELIX.Common.ExceptionHelper

Namespace Forms
Public Class AddAliasForm
    Inherits Form

#Region "Constructors"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
#End Region

#Region "Properties"
    Public ReadOnly Property [Alias]() As String
        Get
            ' Returns the raw text, untrimmed. Nothing in this form rejects an empty alias; only
            ' ValidatingAlias handlers can.
            Return txtAlias.Text
        End Get
    End Property
#End Region

#Region "Events"
    ''' <summary>
    ''' Raised from the OK button with the current text. A handler sets Cancel to keep the dialog
    ''' open.
    ''' </summary>
    Public Event ValidatingAlias As EventHandler(Of ValidationEventArgs(Of String))
#End Region

#Region "Form Events"
    Private Sub AddAliasForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor = Cursors.WaitCursor
        Try
            ' Skips the reset when hosted in the designer.
            If DesignMode Then
                Return
            End If

            '--Reset the form so that all inputs are empty and the initial
            '--control has the focus.
            ResetForm()
            txtAlias.Focus()

        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#Region "Control Event Handlers"
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        '--If the user cancels entering the aliases then we want to close
        '--this form immediately and set the dialog result to cancel.  The
        '--calling form can use this to determine if it should cancel so of
        '--its operations (since this form is usually called from some other
        '--process that needs to be cancelled.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' The designer gives btnOk no DialogResult, so the Enter key (AcceptButton) also runs this
    ''' handler, and the form only closes through the explicit Close below.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        Cursor = Cursors.WaitCursor
        Try
            '--Before we accept what the user has entered, we want to give 
            '--the calling form a chance to validate it.
            Dim args As New ValidationEventArgs(Of String)([Alias])
            OnValidatingAlias(args)

            If args.Cancel Then
                '--If the value provided for the alias is not valid, don't
                '--close the form, but restore focus to the textbox.
                ActiveControl = txtAlias
                txtAlias.Select()
                txtAlias.Focus()
                Return
            End If

            '--Otherwise, if the value provided is accepted, then return
            '--OK as the DialogResult and close this form.
            DialogResult = Windows.Forms.DialogResult.OK
            Close()

        Finally
            ' Runs after Close and after the early Return, so the wait cursor never sticks.
            Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#Region "Validation/Reset"
    Protected Overridable Sub OnValidatingAlias(ByVal e As ValidationEventArgs(Of String))
        If e Is Nothing Then
            ThrowNullObjectArgumentNullException("e", GetType(ValidationEventArgs(Of String)))
        End If

        RaiseEvent ValidatingAlias(Me, e)
    End Sub

    ''' <summary>
    ''' Load calls this, so an override must still leave txtAlias empty and active.
    ''' </summary>
    Protected Overridable Sub ResetForm()
        txtAlias.Clear()
        ActiveControl = txtAlias
    End Sub
#End Region

End Class
End Namespace
