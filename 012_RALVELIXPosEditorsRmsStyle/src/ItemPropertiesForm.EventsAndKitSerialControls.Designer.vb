Imports RALVELIX.Data
Imports RALVELIX.Pos.Entities
Imports RALVELIX.Common.Forms
Imports RALVELIX.Common.Forms.ExtensionMethods
Partial Public Class ItemPropertiesForm
    Inherits RALVELIX.Common.Forms.RalvelixForm

    Public Event AddingAlias As EventHandler(Of SelectingEntityEventArgs(Of String, IEnumerable(Of IItemAlias), IItemAlias))
    Public Event AddingSubstitution As EventHandler(Of SelectingEntityEventArgs(Of IItemSubstitution))
    Public Event AddingSupplier As EventHandler(Of SelectingEntityEventArgs(Of IItem, ISupplierListEntry))
    Public Event DeletingAlias As EventHandler(Of ValidateEntityEventArgs(Of IItemAlias))
    Public Event DeletingSerialEntry As EventHandler(Of ValidateEntityEventArgs(Of ISerialEntry))
    Public Event DeletingSubstitution As EventHandler(Of ValidateEntityEventArgs(Of IItemSubstitution))
    Public Event DeletingSupplier As EventHandler(Of ValidateEntityEventArgs(Of ISupplierListEntry))
    Public Event ListingCustomCaptions As EventHandler(Of LookupListEventArgs(Of CustomCaptionStyle(), ICustomCaption))
    Public Event ListingItemTaxes As EventHandler(Of LookupListEventArgs(Of IItemTax))
    Public Event ListingQuantityDiscounts As EventHandler(Of LookupListEventArgs(Of QuantityDiscountType(), IQuantityDiscount))

    Friend WithEvents bsItemTaxes As System.Windows.Forms.BindingSource
    Friend WithEvents bsBlockSalesSchedule As System.Windows.Forms.BindingSource
    Friend WithEvents bsSaleSchedules As System.Windows.Forms.BindingSource
    Protected Friend WithEvents rsbPictureName As RALVELIX.Common.Forms.RalvelixSelectionBrowser
    Protected Friend WithEvents rsbItemMessage As RALVELIX.Common.Forms.RalvelixSelectionBrowser
    Protected Friend WithEvents rsbParentItem As RALVELIX.Common.Forms.RalvelixSelectionBrowser
    Protected Friend WithEvents rsbTagAlongItem As RALVELIX.Common.Forms.RalvelixSelectionBrowser
    Protected Friend WithEvents rtxtTagAlongQuantity As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents rtxtChildQuantity As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents chkBlockSales As System.Windows.Forms.CheckBox
    Protected Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Protected Friend WithEvents rdtpBlockSalesBeforeDate As RALVELIX.Common.Forms.RalvelixDateTimePicker
    Protected Friend WithEvents rdoBlockSalesForPeriod As System.Windows.Forms.RadioButton
    Protected Friend WithEvents txtBlockSalesReason As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblBlockSalesReason As System.Windows.Forms.Label
    Protected Friend WithEvents cmbBlockSalesSchedule As System.Windows.Forms.ComboBox
    Protected Friend WithEvents rdoBlockBySchedule As System.Windows.Forms.RadioButton
    Protected Friend WithEvents rdtpBlockSalesAfterDate As RALVELIX.Common.Forms.RalvelixDateTimePicker
    Protected Friend WithEvents lblBlockSalesAfter As System.Windows.Forms.Label
    Protected Friend WithEvents lblBlockSalesBefore As System.Windows.Forms.Label
    Protected Friend WithEvents lblBlockSalesSchedule As System.Windows.Forms.Label
    Protected Friend WithEvents atbKitsToBeBuilt As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents btnBreakout As System.Windows.Forms.Button
    Protected Friend WithEvents btnBuildKit As System.Windows.Forms.Button
    Protected Friend WithEvents btnKitDelete As System.Windows.Forms.Button
    Protected Friend WithEvents lblKitEntries As System.Windows.Forms.Label
    Protected Friend WithEvents btnKitAdd As System.Windows.Forms.Button
    Protected Friend WithEvents dgvKit As System.Windows.Forms.DataGridView
    Protected Friend WithEvents rdo2SerialNumbers As System.Windows.Forms.RadioButton
    Protected Friend WithEvents rdo1SerialNumber As System.Windows.Forms.RadioButton
    Protected Friend WithEvents btnDeleteSerialEntry As System.Windows.Forms.Button
    Protected Friend WithEvents lblSerialEntries As System.Windows.Forms.Label
    Protected Friend WithEvents btnAddSerialEntry As System.Windows.Forms.Button
    Protected Friend WithEvents dgvSerialNumbers As System.Windows.Forms.DataGridView
    Protected Friend WithEvents rdo3SerialNumbers As System.Windows.Forms.RadioButton
    Protected Friend WithEvents chkTaxable As System.Windows.Forms.CheckBox
    Protected Friend WithEvents tcMain As RALVELIX.Common.Forms.RalvelixTabControl
    Protected Friend WithEvents lblItemTax As System.Windows.Forms.Label
    Protected Friend WithEvents grpCommissionSchedule As System.Windows.Forms.GroupBox
    Protected Friend WithEvents txtTransferOut As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtOnOrder As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblDiscountOddItems As System.Windows.Forms.Label
End Class
