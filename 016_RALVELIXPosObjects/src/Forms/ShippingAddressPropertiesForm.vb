' Dialog for editing a ShipToAddress held in the base form's DataSource and exposed to bindings
' through bsShipToAddress. A caller must assign ShipToAddress before the form loads, or loading
' throws. OK checks that a name was entered, passes True to UpdateUIBindings and closes with an OK
' result. Cancel passes False and closes with a Cancel result.
Imports RALVELIX.Common
Imports RALVELIX.Data
Imports RALVELIX.Common.Forms

Namespace Forms
Public Class ShippingAddressPropertiesForm

#Region " Constructors "


#End Region

#Region " Private Methods "

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Passes False here, where OK passes True, before closing with the Cancel result.
        UpdateUIBindings(False)
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            'Verify the name is not blank
            If String.IsNullOrEmpty(txtName.Text) Then
                RalvelixMessageBox.Show(My.Resources.NameCannotBeBlank, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtName.Focus()
                ' The Finally block still runs, so the cursor is restored and the dialog stays
                ' open for correction.
                Exit Sub
            End If

            'Save the form and close it.
            UpdateUIBindings(True)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub ShippingAddressPropertiesForm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        Me.Cursor = Cursors.WaitCursor
        Try
            ' Cancelling the event stops the default caption help-button behavior, so only
            ' ShowHelp responds.
            e.Cancel = True
            ShowHelp()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub ShippingAddressPropertiesForm_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        Me.Cursor = Cursors.WaitCursor
        Try
            ShowHelp()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Me.Cursor = Cursors.WaitCursor
        Try
            MyBase.OnLoad(e)

            ' At design time no address is assigned, so returning here avoids the exception below.
            If DesignMode = True Then Return

            If Me.ShipToAddress Is Nothing Then ExceptionHelper.ThrowNullObjectInvalidOperationException("ShippingAddress", GetType(ShipToAddress))

            ResetForm()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Protected Overridable Sub ResetForm()
        ' With these set, Enter runs the OK handler, including its name check, and Escape runs the
        ' Cancel handler.
        Me.AcceptButton = btnOk
        Me.CancelButton = btnCancel
        Me.ActiveControl = txtName
        txtName.Focus()
    End Sub

    Protected Sub ShowHelp()
    End Sub

#End Region

#Region " Protected Methods / Properties "

    Protected Overrides ReadOnly Property ParentBindingSource() As System.Windows.Forms.BindingSource
        Get
            ' Supplies the binding source that the base form's bindings use.
            Return Me.bsShipToAddress
        End Get
    End Property

#End Region

#Region " Public Methods / Properties "

    'Add the DataSource property so it is only the correct type of object
    Public Overridable Property ShipToAddress() As ShipToAddress
        Get
            ' Returns Nothing when DataSource holds an object of another type.
            Return TryCast(Me.DataSource, ShipToAddress)
        End Get
        Set(ByVal Value As ShipToAddress)
            If Value Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("ShipToAddress", GetType(ShipToAddress))
            ' Assigning the same instance again leaves DataSource untouched.
            If Value Is Me.ShipToAddress Then Exit Property 'no change

            Me.DataSource = Value
        End Set
    End Property


    ''' <summary>
    ''' Reads and writes the checkbox directly, so this value is kept apart from the bound address.
    ''' </summary>
    Public Overridable Property SetAsPrimary() As Boolean
        Get
            Return chkPrimary.Checked
        End Get
        Set(ByVal Value As Boolean)
            chkPrimary.Checked = Value
        End Set
    End Property

#End Region

End Class
End Namespace
