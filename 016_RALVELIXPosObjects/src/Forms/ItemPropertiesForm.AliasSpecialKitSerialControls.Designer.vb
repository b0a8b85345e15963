Namespace Forms
Partial Class ItemPropertiesForm
    Inherits RALVELIX.Common.Forms.BindableFormInternal

    Protected Friend WithEvents atbCommissionPercentOfProfit As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents atbCommissionPercentOfSale As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents btnDeleteAlias As System.Windows.Forms.Button
    Protected Friend WithEvents lblAliasEntries As System.Windows.Forms.Label
    Protected Friend WithEvents btnAddAlias As System.Windows.Forms.Button
    Protected Friend WithEvents dgvAliases As System.Windows.Forms.DataGridView
    Protected Friend WithEvents btnDeleteSubstituation As System.Windows.Forms.Button
    Protected Friend WithEvents lblSubstitutionEntries As System.Windows.Forms.Label
    Protected Friend WithEvents btnAddSubstitution As System.Windows.Forms.Button
    Protected Friend WithEvents dgvSubstitutions As System.Windows.Forms.DataGridView
    Protected Friend WithEvents pbItemPicture As System.Windows.Forms.PictureBox
    Protected Friend WithEvents btnPictureNameClear As System.Windows.Forms.Button
    Protected Friend WithEvents txtPictureName As System.Windows.Forms.TextBox
    Protected Friend WithEvents btnPictureNameBrowse As System.Windows.Forms.Button
    Protected Friend WithEvents btnClearItemMessage As System.Windows.Forms.Button
    Protected Friend WithEvents txtItemMessageTitle As System.Windows.Forms.TextBox
    Protected Friend WithEvents btnLookupItemMessage As System.Windows.Forms.Button
    Protected Friend WithEvents btnClearParentItem As System.Windows.Forms.Button
    Protected Friend WithEvents txtParentItemLookupCode As System.Windows.Forms.TextBox
    Protected Friend WithEvents btnLookupParentItem As System.Windows.Forms.Button
    Protected Friend WithEvents btnClearTagAlongItem As System.Windows.Forms.Button
    Protected Friend WithEvents txtTagAlongItemLookupCode As System.Windows.Forms.TextBox
    Protected Friend WithEvents btnLookupTagAlongItem As System.Windows.Forms.Button
    Protected Friend WithEvents atbTagAlongQuantity As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents atbChildQuantity As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents chkBlockSales As System.Windows.Forms.CheckBox
    Protected Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Protected Friend WithEvents dtpBlockSalesBeforeDate As System.Windows.Forms.DateTimePicker
    Protected Friend WithEvents rdoBlockSalesForPeriod As System.Windows.Forms.RadioButton
    Protected Friend WithEvents txtBlockSalesReason As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblBlockSalesReason As System.Windows.Forms.Label
    Protected Friend WithEvents cmbBlockSalesSchedule As System.Windows.Forms.ComboBox
    Protected Friend WithEvents rdoBlockBySchedule As System.Windows.Forms.RadioButton
    Protected Friend WithEvents dtbBlockSalesAfterDate As System.Windows.Forms.DateTimePicker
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
    Protected Friend WithEvents btnSerialDelete As System.Windows.Forms.Button
    Protected Friend WithEvents lblSerialEntries As System.Windows.Forms.Label
    Protected Friend WithEvents btnSerialAdd As System.Windows.Forms.Button
    Protected Friend WithEvents dgvtbcSerialNumbers As System.Windows.Forms.DataGridView
    Protected Friend WithEvents rdo3SerialNumbers As System.Windows.Forms.RadioButton
End Class
End Namespace
