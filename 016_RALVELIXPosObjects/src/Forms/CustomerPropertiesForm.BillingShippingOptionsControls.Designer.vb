Namespace Forms
Partial Class CustomerPropertiesForm
    Inherits RALVELIX.Common.Forms.BindableFormInternal

    Protected Friend WithEvents btnHelp As System.Windows.Forms.Button
    Protected Friend WithEvents btnCancel As System.Windows.Forms.Button
    Protected Friend WithEvents btnOk As System.Windows.Forms.Button

    Protected Friend WithEvents rtcMain As Common.Forms.RalvelixTabControl
    Protected Friend WithEvents tpBillingInformation As System.Windows.Forms.TabPage
    Protected Friend WithEvents tpShippingInformation As System.Windows.Forms.TabPage
    Protected Friend WithEvents tpCustomerOptions As System.Windows.Forms.TabPage
    Protected Friend WithEvents tpPurchaseHistory As System.Windows.Forms.TabPage
    Protected Friend WithEvents tpAccountInformation As System.Windows.Forms.TabPage
    Protected Friend WithEvents tpAdditional As System.Windows.Forms.TabPage
    Protected Friend WithEvents grpCustomerInformation As System.Windows.Forms.GroupBox
    Protected Friend WithEvents grpAddressInformation As System.Windows.Forms.GroupBox
    Protected Friend WithEvents lblLastName As System.Windows.Forms.Label
    Protected Friend WithEvents lblFirstName As System.Windows.Forms.Label
    Protected Friend WithEvents lblTitle As System.Windows.Forms.Label
    Protected Friend WithEvents lblAccountNumber As System.Windows.Forms.Label
    Protected Friend WithEvents txtAccountNumber As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtLastName As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtFirstName As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtCountry As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtEmailAddress As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtFaxNumber As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtPhoneNumber As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtZipCode As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtAddress2 As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtAddress1 As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblEmailAddress As System.Windows.Forms.Label
    Protected Friend WithEvents lblFaxNumber As System.Windows.Forms.Label
    Protected Friend WithEvents lblPhoneNumber As System.Windows.Forms.Label
    Protected Friend WithEvents lblCountry As System.Windows.Forms.Label
    Protected Friend WithEvents lblZipCode As System.Windows.Forms.Label
    Protected Friend WithEvents lblState As System.Windows.Forms.Label
    Protected Friend WithEvents lblCity As System.Windows.Forms.Label
    Protected Friend WithEvents lblAddress As System.Windows.Forms.Label
    Protected Friend WithEvents lblCompany As System.Windows.Forms.Label
    Protected Friend WithEvents rdgvShippingAddresses As RALVELIX.Common.Forms.RalvelixDataGridView
    Protected Friend WithEvents btnSetPrimary As System.Windows.Forms.Button
    Protected Friend WithEvents btnProperties As System.Windows.Forms.Button
    Protected Friend WithEvents btnRemove As System.Windows.Forms.Button
    Protected Friend WithEvents btnNew As System.Windows.Forms.Button
    Protected Friend WithEvents grpCustomerOptions As System.Windows.Forms.GroupBox
    Protected Friend WithEvents lblPrimarySalesRep As System.Windows.Forms.Label
    Protected Friend WithEvents pbPicture As System.Windows.Forms.PictureBox
    Protected Friend WithEvents chkEmployee As System.Windows.Forms.CheckBox
    Protected Friend WithEvents chkTaxExempt As System.Windows.Forms.CheckBox
    Protected Friend WithEvents lblPicture As System.Windows.Forms.Label
    Protected Friend WithEvents lblPriceLevel As System.Windows.Forms.Label
    Protected Friend WithEvents lblDiscount As System.Windows.Forms.Label
    Protected Friend WithEvents rtxtDiscount As Common.Forms.RalvelixTextBox
    Protected Friend WithEvents lblTaxExemptNumber As System.Windows.Forms.Label
    Protected Friend WithEvents txtTaxExemptNumber As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblPrimaryCashier As System.Windows.Forms.Label
    Protected Friend WithEvents txtPrimarySalesRep As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblShippingServices As System.Windows.Forms.Label
    Protected Friend WithEvents txtShippingService As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblShippingCarrier As System.Windows.Forms.Label
    Protected Friend WithEvents txtShippingCarrier As System.Windows.Forms.TextBox
    Protected Friend WithEvents chkGlobalCustomer As System.Windows.Forms.CheckBox
    Protected Friend WithEvents chkPurchaseLimits As System.Windows.Forms.CheckBox
    Protected Friend WithEvents btnLookupSalesRep As System.Windows.Forms.Button
    Protected Friend WithEvents cmbPriceLevel As System.Windows.Forms.ComboBox
    Protected Friend WithEvents btnRemoveSalesRep As System.Windows.Forms.Button
End Class
End Namespace
