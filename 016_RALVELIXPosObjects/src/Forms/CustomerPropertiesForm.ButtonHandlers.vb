' Handles the customer properties dialog's button clicks and keeps the shipping-address buttons in
' step with the address list. The account type, cashier and sales rep lookups raise an event
' through an On... method with a LookupEventArgs, then copy the returned item's Id onto the bound
' Customer. Adding, editing and removing shipping addresses also go through event args that a
' handler may cancel, and only then change bsShippingAddresses and possibly the primary address.
' Ok validates and then commits the bindings, while Cancel closes without committing. Most
' handlers set the wait cursor and restore it in Finally, so an early Return still resets it.
Imports RALVELIX.Data

Namespace Forms
Partial Public Class CustomerPropertiesForm
    Inherits RALVELIX.Common.Forms.BindableFormInternal

    Protected Friend WithEvents lblCustomDate4 As System.Windows.Forms.Label
    Protected Friend WithEvents lblCustomDate3 As System.Windows.Forms.Label
    Protected Friend WithEvents lblCustomDate2 As System.Windows.Forms.Label
    Protected Friend WithEvents lblCustomDate1 As System.Windows.Forms.Label
    Protected Friend WithEvents rdtpCustomDate1 As RALVELIX.Common.Forms.RalvelixDateTimePicker
    Protected Friend WithEvents rdtpCustomDate2 As RALVELIX.Common.Forms.RalvelixDateTimePicker
    Protected Friend WithEvents rdtpCustomDate3 As RALVELIX.Common.Forms.RalvelixDateTimePicker
    Protected Friend WithEvents rdtpCustomDate4 As RALVELIX.Common.Forms.RalvelixDateTimePicker
    Protected Friend WithEvents rdtpCustomDate5 As RALVELIX.Common.Forms.RalvelixDateTimePicker
    Protected Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblNotes As System.Windows.Forms.Label
    Protected Friend WithEvents bsCustomer As System.Windows.Forms.BindingSource
    ''' <summary>
    ''' Holds ShipToAddress items: its ListChanged event drives button enabling, and its Count
    ''' decides whether New takes the first-address path.
    ''' </summary>
    Protected Friend WithEvents bsShippingAddresses As System.Windows.Forms.BindingSource
    Protected Friend WithEvents Column13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents Column14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents Column15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents Column16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents Column17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents bsPurchaseHistory As System.Windows.Forms.BindingSource

    ''' <summary>
    ''' The two setup calls come after InitializeComponent so the designer-created controls exist
    ''' when they are configured.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitializePriceLevelComboBox()
        AddManualDataBindings()
    End Sub

    ''' <summary>
    ''' Only add, delete and reset can change Count, so item edits are ignored. Example: removing
    ''' the last address gives Count 0 and disables all three buttons. In HeadquartersMode, Remove
    ''' stays disabled even when addresses exist.
    ''' </summary>
    Private Sub bsShippingAddresses_ListChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles bsShippingAddresses.ListChanged
        Select Case e.ListChangedType
            Case ComponentModel.ListChangedType.ItemAdded, ComponentModel.ListChangedType.ItemDeleted, ComponentModel.ListChangedType.Reset
                Dim bs = DirectCast(sender, BindingSource)
                Dim shippingsExist = bs.Count > 0
                btnProperties.Enabled = shippingsExist
                btnRemove.Enabled = shippingsExist AndAlso Not HeadquartersMode
                btnSetPrimary.Enabled = shippingsExist
        End Select
    End Sub

    Private Sub btnAdjust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdjust.Click
        Cursor = Cursors.WaitCursor
        Try
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Passes False as the first argument where Ok passes True, so the dialog closes with Cancel
    ''' without the edits being committed the way Ok commits them.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        UpdateUIBindings(False, False)
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub btnDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetails.Click
        Cursor = Cursors.WaitCursor
        Try
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Cursor = Cursors.WaitCursor
        Try
            ShowHelp()
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnLookupAccountType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupAccountType.Click
        Cursor = Cursors.WaitCursor
        Try
            ' A handler fills Result. Nothing means no choice was made, and the Customer is left
            ' unchanged; the Return still runs Finally.
            Dim e1 = New LookupEventArgs(Of AccountType)
            OnSelectingAccountType(e1)
            If e1.Result Is Nothing Then Return

            Customer.AccountTypeId = e1.Result.Id
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Same lookup pattern as the account type, writing to PrimaryCashierId.
    ''' </summary>
    Private Sub btnLookupCashier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupCashier.Click
        Cursor = Cursors.WaitCursor
        Try
            Dim e1 = New LookupEventArgs(Of Cashier)
            OnSelectingCashier(e1)
            If e1.Result Is Nothing Then Return

            Customer.PrimaryCashierId = e1.Result.Id
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' InitialDirectory is reset on every click. Only SafeFileName, the name without its folder, is
    ''' stored, so a file picked from another folder keeps just its name.
    ''' </summary>
    Private Sub btnLookupPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupPicture.Click
        Cursor = Cursors.WaitCursor
        Try
            ofdPicture.InitialDirectory = PictureDirectory
            Dim dresult = ofdPicture.ShowDialog(Me)
            If dresult <> Windows.Forms.DialogResult.OK Then Return

            Customer.PictureName = ofdPicture.SafeFileName
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Same lookup pattern, writing to PrimarySalesRepId.
    ''' </summary>
    Private Sub btnLookupSalesRep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupSalesRep.Click
        Cursor = Cursors.WaitCursor
        Try
            Dim e1 = New LookupEventArgs(Of SalesRep)
            OnSelectingSalesRep(e1)
            If e1.Result Is Nothing Then Return

            Customer.PrimarySalesRepId = e1.Result.Id
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' With an empty list, the first-address event is tried first. An address it returns is added
    ''' and always made primary. If that handler cancels or returns Nothing, control falls through
    ''' to the general edit event, where primary is set only when SetAsPrimary is checked.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Cursor = Cursors.WaitCursor
        Try
            If bsShippingAddresses.Count = 0 Then
                Dim e1 = New EditShipToAddressEventArgs(Customer, Nothing)
                OnAddingFirstShippingAddress(e1)
                If Not e1.Cancel AndAlso e1.ShipToAddress IsNot Nothing Then
                    bsShippingAddresses.Add(e1.ShipToAddress)
                    SetPrimaryShipToAddress(e1.ShipToAddress)
                    Return
                End If
            End If

            Dim e2 = New EditShipToAddressEventArgs(Customer, Nothing)
            OnEditingShippingAddress(e2)

            ' A cancelled or empty result adds nothing.
            If e2.Cancel OrElse e2.ShipToAddress Is Nothing Then
            Else
                bsShippingAddresses.Add(e2.ShipToAddress)
                If e2.SetAsPrimary Then
                    SetPrimaryShipToAddress(e2.ShipToAddress)
                End If
            End If
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' If validation fails, the dialog stays open with its edits intact.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Cursor = Cursors.WaitCursor
        Try
            Dim valid = ValidateCustomer()
            If Not valid Then Return

            UpdateUIBindings(True, False)
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProperties.Click
        Cursor = Cursors.WaitCursor
        Try
            Dim selected = SelectedShipToAddress
            If selected Is Nothing Then Return

            ' The handler edits a clone, so a cancelled edit leaves the bound list item untouched.
            Dim editAddress = selected.Clone

            Dim e1 = New EditShipToAddressEventArgs(Customer, editAddress)
            ' Pre-checks SetAsPrimary when the selected address is already the customer's primary.
            e1.SetAsPrimary = Customer.PrimaryShippingAddressId = selected.Id

            OnEditingShippingAddress(e1)
            If e1.Cancel OrElse e1.ShipToAddress Is Nothing Then
                Return
            End If

            ' Copies the edited fields one by one onto the existing list item instead of replacing
            ' it, so the item keeps its place and any fields not listed here.
            Dim address = DirectCast(bsShippingAddresses(bsShippingAddresses.IndexOf(selected)), ShipToAddress)
            address.Address1 = e1.ShipToAddress.Address1
            address.Address2 = e1.ShipToAddress.Address2
            address.City = e1.ShipToAddress.City
            address.CompanyName = e1.ShipToAddress.CompanyName
            address.Country = e1.ShipToAddress.Country
            address.EmailAddress = e1.ShipToAddress.EmailAddress
            address.FaxNumber = e1.ShipToAddress.FaxNumber
            address.Name = e1.ShipToAddress.Name
            address.PhoneNumber = e1.ShipToAddress.PhoneNumber
            address.State = e1.ShipToAddress.State
            address.ZipCode = e1.ShipToAddress.ZipCode
            address = Nothing

            ' Primary status is only ever set here. Unchecking the box on the current primary does
            ' not clear PrimaryShippingAddressId.
            If e1.SetAsPrimary Then
                SetPrimaryShipToAddress(e1.ShipToAddress)
            End If
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnReceipt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReceipt.Click
        Cursor = Cursors.WaitCursor
        Try
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnReceivables_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReceivables.Click
        Cursor = Cursors.WaitCursor
        Try
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Cursor = Cursors.WaitCursor
        Try
            Dim selected = SelectedShipToAddress
            If selected Is Nothing Then Return

            ' Handlers can veto the deletion through Cancel.
            Dim re = New ValidationEventArgs(Of ShipToAddress)(selected)
            OnDeletingShippingAddress(re)
            If re.Cancel Then Return

            ' Removes the binding source's current item. The ItemDeleted notification that follows
            ' updates the button states.
            bsShippingAddresses.RemoveCurrent()
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnRemoveAccount_Click(sender As System.Object, e As System.EventArgs) Handles btnRemoveAccount.Click
        Cursor = Cursors.WaitCursor
        Try
            ' Writes 0 to clear the link, whereas the lookup writes a real Id.
            Customer.AccountTypeId = 0
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnRemoveCashier_Click(sender As System.Object, e As System.EventArgs) Handles btnRemoveCashier.Click
        Cursor = Cursors.WaitCursor
        Try
            ' Clears the cashier link the same way, by writing 0.
            Customer.PrimaryCashierId = 0
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

End Class
End Namespace
