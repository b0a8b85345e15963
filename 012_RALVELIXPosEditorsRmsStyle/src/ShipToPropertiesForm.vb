' A dialog edits one ship-to record through the bsShipTo binding source, plus a separate
' primary-address checkbox. Assigning ShipTo wraps it in a one-item binding list, and OnLoad
' throws if nothing was assigned before the form is shown. OK first rejects an empty name, then
' raises ValidatingShipTo so subscribers can veto. The dialog closes with DialogResult OK only
' when both checks pass.
Imports System.ComponentModel
Imports RALVELIX.Common
Imports RALVELIX.Common.Forms
Imports RALVELIX.Data
Imports RALVELIX.Pos.Entities

Public Class ShipToPropertiesForm

  ''' <summary>
  ''' Handlers refuse the record by setting Cancel on the args, which keeps the dialog open.
  ''' </summary>
  Public Event ValidatingShipTo As EventHandler(Of ValidateEntityEventArgs(Of IShipTo))

#Region "Event Handlers"

  Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

    DialogResult = Windows.Forms.DialogResult.Cancel
    Close()

  End Sub

  Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click

    Cursor = Cursors.WaitCursor

    Try

      If Not ValidateShipTo() Then Return

      DialogResult = Windows.Forms.DialogResult.OK
      Close()

    Finally
      Cursor = Cursors.Default
    End Try

  End Sub

  Private Sub ShippingAddressPropertiesForm_HelpButtonClicked(sender As Object, e As CancelEventArgs) Handles Me.HelpButtonClicked

    Cursor = Cursors.WaitCursor

    Try
      ' Cancelling stops WinForms from entering its question-mark help-cursor mode.
      e.Cancel = True
      ShowHelp()

    Finally
      Cursor = Cursors.Default
    End Try

  End Sub

  Private Sub ShippingAddressPropertiesForm_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested

    Cursor = Cursors.WaitCursor

    Try
      ShowHelp()

    Finally
      Cursor = Cursors.Default
    End Try

  End Sub

#End Region

#Region "Methods"

  Protected Overrides Sub OnLoad(e As EventArgs)

    Cursor = Cursors.WaitCursor
    Try
      MyBase.OnLoad(e)
      ' Skipping the null check in the designer lets the form open without a bound record.
      If DesignMode Then Return

      If ShipTo Is Nothing Then
        ExceptionHelper.ThrowNullObjectInvalidOperationException("ShipTo", GetType(IShipTo))
      End If

      ResetForm()

    Finally
      Cursor = Cursors.Default
    End Try

  End Sub

  Protected Overridable Sub OnValidatingShipTo(e As ValidateEntityEventArgs(Of IShipTo))

    If e Is Nothing Then
      ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(ValidateEntityEventArgs(Of IShipTo)))
    End If

    RaiseEvent ValidatingShipTo(Me, e)

  End Sub

  Protected Overridable Sub ResetForm()

    AcceptButton = btnOk
    CancelButton = btnCancel

    ActiveControl = txtName
    txtName.Focus()

  End Sub

  Protected Sub ShowHelp()

  End Sub

  Protected Overridable Function ValidateShipTo() As Boolean

    ' Only an empty name is rejected, so a name made only of spaces passes.
    If String.IsNullOrEmpty(txtName.Text) Then
      RalvelixMessageBox.Show(My.Resources.Resources.ShipToNameCannotBeBlankMessage, Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      txtName.Focus()
      Return False
    End If

    Dim e As New ValidateEntityEventArgs(Of IShipTo)(ShipTo)

    OnValidatingShipTo(e)

    ' Returns True only when no ValidatingShipTo handler set Cancel.
    Return (e IsNot Nothing AndAlso Not e.Cancel)

  End Function

#End Region

#Region "Properties"

  Public Overridable Property [ShipTo]() As IShipTo
    Get
      ' Yields Nothing while the binding source has no current item.
      Return TryCast(bsShipTo.Current, IShipTo)
    End Get
    Set(value As IShipTo)

      If value Is Nothing Then
        ExceptionHelper.ThrowNullObjectArgumentNullException("ShipTo", GetType(IShipTo))
      End If

      ' Assigning the same instance again keeps the existing binding and any pending edits.
      If value Is ShipTo Then Return

      ' The single-item list makes the value Current, so the bound controls show it.
      bsShipTo.DataSource = New RalvelixBindingListView(Of IShipTo)(New IShipTo() {value})

    End Set
  End Property

  ''' <summary>
  ''' Backed only by the checkbox, so callers read it after the dialog returns OK.
  ''' </summary>
  Public Overridable Property SetAsPrimary() As Boolean
    Get
      Return chkPrimary.Checked
    End Get
    Set(value As Boolean)
      chkPrimary.Checked = value
    End Set
  End Property

#End Region

End Class
