Partial Class CustomerPropertiesForm
    Inherits RALVELIX.Common.Forms.RalvelixForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.rtcMain = New RALVELIX.Common.Forms.RalvelixTabControl
        Me.tpBillingInformation = New System.Windows.Forms.TabPage
        Me.grpAddressInformation = New System.Windows.Forms.GroupBox
        Me.tlpAddressInformation = New System.Windows.Forms.TableLayoutPanel
        Me.txtPhoneNumber = New System.Windows.Forms.TextBox
        Me.bsCustomer = New System.Windows.Forms.BindingSource(Me.components)
        Me.txtCountry = New System.Windows.Forms.TextBox
        Me.scmbState = New RALVELIX.Common.Forms.RalvelixStateComboBox
        Me.txtEmailAddress = New System.Windows.Forms.TextBox
        Me.lblFaxNumber = New System.Windows.Forms.Label
        Me.lblEmailAddress = New System.Windows.Forms.Label
        Me.lblAddress = New System.Windows.Forms.Label
        Me.lblPhoneNumber = New System.Windows.Forms.Label
        Me.lblCompany = New System.Windows.Forms.Label
        Me.txtFaxNumber = New System.Windows.Forms.TextBox
        Me.txtCompany = New System.Windows.Forms.TextBox
        Me.txtZipCode = New System.Windows.Forms.TextBox
        Me.txtAddress1 = New System.Windows.Forms.TextBox
        Me.txtAddress2 = New System.Windows.Forms.TextBox
        Me.txtCity = New System.Windows.Forms.TextBox
        Me.lblCountry = New System.Windows.Forms.Label
        Me.lblZipCode = New System.Windows.Forms.Label
        Me.lblState = New System.Windows.Forms.Label
        Me.lblCity = New System.Windows.Forms.Label
        Me.grpCustomerInformation = New System.Windows.Forms.GroupBox
        Me.tlpCustomerInformation = New System.Windows.Forms.TableLayoutPanel
        Me.txtLastName = New System.Windows.Forms.TextBox
        Me.lblLastName = New System.Windows.Forms.Label
        Me.lblAccountNumber = New System.Windows.Forms.Label
        Me.lblFirstName = New System.Windows.Forms.Label
        Me.txtFirstName = New System.Windows.Forms.TextBox
        Me.txtAccountNumber = New System.Windows.Forms.TextBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.tpShippingInformation = New System.Windows.Forms.TabPage
        Me.rdgvShippingAddresses = New RALVELIX.Common.Forms.RalvelixDataGridView
        Me.NameDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgvtbcAddress = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgvtbcPrimary = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.bsShipTo = New System.Windows.Forms.BindingSource(Me.components)
        Me.btnSetPrimary = New System.Windows.Forms.Button
        Me.btnProperties = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.tpCustomerOptions = New System.Windows.Forms.TabPage
        Me.grpCustomerOptions = New System.Windows.Forms.GroupBox
        Me.btnRemovePicture = New System.Windows.Forms.Button
        Me.btnLookupPicture = New System.Windows.Forms.Button
        Me.txtPicture = New System.Windows.Forms.TextBox
        Me.btnRemoveCashier = New System.Windows.Forms.Button
        Me.btnLookupCashier = New System.Windows.Forms.Button
        Me.txtPrimaryCashier = New System.Windows.Forms.TextBox
        Me.btnRemoveSalesRep = New System.Windows.Forms.Button
        Me.btnLookupSalesRep = New System.Windows.Forms.Button
        Me.cmbPriceLevel = New System.Windows.Forms.ComboBox
        Me.chkGlobalCustomer = New System.Windows.Forms.CheckBox
        Me.chkPurchaseLimits = New System.Windows.Forms.CheckBox
        Me.chkEmployee = New System.Windows.Forms.CheckBox
        Me.chkTaxExempt = New System.Windows.Forms.CheckBox
        Me.lblPicture = New System.Windows.Forms.Label
        Me.lblPriceLevel = New System.Windows.Forms.Label
        Me.lblDiscount = New System.Windows.Forms.Label
        Me.rtxtDiscount = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.lblTaxExemptNumber = New System.Windows.Forms.Label
        Me.txtTaxExemptNumber = New System.Windows.Forms.TextBox
        Me.lblPrimaryCashier = New System.Windows.Forms.Label
        Me.txtPrimarySalesRep = New System.Windows.Forms.TextBox
        Me.lblShippingServices = New System.Windows.Forms.Label
        Me.txtShippingService = New System.Windows.Forms.TextBox
        Me.lblShippingCarrier = New System.Windows.Forms.Label
        Me.txtShippingCarrier = New System.Windows.Forms.TextBox
        Me.lblPrimarySalesRep = New System.Windows.Forms.Label
        Me.pbPicture = New System.Windows.Forms.PictureBox
        Me.tpPurchaseHistory = New System.Windows.Forms.TabPage
        Me.dgvPurchaseHistory = New System.Windows.Forms.DataGridView
        Me.dtvtbcTransactionDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgvtbcTransactionNumber = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgvtbcReferecneNumber = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgvtbcItemLookupCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgvtbcItemDescription = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgvtbcSalePrice = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgvtbcQuantity = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.bsPurchaseHistory = New System.Windows.Forms.BindingSource(Me.components)
        Me.grpPurchaseInformation = New System.Windows.Forms.GroupBox
        Me.tlpPurchaseInformation = New System.Windows.Forms.TableLayoutPanel
        Me.lblLastVisit = New System.Windows.Forms.Label
        Me.txtTotalSales = New System.Windows.Forms.TextBox
        Me.txtTotalVisits = New System.Windows.Forms.TextBox
        Me.txtLastVisit = New System.Windows.Forms.TextBox
        Me.lblTotalSales = New System.Windows.Forms.Label
        Me.txtSavings = New System.Windows.Forms.TextBox
        Me.lblTotalVisits = New System.Windows.Forms.Label
        Me.lblSavings = New System.Windows.Forms.Label
        Me.tpAccountInformation = New System.Windows.Forms.TabPage
        Me.rdgvAccountActivity = New RALVELIX.Common.Forms.RalvelixDataGridView
        Me.Column13 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column14 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column15 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column16 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column17 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lblAccountActivity = New System.Windows.Forms.Label
        Me.btnAdjust = New System.Windows.Forms.Button
        Me.btnDetails = New System.Windows.Forms.Button
        Me.btnReceipt = New System.Windows.Forms.Button
        Me.btnReceivables = New System.Windows.Forms.Button
        Me.grpAccountInformation = New System.Windows.Forms.GroupBox
        Me.tlpAccountInformation = New System.Windows.Forms.TableLayoutPanel
        Me.btnLookupAccountType = New System.Windows.Forms.Button
        Me.lblAccountType = New System.Windows.Forms.Label
        Me.txtAccountOpened = New System.Windows.Forms.TextBox
        Me.txtAccountType = New System.Windows.Forms.TextBox
        Me.lblCreditLimit = New System.Windows.Forms.Label
        Me.txtBalance = New System.Windows.Forms.TextBox
        Me.lblAccountOpened = New System.Windows.Forms.Label
        Me.lblBalance = New System.Windows.Forms.Label
        Me.txtAvailableCredit = New System.Windows.Forms.TextBox
        Me.rtxtCreditLimit = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.lblAvailableCredit = New System.Windows.Forms.Label
        Me.btnRemoveAccount = New System.Windows.Forms.Button
        Me.ndtbClosingDate = New System.Windows.Forms.TextBox
        Me.lblClosingDate = New System.Windows.Forms.Label
        Me.lblClosingBalance = New System.Windows.Forms.Label
        Me.txtClosingBalance = New System.Windows.Forms.TextBox
        Me.chkAssessFinanceCharges = New System.Windows.Forms.CheckBox
        Me.tpAdditional = New System.Windows.Forms.TabPage
        Me.grpAdditionalInformation = New System.Windows.Forms.GroupBox
        Me.tlpAdditionalInformation = New System.Windows.Forms.TableLayoutPanel
        Me.txtCustomText1 = New System.Windows.Forms.TextBox
        Me.txtCustomText2 = New System.Windows.Forms.TextBox
        Me.txtCustomText3 = New System.Windows.Forms.TextBox
        Me.txtCustomText4 = New System.Windows.Forms.TextBox
        Me.txtCustomText5 = New System.Windows.Forms.TextBox
        Me.rtxtCustomNumber1 = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.rtxtCustomNumber2 = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.rtxtCustomNumber3 = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.rtxtCustomNumber4 = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.rtxtCustomNumber5 = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.lblCustomText1 = New System.Windows.Forms.Label
        Me.lblCustomNumber1 = New System.Windows.Forms.Label
        Me.lblCustomText2 = New System.Windows.Forms.Label
        Me.lblCustomNumber2 = New System.Windows.Forms.Label
        Me.lblCustomText3 = New System.Windows.Forms.Label
        Me.lblCustomNumber3 = New System.Windows.Forms.Label
        Me.lblCustomText4 = New System.Windows.Forms.Label
        Me.lblCustomNumber4 = New System.Windows.Forms.Label
        Me.lblCustomText5 = New System.Windows.Forms.Label
        Me.lblCustomNumber5 = New System.Windows.Forms.Label
        Me.lblCustomDate5 = New System.Windows.Forms.Label
        Me.lblCustomDate4 = New System.Windows.Forms.Label
        Me.lblCustomDate3 = New System.Windows.Forms.Label
        Me.lblCustomDate2 = New System.Windows.Forms.Label
        Me.lblCustomDate1 = New System.Windows.Forms.Label
        Me.rdtpCustomDate1 = New RALVELIX.Common.Forms.RalvelixDateTimePicker
        Me.rdtpCustomDate2 = New RALVELIX.Common.Forms.RalvelixDateTimePicker
        Me.rdtpCustomDate3 = New RALVELIX.Common.Forms.RalvelixDateTimePicker
        Me.rdtpCustomDate4 = New RALVELIX.Common.Forms.RalvelixDateTimePicker
        Me.rdtpCustomDate5 = New RALVELIX.Common.Forms.RalvelixDateTimePicker
        Me.txtNotes = New System.Windows.Forms.TextBox
        Me.lblNotes = New System.Windows.Forms.Label
        Me.ofdPicture = New System.Windows.Forms.OpenFileDialog
        Me.rtcMain.SuspendLayout()
        Me.tpBillingInformation.SuspendLayout()
        Me.grpAddressInformation.SuspendLayout()
        Me.tlpAddressInformation.SuspendLayout()
        CType(Me.bsCustomer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCustomerInformation.SuspendLayout()
        Me.tlpCustomerInformation.SuspendLayout()
        Me.tpShippingInformation.SuspendLayout()
        CType(Me.rdgvShippingAddresses, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsShipTo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpCustomerOptions.SuspendLayout()
        Me.grpCustomerOptions.SuspendLayout()
        CType(Me.pbPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpPurchaseHistory.SuspendLayout()
        CType(Me.dgvPurchaseHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsPurchaseHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPurchaseInformation.SuspendLayout()
        Me.tlpPurchaseInformation.SuspendLayout()
        Me.tpAccountInformation.SuspendLayout()
        CType(Me.rdgvAccountActivity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAccountInformation.SuspendLayout()
        Me.tlpAccountInformation.SuspendLayout()
        Me.tpAdditional.SuspendLayout()
        Me.grpAdditionalInformation.SuspendLayout()
        Me.tlpAdditionalInformation.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.Enabled = False
        Me.btnHelp.Location = New System.Drawing.Point(539, 386)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(90, 30)
        Me.btnHelp.TabIndex = 3
        Me.btnHelp.Text = "&Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(443, 386)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 30)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(347, 386)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(90, 30)
        Me.btnOk.TabIndex = 1
        Me.btnOk.Text = "&Ok"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'rtcMain
        '
        Me.rtcMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtcMain.Controls.Add(Me.tpBillingInformation)
        Me.rtcMain.Controls.Add(Me.tpShippingInformation)
        Me.rtcMain.Controls.Add(Me.tpCustomerOptions)
        Me.rtcMain.Controls.Add(Me.tpPurchaseHistory)
        Me.rtcMain.Controls.Add(Me.tpAccountInformation)
        Me.rtcMain.Controls.Add(Me.tpAdditional)
        Me.rtcMain.ItemSize = New System.Drawing.Size(212, 18)
        Me.rtcMain.Location = New System.Drawing.Point(0, 0)
        Me.rtcMain.Multiline = True
        Me.rtcMain.Name = "rtcMain"
        Me.rtcMain.SelectedIndex = 0
        Me.rtcMain.SelectedTabColor = System.Drawing.SystemColors.Control
        Me.rtcMain.Size = New System.Drawing.Size(643, 380)
        Me.rtcMain.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.rtcMain.TabColor = System.Drawing.SystemColors.Control
        Me.rtcMain.TabIndex = 0
        '
        'tpBillingInformation
        '
        Me.tpBillingInformation.Controls.Add(Me.grpAddressInformation)
        Me.tpBillingInformation.Controls.Add(Me.grpCustomerInformation)
        Me.tpBillingInformation.Location = New System.Drawing.Point(4, 40)
        Me.tpBillingInformation.Name = "tpBillingInformation"
        Me.tpBillingInformation.Padding = New System.Windows.Forms.Padding(12)
        Me.tpBillingInformation.Size = New System.Drawing.Size(635, 336)
        Me.tpBillingInformation.TabIndex = 0
        Me.tpBillingInformation.Text = "Billing Information "
        Me.tpBillingInformation.UseVisualStyleBackColor = True
        '
        'grpAddressInformation
        '
        Me.grpAddressInformation.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpAddressInformation.Controls.Add(Me.tlpAddressInformation)
        Me.grpAddressInformation.Location = New System.Drawing.Point(15, 118)
        Me.grpAddressInformation.Name = "grpAddressInformation"
        Me.grpAddressInformation.Size = New System.Drawing.Size(605, 203)
        Me.grpAddressInformation.TabIndex = 1
        Me.grpAddressInformation.TabStop = False
        Me.grpAddressInformation.Text = "Address Information"
        '
        'tlpAddressInformation
        '
        Me.tlpAddressInformation.ColumnCount = 4
        Me.tlpAddressInformation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 17.0!))
        Me.tlpAddressInformation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.tlpAddressInformation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 17.0!))
        Me.tlpAddressInformation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.tlpAddressInformation.Controls.Add(Me.txtPhoneNumber, 3, 0)
        Me.tlpAddressInformation.Controls.Add(Me.txtCountry, 1, 6)
        Me.tlpAddressInformation.Controls.Add(Me.scmbState, 1, 4)
        Me.tlpAddressInformation.Controls.Add(Me.txtEmailAddress, 3, 2)
        Me.tlpAddressInformation.Controls.Add(Me.lblFaxNumber, 2, 1)
        Me.tlpAddressInformation.Controls.Add(Me.lblEmailAddress, 2, 2)
        Me.tlpAddressInformation.Controls.Add(Me.lblAddress, 0, 1)
        Me.tlpAddressInformation.Controls.Add(Me.lblPhoneNumber, 2, 0)
        Me.tlpAddressInformation.Controls.Add(Me.lblCompany, 0, 0)
        Me.tlpAddressInformation.Controls.Add(Me.txtFaxNumber, 3, 1)
        Me.tlpAddressInformation.Controls.Add(Me.txtCompany, 1, 0)
        Me.tlpAddressInformation.Controls.Add(Me.txtZipCode, 1, 5)
        Me.tlpAddressInformation.Controls.Add(Me.txtAddress1, 1, 1)
        Me.tlpAddressInformation.Controls.Add(Me.txtAddress2, 1, 2)
        Me.tlpAddressInformation.Controls.Add(Me.txtCity, 1, 3)
        Me.tlpAddressInformation.Controls.Add(Me.lblCountry, 0, 6)
        Me.tlpAddressInformation.Controls.Add(Me.lblZipCode, 0, 5)
        Me.tlpAddressInformation.Controls.Add(Me.lblState, 0, 4)
        Me.tlpAddressInformation.Controls.Add(Me.lblCity, 0, 3)
        Me.tlpAddressInformation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpAddressInformation.Location = New System.Drawing.Point(3, 16)
        Me.tlpAddressInformation.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpAddressInformation.Name = "tlpAddressInformation"
        Me.tlpAddressInformation.RowCount = 7
        Me.tlpAddressInformation.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpAddressInformation.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpAddressInformation.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpAddressInformation.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpAddressInformation.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpAddressInformation.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpAddressInformation.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpAddressInformation.Size = New System.Drawing.Size(599, 184)
        Me.tlpAddressInformation.TabIndex = 0
        '
        'txtPhoneNumber
        '
        Me.txtPhoneNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPhoneNumber.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCustomer, "PhoneNumber", True))
        Me.txtPhoneNumber.Location = New System.Drawing.Point(402, 3)
        Me.txtPhoneNumber.MaxLength = 30
        Me.txtPhoneNumber.Name = "txtPhoneNumber"
        Me.txtPhoneNumber.Size = New System.Drawing.Size(194, 20)
        Me.txtPhoneNumber.TabIndex = 14
        '
        'bsCustomer
        '
        Me.bsCustomer.DataSource = GetType(RALVELIX.Pos.Entities.ICustomer)
        '
        'txtCountry
        '
        Me.txtCountry.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtCountry.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCustomer, "Country", True))
        Me.txtCountry.Location = New System.Drawing.Point(104, 160)
        Me.txtCountry.MaxLength = 20
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(100, 20)
        Me.txtCountry.TabIndex = 12
        '
        'scmbState
        '
        Me.scmbState.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.scmbState.AutoCompleteCustomSource.AddRange(New String() {"Alabama", "Alaska", "Arizona", "Arkansas", "California", "Colorado", "Connecticut", "Delaware", "District of Columbia", "Florida", "Georgia", "Hawaii", "Idaho", "Illinois", "Indiana", "Iowa", "Kansas", "Kentucky", "Louisiana", "Maine", "Maryland", "Massachusetts", "Michigan", "Minnesota", "Mississippi", "Missouri", "Montana", "Nebraska", "Nevada", "New Hampshire", "New Jersey", "New Mexico", "New York", "North Carolina", "North Dakota", "Ohio", "Oklahoma", "Oregon", "Pennsylvania", "Rhode Island", "South Carolina", "South Dakota", "Tennessee", "Texas", "Utah", "Vermont", "Virginia", "Washington", "West Virginia", "Wisconsin", "Wyoming", "Alabama", "Alaska", "Arizona", "Arkansas", "California", "Colorado", "Connecticut", "Delaware", "District of Columbia", "Florida", "Georgia", "Hawaii", "Idaho", "Illinois", "Indiana", "Iowa", "Kansas", "Kentucky", "Louisiana", "Maine", "Maryland", "Massachusetts", "Michigan", "Minnesota", "Mississippi", "Missouri", "Montana", "Nebraska", "Nevada", "New Hampshire", "New Jersey", "New Mexico", "New York", "North Carolina", "North Dakota", "Ohio", "Oklahoma", "Oregon", "Pennsylvania", "Rhode Island", "South Carolina", "South Dakota", "Tennessee", "Texas", "Utah", "Vermont", "Virginia", "Washington", "West Virginia", "Wisconsin", "Wyoming", "Alabama", "Alaska", "Arizona", "Arkansas", "California", "Colorado", "Connecticut", "Delaware", "District of Columbia", "Florida", "Georgia", "Hawaii", "Idaho", "Illinois", "Indiana", "Iowa", "Kansas", "Kentucky", "Louisiana", "Maine", "Maryland", "Massachusetts", "Michigan", "Minnesota", "Mississippi", "Missouri", "Montana", "Nebraska", "Nevada", "New Hampshire", "New Jersey", "New Mexico", "New York", "North Carolina", "North Dakota", "Ohio", "Oklahoma", "Oregon", "Pennsylvania", "Rhode Island", "South Carolina", "South Dakota", "Tennessee", "Texas", "Utah", "Vermont", "Virginia", "Washington", "West Virginia", "Wisconsin", "Wyoming", "Alabama", "Alaska", "Arizona", "Arkansas", "California", "Colorado", "Connecticut", "Delaware", "District of Columbia", "Florida", "Georgia", "Hawaii", "Idaho", "Illinois", "Indiana", "Iowa", "Kansas", "Kentucky", "Louisiana", "Maine", "Maryland", "Massachusetts", "Michigan", "Minnesota", "Mississippi", "Missouri", "Montana", "Nebraska", "Nevada", "New Hampshire", "New Jersey", "New Mexico", "New York", "North Carolina", "North Dakota", "Ohio", "Oklahoma", "Oregon", "Pennsylvania", "Rhode Island", "South Carolina", "South Dakota", "Tennessee", "Texas", "Utah", "Vermont", "Virginia", "Washington", "West Virginia", "Wisconsin", "Wyoming", "Alabama", "Alaska", "Arizona", "Arkansas", "California", "Colorado", "Connecticut", "Delaware", "District of Columbia", "Florida", "Georgia", "Hawaii", "Idaho", "Illinois", "Indiana", "Iowa", "Kansas", "Kentucky", "Louisiana", "Maine", "Maryland", "Massachusetts", "Michigan", "Minnesota", "Mississippi", "Missouri", "Montana", "Nebraska", "Nevada", "New Hampshire", "New Jersey", "New Mexico", "New York", "North Carolina", "North Dakota", "Ohio", "Oklahoma", "Oregon", "Pennsylvania", "Rhode Island", "South Carolina", "South Dakota", "Tennessee", "Texas", "Utah", "Vermont", "Virginia", "Washington", "West Virginia", "Wisconsin", "Wyoming", "Alabama", "Alaska", "Arizona", "Arkansas", "California", "Colorado", "Connecticut", "Delaware", "District of Columbia", "Florida", "Georgia", "Hawaii", "Idaho", "Illinois", "Indiana", "Iowa", "Kansas", "Kentucky", "Louisiana", "Maine", "Maryland", "Massachusetts", "Michigan", "Minnesota", "Mississippi", "Missouri", "Montana", "Nebraska", "Nevada", "New Hampshire", "New Jersey", "New Mexico", "New York", "North Carolina", "North Dakota", "Ohio", "Oklahoma", "Oregon", "Pennsylvania", "Rhode Island", "South Carolina", "South Dakota", "Tennessee", "Texas", "Utah", "Vermont", "Virginia", "Washington", "West Virginia", "Wisconsin", "Wyoming", "Alabama", "Alaska", "Arizona", "Arkansas", "California", "Colorado", "Connecticut", "Delaware", "District of Columbia", "Florida", "Georgia", "Hawaii", "Idaho", "Illinois", "Indiana", "Iowa", "Kansas", "Kentucky", "Louisiana", "Maine", "Maryland", "Massachusetts", "Michigan", "Minnesota", "Mississippi", "Missouri", "Montana", "Nebraska", "Nevada", "New Hampshire", "New Jersey", "New Mexico", "New York", "North Carolina", "North Dakota", "Ohio", "Oklahoma", "Oregon", "Pennsylvania", "Rhode Island", "South Carolina", "South Dakota", "Tennessee", "Texas", "Utah", "Vermont", "Virginia", "Washington", "West Virginia", "Wisconsin", "Wyoming"})
        Me.scmbState.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.scmbState.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.scmbState.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCustomer, "State", True))
        Me.scmbState.Items.AddRange(New Object() {"Alabama", "Alaska", "Arizona", "Arkansas", "California", "Colorado", "Connecticut", "Delaware", "District of Columbia", "Florida", "Georgia", "Hawaii", "Idaho", "Illinois", "Indiana", "Iowa", "Kansas", "Kentucky", "Louisiana", "Maine", "Maryland", "Massachusetts", "Michigan", "Minnesota", "Mississippi", "Missouri", "Montana", "Nebraska", "Nevada", "New Hampshire", "New Jersey", "New Mexico", "New York", "North Carolina", "North Dakota", "Ohio", "Oklahoma", "Oregon", "Pennsylvania", "Rhode Island", "South Carolina", "South Dakota", "Tennessee", "Texas", "Utah", "Vermont", "Virginia", "Washington", "West Virginia", "Wisconsin", "Wyoming", "Alabama", "Alaska", "Arizona", "Arkansas", "California", "Colorado", "Connecticut", "Delaware", "District of Columbia", "Florida", "Georgia", "Hawaii", "Idaho", "Illinois", "Indiana", "Iowa", "Kansas", "Kentucky", "Louisiana", "Maine", "Maryland", "Massachusetts", "Michigan", "Minnesota", "Mississippi", "Missouri", "Montana", "Nebraska", "Nevada", "New Hampshire", "New Jersey", "New Mexico", "New York", "North Carolina", "North Dakota", "Ohio", "Oklahoma", "Oregon", "Pennsylvania", "Rhode Island", "South Carolina", "South Dakota", "Tennessee", "Texas", "Utah", "Vermont", "Virginia", "Washington", "West Virginia", "Wisconsin", "Wyoming", "Alabama", "Alaska", "Arizona", "Arkansas", "California", "Colorado", "Connecticut", "Delaware", "District of Columbia", "Florida", "Georgia", "Hawaii", "Idaho", "Illinois", "Indiana", "Iowa", "Kansas", "Kentucky", "Louisiana", "Maine", "Maryland", "Massachusetts", "Michigan", "Minnesota", "Mississippi", "Missouri", "Montana", "Nebraska", "Nevada", "New Hampshire", "New Jersey", "New Mexico", "New York", "North Carolina", "North Dakota", "Ohio", "Oklahoma", "Oregon", "Pennsylvania", "Rhode Island", "South Carolina", "South Dakota", "Tennessee", "Texas", "Utah", "Vermont", "Virginia", "Washington", "West Virginia", "Wisconsin", "Wyoming", "Alabama", "Alaska", "Arizona", "Arkansas", "California", "Colorado", "Connecticut", "Delaware", "District of Columbia", "Florida", "Georgia", "Hawaii", "Idaho", "Illinois", "Indiana", "Iowa", "Kansas", "Kentucky", "Louisiana", "Maine", "Maryland", "Massachusetts", "Michigan", "Minnesota", "Mississippi", "Missouri", "Montana", "Nebraska", "Nevada", "New Hampshire", "New Jersey", "New Mexico", "New York", "North Carolina", "North Dakota", "Ohio", "Oklahoma", "Oregon", "Pennsylvania", "Rhode Island", "South Carolina", "South Dakota", "Tennessee", "Texas", "Utah", "Vermont", "Virginia", "Washington", "West Virginia", "Wisconsin", "Wyoming", "Alabama", "Alaska", "Arizona", "Arkansas", "California", "Colorado", "Connecticut", "Delaware", "District of Columbia", "Florida", "Georgia", "Hawaii", "Idaho", "Illinois", "Indiana", "Iowa", "Kansas", "Kentucky", "Louisiana", "Maine", "Maryland", "Massachusetts", "Michigan", "Minnesota", "Mississippi", "Missouri", "Montana", "Nebraska", "Nevada", "New Hampshire", "New Jersey", "New Mexico", "New York", "North Carolina", "North Dakota", "Ohio", "Oklahoma", "Oregon", "Pennsylvania", "Rhode Island", "South Carolina", "South Dakota", "Tennessee", "Texas", "Utah", "Vermont", "Virginia", "Washington", "West Virginia", "Wisconsin", "Wyoming", "Alabama", "Alaska", "Arizona", "Arkansas", "California", "Colorado", "Connecticut", "Delaware", "District of Columbia", "Florida", "Georgia", "Hawaii", "Idaho", "Illinois", "Indiana", "Iowa", "Kansas", "Kentucky", "Louisiana", "Maine", "Maryland", "Massachusetts", "Michigan", "Minnesota", "Mississippi", "Missouri", "Montana", "Nebraska", "Nevada", "New Hampshire", "New Jersey", "New Mexico", "New York", "North Carolina", "North Dakota", "Ohio", "Oklahoma", "Oregon", "Pennsylvania", "Rhode Island", "South Carolina", "South Dakota", "Tennessee", "Texas", "Utah", "Vermont", "Virginia", "Washington", "West Virginia", "Wisconsin", "Wyoming", "Alabama", "Alaska", "Arizona", "Arkansas", "California", "Colorado", "Connecticut", "Delaware", "District of Columbia", "Florida", "Georgia", "Hawaii", "Idaho", "Illinois", "Indiana", "Iowa", "Kansas", "Kentucky", "Louisiana", "Maine", "Maryland", "Massachusetts", "Michigan", "Minnesota", "Mississippi", "Missouri", "Montana", "Nebraska", "Nevada", "New Hampshire", "New Jersey", "New Mexico", "New York", "North Carolina", "North Dakota", "Ohio", "Oklahoma", "Oregon", "Pennsylvania", "Rhode Island", "South Carolina", "South Dakota", "Tennessee", "Texas", "Utah", "Vermont", "Virginia", "Washington", "West Virginia", "Wisconsin", "Wyoming"})
        Me.scmbState.Location = New System.Drawing.Point(104, 107)
        Me.scmbState.MaxLength = 20
        Me.scmbState.Name = "scmbState"
        Me.scmbState.Size = New System.Drawing.Size(100, 21)
        Me.scmbState.StateFormat = RALVELIX.Common.Forms.StateDisplayMode.Long
        Me.scmbState.TabIndex = 8
        '
        'txtEmailAddress
        '
        Me.txtEmailAddress.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmailAddress.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCustomer, "EmailAddress", True))
        Me.txtEmailAddress.Location = New System.Drawing.Point(402, 55)
        Me.txtEmailAddress.MaxLength = 255
        Me.txtEmailAddress.Name = "txtEmailAddress"
        Me.txtEmailAddress.Size = New System.Drawing.Size(194, 20)
        Me.txtEmailAddress.TabIndex = 18
        '
        'lblFaxNumber
        '
        Me.lblFaxNumber.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFaxNumber.AutoSize = True
        Me.lblFaxNumber.Location = New System.Drawing.Point(301, 32)
        Me.lblFaxNumber.Name = "lblFaxNumber"
        Me.lblFaxNumber.Size = New System.Drawing.Size(67, 13)
        Me.lblFaxNumber.TabIndex = 15
        Me.lblFaxNumber.Text = "Fax Number:"
        '
        'lblEmailAddress
        '
        Me.lblEmailAddress.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblEmailAddress.AutoSize = True
        Me.lblEmailAddress.Location = New System.Drawing.Point(301, 58)
        Me.lblEmailAddress.Name = "lblEmailAddress"
        Me.lblEmailAddress.Size = New System.Drawing.Size(79, 13)
        Me.lblEmailAddress.TabIndex = 17
        Me.lblEmailAddress.Text = "E-mail Address:"
        '
        'lblAddress
        '
        Me.lblAddress.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAddress.AutoSize = True
        Me.lblAddress.Location = New System.Drawing.Point(3, 32)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(48, 13)
        Me.lblAddress.TabIndex = 2
        Me.lblAddress.Text = "Address:"
        '
        'lblPhoneNumber
        '
        Me.lblPhoneNumber.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblPhoneNumber.AutoSize = True
        Me.lblPhoneNumber.Location = New System.Drawing.Point(301, 6)
        Me.lblPhoneNumber.Name = "lblPhoneNumber"
        Me.lblPhoneNumber.Size = New System.Drawing.Size(81, 13)
        Me.lblPhoneNumber.TabIndex = 13
        Me.lblPhoneNumber.Text = "Phone Number:"
        '
        'lblCompany
        '
        Me.lblCompany.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCompany.AutoSize = True
        Me.lblCompany.Location = New System.Drawing.Point(3, 6)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(54, 13)
        Me.lblCompany.TabIndex = 0
        Me.lblCompany.Text = "Company:"
        '
        'txtFaxNumber
        '
        Me.txtFaxNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFaxNumber.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCustomer, "FaxNumber", True))
        Me.txtFaxNumber.Location = New System.Drawing.Point(402, 29)
        Me.txtFaxNumber.MaxLength = 30
        Me.txtFaxNumber.Name = "txtFaxNumber"
        Me.txtFaxNumber.Size = New System.Drawing.Size(194, 20)
        Me.txtFaxNumber.TabIndex = 16
        '
        'txtCompany
        '
        Me.txtCompany.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCompany.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCustomer, "CompanyName", True))
        Me.txtCompany.Location = New System.Drawing.Point(104, 3)
        Me.txtCompany.MaxLength = 50
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(191, 20)
        Me.txtCompany.TabIndex = 1
        '
        'txtZipCode
        '
        Me.txtZipCode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtZipCode.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCustomer, "ZipCode", True))
        Me.txtZipCode.Location = New System.Drawing.Point(104, 134)
        Me.txtZipCode.MaxLength = 15
        Me.txtZipCode.Name = "txtZipCode"
        Me.txtZipCode.Size = New System.Drawing.Size(100, 20)
        Me.txtZipCode.TabIndex = 10
        '
        'txtAddress1
        '
        Me.txtAddress1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAddress1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCustomer, "Address1", True))
        Me.txtAddress1.Location = New System.Drawing.Point(104, 29)
        Me.txtAddress1.MaxLength = 50
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.Size = New System.Drawing.Size(191, 20)
        Me.txtAddress1.TabIndex = 3
        '
        'txtAddress2
        '
        Me.txtAddress2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAddress2.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCustomer, "Address2", True))
        Me.txtAddress2.Location = New System.Drawing.Point(104, 55)
        Me.txtAddress2.MaxLength = 50
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress2.Size = New System.Drawing.Size(191, 20)
        Me.txtAddress2.TabIndex = 4
        '
        'txtCity
        '
        Me.txtCity.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCity.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCustomer, "City", True))
        Me.txtCity.Location = New System.Drawing.Point(104, 81)
        Me.txtCity.MaxLength = 50
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(191, 20)
        Me.txtCity.TabIndex = 6
        '
        'lblCountry
        '
        Me.lblCountry.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCountry.AutoSize = True
        Me.lblCountry.Location = New System.Drawing.Point(3, 164)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(46, 13)
        Me.lblCountry.TabIndex = 11
        Me.lblCountry.Text = "Country:"
        '
        'lblZipCode
        '
        Me.lblZipCode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblZipCode.AutoSize = True
        Me.lblZipCode.Location = New System.Drawing.Point(3, 137)
        Me.lblZipCode.Name = "lblZipCode"
        Me.lblZipCode.Size = New System.Drawing.Size(53, 13)
        Me.lblZipCode.TabIndex = 9
        Me.lblZipCode.Text = "Zip Code:"
        '
        'lblState
        '
        Me.lblState.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblState.AutoSize = True
        Me.lblState.Location = New System.Drawing.Point(3, 111)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(35, 13)
        Me.lblState.TabIndex = 7
        Me.lblState.Text = "State:"
        '
        'lblCity
        '
        Me.lblCity.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCity.AutoSize = True
        Me.lblCity.Location = New System.Drawing.Point(3, 84)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(27, 13)
        Me.lblCity.TabIndex = 5
        Me.lblCity.Text = "City:"
        '
        'grpCustomerInformation
        '
        Me.grpCustomerInformation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpCustomerInformation.Controls.Add(Me.tlpCustomerInformation)
        Me.grpCustomerInformation.Location = New System.Drawing.Point(15, 15)
        Me.grpCustomerInformation.Name = "grpCustomerInformation"
        Me.grpCustomerInformation.Size = New System.Drawing.Size(605, 97)
        Me.grpCustomerInformation.TabIndex = 0
        Me.grpCustomerInformation.TabStop = False
        Me.grpCustomerInformation.Text = "Customer Information"
        '
        'tlpCustomerInformation
        '
        Me.tlpCustomerInformation.ColumnCount = 4
        Me.tlpCustomerInformation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 17.0!))
        Me.tlpCustomerInformation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.tlpCustomerInformation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 17.0!))
        Me.tlpCustomerInformation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.tlpCustomerInformation.Controls.Add(Me.txtLastName, 3, 2)
        Me.tlpCustomerInformation.Controls.Add(Me.lblLastName, 2, 2)
        Me.tlpCustomerInformation.Controls.Add(Me.lblAccountNumber, 0, 0)
        Me.tlpCustomerInformation.Controls.Add(Me.lblFirstName, 2, 1)
        Me.tlpCustomerInformation.Controls.Add(Me.txtFirstName, 3, 1)
        Me.tlpCustomerInformation.Controls.Add(Me.txtAccountNumber, 1, 0)
        Me.tlpCustomerInformation.Controls.Add(Me.lblTitle, 2, 0)
        Me.tlpCustomerInformation.Controls.Add(Me.txtTitle, 3, 0)
        Me.tlpCustomerInformation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpCustomerInformation.Location = New System.Drawing.Point(3, 16)
        Me.tlpCustomerInformation.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpCustomerInformation.Name = "tlpCustomerInformation"
        Me.tlpCustomerInformation.RowCount = 3
        Me.tlpCustomerInformation.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpCustomerInformation.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpCustomerInformation.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpCustomerInformation.Size = New System.Drawing.Size(599, 78)
        Me.tlpCustomerInformation.TabIndex = 0
        '
        'txtLastName
        '
        Me.txtLastName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLastName.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCustomer, "LastName", True))
        Me.txtLastName.Location = New System.Drawing.Point(402, 55)
        Me.txtLastName.MaxLength = 50
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(194, 20)
        Me.txtLastName.TabIndex = 7
        '
        'lblLastName
        '
        Me.lblLastName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLastName.AutoSize = True
        Me.lblLastName.Location = New System.Drawing.Point(301, 58)
        Me.lblLastName.Name = "lblLastName"
        Me.lblLastName.Size = New System.Drawing.Size(61, 13)
        Me.lblLastName.TabIndex = 6
        Me.lblLastName.Text = "Last Name:"
        '
        'lblAccountNumber
        '
        Me.lblAccountNumber.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAccountNumber.AutoSize = True
        Me.lblAccountNumber.Location = New System.Drawing.Point(3, 6)
        Me.lblAccountNumber.Name = "lblAccountNumber"
        Me.lblAccountNumber.Size = New System.Drawing.Size(90, 13)
        Me.lblAccountNumber.TabIndex = 0
        Me.lblAccountNumber.Text = "Account Number:"
        '
        'lblFirstName
        '
        Me.lblFirstName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFirstName.AutoSize = True
        Me.lblFirstName.Location = New System.Drawing.Point(301, 32)
        Me.lblFirstName.Name = "lblFirstName"
        Me.lblFirstName.Size = New System.Drawing.Size(60, 13)
        Me.lblFirstName.TabIndex = 4
        Me.lblFirstName.Text = "First Name:"
        '
        'txtFirstName
        '
        Me.txtFirstName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFirstName.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCustomer, "FirstName", True))
        Me.txtFirstName.Location = New System.Drawing.Point(402, 29)
        Me.txtFirstName.MaxLength = 30
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(194, 20)
        Me.txtFirstName.TabIndex = 5
        '
        'txtAccountNumber
        '
        Me.txtAccountNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAccountNumber.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCustomer, "AccountNumber", True))
        Me.txtAccountNumber.Location = New System.Drawing.Point(104, 3)
        Me.txtAccountNumber.MaxLength = 20
        Me.txtAccountNumber.Name = "txtAccountNumber"
        Me.txtAccountNumber.Size = New System.Drawing.Size(191, 20)
        Me.txtAccountNumber.TabIndex = 1
        '
        'lblTitle
        '
        Me.lblTitle.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTitle.Location = New System.Drawing.Point(301, 6)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(90, 13)
        Me.lblTitle.TabIndex = 2
        Me.lblTitle.Text = "Title:"
        '
        'txtTitle
        '
        Me.txtTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTitle.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCustomer, "Title", True))
        Me.txtTitle.Location = New System.Drawing.Point(402, 3)
        Me.txtTitle.MaxLength = 20
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(194, 20)
        Me.txtTitle.TabIndex = 3
        '
        'tpShippingInformation
        '
        Me.tpShippingInformation.Controls.Add(Me.rdgvShippingAddresses)
        Me.tpShippingInformation.Controls.Add(Me.btnSetPrimary)
        Me.tpShippingInformation.Controls.Add(Me.btnProperties)
        Me.tpShippingInformation.Controls.Add(Me.btnRemove)
        Me.tpShippingInformation.Controls.Add(Me.btnNew)
        Me.tpShippingInformation.Location = New System.Drawing.Point(4, 40)
        Me.tpShippingInformation.Name = "tpShippingInformation"
        Me.tpShippingInformation.Padding = New System.Windows.Forms.Padding(12)
        Me.tpShippingInformation.Size = New System.Drawing.Size(635, 336)
        Me.tpShippingInformation.TabIndex = 1
        Me.tpShippingInformation.Text = "Shipping Addresses"
        Me.tpShippingInformation.UseVisualStyleBackColor = True
        '
        'rdgvShippingAddresses
        '
        Me.rdgvShippingAddresses.AllowUserToAddRows = False
        Me.rdgvShippingAddresses.AllowUserToDeleteRows = False
        Me.rdgvShippingAddresses.AllowUserToResizeRows = False
        Me.rdgvShippingAddresses.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdgvShippingAddresses.AutoGenerateColumns = False
        Me.rdgvShippingAddresses.BackgroundColor = System.Drawing.SystemColors.Window
        Me.rdgvShippingAddresses.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.rdgvShippingAddresses.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.rdgvShippingAddresses.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NameDataGridViewTextBoxColumn, Me.dgvtbcAddress, Me.dgvtbcPrimary})
        Me.rdgvShippingAddresses.DataSource = Me.bsShipTo
        Me.rdgvShippingAddresses.Location = New System.Drawing.Point(15, 15)
        Me.rdgvShippingAddresses.MultiSelect = False
        Me.rdgvShippingAddresses.Name = "rdgvShippingAddresses"
        Me.rdgvShippingAddresses.ReadOnly = True
        Me.rdgvShippingAddresses.RowHeadersVisible = False
        Me.rdgvShippingAddresses.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.rdgvShippingAddresses.Size = New System.Drawing.Size(509, 306)
        Me.rdgvShippingAddresses.TabIndex = 0
        '
        'NameDataGridViewTextBoxColumn
        '
        Me.NameDataGridViewTextBoxColumn.DataPropertyName = "Name"
        Me.NameDataGridViewTextBoxColumn.HeaderText = "Name"
        Me.NameDataGridViewTextBoxColumn.Name = "NameDataGridViewTextBoxColumn"
        Me.NameDataGridViewTextBoxColumn.ReadOnly = True
        '
        'dgvtbcAddress
        '
        Me.dgvtbcAddress.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Gainsboro
        Me.dgvtbcAddress.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvtbcAddress.FillWeight = 40.0!
        Me.dgvtbcAddress.HeaderText = "Address"
        Me.dgvtbcAddress.Name = "dgvtbcAddress"
        Me.dgvtbcAddress.ReadOnly = True
        '
        'dgvtbcPrimary
        '
        Me.dgvtbcPrimary.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle2.NullValue = False
        Me.dgvtbcPrimary.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvtbcPrimary.FillWeight = 10.0!
        Me.dgvtbcPrimary.HeaderText = "Primary"
        Me.dgvtbcPrimary.Name = "dgvtbcPrimary"
        Me.dgvtbcPrimary.ReadOnly = True
        '
        'bsShipTo
        '
        Me.bsShipTo.DataSource = GetType(RALVELIX.Pos.Entities.IShipTo)
        '
        'btnSetPrimary
        '
        Me.btnSetPrimary.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSetPrimary.Enabled = False
        Me.btnSetPrimary.Location = New System.Drawing.Point(530, 123)
        Me.btnSetPrimary.Name = "btnSetPrimary"
        Me.btnSetPrimary.Size = New System.Drawing.Size(90, 30)
        Me.btnSetPrimary.TabIndex = 4
        Me.btnSetPrimary.Text = "&Set Primary"
        Me.btnSetPrimary.UseVisualStyleBackColor = True
        '
        'btnProperties
        '
        Me.btnProperties.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnProperties.Enabled = False
        Me.btnProperties.Location = New System.Drawing.Point(530, 87)
        Me.btnProperties.Name = "btnProperties"
        Me.btnProperties.Size = New System.Drawing.Size(90, 30)
        Me.btnProperties.TabIndex = 3
        Me.btnProperties.Text = "&Properties"
        Me.btnProperties.UseVisualStyleBackColor = True
        '
        'btnRemove
        '
        Me.btnRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemove.Enabled = False
        Me.btnRemove.Location = New System.Drawing.Point(530, 51)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(90, 30)
        Me.btnRemove.TabIndex = 2
        Me.btnRemove.Text = "&Remove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNew.Location = New System.Drawing.Point(530, 15)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(90, 30)
        Me.btnNew.TabIndex = 1
        Me.btnNew.Text = "&New"
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'tpCustomerOptions
        '
        Me.tpCustomerOptions.Controls.Add(Me.grpCustomerOptions)
        Me.tpCustomerOptions.Location = New System.Drawing.Point(4, 40)
        Me.tpCustomerOptions.Name = "tpCustomerOptions"
        Me.tpCustomerOptions.Padding = New System.Windows.Forms.Padding(12)
        Me.tpCustomerOptions.Size = New System.Drawing.Size(635, 336)
        Me.tpCustomerOptions.TabIndex = 2
        Me.tpCustomerOptions.Text = "  Customer Options  "
        Me.tpCustomerOptions.UseVisualStyleBackColor = True
        '
        'grpCustomerOptions
        '
        Me.grpCustomerOptions.Controls.Add(Me.btnRemovePicture)
        Me.grpCustomerOptions.Controls.Add(Me.btnLookupPicture)
        Me.grpCustomerOptions.Controls.Add(Me.txtPicture)
        Me.grpCustomerOptions.Controls.Add(Me.btnRemoveCashier)
        Me.grpCustomerOptions.Controls.Add(Me.btnLookupCashier)
        Me.grpCustomerOptions.Controls.Add(Me.txtPrimaryCashier)
        Me.grpCustomerOptions.Controls.Add(Me.btnRemoveSalesRep)
        Me.grpCustomerOptions.Controls.Add(Me.btnLookupSalesRep)
        Me.grpCustomerOptions.Controls.Add(Me.cmbPriceLevel)
        Me.grpCustomerOptions.Controls.Add(Me.chkGlobalCustomer)
        Me.grpCustomerOptions.Controls.Add(Me.chkPurchaseLimits)
        Me.grpCustomerOptions.Controls.Add(Me.chkEmployee)
        Me.grpCustomerOptions.Controls.Add(Me.chkTaxExempt)
        Me.grpCustomerOptions.Controls.Add(Me.lblPicture)
        Me.grpCustomerOptions.Controls.Add(Me.lblPriceLevel)
        Me.grpCustomerOptions.Controls.Add(Me.lblDiscount)
        Me.grpCustomerOptions.Controls.Add(Me.rtxtDiscount)
        Me.grpCustomerOptions.Controls.Add(Me.lblTaxExemptNumber)
        Me.grpCustomerOptions.Controls.Add(Me.txtTaxExemptNumber)
        Me.grpCustomerOptions.Controls.Add(Me.lblPrimaryCashier)
        Me.grpCustomerOptions.Controls.Add(Me.txtPrimarySalesRep)
        Me.grpCustomerOptions.Controls.Add(Me.lblShippingServices)
        Me.grpCustomerOptions.Controls.Add(Me.txtShippingService)
        Me.grpCustomerOptions.Controls.Add(Me.lblShippingCarrier)
        Me.grpCustomerOptions.Controls.Add(Me.txtShippingCarrier)
        Me.grpCustomerOptions.Controls.Add(Me.lblPrimarySalesRep)
        Me.grpCustomerOptions.Controls.Add(Me.pbPicture)
        Me.grpCustomerOptions.Location = New System.Drawing.Point(15, 15)
        Me.grpCustomerOptions.Name = "grpCustomerOptions"
        Me.grpCustomerOptions.Size = New System.Drawing.Size(605, 306)
        Me.grpCustomerOptions.TabIndex = 0
        Me.grpCustomerOptions.TabStop = False
        Me.grpCustomerOptions.Text = "Customer Options"
        '
        'btnRemovePicture
        '
        Me.btnRemovePicture.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemovePicture.BackgroundImage = My.Resources.Resources.ClearSelectionImage
        Me.btnRemovePicture.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnRemovePicture.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRemovePicture.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemovePicture.ImageIndex = 1
        Me.btnRemovePicture.Location = New System.Drawing.Point(559, 32)
        Me.btnRemovePicture.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.btnRemovePicture.Name = "btnRemovePicture"
        Me.btnRemovePicture.Size = New System.Drawing.Size(20, 20)
        Me.btnRemovePicture.TabIndex = 24
        Me.btnRemovePicture.UseVisualStyleBackColor = True
        '
        'btnLookupPicture
        '
        Me.btnLookupPicture.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLookupPicture.BackgroundImage = My.Resources.Resources.LookupSelectionImage
        Me.btnLookupPicture.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnLookupPicture.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLookupPicture.Location = New System.Drawing.Point(579, 32)
        Me.btnLookupPicture.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnLookupPicture.Name = "btnLookupPicture"
        Me.btnLookupPicture.Size = New System.Drawing.Size(20, 20)
        Me.btnLookupPicture.TabIndex = 25
        Me.btnLookupPicture.UseVisualStyleBackColor = True
        '
        'txtPicture
        '
        Me.txtPicture.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPicture.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCustomer, "PictureName", True))
        Me.txtPicture.Location = New System.Drawing.Point(309, 32)
        Me.txtPicture.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.txtPicture.MaxLength = 50
        Me.txtPicture.Name = "txtPicture"
        Me.txtPicture.Size = New System.Drawing.Size(250, 20)
        Me.txtPicture.TabIndex = 23
        '
        'btnRemoveCashier
        '
        Me.btnRemoveCashier.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemoveCashier.BackgroundImage = My.Resources.Resources.ClearSelectionImage
        Me.btnRemoveCashier.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnRemoveCashier.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRemoveCashier.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemoveCashier.ImageIndex = 1
        Me.btnRemoveCashier.Location = New System.Drawing.Point(256, 228)
        Me.btnRemoveCashier.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.btnRemoveCashier.Name = "btnRemoveCashier"
        Me.btnRemoveCashier.Size = New System.Drawing.Size(20, 20)
        Me.btnRemoveCashier.TabIndex = 16
        Me.btnRemoveCashier.UseVisualStyleBackColor = True
        '
        'btnLookupCashier
        '
        Me.btnLookupCashier.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLookupCashier.BackgroundImage = My.Resources.Resources.LookupSelectionImage
        Me.btnLookupCashier.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnLookupCashier.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLookupCashier.Location = New System.Drawing.Point(276, 228)
        Me.btnLookupCashier.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnLookupCashier.Name = "btnLookupCashier"
        Me.btnLookupCashier.Size = New System.Drawing.Size(20, 20)
        Me.btnLookupCashier.TabIndex = 17
        Me.btnLookupCashier.UseVisualStyleBackColor = True
        '
        'txtPrimaryCashier
        '
        Me.txtPrimaryCashier.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPrimaryCashier.Location = New System.Drawing.Point(108, 228)
        Me.txtPrimaryCashier.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.txtPrimaryCashier.Name = "txtPrimaryCashier"
        Me.txtPrimaryCashier.ReadOnly = True
        Me.txtPrimaryCashier.Size = New System.Drawing.Size(148, 20)
        Me.txtPrimaryCashier.TabIndex = 15
        '
        'btnRemoveSalesRep
        '
        Me.btnRemoveSalesRep.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemoveSalesRep.BackgroundImage = My.Resources.Resources.ClearSelectionImage
        Me.btnRemoveSalesRep.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnRemoveSalesRep.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRemoveSalesRep.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemoveSalesRep.ImageIndex = 1
        Me.btnRemoveSalesRep.Location = New System.Drawing.Point(256, 202)
        Me.btnRemoveSalesRep.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.btnRemoveSalesRep.Name = "btnRemoveSalesRep"
        Me.btnRemoveSalesRep.Size = New System.Drawing.Size(20, 20)
        Me.btnRemoveSalesRep.TabIndex = 12
        Me.btnRemoveSalesRep.UseVisualStyleBackColor = True
        '
        'btnLookupSalesRep
        '
        Me.btnLookupSalesRep.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLookupSalesRep.BackgroundImage = My.Resources.Resources.LookupSelectionImage
        Me.btnLookupSalesRep.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnLookupSalesRep.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLookupSalesRep.Location = New System.Drawing.Point(276, 202)
        Me.btnLookupSalesRep.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnLookupSalesRep.Name = "btnLookupSalesRep"
        Me.btnLookupSalesRep.Size = New System.Drawing.Size(20, 20)
        Me.btnLookupSalesRep.TabIndex = 13
        Me.btnLookupSalesRep.UseVisualStyleBackColor = True
        '
        'cmbPriceLevel
        '
        Me.cmbPriceLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPriceLevel.FormattingEnabled = True
        Me.cmbPriceLevel.Location = New System.Drawing.Point(108, 123)
        Me.cmbPriceLevel.Name = "cmbPriceLevel"
        Me.cmbPriceLevel.Size = New System.Drawing.Size(100, 21)
        Me.cmbPriceLevel.TabIndex = 5
        '
        'chkGlobalCustomer
        '
        Me.chkGlobalCustomer.AutoSize = True
        Me.chkGlobalCustomer.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsCustomer, "GlobalCustomer", True))
        Me.chkGlobalCustomer.Location = New System.Drawing.Point(9, 91)
        Me.chkGlobalCustomer.Name = "chkGlobalCustomer"
        Me.chkGlobalCustomer.Size = New System.Drawing.Size(217, 17)
        Me.chkGlobalCustomer.TabIndex = 3
        Me.chkGlobalCustomer.Text = "Customer is a &global/enterprise customer"
        Me.chkGlobalCustomer.UseVisualStyleBackColor = True
        '
        'chkPurchaseLimits
        '
        Me.chkPurchaseLimits.AutoSize = True
        Me.chkPurchaseLimits.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsCustomer, "LimitPurchase", True))
        Me.chkPurchaseLimits.Location = New System.Drawing.Point(9, 68)
        Me.chkPurchaseLimits.Name = "chkPurchaseLimits"
        Me.chkPurchaseLimits.Size = New System.Drawing.Size(215, 17)
        Me.chkPurchaseLimits.TabIndex = 2
        Me.chkPurchaseLimits.Text = "Enforce purchase &limits for this customer"
        Me.chkPurchaseLimits.UseVisualStyleBackColor = True
        '
        'chkEmployee
        '
        Me.chkEmployee.AutoSize = True
        Me.chkEmployee.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsCustomer, "Employee", True))
        Me.chkEmployee.Location = New System.Drawing.Point(9, 45)
        Me.chkEmployee.Name = "chkEmployee"
        Me.chkEmployee.Size = New System.Drawing.Size(143, 17)
        Me.chkEmployee.TabIndex = 1
        Me.chkEmployee.Text = "Customer is an &employee"
        Me.chkEmployee.UseVisualStyleBackColor = True
        '
        'chkTaxExempt
        '
        Me.chkTaxExempt.AutoSize = True
        Me.chkTaxExempt.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsCustomer, "TaxExempt", True))
        Me.chkTaxExempt.Location = New System.Drawing.Point(9, 22)
        Me.chkTaxExempt.Name = "chkTaxExempt"
        Me.chkTaxExempt.Size = New System.Drawing.Size(168, 17)
        Me.chkTaxExempt.TabIndex = 0
        Me.chkTaxExempt.Text = "Customer is e&xempt from taxes"
        Me.chkTaxExempt.UseVisualStyleBackColor = True
        '
        'lblPicture
        '
        Me.lblPicture.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPicture.AutoSize = True
        Me.lblPicture.Location = New System.Drawing.Point(306, 16)
        Me.lblPicture.Name = "lblPicture"
        Me.lblPicture.Size = New System.Drawing.Size(43, 13)
        Me.lblPicture.TabIndex = 22
        Me.lblPicture.Text = "Picture:"
        '
        'lblPriceLevel
        '
        Me.lblPriceLevel.AutoSize = True
        Me.lblPriceLevel.Location = New System.Drawing.Point(6, 126)
        Me.lblPriceLevel.Name = "lblPriceLevel"
        Me.lblPriceLevel.Size = New System.Drawing.Size(63, 13)
        Me.lblPriceLevel.TabIndex = 4
        Me.lblPriceLevel.Text = "&Price Level:"
        '
        'lblDiscount
        '
        Me.lblDiscount.AutoSize = True
        Me.lblDiscount.Location = New System.Drawing.Point(6, 153)
        Me.lblDiscount.Name = "lblDiscount"
        Me.lblDiscount.Size = New System.Drawing.Size(69, 13)
        Me.lblDiscount.TabIndex = 6
        Me.lblDiscount.Text = "D&iscount (%):"
        '
        'rtxtDiscount
        '
        Me.rtxtDiscount.AutoSelectOnFocus = False
        Me.rtxtDiscount.CustomNumberFormat = Nothing
        Me.rtxtDiscount.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtDiscount.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.ErrorCaptionDialog
        Me.rtxtDiscount.Location = New System.Drawing.Point(108, 150)
        Me.rtxtDiscount.Name = "rtxtDiscount"
        Me.rtxtDiscount.ReplaceEmptyStringWithZero = True
        Me.rtxtDiscount.Size = New System.Drawing.Size(100, 20)
        Me.rtxtDiscount.SuppressInvalidInput = True
        Me.rtxtDiscount.TabIndex = 7
        Me.rtxtDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rtxtDiscount.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.Percentage
        Me.rtxtDiscount.UseFixedDecimal = True
        '
        'lblTaxExemptNumber
        '
        Me.lblTaxExemptNumber.AutoSize = True
        Me.lblTaxExemptNumber.Location = New System.Drawing.Point(6, 179)
        Me.lblTaxExemptNumber.Name = "lblTaxExemptNumber"
        Me.lblTaxExemptNumber.Size = New System.Drawing.Size(82, 13)
        Me.lblTaxExemptNumber.TabIndex = 8
        Me.lblTaxExemptNumber.Text = "&Tax ID Number:"
        '
        'txtTaxExemptNumber
        '
        Me.txtTaxExemptNumber.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCustomer, "TaxNumber", True))
        Me.txtTaxExemptNumber.Location = New System.Drawing.Point(108, 176)
        Me.txtTaxExemptNumber.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.txtTaxExemptNumber.MaxLength = 20
        Me.txtTaxExemptNumber.Name = "txtTaxExemptNumber"
        Me.txtTaxExemptNumber.Size = New System.Drawing.Size(100, 20)
        Me.txtTaxExemptNumber.TabIndex = 9
        '
        'lblPrimaryCashier
        '
        Me.lblPrimaryCashier.AutoSize = True
        Me.lblPrimaryCashier.Location = New System.Drawing.Point(6, 232)
        Me.lblPrimaryCashier.Name = "lblPrimaryCashier"
        Me.lblPrimaryCashier.Size = New System.Drawing.Size(82, 13)
        Me.lblPrimaryCashier.TabIndex = 14
        Me.lblPrimaryCashier.Text = "Pri&mary Cashier:"
        '
        'txtPrimarySalesRep
        '
        Me.txtPrimarySalesRep.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPrimarySalesRep.Location = New System.Drawing.Point(108, 202)
        Me.txtPrimarySalesRep.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.txtPrimarySalesRep.Name = "txtPrimarySalesRep"
        Me.txtPrimarySalesRep.ReadOnly = True
        Me.txtPrimarySalesRep.Size = New System.Drawing.Size(148, 20)
        Me.txtPrimarySalesRep.TabIndex = 11
        '
        'lblShippingServices
        '
        Me.lblShippingServices.AutoSize = True
        Me.lblShippingServices.Location = New System.Drawing.Point(6, 283)
        Me.lblShippingServices.Name = "lblShippingServices"
        Me.lblShippingServices.Size = New System.Drawing.Size(90, 13)
        Me.lblShippingServices.TabIndex = 20
        Me.lblShippingServices.Text = "Shipping Service:"
        '
        'txtShippingService
        '
        Me.txtShippingService.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtShippingService.Location = New System.Drawing.Point(108, 280)
        Me.txtShippingService.Name = "txtShippingService"
        Me.txtShippingService.ReadOnly = True
        Me.txtShippingService.Size = New System.Drawing.Size(188, 20)
        Me.txtShippingService.TabIndex = 21
        Me.txtShippingService.Text = "<None>"
        '
        'lblShippingCarrier
        '
        Me.lblShippingCarrier.AutoSize = True
        Me.lblShippingCarrier.Location = New System.Drawing.Point(6, 257)
        Me.lblShippingCarrier.Name = "lblShippingCarrier"
        Me.lblShippingCarrier.Size = New System.Drawing.Size(84, 13)
        Me.lblShippingCarrier.TabIndex = 18
        Me.lblShippingCarrier.Text = "Shipping Carrier:"
        '
        'txtShippingCarrier
        '
        Me.txtShippingCarrier.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtShippingCarrier.Location = New System.Drawing.Point(108, 254)
        Me.txtShippingCarrier.Name = "txtShippingCarrier"
        Me.txtShippingCarrier.ReadOnly = True
        Me.txtShippingCarrier.Size = New System.Drawing.Size(188, 20)
        Me.txtShippingCarrier.TabIndex = 19
        Me.txtShippingCarrier.Text = "<None>"
        '
        'lblPrimarySalesRep
        '
        Me.lblPrimarySalesRep.AutoSize = True
        Me.lblPrimarySalesRep.Location = New System.Drawing.Point(6, 206)
        Me.lblPrimarySalesRep.Name = "lblPrimarySalesRep"
        Me.lblPrimarySalesRep.Size = New System.Drawing.Size(96, 13)
        Me.lblPrimarySalesRep.TabIndex = 10
        Me.lblPrimarySalesRep.Text = "Primar&y Sales Rep:"
        '
        'pbPicture
        '
        Me.pbPicture.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbPicture.BackColor = System.Drawing.SystemColors.Window
        Me.pbPicture.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbPicture.Location = New System.Drawing.Point(309, 58)
        Me.pbPicture.Name = "pbPicture"
        Me.pbPicture.Size = New System.Drawing.Size(290, 242)
        Me.pbPicture.TabIndex = 0
        Me.pbPicture.TabStop = False
        '
        'tpPurchaseHistory
        '
        Me.tpPurchaseHistory.Controls.Add(Me.dgvPurchaseHistory)
        Me.tpPurchaseHistory.Controls.Add(Me.grpPurchaseInformation)
        Me.tpPurchaseHistory.Location = New System.Drawing.Point(4, 40)
        Me.tpPurchaseHistory.Name = "tpPurchaseHistory"
        Me.tpPurchaseHistory.Padding = New System.Windows.Forms.Padding(12)
        Me.tpPurchaseHistory.Size = New System.Drawing.Size(635, 336)
        Me.tpPurchaseHistory.TabIndex = 3
        Me.tpPurchaseHistory.Text = "  Purchase History  "
        Me.tpPurchaseHistory.UseVisualStyleBackColor = True
        '
        'dgvPurchaseHistory
        '
        Me.dgvPurchaseHistory.AllowUserToAddRows = False
        Me.dgvPurchaseHistory.AllowUserToDeleteRows = False
        Me.dgvPurchaseHistory.AllowUserToResizeRows = False
        Me.dgvPurchaseHistory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvPurchaseHistory.AutoGenerateColumns = False
        Me.dgvPurchaseHistory.BackgroundColor = System.Drawing.Color.Gainsboro
        Me.dgvPurchaseHistory.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvPurchaseHistory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvPurchaseHistory.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dtvtbcTransactionDate, Me.dgvtbcTransactionNumber, Me.dgvtbcReferecneNumber, Me.dgvtbcItemLookupCode, Me.dgvtbcItemDescription, Me.dgvtbcSalePrice, Me.dgvtbcQuantity})
        Me.dgvPurchaseHistory.DataSource = Me.bsPurchaseHistory
        Me.dgvPurchaseHistory.Location = New System.Drawing.Point(15, 98)
        Me.dgvPurchaseHistory.Margin = New System.Windows.Forms.Padding(3, 9, 3, 3)
        Me.dgvPurchaseHistory.MultiSelect = False
        Me.dgvPurchaseHistory.Name = "dgvPurchaseHistory"
        Me.dgvPurchaseHistory.ReadOnly = True
        Me.dgvPurchaseHistory.RowHeadersVisible = False
        Me.dgvPurchaseHistory.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPurchaseHistory.Size = New System.Drawing.Size(605, 223)
        Me.dgvPurchaseHistory.TabIndex = 1
        '
        'dtvtbcTransactionDate
        '
        Me.dtvtbcTransactionDate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dtvtbcTransactionDate.DataPropertyName = "Date"
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle3.Format = "MM/dd/yyyy"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.dtvtbcTransactionDate.DefaultCellStyle = DataGridViewCellStyle3
        Me.dtvtbcTransactionDate.FillWeight = 12.0!
        Me.dtvtbcTransactionDate.HeaderText = "Date"
        Me.dtvtbcTransactionDate.Name = "dtvtbcTransactionDate"
        Me.dtvtbcTransactionDate.ReadOnly = True
        '
        'dgvtbcTransactionNumber
        '
        Me.dgvtbcTransactionNumber.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgvtbcTransactionNumber.DataPropertyName = "TransactionNumber"
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.Gainsboro
        Me.dgvtbcTransactionNumber.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgvtbcTransactionNumber.FillWeight = 13.0!
        Me.dgvtbcTransactionNumber.HeaderText = "Transaction #"
        Me.dgvtbcTransactionNumber.Name = "dgvtbcTransactionNumber"
        Me.dgvtbcTransactionNumber.ReadOnly = True
        Me.dgvtbcTransactionNumber.ToolTipText = "Transaction Number"
        '
        'dgvtbcReferecneNumber
        '
        Me.dgvtbcReferecneNumber.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgvtbcReferecneNumber.DataPropertyName = "ReferenceNumber"
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.Gainsboro
        Me.dgvtbcReferecneNumber.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgvtbcReferecneNumber.FillWeight = 13.0!
        Me.dgvtbcReferecneNumber.HeaderText = "Reference #"
        Me.dgvtbcReferecneNumber.Name = "dgvtbcReferecneNumber"
        Me.dgvtbcReferecneNumber.ReadOnly = True
        Me.dgvtbcReferecneNumber.ToolTipText = "Reference Number"
        '
        'dgvtbcItemLookupCode
        '
        Me.dgvtbcItemLookupCode.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgvtbcItemLookupCode.DataPropertyName = "ItemLookupCode"
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.Gainsboro
        Me.dgvtbcItemLookupCode.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgvtbcItemLookupCode.FillWeight = 23.0!
        Me.dgvtbcItemLookupCode.HeaderText = "Item Lookup Code"
        Me.dgvtbcItemLookupCode.Name = "dgvtbcItemLookupCode"
        Me.dgvtbcItemLookupCode.ReadOnly = True
        '
        'dgvtbcItemDescription
        '
        Me.dgvtbcItemDescription.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgvtbcItemDescription.DataPropertyName = "ItemDescription"
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.Gainsboro
        Me.dgvtbcItemDescription.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgvtbcItemDescription.FillWeight = 23.0!
        Me.dgvtbcItemDescription.HeaderText = "Description"
        Me.dgvtbcItemDescription.Name = "dgvtbcItemDescription"
        Me.dgvtbcItemDescription.ReadOnly = True
        '
        'dgvtbcSalePrice
        '
        Me.dgvtbcSalePrice.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgvtbcSalePrice.DataPropertyName = "SalePrice"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle8.Format = "C2"
        DataGridViewCellStyle8.NullValue = "0"
        Me.dgvtbcSalePrice.DefaultCellStyle = DataGridViewCellStyle8
        Me.dgvtbcSalePrice.FillWeight = 8.0!
        Me.dgvtbcSalePrice.HeaderText = "Price"
        Me.dgvtbcSalePrice.Name = "dgvtbcSalePrice"
        Me.dgvtbcSalePrice.ReadOnly = True
        '
        'dgvtbcQuantity
        '
        Me.dgvtbcQuantity.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgvtbcQuantity.DataPropertyName = "Quantity"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle9.NullValue = "0"
        Me.dgvtbcQuantity.DefaultCellStyle = DataGridViewCellStyle9
        Me.dgvtbcQuantity.FillWeight = 8.0!
        Me.dgvtbcQuantity.HeaderText = "Quantity"
        Me.dgvtbcQuantity.Name = "dgvtbcQuantity"
        Me.dgvtbcQuantity.ReadOnly = True
        '
        'bsPurchaseHistory
        '
        Me.bsPurchaseHistory.DataSource = GetType(CustomerPurchaseHistory)
        '
        'grpPurchaseInformation
        '
        Me.grpPurchaseInformation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPurchaseInformation.Controls.Add(Me.tlpPurchaseInformation)
        Me.grpPurchaseInformation.Location = New System.Drawing.Point(15, 15)
        Me.grpPurchaseInformation.Name = "grpPurchaseInformation"
        Me.grpPurchaseInformation.Padding = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.grpPurchaseInformation.Size = New System.Drawing.Size(605, 71)
        Me.grpPurchaseInformation.TabIndex = 0
        Me.grpPurchaseInformation.TabStop = False
        Me.grpPurchaseInformation.Text = "Purchase Information"
        '
        'tlpPurchaseInformation
        '
        Me.tlpPurchaseInformation.ColumnCount = 5
        Me.tlpPurchaseInformation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpPurchaseInformation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 22.0!))
        Me.tlpPurchaseInformation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.0!))
        Me.tlpPurchaseInformation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpPurchaseInformation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 22.0!))
        Me.tlpPurchaseInformation.Controls.Add(Me.lblLastVisit, 0, 0)
        Me.tlpPurchaseInformation.Controls.Add(Me.txtTotalSales, 4, 0)
        Me.tlpPurchaseInformation.Controls.Add(Me.txtTotalVisits, 1, 1)
        Me.tlpPurchaseInformation.Controls.Add(Me.txtLastVisit, 1, 0)
        Me.tlpPurchaseInformation.Controls.Add(Me.lblTotalSales, 3, 0)
        Me.tlpPurchaseInformation.Controls.Add(Me.txtSavings, 4, 1)
        Me.tlpPurchaseInformation.Controls.Add(Me.lblTotalVisits, 0, 1)
        Me.tlpPurchaseInformation.Controls.Add(Me.lblSavings, 3, 1)
        Me.tlpPurchaseInformation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpPurchaseInformation.Location = New System.Drawing.Point(6, 16)
        Me.tlpPurchaseInformation.Name = "tlpPurchaseInformation"
        Me.tlpPurchaseInformation.RowCount = 2
        Me.tlpPurchaseInformation.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpPurchaseInformation.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpPurchaseInformation.Size = New System.Drawing.Size(593, 52)
        Me.tlpPurchaseInformation.TabIndex = 0
        '
        'lblLastVisit
        '
        Me.lblLastVisit.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLastVisit.AutoSize = True
        Me.lblLastVisit.Location = New System.Drawing.Point(3, 6)
        Me.lblLastVisit.Name = "lblLastVisit"
        Me.lblLastVisit.Size = New System.Drawing.Size(52, 13)
        Me.lblLastVisit.TabIndex = 0
        Me.lblLastVisit.Text = "Last Visit:"
        '
        'txtTotalSales
        '
        Me.txtTotalSales.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotalSales.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCustomer, "TotalSales", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "C2"))
        Me.txtTotalSales.Location = New System.Drawing.Point(460, 3)
        Me.txtTotalSales.Margin = New System.Windows.Forms.Padding(0)
        Me.txtTotalSales.Name = "txtTotalSales"
        Me.txtTotalSales.ReadOnly = True
        Me.txtTotalSales.Size = New System.Drawing.Size(133, 20)
        Me.txtTotalSales.TabIndex = 5
        Me.txtTotalSales.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotalVisits
        '
        Me.txtTotalVisits.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotalVisits.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCustomer, "TotalVisits", True))
        Me.txtTotalVisits.Location = New System.Drawing.Point(118, 29)
        Me.txtTotalVisits.Margin = New System.Windows.Forms.Padding(0)
        Me.txtTotalVisits.Name = "txtTotalVisits"
        Me.txtTotalVisits.ReadOnly = True
        Me.txtTotalVisits.Size = New System.Drawing.Size(130, 20)
        Me.txtTotalVisits.TabIndex = 3
        Me.txtTotalVisits.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLastVisit
        '
        Me.txtLastVisit.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLastVisit.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCustomer, "LastVisit", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "MM/dd/yyyy"))
        Me.txtLastVisit.Location = New System.Drawing.Point(118, 3)
        Me.txtLastVisit.Margin = New System.Windows.Forms.Padding(0)
        Me.txtLastVisit.Name = "txtLastVisit"
        Me.txtLastVisit.ReadOnly = True
        Me.txtLastVisit.Size = New System.Drawing.Size(130, 20)
        Me.txtLastVisit.TabIndex = 1
        Me.txtLastVisit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTotalSales
        '
        Me.lblTotalSales.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTotalSales.AutoSize = True
        Me.lblTotalSales.Location = New System.Drawing.Point(345, 6)
        Me.lblTotalSales.Name = "lblTotalSales"
        Me.lblTotalSales.Size = New System.Drawing.Size(63, 13)
        Me.lblTotalSales.TabIndex = 4
        Me.lblTotalSales.Text = "Total Sales:"
        '
        'txtSavings
        '
        Me.txtSavings.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSavings.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCustomer, "TotalSavings", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "C2"))
        Me.txtSavings.Location = New System.Drawing.Point(460, 29)
        Me.txtSavings.Margin = New System.Windows.Forms.Padding(0)
        Me.txtSavings.Name = "txtSavings"
        Me.txtSavings.ReadOnly = True
        Me.txtSavings.Size = New System.Drawing.Size(133, 20)
        Me.txtSavings.TabIndex = 7
        Me.txtSavings.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTotalVisits
        '
        Me.lblTotalVisits.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTotalVisits.AutoSize = True
        Me.lblTotalVisits.Location = New System.Drawing.Point(3, 32)
        Me.lblTotalVisits.Name = "lblTotalVisits"
        Me.lblTotalVisits.Size = New System.Drawing.Size(61, 13)
        Me.lblTotalVisits.TabIndex = 2
        Me.lblTotalVisits.Text = "Total Visits:"
        '
        'lblSavings
        '
        Me.lblSavings.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSavings.AutoSize = True
        Me.lblSavings.Location = New System.Drawing.Point(345, 32)
        Me.lblSavings.Name = "lblSavings"
        Me.lblSavings.Size = New System.Drawing.Size(48, 13)
        Me.lblSavings.TabIndex = 6
        Me.lblSavings.Text = "Savings:"
        '
        'tpAccountInformation
        '
        Me.tpAccountInformation.Controls.Add(Me.rdgvAccountActivity)
        Me.tpAccountInformation.Controls.Add(Me.lblAccountActivity)
        Me.tpAccountInformation.Controls.Add(Me.btnAdjust)
        Me.tpAccountInformation.Controls.Add(Me.btnDetails)
        Me.tpAccountInformation.Controls.Add(Me.btnReceipt)
        Me.tpAccountInformation.Controls.Add(Me.btnReceivables)
        Me.tpAccountInformation.Controls.Add(Me.grpAccountInformation)
        Me.tpAccountInformation.Location = New System.Drawing.Point(4, 40)
        Me.tpAccountInformation.Name = "tpAccountInformation"
        Me.tpAccountInformation.Padding = New System.Windows.Forms.Padding(12)
        Me.tpAccountInformation.Size = New System.Drawing.Size(635, 336)
        Me.tpAccountInformation.TabIndex = 4
        Me.tpAccountInformation.Text = "Account Information "
        Me.tpAccountInformation.UseVisualStyleBackColor = True
        '
        'rdgvAccountActivity
        '
        Me.rdgvAccountActivity.AllowUserToAddRows = False
        Me.rdgvAccountActivity.AllowUserToDeleteRows = False
        Me.rdgvAccountActivity.AllowUserToResizeRows = False
        Me.rdgvAccountActivity.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdgvAccountActivity.BackgroundColor = System.Drawing.Color.Gainsboro
        Me.rdgvAccountActivity.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.rdgvAccountActivity.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.rdgvAccountActivity.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column13, Me.Column14, Me.Column15, Me.Column16, Me.Column17})
        Me.rdgvAccountActivity.Location = New System.Drawing.Point(15, 174)
        Me.rdgvAccountActivity.MultiSelect = False
        Me.rdgvAccountActivity.Name = "rdgvAccountActivity"
        Me.rdgvAccountActivity.ReadOnly = True
        Me.rdgvAccountActivity.RowHeadersVisible = False
        Me.rdgvAccountActivity.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.rdgvAccountActivity.Size = New System.Drawing.Size(509, 147)
        Me.rdgvAccountActivity.TabIndex = 2
        '
        'Column13
        '
        Me.Column13.HeaderText = "Date"
        Me.Column13.Name = "Column13"
        Me.Column13.ReadOnly = True
        Me.Column13.Width = 75
        '
        'Column14
        '
        Me.Column14.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column14.HeaderText = "Transaction"
        Me.Column14.Name = "Column14"
        Me.Column14.ReadOnly = True
        '
        'Column15
        '
        Me.Column15.HeaderText = "Reference"
        Me.Column15.Name = "Column15"
        Me.Column15.ReadOnly = True
        Me.Column15.Width = 75
        '
        'Column16
        '
        Me.Column16.HeaderText = "Amount"
        Me.Column16.Name = "Column16"
        Me.Column16.ReadOnly = True
        Me.Column16.Width = 75
        '
        'Column17
        '
        Me.Column17.HeaderText = "Run. Balance"
        Me.Column17.Name = "Column17"
        Me.Column17.ReadOnly = True
        '
        'lblAccountActivity
        '
        Me.lblAccountActivity.AutoSize = True
        Me.lblAccountActivity.Location = New System.Drawing.Point(15, 158)
        Me.lblAccountActivity.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.lblAccountActivity.Name = "lblAccountActivity"
        Me.lblAccountActivity.Size = New System.Drawing.Size(116, 13)
        Me.lblAccountActivity.TabIndex = 1
        Me.lblAccountActivity.Text = "List of account activity:"
        '
        'btnAdjust
        '
        Me.btnAdjust.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdjust.Enabled = False
        Me.btnAdjust.Location = New System.Drawing.Point(530, 246)
        Me.btnAdjust.Name = "btnAdjust"
        Me.btnAdjust.Size = New System.Drawing.Size(90, 30)
        Me.btnAdjust.TabIndex = 5
        Me.btnAdjust.Text = "&Adjust"
        Me.btnAdjust.UseVisualStyleBackColor = True
        '
        'btnDetails
        '
        Me.btnDetails.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDetails.Enabled = False
        Me.btnDetails.Location = New System.Drawing.Point(530, 210)
        Me.btnDetails.Name = "btnDetails"
        Me.btnDetails.Size = New System.Drawing.Size(90, 30)
        Me.btnDetails.TabIndex = 4
        Me.btnDetails.Text = "D&etails"
        Me.btnDetails.UseVisualStyleBackColor = True
        '
        'btnReceipt
        '
        Me.btnReceipt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReceipt.Enabled = False
        Me.btnReceipt.Location = New System.Drawing.Point(530, 174)
        Me.btnReceipt.Name = "btnReceipt"
        Me.btnReceipt.Size = New System.Drawing.Size(90, 30)
        Me.btnReceipt.TabIndex = 3
        Me.btnReceipt.Text = "&Receipt"
        Me.btnReceipt.UseVisualStyleBackColor = True
        '
        'btnReceivables
        '
        Me.btnReceivables.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReceivables.Enabled = False
        Me.btnReceivables.Location = New System.Drawing.Point(530, 291)
        Me.btnReceivables.Name = "btnReceivables"
        Me.btnReceivables.Size = New System.Drawing.Size(90, 30)
        Me.btnReceivables.TabIndex = 6
        Me.btnReceivables.Text = "Recei&vables"
        Me.btnReceivables.UseVisualStyleBackColor = True
        '
        'grpAccountInformation
        '
        Me.grpAccountInformation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpAccountInformation.Controls.Add(Me.tlpAccountInformation)
        Me.grpAccountInformation.Location = New System.Drawing.Point(15, 15)
        Me.grpAccountInformation.Name = "grpAccountInformation"
        Me.grpAccountInformation.Padding = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.grpAccountInformation.Size = New System.Drawing.Size(605, 137)
        Me.grpAccountInformation.TabIndex = 0
        Me.grpAccountInformation.TabStop = False
        Me.grpAccountInformation.Text = "Account Information"
        '
        'tlpAccountInformation
        '
        Me.tlpAccountInformation.ColumnCount = 9
        Me.tlpAccountInformation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpAccountInformation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 24.0!))
        Me.tlpAccountInformation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpAccountInformation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.tlpAccountInformation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.0!))
        Me.tlpAccountInformation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpAccountInformation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 24.0!))
        Me.tlpAccountInformation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpAccountInformation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpAccountInformation.Controls.Add(Me.btnLookupAccountType, 3, 0)
        Me.tlpAccountInformation.Controls.Add(Me.lblAccountType, 0, 0)
        Me.tlpAccountInformation.Controls.Add(Me.txtAccountOpened, 1, 1)
        Me.tlpAccountInformation.Controls.Add(Me.txtAccountType, 1, 0)
        Me.tlpAccountInformation.Controls.Add(Me.lblCreditLimit, 5, 0)
        Me.tlpAccountInformation.Controls.Add(Me.txtBalance, 6, 1)
        Me.tlpAccountInformation.Controls.Add(Me.lblAccountOpened, 0, 1)
        Me.tlpAccountInformation.Controls.Add(Me.lblBalance, 5, 1)
        Me.tlpAccountInformation.Controls.Add(Me.txtAvailableCredit, 6, 2)
        Me.tlpAccountInformation.Controls.Add(Me.rtxtCreditLimit, 6, 0)
        Me.tlpAccountInformation.Controls.Add(Me.lblAvailableCredit, 5, 2)
        Me.tlpAccountInformation.Controls.Add(Me.btnRemoveAccount, 2, 0)
        Me.tlpAccountInformation.Controls.Add(Me.ndtbClosingDate, 1, 3)
        Me.tlpAccountInformation.Controls.Add(Me.lblClosingDate, 0, 3)
        Me.tlpAccountInformation.Controls.Add(Me.lblClosingBalance, 0, 5)
        Me.tlpAccountInformation.Controls.Add(Me.txtClosingBalance, 1, 5)
        Me.tlpAccountInformation.Controls.Add(Me.chkAssessFinanceCharges, 5, 4)
        Me.tlpAccountInformation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpAccountInformation.Location = New System.Drawing.Point(6, 16)
        Me.tlpAccountInformation.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.tlpAccountInformation.Name = "tlpAccountInformation"
        Me.tlpAccountInformation.RowCount = 7
        Me.tlpAccountInformation.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpAccountInformation.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpAccountInformation.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 13.0!))
        Me.tlpAccountInformation.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 13.0!))
        Me.tlpAccountInformation.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 13.0!))
        Me.tlpAccountInformation.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 13.0!))
        Me.tlpAccountInformation.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpAccountInformation.Size = New System.Drawing.Size(593, 118)
        Me.tlpAccountInformation.TabIndex = 0
        '
        'btnLookupAccountType
        '
        Me.btnLookupAccountType.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnLookupAccountType.BackgroundImage = My.Resources.Resources.LookupSelectionImage
        Me.btnLookupAccountType.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnLookupAccountType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLookupAccountType.Location = New System.Drawing.Point(240, 3)
        Me.btnLookupAccountType.Margin = New System.Windows.Forms.Padding(0)
        Me.btnLookupAccountType.Name = "btnLookupAccountType"
        Me.btnLookupAccountType.Size = New System.Drawing.Size(20, 20)
        Me.btnLookupAccountType.TabIndex = 3
        Me.btnLookupAccountType.UseVisualStyleBackColor = True
        '
        'lblAccountType
        '
        Me.lblAccountType.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAccountType.AutoSize = True
        Me.lblAccountType.Location = New System.Drawing.Point(3, 6)
        Me.lblAccountType.Name = "lblAccountType"
        Me.lblAccountType.Size = New System.Drawing.Size(77, 13)
        Me.lblAccountType.TabIndex = 0
        Me.lblAccountType.Text = "Account &Type:"
        '
        'txtAccountOpened
        '
        Me.txtAccountOpened.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpAccountInformation.SetColumnSpan(Me.txtAccountOpened, 3)
        Me.txtAccountOpened.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCustomer, "AccountOpened", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "MM/dd/yyyy"))
        Me.txtAccountOpened.Location = New System.Drawing.Point(103, 29)
        Me.txtAccountOpened.Name = "txtAccountOpened"
        Me.txtAccountOpened.ReadOnly = True
        Me.txtAccountOpened.Size = New System.Drawing.Size(157, 20)
        Me.txtAccountOpened.TabIndex = 5
        Me.txtAccountOpened.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAccountType
        '
        Me.txtAccountType.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAccountType.Location = New System.Drawing.Point(103, 3)
        Me.txtAccountType.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.txtAccountType.Name = "txtAccountType"
        Me.txtAccountType.ReadOnly = True
        Me.txtAccountType.Size = New System.Drawing.Size(117, 20)
        Me.txtAccountType.TabIndex = 1
        Me.txtAccountType.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCreditLimit
        '
        Me.lblCreditLimit.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCreditLimit.AutoSize = True
        Me.lblCreditLimit.Location = New System.Drawing.Point(326, 6)
        Me.lblCreditLimit.Name = "lblCreditLimit"
        Me.lblCreditLimit.Size = New System.Drawing.Size(61, 13)
        Me.lblCreditLimit.TabIndex = 10
        Me.lblCreditLimit.Text = "Credit &Limit:"
        '
        'txtBalance
        '
        Me.txtBalance.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpAccountInformation.SetColumnSpan(Me.txtBalance, 3)
        Me.txtBalance.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCustomer, "AccountBalance", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, "0", "C2"))
        Me.txtBalance.Location = New System.Drawing.Point(426, 29)
        Me.txtBalance.Name = "txtBalance"
        Me.txtBalance.ReadOnly = True
        Me.txtBalance.Size = New System.Drawing.Size(164, 20)
        Me.txtBalance.TabIndex = 13
        Me.txtBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblAccountOpened
        '
        Me.lblAccountOpened.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAccountOpened.AutoSize = True
        Me.lblAccountOpened.Location = New System.Drawing.Point(3, 32)
        Me.lblAccountOpened.Name = "lblAccountOpened"
        Me.lblAccountOpened.Size = New System.Drawing.Size(91, 13)
        Me.lblAccountOpened.TabIndex = 4
        Me.lblAccountOpened.Text = "Account Opened:"
        '
        'lblBalance
        '
        Me.lblBalance.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBalance.AutoSize = True
        Me.lblBalance.Location = New System.Drawing.Point(326, 32)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.Size = New System.Drawing.Size(49, 13)
        Me.lblBalance.TabIndex = 12
        Me.lblBalance.Text = "Balance:"
        '
        'txtAvailableCredit
        '
        Me.txtAvailableCredit.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpAccountInformation.SetColumnSpan(Me.txtAvailableCredit, 3)
        Me.txtAvailableCredit.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCustomer, "AvailableCredit", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, "0", "C2"))
        Me.txtAvailableCredit.Location = New System.Drawing.Point(426, 55)
        Me.txtAvailableCredit.Name = "txtAvailableCredit"
        Me.txtAvailableCredit.ReadOnly = True
        Me.tlpAccountInformation.SetRowSpan(Me.txtAvailableCredit, 2)
        Me.txtAvailableCredit.Size = New System.Drawing.Size(164, 20)
        Me.txtAvailableCredit.TabIndex = 15
        Me.txtAvailableCredit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'rtxtCreditLimit
        '
        Me.rtxtCreditLimit.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpAccountInformation.SetColumnSpan(Me.rtxtCreditLimit, 3)
        Me.rtxtCreditLimit.CustomNumberFormat = Nothing
        Me.rtxtCreditLimit.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCustomer, "CreditLimit", True))
        Me.rtxtCreditLimit.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtCreditLimit.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.ErrorBackColor
        Me.rtxtCreditLimit.Location = New System.Drawing.Point(426, 3)
        Me.rtxtCreditLimit.Name = "rtxtCreditLimit"
        Me.rtxtCreditLimit.ReplaceEmptyStringWithZero = True
        Me.rtxtCreditLimit.Size = New System.Drawing.Size(164, 20)
        Me.rtxtCreditLimit.SuppressInvalidInput = True
        Me.rtxtCreditLimit.TabIndex = 11
        Me.rtxtCreditLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rtxtCreditLimit.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.Currency
        Me.rtxtCreditLimit.UseFixedDecimal = True
        '
        'lblAvailableCredit
        '
        Me.lblAvailableCredit.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAvailableCredit.AutoSize = True
        Me.lblAvailableCredit.Location = New System.Drawing.Point(326, 58)
        Me.lblAvailableCredit.Name = "lblAvailableCredit"
        Me.tlpAccountInformation.SetRowSpan(Me.lblAvailableCredit, 2)
        Me.lblAvailableCredit.Size = New System.Drawing.Size(83, 13)
        Me.lblAvailableCredit.TabIndex = 14
        Me.lblAvailableCredit.Text = "Available Credit:"
        '
        'btnRemoveAccount
        '
        Me.btnRemoveAccount.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnRemoveAccount.BackgroundImage = My.Resources.Resources.ClearSelectionImage
        Me.btnRemoveAccount.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnRemoveAccount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRemoveAccount.Location = New System.Drawing.Point(220, 3)
        Me.btnRemoveAccount.Margin = New System.Windows.Forms.Padding(0)
        Me.btnRemoveAccount.Name = "btnRemoveAccount"
        Me.btnRemoveAccount.Size = New System.Drawing.Size(20, 20)
        Me.btnRemoveAccount.TabIndex = 2
        Me.btnRemoveAccount.UseVisualStyleBackColor = True
        '
        'ndtbClosingDate
        '
        Me.ndtbClosingDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpAccountInformation.SetColumnSpan(Me.ndtbClosingDate, 3)
        Me.ndtbClosingDate.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCustomer, "LastClosingDate", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, "", "MM/dd/yyyy"))
        Me.ndtbClosingDate.Location = New System.Drawing.Point(103, 68)
        Me.ndtbClosingDate.Name = "ndtbClosingDate"
        Me.ndtbClosingDate.ReadOnly = True
        Me.ndtbClosingDate.Size = New System.Drawing.Size(157, 20)
        Me.ndtbClosingDate.TabIndex = 7
        Me.ndtbClosingDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblClosingDate
        '
        Me.lblClosingDate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblClosingDate.AutoSize = True
        Me.lblClosingDate.Location = New System.Drawing.Point(3, 71)
        Me.lblClosingDate.Name = "lblClosingDate"
        Me.tlpAccountInformation.SetRowSpan(Me.lblClosingDate, 2)
        Me.lblClosingDate.Size = New System.Drawing.Size(70, 13)
        Me.lblClosingDate.TabIndex = 6
        Me.lblClosingDate.Text = "Closing Date:"
        '
        'lblClosingBalance
        '
        Me.lblClosingBalance.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblClosingBalance.AutoSize = True
        Me.lblClosingBalance.Location = New System.Drawing.Point(3, 98)
        Me.lblClosingBalance.Name = "lblClosingBalance"
        Me.tlpAccountInformation.SetRowSpan(Me.lblClosingBalance, 2)
        Me.lblClosingBalance.Size = New System.Drawing.Size(86, 13)
        Me.lblClosingBalance.TabIndex = 8
        Me.lblClosingBalance.Text = "Closing Balance:"
        '
        'txtClosingBalance
        '
        Me.txtClosingBalance.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpAccountInformation.SetColumnSpan(Me.txtClosingBalance, 3)
        Me.txtClosingBalance.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCustomer, "LastClosingBalance", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, "0", "C2"))
        Me.txtClosingBalance.Location = New System.Drawing.Point(103, 94)
        Me.txtClosingBalance.Name = "txtClosingBalance"
        Me.txtClosingBalance.ReadOnly = True
        Me.tlpAccountInformation.SetRowSpan(Me.txtClosingBalance, 2)
        Me.txtClosingBalance.Size = New System.Drawing.Size(157, 20)
        Me.txtClosingBalance.TabIndex = 9
        Me.txtClosingBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkAssessFinanceCharges
        '
        Me.chkAssessFinanceCharges.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAssessFinanceCharges.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAssessFinanceCharges.Checked = True
        Me.chkAssessFinanceCharges.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tlpAccountInformation.SetColumnSpan(Me.chkAssessFinanceCharges, 4)
        Me.chkAssessFinanceCharges.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsCustomer, "AssessFinanceCharges", True))
        Me.chkAssessFinanceCharges.Location = New System.Drawing.Point(326, 81)
        Me.chkAssessFinanceCharges.Name = "chkAssessFinanceCharges"
        Me.tlpAccountInformation.SetRowSpan(Me.chkAssessFinanceCharges, 2)
        Me.chkAssessFinanceCharges.Size = New System.Drawing.Size(264, 20)
        Me.chkAssessFinanceCharges.TabIndex = 16
        Me.chkAssessFinanceCharges.Text = "Assess Finance Charges"
        Me.chkAssessFinanceCharges.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.chkAssessFinanceCharges.UseVisualStyleBackColor = True
        '
        'tpAdditional
        '
        Me.tpAdditional.Controls.Add(Me.grpAdditionalInformation)
        Me.tpAdditional.Location = New System.Drawing.Point(4, 40)
        Me.tpAdditional.Name = "tpAdditional"
        Me.tpAdditional.Padding = New System.Windows.Forms.Padding(12)
        Me.tpAdditional.Size = New System.Drawing.Size(635, 336)
        Me.tpAdditional.TabIndex = 5
        Me.tpAdditional.Text = "     Additional     "
        Me.tpAdditional.UseVisualStyleBackColor = True
        '
        'grpAdditionalInformation
        '
        Me.grpAdditionalInformation.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpAdditionalInformation.Controls.Add(Me.tlpAdditionalInformation)
        Me.grpAdditionalInformation.Location = New System.Drawing.Point(15, 15)
        Me.grpAdditionalInformation.Name = "grpAdditionalInformation"
        Me.grpAdditionalInformation.Size = New System.Drawing.Size(605, 306)
        Me.grpAdditionalInformation.TabIndex = 0
        Me.grpAdditionalInformation.TabStop = False
        Me.grpAdditionalInformation.Text = "Additional Information"
        '
        'tlpAdditionalInformation
        '
        Me.tlpAdditionalInformation.ColumnCount = 5
        Me.tlpAdditionalInformation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 17.0!))
        Me.tlpAdditionalInformation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tlpAdditionalInformation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.0!))
        Me.tlpAdditionalInformation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 17.0!))
        Me.tlpAdditionalInformation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tlpAdditionalInformation.Controls.Add(Me.txtCustomText1, 1, 0)
        Me.tlpAdditionalInformation.Controls.Add(Me.txtCustomText2, 1, 1)
        Me.tlpAdditionalInformation.Controls.Add(Me.txtCustomText3, 1, 2)
        Me.tlpAdditionalInformation.Controls.Add(Me.txtCustomText4, 1, 3)
        Me.tlpAdditionalInformation.Controls.Add(Me.txtCustomText5, 1, 4)
        Me.tlpAdditionalInformation.Controls.Add(Me.rtxtCustomNumber1, 4, 0)
        Me.tlpAdditionalInformation.Controls.Add(Me.rtxtCustomNumber2, 4, 1)
        Me.tlpAdditionalInformation.Controls.Add(Me.rtxtCustomNumber3, 4, 2)
        Me.tlpAdditionalInformation.Controls.Add(Me.rtxtCustomNumber4, 4, 3)
        Me.tlpAdditionalInformation.Controls.Add(Me.rtxtCustomNumber5, 4, 4)
        Me.tlpAdditionalInformation.Controls.Add(Me.lblCustomText1, 0, 0)
        Me.tlpAdditionalInformation.Controls.Add(Me.lblCustomNumber1, 3, 0)
        Me.tlpAdditionalInformation.Controls.Add(Me.lblCustomText2, 0, 1)
        Me.tlpAdditionalInformation.Controls.Add(Me.lblCustomNumber2, 3, 1)
        Me.tlpAdditionalInformation.Controls.Add(Me.lblCustomText3, 0, 2)
        Me.tlpAdditionalInformation.Controls.Add(Me.lblCustomNumber3, 3, 2)
        Me.tlpAdditionalInformation.Controls.Add(Me.lblCustomText4, 0, 3)
        Me.tlpAdditionalInformation.Controls.Add(Me.lblCustomNumber4, 3, 3)
        Me.tlpAdditionalInformation.Controls.Add(Me.lblCustomText5, 0, 4)
        Me.tlpAdditionalInformation.Controls.Add(Me.lblCustomNumber5, 3, 4)
        Me.tlpAdditionalInformation.Controls.Add(Me.lblCustomDate5, 0, 10)
        Me.tlpAdditionalInformation.Controls.Add(Me.lblCustomDate4, 0, 9)
        Me.tlpAdditionalInformation.Controls.Add(Me.lblCustomDate3, 0, 8)
        Me.tlpAdditionalInformation.Controls.Add(Me.lblCustomDate2, 0, 7)
        Me.tlpAdditionalInformation.Controls.Add(Me.lblCustomDate1, 0, 6)
        Me.tlpAdditionalInformation.Controls.Add(Me.rdtpCustomDate1, 1, 6)
        Me.tlpAdditionalInformation.Controls.Add(Me.rdtpCustomDate2, 1, 7)
        Me.tlpAdditionalInformation.Controls.Add(Me.rdtpCustomDate3, 1, 8)
        Me.tlpAdditionalInformation.Controls.Add(Me.rdtpCustomDate4, 1, 9)
        Me.tlpAdditionalInformation.Controls.Add(Me.rdtpCustomDate5, 1, 10)
        Me.tlpAdditionalInformation.Controls.Add(Me.txtNotes, 3, 6)
        Me.tlpAdditionalInformation.Controls.Add(Me.lblNotes, 3, 5)
        Me.tlpAdditionalInformation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpAdditionalInformation.Location = New System.Drawing.Point(3, 16)
        Me.tlpAdditionalInformation.Name = "tlpAdditionalInformation"
        Me.tlpAdditionalInformation.RowCount = 11
        Me.tlpAdditionalInformation.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpAdditionalInformation.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpAdditionalInformation.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpAdditionalInformation.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpAdditionalInformation.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpAdditionalInformation.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpAdditionalInformation.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpAdditionalInformation.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpAdditionalInformation.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpAdditionalInformation.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpAdditionalInformation.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpAdditionalInformation.Size = New System.Drawing.Size(599, 287)
        Me.tlpAdditionalInformation.TabIndex = 0
        '
        'txtCustomText1
        '
        Me.txtCustomText1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCustomText1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCustomer, "CustomText1", True))
        Me.txtCustomText1.Enabled = False
        Me.txtCustomText1.Location = New System.Drawing.Point(104, 3)
        Me.txtCustomText1.MaxLength = 30
        Me.txtCustomText1.Name = "txtCustomText1"
        Me.txtCustomText1.Size = New System.Drawing.Size(173, 20)
        Me.txtCustomText1.TabIndex = 1
        '
        'txtCustomText2
        '
        Me.txtCustomText2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCustomText2.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCustomer, "CustomText2", True))
        Me.txtCustomText2.Enabled = False
        Me.txtCustomText2.Location = New System.Drawing.Point(104, 29)
        Me.txtCustomText2.MaxLength = 30
        Me.txtCustomText2.Name = "txtCustomText2"
        Me.txtCustomText2.Size = New System.Drawing.Size(173, 20)
        Me.txtCustomText2.TabIndex = 3
        '
        'txtCustomText3
        '
        Me.txtCustomText3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCustomText3.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCustomer, "CustomText3", True))
        Me.txtCustomText3.Enabled = False
        Me.txtCustomText3.Location = New System.Drawing.Point(104, 55)
        Me.txtCustomText3.MaxLength = 30
        Me.txtCustomText3.Name = "txtCustomText3"
        Me.txtCustomText3.Size = New System.Drawing.Size(173, 20)
        Me.txtCustomText3.TabIndex = 5
        '
        'txtCustomText4
        '
        Me.txtCustomText4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCustomText4.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCustomer, "CustomText4", True))
        Me.txtCustomText4.Enabled = False
        Me.txtCustomText4.Location = New System.Drawing.Point(104, 81)
        Me.txtCustomText4.MaxLength = 30
        Me.txtCustomText4.Name = "txtCustomText4"
        Me.txtCustomText4.Size = New System.Drawing.Size(173, 20)
        Me.txtCustomText4.TabIndex = 7
        '
        'txtCustomText5
        '
        Me.txtCustomText5.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCustomText5.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCustomer, "CustomText5", True))
        Me.txtCustomText5.Enabled = False
        Me.txtCustomText5.Location = New System.Drawing.Point(104, 107)
        Me.txtCustomText5.MaxLength = 30
        Me.txtCustomText5.Name = "txtCustomText5"
        Me.txtCustomText5.Size = New System.Drawing.Size(173, 20)
        Me.txtCustomText5.TabIndex = 9
        '
        'rtxtCustomNumber1
        '
        Me.rtxtCustomNumber1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtxtCustomNumber1.CustomNumberFormat = Nothing
        Me.rtxtCustomNumber1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCustomer, "CustomNumber1", True))
        Me.rtxtCustomNumber1.Enabled = False
        Me.rtxtCustomNumber1.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtCustomNumber1.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.ErrorBackColor
        Me.rtxtCustomNumber1.Location = New System.Drawing.Point(419, 3)
        Me.rtxtCustomNumber1.Name = "rtxtCustomNumber1"
        Me.rtxtCustomNumber1.ReplaceEmptyStringWithZero = True
        Me.rtxtCustomNumber1.Size = New System.Drawing.Size(177, 20)
        Me.rtxtCustomNumber1.SuppressInvalidInput = True
        Me.rtxtCustomNumber1.TabIndex = 21
        Me.rtxtCustomNumber1.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.PlainNumber
        '
        'rtxtCustomNumber2
        '
        Me.rtxtCustomNumber2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtxtCustomNumber2.CustomNumberFormat = Nothing
        Me.rtxtCustomNumber2.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCustomer, "CustomNumber2", True))
        Me.rtxtCustomNumber2.Enabled = False
        Me.rtxtCustomNumber2.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtCustomNumber2.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.ErrorBackColor
        Me.rtxtCustomNumber2.Location = New System.Drawing.Point(419, 29)
        Me.rtxtCustomNumber2.Name = "rtxtCustomNumber2"
        Me.rtxtCustomNumber2.ReplaceEmptyStringWithZero = True
        Me.rtxtCustomNumber2.Size = New System.Drawing.Size(177, 20)
        Me.rtxtCustomNumber2.SuppressInvalidInput = True
        Me.rtxtCustomNumber2.TabIndex = 23
        Me.rtxtCustomNumber2.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.PlainNumber
        '
        'rtxtCustomNumber3
        '
        Me.rtxtCustomNumber3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtxtCustomNumber3.CustomNumberFormat = Nothing
        Me.rtxtCustomNumber3.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCustomer, "CustomNumber3", True))
        Me.rtxtCustomNumber3.Enabled = False
        Me.rtxtCustomNumber3.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtCustomNumber3.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.ErrorBackColor
        Me.rtxtCustomNumber3.Location = New System.Drawing.Point(419, 55)
        Me.rtxtCustomNumber3.Name = "rtxtCustomNumber3"
        Me.rtxtCustomNumber3.ReplaceEmptyStringWithZero = True
        Me.rtxtCustomNumber3.Size = New System.Drawing.Size(177, 20)
        Me.rtxtCustomNumber3.SuppressInvalidInput = True
        Me.rtxtCustomNumber3.TabIndex = 25
        Me.rtxtCustomNumber3.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.PlainNumber
        '
        'rtxtCustomNumber4
        '
        Me.rtxtCustomNumber4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtxtCustomNumber4.CustomNumberFormat = Nothing
        Me.rtxtCustomNumber4.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCustomer, "CustomNumber4", True))
        Me.rtxtCustomNumber4.Enabled = False
        Me.rtxtCustomNumber4.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtCustomNumber4.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.ErrorBackColor
        Me.rtxtCustomNumber4.Location = New System.Drawing.Point(419, 81)
        Me.rtxtCustomNumber4.Name = "rtxtCustomNumber4"
        Me.rtxtCustomNumber4.ReplaceEmptyStringWithZero = True
        Me.rtxtCustomNumber4.Size = New System.Drawing.Size(177, 20)
        Me.rtxtCustomNumber4.SuppressInvalidInput = True
        Me.rtxtCustomNumber4.TabIndex = 27
        Me.rtxtCustomNumber4.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.PlainNumber
        '
        'rtxtCustomNumber5
        '
        Me.rtxtCustomNumber5.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtxtCustomNumber5.CustomNumberFormat = Nothing
        Me.rtxtCustomNumber5.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCustomer, "CustomNumber5", True))
        Me.rtxtCustomNumber5.Enabled = False
        Me.rtxtCustomNumber5.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtCustomNumber5.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.ErrorBackColor
        Me.rtxtCustomNumber5.Location = New System.Drawing.Point(419, 107)
        Me.rtxtCustomNumber5.Name = "rtxtCustomNumber5"
        Me.rtxtCustomNumber5.ReplaceEmptyStringWithZero = True
        Me.rtxtCustomNumber5.Size = New System.Drawing.Size(177, 20)
        Me.rtxtCustomNumber5.SuppressInvalidInput = True
        Me.rtxtCustomNumber5.TabIndex = 29
        Me.rtxtCustomNumber5.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.PlainNumber
        '
        'lblCustomText1
        '
        Me.lblCustomText1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCustomText1.AutoSize = True
        Me.lblCustomText1.Location = New System.Drawing.Point(3, 6)
        Me.lblCustomText1.Name = "lblCustomText1"
        Me.lblCustomText1.Size = New System.Drawing.Size(78, 13)
        Me.lblCustomText1.TabIndex = 0
        Me.lblCustomText1.Text = "Custom Text 1:"
        Me.lblCustomText1.Visible = False
        '
        'lblCustomNumber1
        '
        Me.lblCustomNumber1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCustomNumber1.AutoSize = True
        Me.lblCustomNumber1.Location = New System.Drawing.Point(318, 6)
        Me.lblCustomNumber1.Name = "lblCustomNumber1"
        Me.lblCustomNumber1.Size = New System.Drawing.Size(94, 13)
        Me.lblCustomNumber1.TabIndex = 20
        Me.lblCustomNumber1.Text = "Custom Number 1:"
        Me.lblCustomNumber1.Visible = False
        '
        'lblCustomText2
        '
        Me.lblCustomText2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCustomText2.AutoSize = True
        Me.lblCustomText2.Location = New System.Drawing.Point(3, 32)
        Me.lblCustomText2.Name = "lblCustomText2"
        Me.lblCustomText2.Size = New System.Drawing.Size(72, 13)
        Me.lblCustomText2.TabIndex = 2
        Me.lblCustomText2.Text = "Custom Text2"
        Me.lblCustomText2.Visible = False
        '
        'lblCustomNumber2
        '
        Me.lblCustomNumber2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCustomNumber2.AutoSize = True
        Me.lblCustomNumber2.Location = New System.Drawing.Point(318, 32)
        Me.lblCustomNumber2.Name = "lblCustomNumber2"
        Me.lblCustomNumber2.Size = New System.Drawing.Size(94, 13)
        Me.lblCustomNumber2.TabIndex = 22
        Me.lblCustomNumber2.Text = "Custom Number 2:"
        Me.lblCustomNumber2.Visible = False
        '
        'lblCustomText3
        '
        Me.lblCustomText3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCustomText3.AutoSize = True
        Me.lblCustomText3.Location = New System.Drawing.Point(3, 58)
        Me.lblCustomText3.Name = "lblCustomText3"
        Me.lblCustomText3.Size = New System.Drawing.Size(78, 13)
        Me.lblCustomText3.TabIndex = 4
        Me.lblCustomText3.Text = "Custom Text 3:"
        Me.lblCustomText3.Visible = False
        '
        'lblCustomNumber3
        '
        Me.lblCustomNumber3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCustomNumber3.AutoSize = True
        Me.lblCustomNumber3.Location = New System.Drawing.Point(318, 58)
        Me.lblCustomNumber3.Name = "lblCustomNumber3"
        Me.lblCustomNumber3.Size = New System.Drawing.Size(94, 13)
        Me.lblCustomNumber3.TabIndex = 24
        Me.lblCustomNumber3.Text = "Custom Number 3:"
        Me.lblCustomNumber3.Visible = False
        '
        'lblCustomText4
        '
        Me.lblCustomText4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCustomText4.AutoSize = True
        Me.lblCustomText4.Location = New System.Drawing.Point(3, 84)
        Me.lblCustomText4.Name = "lblCustomText4"
        Me.lblCustomText4.Size = New System.Drawing.Size(78, 13)
        Me.lblCustomText4.TabIndex = 6
        Me.lblCustomText4.Text = "Custom Text 4:"
        Me.lblCustomText4.Visible = False
        '
        'lblCustomNumber4
        '
        Me.lblCustomNumber4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCustomNumber4.AutoSize = True
        Me.lblCustomNumber4.Location = New System.Drawing.Point(318, 84)
        Me.lblCustomNumber4.Name = "lblCustomNumber4"
        Me.lblCustomNumber4.Size = New System.Drawing.Size(94, 13)
        Me.lblCustomNumber4.TabIndex = 26
        Me.lblCustomNumber4.Text = "Custom Number 4:"
        Me.lblCustomNumber4.Visible = False
        '
        'lblCustomText5
        '
        Me.lblCustomText5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCustomText5.AutoSize = True
        Me.lblCustomText5.Location = New System.Drawing.Point(3, 110)
        Me.lblCustomText5.Name = "lblCustomText5"
        Me.lblCustomText5.Size = New System.Drawing.Size(78, 13)
        Me.lblCustomText5.TabIndex = 8
        Me.lblCustomText5.Text = "Custom Text 5:"
        Me.lblCustomText5.Visible = False
        '
        'lblCustomNumber5
        '
        Me.lblCustomNumber5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCustomNumber5.AutoSize = True
        Me.lblCustomNumber5.Location = New System.Drawing.Point(318, 110)
        Me.lblCustomNumber5.Name = "lblCustomNumber5"
        Me.lblCustomNumber5.Size = New System.Drawing.Size(94, 13)
        Me.lblCustomNumber5.TabIndex = 28
        Me.lblCustomNumber5.Text = "Custom Number 5:"
        Me.lblCustomNumber5.Visible = False
        '
        'lblCustomDate5
        '
        Me.lblCustomDate5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCustomDate5.AutoSize = True
        Me.lblCustomDate5.Location = New System.Drawing.Point(3, 267)
        Me.lblCustomDate5.Name = "lblCustomDate5"
        Me.lblCustomDate5.Size = New System.Drawing.Size(80, 13)
        Me.lblCustomDate5.TabIndex = 18
        Me.lblCustomDate5.Text = "Custom Date 5:"
        Me.lblCustomDate5.Visible = False
        '
        'lblCustomDate4
        '
        Me.lblCustomDate4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCustomDate4.AutoSize = True
        Me.lblCustomDate4.Location = New System.Drawing.Point(3, 241)
        Me.lblCustomDate4.Name = "lblCustomDate4"
        Me.lblCustomDate4.Size = New System.Drawing.Size(80, 13)
        Me.lblCustomDate4.TabIndex = 16
        Me.lblCustomDate4.Text = "Custom Date 4:"
        Me.lblCustomDate4.Visible = False
        '
        'lblCustomDate3
        '
        Me.lblCustomDate3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCustomDate3.AutoSize = True
        Me.lblCustomDate3.Location = New System.Drawing.Point(3, 215)
        Me.lblCustomDate3.Name = "lblCustomDate3"
        Me.lblCustomDate3.Size = New System.Drawing.Size(80, 13)
        Me.lblCustomDate3.TabIndex = 14
        Me.lblCustomDate3.Text = "Custom Date 3:"
        Me.lblCustomDate3.Visible = False
        '
        'lblCustomDate2
        '
        Me.lblCustomDate2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCustomDate2.AutoSize = True
        Me.lblCustomDate2.Location = New System.Drawing.Point(3, 189)
        Me.lblCustomDate2.Name = "lblCustomDate2"
        Me.lblCustomDate2.Size = New System.Drawing.Size(80, 13)
        Me.lblCustomDate2.TabIndex = 12
        Me.lblCustomDate2.Text = "Custom Date 2:"
        Me.lblCustomDate2.Visible = False
        '
        'lblCustomDate1
        '
        Me.lblCustomDate1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCustomDate1.AutoSize = True
        Me.lblCustomDate1.Location = New System.Drawing.Point(3, 163)
        Me.lblCustomDate1.Name = "lblCustomDate1"
        Me.lblCustomDate1.Size = New System.Drawing.Size(80, 13)
        Me.lblCustomDate1.TabIndex = 10
        Me.lblCustomDate1.Text = "Custom Date 1:"
        Me.lblCustomDate1.Visible = False
        '
        'rdtpCustomDate1
        '
        Me.rdtpCustomDate1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdtpCustomDate1.CustomFormat = "MM/dd/yyyy"
        Me.rdtpCustomDate1.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.bsCustomer, "CustomDate1", True))
        Me.rdtpCustomDate1.Enabled = False
        Me.rdtpCustomDate1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.rdtpCustomDate1.Location = New System.Drawing.Point(104, 160)
        Me.rdtpCustomDate1.Name = "rdtpCustomDate1"
        Me.rdtpCustomDate1.NullValue = ""
        Me.rdtpCustomDate1.ShowCheckBox = True
        Me.rdtpCustomDate1.Size = New System.Drawing.Size(173, 20)
        Me.rdtpCustomDate1.TabIndex = 11
        Me.rdtpCustomDate1.Value = New Date(2008, 1, 10, 11, 17, 32, 473)
        '
        'rdtpCustomDate2
        '
        Me.rdtpCustomDate2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdtpCustomDate2.CustomFormat = "MM/dd/yyyy"
        Me.rdtpCustomDate2.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.bsCustomer, "CustomDate2", True))
        Me.rdtpCustomDate2.Enabled = False
        Me.rdtpCustomDate2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.rdtpCustomDate2.Location = New System.Drawing.Point(104, 186)
        Me.rdtpCustomDate2.Name = "rdtpCustomDate2"
        Me.rdtpCustomDate2.NullValue = ""
        Me.rdtpCustomDate2.ShowCheckBox = True
        Me.rdtpCustomDate2.Size = New System.Drawing.Size(173, 20)
        Me.rdtpCustomDate2.TabIndex = 13
        Me.rdtpCustomDate2.Value = New Date(2008, 1, 10, 11, 17, 32, 473)
        '
        'rdtpCustomDate3
        '
        Me.rdtpCustomDate3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdtpCustomDate3.CustomFormat = "MM/dd/yyyy"
        Me.rdtpCustomDate3.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.bsCustomer, "CustomDate3", True))
        Me.rdtpCustomDate3.Enabled = False
        Me.rdtpCustomDate3.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.rdtpCustomDate3.Location = New System.Drawing.Point(104, 212)
        Me.rdtpCustomDate3.Name = "rdtpCustomDate3"
        Me.rdtpCustomDate3.NullValue = ""
        Me.rdtpCustomDate3.ShowCheckBox = True
        Me.rdtpCustomDate3.Size = New System.Drawing.Size(173, 20)
        Me.rdtpCustomDate3.TabIndex = 15
        Me.rdtpCustomDate3.Value = New Date(2008, 1, 10, 11, 17, 32, 473)
        '
        'rdtpCustomDate4
        '
        Me.rdtpCustomDate4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdtpCustomDate4.CustomFormat = "MM/dd/yyyy"
        Me.rdtpCustomDate4.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.bsCustomer, "CustomDate4", True))
        Me.rdtpCustomDate4.Enabled = False
        Me.rdtpCustomDate4.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.rdtpCustomDate4.Location = New System.Drawing.Point(104, 238)
        Me.rdtpCustomDate4.Name = "rdtpCustomDate4"
        Me.rdtpCustomDate4.NullValue = ""
        Me.rdtpCustomDate4.ShowCheckBox = True
        Me.rdtpCustomDate4.Size = New System.Drawing.Size(173, 20)
        Me.rdtpCustomDate4.TabIndex = 17
        Me.rdtpCustomDate4.Value = New Date(2008, 1, 10, 11, 17, 32, 473)
        '
        'rdtpCustomDate5
        '
        Me.rdtpCustomDate5.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdtpCustomDate5.CustomFormat = "MM/dd/yyyy"
        Me.rdtpCustomDate5.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.bsCustomer, "CustomDate5", True))
        Me.rdtpCustomDate5.Enabled = False
        Me.rdtpCustomDate5.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.rdtpCustomDate5.Location = New System.Drawing.Point(104, 264)
        Me.rdtpCustomDate5.Name = "rdtpCustomDate5"
        Me.rdtpCustomDate5.NullValue = ""
        Me.rdtpCustomDate5.ShowCheckBox = True
        Me.rdtpCustomDate5.Size = New System.Drawing.Size(173, 20)
        Me.rdtpCustomDate5.TabIndex = 19
        Me.rdtpCustomDate5.Value = New Date(2008, 1, 10, 11, 17, 32, 473)
        '
        'txtNotes
        '
        Me.txtNotes.AcceptsReturn = True
        Me.txtNotes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpAdditionalInformation.SetColumnSpan(Me.txtNotes, 2)
        Me.txtNotes.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCustomer, "Notes", True))
        Me.txtNotes.Location = New System.Drawing.Point(318, 160)
        Me.txtNotes.MaxLength = 1073741823
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.tlpAdditionalInformation.SetRowSpan(Me.txtNotes, 5)
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(278, 124)
        Me.txtNotes.TabIndex = 31
        '
        'lblNotes
        '
        Me.lblNotes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNotes.AutoSize = True
        Me.lblNotes.Location = New System.Drawing.Point(318, 144)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Size = New System.Drawing.Size(38, 13)
        Me.lblNotes.TabIndex = 30
        Me.lblNotes.Text = "&Notes:"
        '
        'ofdPicture
        '
        Me.ofdPicture.Filter = "Pictures (*.bmp, *.jpg, *.gif)|*.bmp;*.jpg;*.gif|All Files|*.*"
        '
        'CustomerPropertiesForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(643, 428)
        Me.Controls.Add(Me.rtcMain)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnHelp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CustomerPropertiesForm"
        Me.ShowInTaskbar = False
        Me.Text = "Customer Properties: Some Customer - 012345"
        Me.rtcMain.ResumeLayout(False)
        Me.tpBillingInformation.ResumeLayout(False)
        Me.grpAddressInformation.ResumeLayout(False)
        Me.tlpAddressInformation.ResumeLayout(False)
        Me.tlpAddressInformation.PerformLayout()
        CType(Me.bsCustomer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCustomerInformation.ResumeLayout(False)
        Me.tlpCustomerInformation.ResumeLayout(False)
        Me.tlpCustomerInformation.PerformLayout()
        Me.tpShippingInformation.ResumeLayout(False)
        CType(Me.rdgvShippingAddresses, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsShipTo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpCustomerOptions.ResumeLayout(False)
        Me.grpCustomerOptions.ResumeLayout(False)
        Me.grpCustomerOptions.PerformLayout()
        CType(Me.pbPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpPurchaseHistory.ResumeLayout(False)
        CType(Me.dgvPurchaseHistory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsPurchaseHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPurchaseInformation.ResumeLayout(False)
        Me.tlpPurchaseInformation.ResumeLayout(False)
        Me.tlpPurchaseInformation.PerformLayout()
        Me.tpAccountInformation.ResumeLayout(False)
        Me.tpAccountInformation.PerformLayout()
        CType(Me.rdgvAccountActivity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAccountInformation.ResumeLayout(False)
        Me.tlpAccountInformation.ResumeLayout(False)
        Me.tlpAccountInformation.PerformLayout()
        Me.tpAdditional.ResumeLayout(False)
        Me.grpAdditionalInformation.ResumeLayout(False)
        Me.tlpAdditionalInformation.ResumeLayout(False)
        Me.tlpAdditionalInformation.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
