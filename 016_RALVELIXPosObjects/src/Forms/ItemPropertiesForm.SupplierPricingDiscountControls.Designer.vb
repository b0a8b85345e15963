Namespace Forms
Partial Class ItemPropertiesForm
    Inherits RALVELIX.Common.Forms.BindableFormInternal

    Protected Friend WithEvents cmbItemTax As System.Windows.Forms.ComboBox
    Protected Friend WithEvents dgvtbcType As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents dgvtbcItemLookupCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents atbGeneralProfitMargin As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents atbGeneralCost As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents atbGeneralPrice As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents atbReorderPoint As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents atbRestockLevel As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents atbQuantityCommitted As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents atbQuantity As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents txtQuantityTransferOut As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtQuantityOnOrder As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblSupplierListEntries As System.Windows.Forms.Label
    Protected Friend WithEvents btnMakePrimarySupplier As System.Windows.Forms.Button
    Protected Friend WithEvents btnDeleteSupplier As System.Windows.Forms.Button
    Protected Friend WithEvents btnAddSupplier As System.Windows.Forms.Button
    Protected Friend WithEvents dgvSupplierList As System.Windows.Forms.DataGridView
    Protected Friend WithEvents atbPrice As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents atbMsrp As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents atbPriceLevelC As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents atbPriceLevelB As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents atbPriceLevelA As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents atbProfitMargin As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents atbCost As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents atbUpperBound As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents atbLowerBound As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents atbBuydownQuantity As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents atbBuydownPrice As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents atbSalePrice As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents lblSalePrice As System.Windows.Forms.Label
    Protected Friend WithEvents chkOnSale As System.Windows.Forms.CheckBox
    Protected Friend WithEvents lblEndDate As System.Windows.Forms.Label
    Protected Friend WithEvents lblStartDate As System.Windows.Forms.Label
    Protected Friend WithEvents dtpEndDate As System.Windows.Forms.DateTimePicker
    Protected Friend WithEvents dtpStartDate As System.Windows.Forms.DateTimePicker
    Protected Friend WithEvents rdoSpecificPeriod As System.Windows.Forms.RadioButton
    Protected Friend WithEvents lblSaleSchedule As System.Windows.Forms.Label
    Protected Friend WithEvents cmbSaleSchedule As System.Windows.Forms.ComboBox
    Protected Friend WithEvents rdoSaleSchedule As System.Windows.Forms.RadioButton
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
End Class
End Namespace
