' Handles the buttons of the customer properties dialog and edits the Customer object held by the
' form. Each lookup builds an event-args object seeded with the current value and raises it
' through an On... method, so outside handlers can supply a selection or cancel. The result is
' then written back to Customer and the matching controls are refreshed. Shipping addresses live
' both in Customer.ShipToAddresses and in the bsShipTo binding source, and adding or removing one
' updates both. The bsShipTo ListChanged handler keeps the address buttons enabled only while the
' list has items.
Imports System.Windows.Forms
Imports System.ComponentModel
Imports RALVELIX.Pos.Editors.MapStyle
Imports RALVELIX.Pos.Entities
Imports RALVELIX.Data

Partial Public Class CustomerPropertiesForm
    Inherits Common.Forms.RalvelixForm

    Protected Friend WithEvents lblCustomDate5 As System.Windows.Forms.Label
    Protected Friend WithEvents lblCustomDate4 As System.Windows.Forms.Label
    Protected Friend WithEvents lblCustomDate3 As System.Windows.Forms.Label
    Protected Friend WithEvents lblCustomDate2 As System.Windows.Forms.Label
    Protected Friend WithEvents lblCustomDate1 As System.Windows.Forms.Label
    Protected Friend WithEvents rdtpCustomDate1 As Common.Forms.RalvelixDateTimePicker
    Protected Friend WithEvents rdtpCustomDate2 As Common.Forms.RalvelixDateTimePicker
    Protected Friend WithEvents rdtpCustomDate3 As Common.Forms.RalvelixDateTimePicker
    Protected Friend WithEvents rdtpCustomDate4 As Common.Forms.RalvelixDateTimePicker
    Protected Friend WithEvents rdtpCustomDate5 As Common.Forms.RalvelixDateTimePicker
    Protected Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblNotes As System.Windows.Forms.Label
    Protected Friend WithEvents bsCustomer As System.Windows.Forms.BindingSource
    ''' <summary>
    ''' Holds the shipping addresses shown in the grid; its ListChanged event drives the enabled
    ''' state of the address buttons.
    ''' </summary>
    Protected Friend WithEvents bsShipTo As System.Windows.Forms.BindingSource
    Protected Friend WithEvents Column13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents Column14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents Column15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents Column16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents Column17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents bsPurchaseHistory As System.Windows.Forms.BindingSource
    Protected Friend WithEvents tlpCustomerInformation As System.Windows.Forms.TableLayoutPanel
    Protected Friend WithEvents tlpAddressInformation As System.Windows.Forms.TableLayoutPanel

    ''' <summary>
    ''' InitializeComponent creates the designer controls, so it runs before the price level combo
    ''' box is set up.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializePriceLevelComboBox()
    End Sub

    ''' <summary>
    ''' Only add, delete and reset change the item count, so other change types such as ItemChanged
    ''' are ignored. For example, removing the last address leaves Count at 0 and disables all three
    ''' buttons. In HeadquartersMode, Remove stays disabled even when addresses exist.
    ''' </summary>
    Private Sub bsShipTo_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles bsShipTo.ListChanged
        Select Case e.ListChangedType
            Case ListChangedType.ItemAdded, ListChangedType.ItemDeleted, ListChangedType.Reset
                Dim hasItems As Boolean = (bsShipTo.Count > 0)
                btnProperties.Enabled = hasItems
                btnRemove.Enabled = hasItems AndAlso Not HeadquartersMode
                btnSetPrimary.Enabled = hasItems
        End Select
    End Sub

    Private Sub btnAdjust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdjust.Click
        ' The wait cursor is restored in Finally, so it is reset even if the body throws or leaves
        ' early through Exit Try.
        Me.Cursor = Cursors.WaitCursor
        Try
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' DialogResult is set before Close so the caller's ShowDialog returns Cancel; changes already
    ''' written to Customer by other handlers are not reverted here.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetails.Click
        Me.Cursor = Cursors.WaitCursor
        Try
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            ShowHelp()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The args start with the current AccountType. If no handler of OnSelectingAccountType sets
    ''' Selection, it stays Nothing and the existing account type is kept. Clearing is done
    ''' separately by btnRemoveAccount.
    ''' </summary>
    Private Sub btnLookupAccountType_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLookupAccountType.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim args As New SelectingEntityEventArgs(Of IAccountType)(Customer.AccountType)
            OnSelectingAccountType(args)
            If args.Selection Is Nothing Then Exit Try

            Customer.AccountType = args.Selection
            UpdateAccountTypeControls()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the account type lookup: a Nothing selection leaves PrimaryCashier as it
    ''' was.
    ''' </summary>
    Private Sub btnLookupCashier_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLookupCashier.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim args As New SelectingEntityEventArgs(Of ICashier)(Customer.PrimaryCashier)
            OnSelectingCashier(args)
            If args.Selection Is Nothing Then Exit Try

            Customer.PrimaryCashier = args.Selection
            UpdatePrimaryCashierText()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The args start empty, and whatever directory a handler resolves becomes the dialog's
    ''' starting folder. Only SafeFileName, the file name without its folder, is stored. For
    ''' example, picking photo.jpg in any folder stores just "photo.jpg". A cancelled dialog leaves
    ''' PictureName unchanged.
    ''' </summary>
    Private Sub btnLookupPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupPicture.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim args As New SelectingEntityEventArgs(Of String)
            OnResolvingPictureDirectory(args)
            ofdPicture.InitialDirectory = args.Selection

            Dim result As DialogResult = ofdPicture.ShowDialog(Me)
            If result <> Windows.Forms.DialogResult.OK Then Exit Try

            Customer.PictureName = ofdPicture.SafeFileName
            UpdatePictureControls()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the account type lookup: a Nothing selection leaves PrimarySalesRep as it
    ''' was.
    ''' </summary>
    Private Sub btnLookupSalesRep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupSalesRep.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim args As New SelectingEntityEventArgs(Of ISalesRep)(Customer.PrimarySalesRep)
            OnSelectingSalesRep(args)
            If args.Selection Is Nothing Then Exit Try

            Customer.PrimarySalesRep = args.Selection
            UpdatePrimarySalesRepText()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            ' Args built from the customer alone carry no existing address, which marks this as a
            ' new one.
            Dim args As New EditShipToEventArgs(Customer)
            OnEditingShippingAddress(args)
            If args.Cancel OrElse args.ShipTo Is Nothing Then Exit Try

            ' The address goes into both Customer's collection and the binding source.
            ' bsShipTo.Add raises ItemAdded, which enables the address buttons through
            ' bsShipTo_ListChanged.
            Customer.ShipToAddresses.Add(args.ShipTo)
            bsShipTo.Add(args.ShipTo)

            ' The address is made primary only after it has been added, so it is already in the
            ' collection.
            If args.SetAsPrimary Then SetPrimaryShipToAddress(args.ShipTo)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            ' On failed validation the dialog stays open and DialogResult is not set.
            Dim isValid As Boolean = ValidateCustomer()
            If Not isValid Then Exit Try

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProperties.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            ' Nothing is selected when the list is empty, and the handler then does nothing.
            Dim shipTo As IShipTo = SelectedShipTo
            If shipTo Is Nothing Then Exit Try

            ' The primary address is matched by Id rather than by reference, so an equal-Id copy
            ' still counts as primary.
            Dim isPrimary As Boolean = (Customer.PrimaryShipTo IsNot Nothing AndAlso Customer.PrimaryShipTo.Id = shipTo.Id)
            Dim args As New EditShipToEventArgs(Customer, shipTo, isPrimary)
            OnEditingShippingAddress(args)
            ' The edited address is already in both lists, so nothing is added; only a request to
            ' make it primary is applied.
            If args.Cancel OrElse args.ShipTo Is Nothing Then Exit Try
            If args.SetAsPrimary Then SetPrimaryShipToAddress(args.ShipTo)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnReceipt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReceipt.Click
        Me.Cursor = Cursors.WaitCursor
        Try
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnReceivables_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReceivables.Click
        Me.Cursor = Cursors.WaitCursor
        Try
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim shipTo As IShipTo = SelectedShipTo
            If shipTo Is Nothing Then Exit Try

            ' Handlers of OnDeletingShippingAddress can veto the removal by setting Cancel.
            Dim args As New ValidateEntityEventArgs(Of IShipTo)(shipTo)
            OnDeletingShippingAddress(args)
            If args.Cancel Then Exit Try

            ' RemoveCurrent raises ItemDeleted, which updates the button states. The address is
            ' then removed from Customer only if its collection holds it.
            bsShipTo.RemoveCurrent()
            If Customer.ShipToAddresses.Contains(shipTo) Then Customer.ShipToAddresses.Remove(shipTo)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnRemoveAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveAccount.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            ' The account type is cleared directly, with no event raised, so no handler can veto
            ' it.
            Customer.AccountType = Nothing
            UpdateAccountTypeControls()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnRemoveCashier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveCashier.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            ' The cashier is cleared directly and the displayed text is refreshed.
            Customer.PrimaryCashier = Nothing
            UpdatePrimaryCashierText()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnRemovePicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemovePicture.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            ' The picture is cleared with String.Empty rather than Nothing before the picture
            ' controls are refreshed.
            Customer.PictureName = String.Empty
            UpdatePictureControls()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnRemoveSalesRep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveSalesRep.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            ' The sales rep is cleared directly and the displayed text is refreshed.
            Customer.PrimarySalesRep = Nothing
            UpdatePrimarySalesRepText()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
