Imports RALVELIX.Common.Forms

Namespace Forms
Partial Public Class CustomerPropertiesForm
    Inherits BindableFormInternal

#Region " Windows Form Designer generated code "

    Protected Friend WithEvents btnRemovePicture As System.Windows.Forms.Button
    Protected Friend WithEvents btnLookupPicture As System.Windows.Forms.Button
    Protected Friend WithEvents txtPicture As System.Windows.Forms.TextBox
    Protected Friend WithEvents btnRemoveCashier As System.Windows.Forms.Button
    Protected Friend WithEvents btnLookupCashier As System.Windows.Forms.Button
    Protected Friend WithEvents txtPrimaryCashier As System.Windows.Forms.TextBox
    Protected Friend WithEvents ofdPicture As System.Windows.Forms.OpenFileDialog
    Protected Friend WithEvents grpPurchaseInformation As System.Windows.Forms.GroupBox
    Protected Friend WithEvents txtTotalSales As System.Windows.Forms.TextBox
    Protected Friend WithEvents dgvPurchaseHistory As System.Windows.Forms.DataGridView
    Protected Friend WithEvents tlpPurchaseInformation As System.Windows.Forms.TableLayoutPanel
    Protected Friend WithEvents txtTotalVisits As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtLastVisit As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtSavings As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblLastVisit As System.Windows.Forms.Label
    Protected Friend WithEvents lblTotalSales As System.Windows.Forms.Label
    Protected Friend WithEvents lblTotalVisits As System.Windows.Forms.Label
    Protected Friend WithEvents lblSavings As System.Windows.Forms.Label
    Protected Friend WithEvents btnAdjust As System.Windows.Forms.Button
    Protected Friend WithEvents btnDetails As System.Windows.Forms.Button
    Protected Friend WithEvents btnReceipt As System.Windows.Forms.Button
    Protected Friend WithEvents btnReceivables As System.Windows.Forms.Button
    Protected Friend WithEvents rdgvAccountActivity As RALVELIX.Common.Forms.RalvelixDataGridView
    Protected Friend WithEvents grpAccountInformation As System.Windows.Forms.GroupBox
    Protected Friend WithEvents tlpAccountInformation As System.Windows.Forms.TableLayoutPanel
    Protected Friend WithEvents lblAccountType As System.Windows.Forms.Label
    Protected Friend WithEvents ndtbClosingDate As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtAccountOpened As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtAccountType As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblCreditLimit As System.Windows.Forms.Label
    Protected Friend WithEvents txtBalance As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblAccountOpened As System.Windows.Forms.Label
    Protected Friend WithEvents lblBalance As System.Windows.Forms.Label
    Protected Friend WithEvents txtClosingBalance As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtAvailableCredit As System.Windows.Forms.TextBox
    Protected Friend WithEvents rtxtCreditLimit As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents lblClosingDate As System.Windows.Forms.Label
    Protected Friend WithEvents lblClosingBalance As System.Windows.Forms.Label
    Protected Friend WithEvents lblAvailableCredit As System.Windows.Forms.Label
    Protected Friend WithEvents lblAccountActivity As System.Windows.Forms.Label
    Protected Friend WithEvents chkAssessFinanceCharges As System.Windows.Forms.CheckBox
    Protected Friend WithEvents btnLookupAccountType As System.Windows.Forms.Button
    Protected Friend WithEvents btnRemoveAccount As System.Windows.Forms.Button
    Protected Friend WithEvents grpAdditionalInformation As System.Windows.Forms.GroupBox
    Protected Friend WithEvents tlpAdditionalInformation As System.Windows.Forms.TableLayoutPanel
    Protected Friend WithEvents txtCustomText1 As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtCustomText2 As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtCustomText3 As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtCustomText4 As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtCustomText5 As System.Windows.Forms.TextBox
    Protected Friend WithEvents rtxtCustomNumber1 As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents rtxtCustomNumber2 As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents rtxtCustomNumber3 As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents rtxtCustomNumber4 As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents rtxtCustomNumber5 As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents lblCustomText1 As System.Windows.Forms.Label
    Protected Friend WithEvents lblCustomNumber1 As System.Windows.Forms.Label
    Protected Friend WithEvents lblCustomText2 As System.Windows.Forms.Label
    Protected Friend WithEvents lblCustomNumber2 As System.Windows.Forms.Label
    Protected Friend WithEvents lblCustomText3 As System.Windows.Forms.Label
    Protected Friend WithEvents lblCustomNumber3 As System.Windows.Forms.Label
    Protected Friend WithEvents lblCustomText4 As System.Windows.Forms.Label
    Protected Friend WithEvents lblCustomNumber4 As System.Windows.Forms.Label
    Protected Friend WithEvents lblCustomText5 As System.Windows.Forms.Label
    Protected Friend WithEvents lblCustomNumber5 As System.Windows.Forms.Label
    Protected Friend WithEvents lblCustomDate5 As System.Windows.Forms.Label

#End Region

End Class
End Namespace
