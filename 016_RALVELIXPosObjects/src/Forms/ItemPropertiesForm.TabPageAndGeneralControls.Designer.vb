Namespace Forms
Partial Public Class ItemPropertiesForm
    Inherits RALVELIX.Common.Forms.BindableFormInternal

#Region " Windows Form Designer generated code "

    Protected Friend WithEvents lblCost As System.Windows.Forms.Label
    Protected Friend WithEvents lblPrice As System.Windows.Forms.Label
    Protected Friend WithEvents grpSalePricing As System.Windows.Forms.GroupBox
    Protected Friend WithEvents grpPriceBounds As System.Windows.Forms.GroupBox
    Protected Friend WithEvents lblUpperBound As System.Windows.Forms.Label
    Protected Friend WithEvents lblLowerBound As System.Windows.Forms.Label
    Protected Friend WithEvents atbCommissionMaximum As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents lblMaximumCommission As System.Windows.Forms.Label
    Protected Friend WithEvents lblPercentOfProfit As System.Windows.Forms.Label
    Protected Friend WithEvents lblPercentOfSale As System.Windows.Forms.Label
    Protected Friend WithEvents atbCommistionAmount As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents lblFixedAmount As System.Windows.Forms.Label
    Protected Friend WithEvents grpCommissionBasis As System.Windows.Forms.GroupBox
    Protected Friend WithEvents lblTareWeightPercent As System.Windows.Forms.Label
    Protected Friend WithEvents atbTareWeightPercent As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents atbTareWeight As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents atbWeight As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents lblPictureName As System.Windows.Forms.Label
    Protected Friend WithEvents lblSpecialNotes As System.Windows.Forms.Label
    Protected Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblTareWeight As System.Windows.Forms.Label
    Protected Friend WithEvents lblWeight As System.Windows.Forms.Label
    Protected Friend WithEvents lblBinLocation As System.Windows.Forms.Label
    Protected Friend WithEvents txtBinLocation As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblItemMessage As System.Windows.Forms.Label
    Protected Friend WithEvents lblChildQuantity As System.Windows.Forms.Label
    Protected Friend WithEvents lblParentItem As System.Windows.Forms.Label
    Protected Friend WithEvents lblTagAlongQuantity As System.Windows.Forms.Label
    Protected Friend WithEvents lblTagAlongItem As System.Windows.Forms.Label
    Protected Friend WithEvents lblSerialNumberCount As System.Windows.Forms.Label
    Protected Friend WithEvents tpGeneral As System.Windows.Forms.TabPage
    Protected Friend WithEvents tpInventory As System.Windows.Forms.TabPage
    Protected Friend WithEvents btnHelp As System.Windows.Forms.Button
    Protected Friend WithEvents btnCancel As System.Windows.Forms.Button
    Protected Friend WithEvents btnOk As System.Windows.Forms.Button
    Protected Friend WithEvents btnLabels As System.Windows.Forms.Button
    Protected Friend WithEvents btnMovement As System.Windows.Forms.Button
    Protected Friend WithEvents tpSuppliers As System.Windows.Forms.TabPage
    Protected Friend WithEvents tpPricing As System.Windows.Forms.TabPage
    Protected Friend WithEvents tpDiscounts As System.Windows.Forms.TabPage
    Protected Friend WithEvents tpCommission As System.Windows.Forms.TabPage
    Protected Friend WithEvents tpAliases As System.Windows.Forms.TabPage
    Protected Friend WithEvents tpSubstitutes As System.Windows.Forms.TabPage
    Protected Friend WithEvents tpSpecial As System.Windows.Forms.TabPage
    Protected Friend WithEvents tpSerial As System.Windows.Forms.TabPage
    Protected Friend WithEvents tpKit As System.Windows.Forms.TabPage
    Protected Friend WithEvents tpOptions As System.Windows.Forms.TabPage
    Protected Friend WithEvents txtExtendedDescription As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Protected Friend WithEvents cmbBarcode As System.Windows.Forms.ComboBox
    Protected Friend WithEvents txtItemLookupCode As System.Windows.Forms.TextBox
    Protected Friend WithEvents btnLookupDepartment As System.Windows.Forms.Button
    Protected Friend WithEvents lblSubDescription3 As System.Windows.Forms.Label
    Protected Friend WithEvents txtSubDescription3 As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblSubDescription2 As System.Windows.Forms.Label
    Protected Friend WithEvents txtSubDescription2 As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblSubDescription1 As System.Windows.Forms.Label
    Protected Friend WithEvents txtSubDescription1 As System.Windows.Forms.TextBox
    Protected Friend WithEvents pbBarcode As System.Windows.Forms.PictureBox
    Protected Friend WithEvents txtDepartment As System.Windows.Forms.TextBox
    Protected Friend WithEvents dgvMemberOf As System.Windows.Forms.DataGridView
    Protected Friend WithEvents cmbItemType As System.Windows.Forms.ComboBox
    Protected Friend WithEvents btnClearCategory As System.Windows.Forms.Button
    Protected Friend WithEvents txtCategory As System.Windows.Forms.TextBox
    Protected Friend WithEvents btnLookupCategory As System.Windows.Forms.Button
    Protected Friend WithEvents btnClearDepartment As System.Windows.Forms.Button
#End Region

End Class
End Namespace
