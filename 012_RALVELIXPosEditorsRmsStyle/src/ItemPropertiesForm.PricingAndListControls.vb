' Declares, as one part of the item properties form, the controls for quantities, prices, sale
' dates, discount choices, commission, supplier, alias and substitution lists, and an item
' picture. None of them is created, sized or placed here. Each field is Protected Friend
' WithEvents, so derived forms and code in the same assembly can reach it. A Handles clause on any
' of these fields follows the field when a new control is assigned to it. Each field holds Nothing
' until a control is assigned, so handlers and other code that touch these fields must run only
' after that assignment.
Imports Microsoft.Win32
Imports RALVELIX.Common
Imports RALVELIX.Common.Forms
Imports RALVELIX.Pos
Imports RALVELIX.Pos.Rms
Imports RALVELIX.Pos.Editors

Partial Public Class ItemPropertiesForm
    Inherits RalvelixForm

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' These two quantity fields are plain TextBox controls, not RalvelixTextBox, so only the
    ''' standard TextBox members are available on them.
    ''' </summary>
    Protected Friend WithEvents txtQuantityTransferOut As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtQuantityOnOrder As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblSupplierListEntries As System.Windows.Forms.Label
    Protected Friend WithEvents btnMakePrimarySupplier As System.Windows.Forms.Button
    Protected Friend WithEvents btnDeleteSupplier As System.Windows.Forms.Button
    Protected Friend WithEvents btnAddSupplier As System.Windows.Forms.Button
    ''' <summary>
    ''' Reassigning a WithEvents grid such as this one detaches Handles-bound handlers from the old
    ''' grid and attaches them to the new one, with no manual AddHandler needed.
    ''' </summary>
    Protected Friend WithEvents dgvSupplierList As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' The price, cost, bound and buydown fields use RalvelixTextBox from the imported
    ''' RALVELIX.Common.Forms namespace rather than the standard TextBox.
    ''' </summary>
    Protected Friend WithEvents rtxtPrice As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents rtxtMsrp As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents rtxtPriceLevelC As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents rtxtPriceLevelB As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents rtxtPriceLevelA As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents rtxtProfitMargin As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents rtxtCost As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents rtxtUpperBound As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents rtxtLowerBound As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents rtxtBuydownQuantity As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents rtxtBuydownPrice As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents rtxtSalePrice As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents lblSalePrice As System.Windows.Forms.Label
    Protected Friend WithEvents chkOnSale As System.Windows.Forms.CheckBox
    Protected Friend WithEvents lblSaleEndDate As System.Windows.Forms.Label
    Protected Friend WithEvents lblSaleStartDate As System.Windows.Forms.Label
    ''' <summary>
    ''' Each DateTimePicker exposes its chosen date through its Value property as a DateTime.
    ''' </summary>
    Protected Friend WithEvents dtpSaleEndDate As System.Windows.Forms.DateTimePicker
    Protected Friend WithEvents dtpSaleStartDate As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' WinForms treats radio buttons that share one parent container as a single exclusive group,
    ''' so which of these radio buttons exclude each other depends on the container each is added
    ''' to.
    ''' </summary>
    Protected Friend WithEvents rdoSpecificPeriod As System.Windows.Forms.RadioButton
    Protected Friend WithEvents lblSaleSchedule As System.Windows.Forms.Label
    Protected Friend WithEvents cmbSaleSchedule As System.Windows.Forms.ComboBox
    Protected Friend WithEvents rdoSaleSchedule As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Its rows and columns come from whatever data source or columns are assigned later, since the
    ''' declaration sets none.
    ''' </summary>
    Protected Friend WithEvents dgvPricingTable As System.Windows.Forms.DataGridView
    Protected Friend WithEvents chkDiscountOddItems As System.Windows.Forms.CheckBox
    Protected Friend WithEvents lblMixAndMatch As System.Windows.Forms.Label
    Protected Friend WithEvents cmbMixAndMatch As System.Windows.Forms.ComboBox
    Protected Friend WithEvents rdoQuantityPricing As System.Windows.Forms.RadioButton
    Protected Friend WithEvents rdoBuyXGetY As System.Windows.Forms.RadioButton
    Protected Friend WithEvents rdoMixAndMatch As System.Windows.Forms.RadioButton
    Protected Friend WithEvents rdoNoDiscount As System.Windows.Forms.RadioButton
    Protected Friend WithEvents lblBuyXGetY As System.Windows.Forms.Label
    Protected Friend WithEvents cmbBuyXGetY As System.Windows.Forms.ComboBox
    Protected Friend WithEvents lblPricingTable As System.Windows.Forms.Label
    Protected Friend WithEvents rdoNoCommission As System.Windows.Forms.RadioButton
    Protected Friend WithEvents rdoCommissionBySchedule As System.Windows.Forms.RadioButton
    Protected Friend WithEvents rdoCommissionByRep As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' The two commission percentage fields use the same RalvelixTextBox type as the price fields.
    ''' </summary>
    Protected Friend WithEvents rtxtCommissionPercentOfProfit As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents rtxtCommissionPercentOfSale As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents btnDeleteAlias As System.Windows.Forms.Button
    Protected Friend WithEvents lblAliasEntries As System.Windows.Forms.Label
    Protected Friend WithEvents btnAddAlias As System.Windows.Forms.Button
    Protected Friend WithEvents dgvAliases As System.Windows.Forms.DataGridView
    Protected Friend WithEvents btnDeleteSubstituation As System.Windows.Forms.Button
    Protected Friend WithEvents lblSubstitutionEntries As System.Windows.Forms.Label
    Protected Friend WithEvents btnAddSubstitution As System.Windows.Forms.Button
    Protected Friend WithEvents dgvSubstitutions As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' The PictureBox shows whatever Image is assigned to it and shows nothing while that image is
    ''' Nothing.
    ''' </summary>
    Protected Friend WithEvents pbItemPicture As System.Windows.Forms.PictureBox

#End Region

End Class
