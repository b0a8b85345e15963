Imports System
Imports RALVELIX.Common.Forms
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms
Imports System.Resources

Namespace Forms
    Partial Public Class ItemPropertiesForm
        Inherits RALVELIX.Common.Forms.BindableFormInternal

        'NOTE: The following procedure is required by the component designer
        'It can be modified using the component designer.  
        'Do not modify it using the code editor.
        <DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Me.grpCurrent = New System.Windows.Forms.GroupBox()
            Me.atbQuantityCommitted = New RALVELIX.Common.Forms.RalvelixTextBox()
            Me.bsItem = New System.Windows.Forms.BindingSource(Me.components)
            Me.pnlInventorySeperator = New System.Windows.Forms.Panel()
            Me.pnlSeperator = New System.Windows.Forms.Panel()
            Me.btnViewOffline = New System.Windows.Forms.Button()
            Me.txtTransferOut = New System.Windows.Forms.TextBox()
            Me.txtUnitOfMeasure = New System.Windows.Forms.TextBox()
            Me.txtOnOrder = New System.Windows.Forms.TextBox()
            Me.txtQuantityTransferOut = New System.Windows.Forms.TextBox()
            Me.txtAvailable = New System.Windows.Forms.TextBox()
            Me.txtQuantityOnOrder = New System.Windows.Forms.TextBox()
            Me.txtQuantityAvailable = New System.Windows.Forms.TextBox()
            Me.lblOffline = New System.Windows.Forms.Label()
            Me.txtQuantityOffline = New System.Windows.Forms.TextBox()
            Me.lblQuantityOffline = New System.Windows.Forms.Label()
            Me.lblUnitOfMeasure = New System.Windows.Forms.Label()
            Me.lblQuantityTrasferOut = New System.Windows.Forms.Label()
            Me.lblQuantityOnOrder = New System.Windows.Forms.Label()
            Me.lblQuantityAvailable = New System.Windows.Forms.Label()
            Me.lblQuantityCommitted = New System.Windows.Forms.Label()
            Me.atbQuantity = New RALVELIX.Common.Forms.RalvelixTextBox()
            Me.lblQuantityOnHand = New System.Windows.Forms.Label()
            Me.lblKitsToBeBuilt = New System.Windows.Forms.Label()
            Me.grpBlockSales = New System.Windows.Forms.GroupBox()
            Me.lblBlockSalesSchedule = New System.Windows.Forms.Label()
            Me.lblBlockSalesAfter = New System.Windows.Forms.Label()
            Me.lblBlockSalesBefore = New System.Windows.Forms.Label()
            Me.cmbBlockSalesSchedule = New System.Windows.Forms.ComboBox()
            Me.rdoBlockBySchedule = New System.Windows.Forms.RadioButton()
            Me.dtbBlockSalesAfterDate = New System.Windows.Forms.DateTimePicker()
            Me.dtpBlockSalesBeforeDate = New System.Windows.Forms.DateTimePicker()
            Me.rdoBlockSalesForPeriod = New System.Windows.Forms.RadioButton()
            Me.txtBlockSalesReason = New System.Windows.Forms.TextBox()
            Me.lblBlockSalesReason = New System.Windows.Forms.Label()
            Me.chkBlockSales = New System.Windows.Forms.CheckBox()
            Me.grpItemOptions = New System.Windows.Forms.GroupBox()
            Me.chkDoNotOrder = New System.Windows.Forms.CheckBox()
            Me.chkInactive = New System.Windows.Forms.CheckBox()
            Me.chkWebItem = New System.Windows.Forms.CheckBox()
            Me.chkItemNotDiscountable = New System.Windows.Forms.CheckBox()
            Me.chkQuantityEntryNotAllowed = New System.Windows.Forms.CheckBox()
            Me.chkAcceptFoodStamps = New System.Windows.Forms.CheckBox()
            Me.chkEnterPriceAtPos = New System.Windows.Forms.CheckBox()
            Me.grpReorder = New System.Windows.Forms.GroupBox()
            Me.lblReorderPoint = New System.Windows.Forms.Label()
            Me.atbReorderPoint = New RALVELIX.Common.Forms.RalvelixTextBox()
            Me.atbRestockLevel = New RALVELIX.Common.Forms.RalvelixTextBox()
            Me.lblRestockLevel = New System.Windows.Forms.Label()
            Me.grpHistory = New System.Windows.Forms.GroupBox()
            Me.lblReplacementCost = New System.Windows.Forms.Label()
            Me.atbLastCost = New RALVELIX.Common.Forms.RalvelixTextBox()
            Me.lblLastCost = New System.Windows.Forms.Label()
            Me.txtLastSold = New System.Windows.Forms.TextBox()
            Me.lblLastSold = New System.Windows.Forms.Label()
            Me.txtLastOrdered = New System.Windows.Forms.TextBox()
            Me.lblLastOrdered = New System.Windows.Forms.Label()
            Me.txtLastReceived = New System.Windows.Forms.TextBox()
            Me.lblLastReceived = New System.Windows.Forms.Label()
            Me.txtDateCreated = New System.Windows.Forms.TextBox()
            Me.lblDateCreated = New System.Windows.Forms.Label()
            Me.atbReplacementCost = New RALVELIX.Common.Forms.RalvelixTextBox()
            Me.grpBuydownPricing = New System.Windows.Forms.GroupBox()
            Me.atbBuydownQuantity = New RALVELIX.Common.Forms.RalvelixTextBox()
            Me.lblBuydownQuantity = New System.Windows.Forms.Label()
            Me.atbBuydownPrice = New RALVELIX.Common.Forms.RalvelixTextBox()
            Me.lblBuydownPrice = New System.Windows.Forms.Label()
            Me.grpPricing = New System.Windows.Forms.GroupBox()
            Me.atbMsrp = New RALVELIX.Common.Forms.RalvelixTextBox()
            Me.lblMsrp = New System.Windows.Forms.Label()
            Me.atbPriceLevelC = New RALVELIX.Common.Forms.RalvelixTextBox()
            Me.lblPriceLevelC = New System.Windows.Forms.Label()
            Me.atbPriceLevelB = New RALVELIX.Common.Forms.RalvelixTextBox()
            Me.lblPriceLevelB = New System.Windows.Forms.Label()
            Me.atbPriceLevelA = New RALVELIX.Common.Forms.RalvelixTextBox()
            Me.lblPriceLevelA = New System.Windows.Forms.Label()
            Me.atbProfitMargin = New RALVELIX.Common.Forms.RalvelixTextBox()
            Me.lblProfitMargin = New System.Windows.Forms.Label()
            Me.atbCost = New RALVELIX.Common.Forms.RalvelixTextBox()
            Me.lblCost = New System.Windows.Forms.Label()
            Me.atbPrice = New RALVELIX.Common.Forms.RalvelixTextBox()
            Me.lblPrice = New System.Windows.Forms.Label()
            Me.grpSalePricing = New System.Windows.Forms.GroupBox()
            Me.lblSaleSchedule = New System.Windows.Forms.Label()
            Me.cmbSaleSchedule = New System.Windows.Forms.ComboBox()
            Me.rdoSaleSchedule = New System.Windows.Forms.RadioButton()
            Me.lblEndDate = New System.Windows.Forms.Label()
            Me.lblStartDate = New System.Windows.Forms.Label()
            Me.dtpEndDate = New System.Windows.Forms.DateTimePicker()
            Me.dtpStartDate = New System.Windows.Forms.DateTimePicker()
            Me.rdoSpecificPeriod = New System.Windows.Forms.RadioButton()
            Me.atbSalePrice = New RALVELIX.Common.Forms.RalvelixTextBox()
            Me.lblSalePrice = New System.Windows.Forms.Label()
            Me.chkOnSale = New System.Windows.Forms.CheckBox()
            Me.grpPriceBounds = New System.Windows.Forms.GroupBox()
            Me.atbUpperBound = New RALVELIX.Common.Forms.RalvelixTextBox()
            Me.lblUpperBound = New System.Windows.Forms.Label()
            Me.atbLowerBound = New RALVELIX.Common.Forms.RalvelixTextBox()
            Me.lblLowerBound = New System.Windows.Forms.Label()
            Me.atbCommissionMaximum = New RALVELIX.Common.Forms.RalvelixTextBox()
            Me.lblMaximumCommission = New System.Windows.Forms.Label()
            Me.lblPercentOfProfit = New System.Windows.Forms.Label()
            Me.lblPercentOfSale = New System.Windows.Forms.Label()
            Me.atbCommistionAmount = New RALVELIX.Common.Forms.RalvelixTextBox()
            Me.lblFixedAmount = New System.Windows.Forms.Label()
            Me.grpCommissionBasis = New System.Windows.Forms.GroupBox()
            Me.rdoCommissionBySchedule = New System.Windows.Forms.RadioButton()
            Me.rdoCommissionByRep = New System.Windows.Forms.RadioButton()
            Me.rdoNoCommission = New System.Windows.Forms.RadioButton()
            Me.lblTareWeightPercent = New System.Windows.Forms.Label()
            Me.atbTareWeightPercent = New RALVELIX.Common.Forms.RalvelixTextBox()
            Me.atbTareWeight = New RALVELIX.Common.Forms.RalvelixTextBox()
            Me.atbWeight = New RALVELIX.Common.Forms.RalvelixTextBox()
            Me.lblPictureName = New System.Windows.Forms.Label()
            Me.lblSpecialNotes = New System.Windows.Forms.Label()
            Me.txtNotes = New System.Windows.Forms.TextBox()
            Me.lblTareWeight = New System.Windows.Forms.Label()
            Me.lblWeight = New System.Windows.Forms.Label()
            Me.lblBinLocation = New System.Windows.Forms.Label()
            Me.txtBinLocation = New System.Windows.Forms.TextBox()
            Me.lblItemMessage = New System.Windows.Forms.Label()
            Me.lblChildQuantity = New System.Windows.Forms.Label()
            Me.lblParentItem = New System.Windows.Forms.Label()
            Me.lblTagAlongQuantity = New System.Windows.Forms.Label()
            Me.lblTagAlongItem = New System.Windows.Forms.Label()
            Me.lblSerialNumberCount = New System.Windows.Forms.Label()
            Me.lblGeneralProfitMargin = New System.Windows.Forms.Label()
            Me.lblGeneralCost = New System.Windows.Forms.Label()
            Me.lblGeneralPrice = New System.Windows.Forms.Label()
            Me.lblCategory = New System.Windows.Forms.Label()
            Me.lblDepartment = New System.Windows.Forms.Label()
            Me.lblMemberOf = New System.Windows.Forms.Label()
            Me.lblItemType = New System.Windows.Forms.Label()
            Me.lblBarcode = New System.Windows.Forms.Label()
            Me.lblExtendedDescription = New System.Windows.Forms.Label()
            Me.lblDescription = New System.Windows.Forms.Label()
            Me.lblItemLookupCode = New System.Windows.Forms.Label()
            Me.btnHelp = New System.Windows.Forms.Button()
            Me.btnCancel = New System.Windows.Forms.Button()
            Me.btnOk = New System.Windows.Forms.Button()
            Me.btnLabels = New System.Windows.Forms.Button()
            Me.btnMovement = New System.Windows.Forms.Button()
            Me.ofdPicture = New System.Windows.Forms.OpenFileDialog()
            Me.bsSerialNumbers = New System.Windows.Forms.BindingSource(Me.components)
            Me.bsAliases = New System.Windows.Forms.BindingSource(Me.components)
            Me.tcMain = New RALVELIX.Common.Forms.RalvelixTabControl()
            Me.tpGeneral = New System.Windows.Forms.TabPage()
            Me.lblItemTax = New System.Windows.Forms.Label()
            Me.cmbItemTax = New System.Windows.Forms.ComboBox()
            Me.chkTaxable = New System.Windows.Forms.CheckBox()
            Me.atbGeneralPrice = New RALVELIX.Common.Forms.RalvelixTextBox()
            Me.atbGeneralCost = New RALVELIX.Common.Forms.RalvelixTextBox()
            Me.atbGeneralProfitMargin = New RALVELIX.Common.Forms.RalvelixTextBox()
            Me.btnClearCategory = New System.Windows.Forms.Button()
            Me.txtCategory = New System.Windows.Forms.TextBox()
            Me.btnLookupCategory = New System.Windows.Forms.Button()
            Me.btnClearDepartment = New System.Windows.Forms.Button()
            Me.txtDepartment = New System.Windows.Forms.TextBox()
            Me.dgvMemberOf = New System.Windows.Forms.DataGridView()
            Me.dgvtbcType = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.dgvtbcItemLookupCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.cmbItemType = New System.Windows.Forms.ComboBox()
            Me.pbBarcode = New System.Windows.Forms.PictureBox()
            Me.lblSubDescription3 = New System.Windows.Forms.Label()
            Me.txtSubDescription3 = New System.Windows.Forms.TextBox()
            Me.lblSubDescription2 = New System.Windows.Forms.Label()
            Me.txtSubDescription2 = New System.Windows.Forms.TextBox()
            Me.lblSubDescription1 = New System.Windows.Forms.Label()
            Me.txtSubDescription1 = New System.Windows.Forms.TextBox()
            Me.txtExtendedDescription = New System.Windows.Forms.TextBox()
            Me.txtDescription = New System.Windows.Forms.TextBox()
            Me.cmbBarcode = New System.Windows.Forms.ComboBox()
            Me.txtItemLookupCode = New System.Windows.Forms.TextBox()
            Me.btnLookupDepartment = New System.Windows.Forms.Button()
            Me.tpInventory = New System.Windows.Forms.TabPage()
            Me.tpSuppliers = New System.Windows.Forms.TabPage()
            Me.lblSupplierListEntries = New System.Windows.Forms.Label()
            Me.btnMakePrimarySupplier = New System.Windows.Forms.Button()
            Me.btnDeleteSupplier = New System.Windows.Forms.Button()
            Me.btnAddSupplier = New System.Windows.Forms.Button()
            Me.dgvSupplierList = New System.Windows.Forms.DataGridView()
            Me.dgvcbcPrimarySupplier = New System.Windows.Forms.DataGridViewCheckBoxColumn()
            Me.dgvtbcSupplierName = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.dgvtbcReorderNumber = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.dgvtbcMinOrder = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.dgvtbcMPQ = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.dgvtbcCost = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.bsSuppliers = New System.Windows.Forms.BindingSource(Me.components)
            Me.tpPricing = New System.Windows.Forms.TabPage()
            Me.tpDiscounts = New System.Windows.Forms.TabPage()
            Me.lblPricingTable = New System.Windows.Forms.Label()
            Me.lblBuyXGetY = New System.Windows.Forms.Label()
            Me.cmbBuyXGetY = New System.Windows.Forms.ComboBox()
            Me.bsBuyXGetYDiscounts = New System.Windows.Forms.BindingSource(Me.components)
            Me.dgvPricingTable = New System.Windows.Forms.DataGridView()
            Me.dgbtbcQuantity = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.dgvtbcUnitPrice = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.dgvtbcLevelA = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.dgvtbcLevelB = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.dgvtbcLevelC = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.bsCustomQuantityDiscount = New System.Windows.Forms.BindingSource(Me.components)
            Me.chkDiscountOddItems = New System.Windows.Forms.CheckBox()
            Me.lblMixAndMatch = New System.Windows.Forms.Label()
            Me.cmbMixAndMatch = New System.Windows.Forms.ComboBox()
            Me.bsMixAndMatchDiscounts = New System.Windows.Forms.BindingSource(Me.components)
            Me.rdoQuantityPricing = New System.Windows.Forms.RadioButton()
            Me.rdoBuyXGetY = New System.Windows.Forms.RadioButton()
            Me.rdoMixAndMatch = New System.Windows.Forms.RadioButton()
            Me.rdoNoDiscount = New System.Windows.Forms.RadioButton()
            Me.tpCommission = New System.Windows.Forms.TabPage()
            Me.grpCommissionSchedule = New System.Windows.Forms.GroupBox()
            Me.atbCommissionPercentOfProfit = New RALVELIX.Common.Forms.RalvelixTextBox()
            Me.atbCommissionPercentOfSale = New RALVELIX.Common.Forms.RalvelixTextBox()
            Me.tpAliases = New System.Windows.Forms.TabPage()
            Me.btnDeleteAlias = New System.Windows.Forms.Button()
            Me.lblAliasEntries = New System.Windows.Forms.Label()
            Me.btnAddAlias = New System.Windows.Forms.Button()
            Me.dgvAliases = New System.Windows.Forms.DataGridView()
            Me.dgvtbcAlias = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.tpSubstitutes = New System.Windows.Forms.TabPage()
            Me.btnDeleteSubstituation = New System.Windows.Forms.Button()
            Me.lblSubstitutionEntries = New System.Windows.Forms.Label()
            Me.btnAddSubstitution = New System.Windows.Forms.Button()
            Me.dgvSubstitutions = New System.Windows.Forms.DataGridView()
            Me.dgvtbcSubstitutesItemLookupCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.dgvtbcSubstitutesItemDescription = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.dgvtbcSubstitutesItemPrice = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.bsSubstitutes = New System.Windows.Forms.BindingSource(Me.components)
            Me.tpSpecial = New System.Windows.Forms.TabPage()
            Me.atbChildQuantity = New RALVELIX.Common.Forms.RalvelixTextBox()
            Me.atbTagAlongQuantity = New RALVELIX.Common.Forms.RalvelixTextBox()
            Me.btnPictureNameClear = New System.Windows.Forms.Button()
            Me.txtPictureName = New System.Windows.Forms.TextBox()
            Me.btnPictureNameBrowse = New System.Windows.Forms.Button()
            Me.btnClearItemMessage = New System.Windows.Forms.Button()
            Me.txtItemMessageTitle = New System.Windows.Forms.TextBox()
            Me.btnLookupItemMessage = New System.Windows.Forms.Button()
            Me.btnClearParentItem = New System.Windows.Forms.Button()
            Me.txtParentItemLookupCode = New System.Windows.Forms.TextBox()
            Me.btnLookupParentItem = New System.Windows.Forms.Button()
            Me.btnClearTagAlongItem = New System.Windows.Forms.Button()
            Me.txtTagAlongItemLookupCode = New System.Windows.Forms.TextBox()
            Me.btnLookupTagAlongItem = New System.Windows.Forms.Button()
            Me.pbItemPicture = New System.Windows.Forms.PictureBox()
            Me.tpSerial = New System.Windows.Forms.TabPage()
            Me.rdo3SerialNumbers = New System.Windows.Forms.RadioButton()
            Me.rdo2SerialNumbers = New System.Windows.Forms.RadioButton()
            Me.rdo1SerialNumber = New System.Windows.Forms.RadioButton()
            Me.btnSerialDelete = New System.Windows.Forms.Button()
            Me.lblSerialEntries = New System.Windows.Forms.Label()
            Me.btnSerialAdd = New System.Windows.Forms.Button()
            Me.dgvtbcSerialNumbers = New System.Windows.Forms.DataGridView()
            Me.dgvtbcSerialNumber1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.dgvtbcSerialNumber2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.dgvtbcSerialNumber3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.dgvtbcStatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.tpKit = New System.Windows.Forms.TabPage()
            Me.atbKitsToBeBuilt = New RALVELIX.Common.Forms.RalvelixTextBox()
            Me.btnBreakout = New System.Windows.Forms.Button()
            Me.btnBuildKit = New System.Windows.Forms.Button()
            Me.btnKitDelete = New System.Windows.Forms.Button()
            Me.lblKitEntries = New System.Windows.Forms.Label()
            Me.btnKitAdd = New System.Windows.Forms.Button()
            Me.dgvKit = New System.Windows.Forms.DataGridView()
            Me.dgvtbcKitItemLookupCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.dgvtbcKitItemDescription = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.dtvtbcKitPrice = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.dgvtbcKitQuantity = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.tpOptions = New System.Windows.Forms.TabPage()
            Me.grpCurrent.SuspendLayout()
            CType(Me.bsItem, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.grpBlockSales.SuspendLayout()
            Me.grpItemOptions.SuspendLayout()
            Me.grpReorder.SuspendLayout()
            Me.grpHistory.SuspendLayout()
            Me.grpBuydownPricing.SuspendLayout()
            Me.grpPricing.SuspendLayout()
            Me.grpSalePricing.SuspendLayout()
            Me.grpPriceBounds.SuspendLayout()
            Me.grpCommissionBasis.SuspendLayout()
            CType(Me.bsSerialNumbers, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.bsAliases, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.tcMain.SuspendLayout()
            Me.tpGeneral.SuspendLayout()
            CType(Me.dgvMemberOf, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.pbBarcode, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.tpInventory.SuspendLayout()
            Me.tpSuppliers.SuspendLayout()
            CType(Me.dgvSupplierList, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.bsSuppliers, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.tpPricing.SuspendLayout()
            Me.tpDiscounts.SuspendLayout()
            CType(Me.bsBuyXGetYDiscounts, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.dgvPricingTable, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.bsCustomQuantityDiscount, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.bsMixAndMatchDiscounts, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.tpCommission.SuspendLayout()
            Me.grpCommissionSchedule.SuspendLayout()
            Me.tpAliases.SuspendLayout()
            CType(Me.dgvAliases, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.tpSubstitutes.SuspendLayout()
            CType(Me.dgvSubstitutions, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.bsSubstitutes, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.tpSpecial.SuspendLayout()
            CType(Me.pbItemPicture, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.tpSerial.SuspendLayout()
            CType(Me.dgvtbcSerialNumbers, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.tpKit.SuspendLayout()
            CType(Me.dgvKit, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.tpOptions.SuspendLayout()
            Me.SuspendLayout()
            '
            'grpCurrent
            '
            Me.grpCurrent.Controls.Add(Me.atbQuantityCommitted)
            Me.grpCurrent.Controls.Add(Me.pnlInventorySeperator)
            Me.grpCurrent.Controls.Add(Me.pnlSeperator)
            Me.grpCurrent.Controls.Add(Me.btnViewOffline)
            Me.grpCurrent.Controls.Add(Me.txtTransferOut)
            Me.grpCurrent.Controls.Add(Me.txtUnitOfMeasure)
            Me.grpCurrent.Controls.Add(Me.txtOnOrder)
            Me.grpCurrent.Controls.Add(Me.txtQuantityTransferOut)
            Me.grpCurrent.Controls.Add(Me.txtAvailable)
            Me.grpCurrent.Controls.Add(Me.txtQuantityOnOrder)
            Me.grpCurrent.Controls.Add(Me.txtQuantityAvailable)
            Me.grpCurrent.Controls.Add(Me.lblOffline)
            Me.grpCurrent.Controls.Add(Me.txtQuantityOffline)
            Me.grpCurrent.Controls.Add(Me.lblQuantityOffline)
            Me.grpCurrent.Controls.Add(Me.lblUnitOfMeasure)
            Me.grpCurrent.Controls.Add(Me.lblQuantityTrasferOut)
            Me.grpCurrent.Controls.Add(Me.lblQuantityOnOrder)
            Me.grpCurrent.Controls.Add(Me.lblQuantityAvailable)
            Me.grpCurrent.Controls.Add(Me.lblQuantityCommitted)
            Me.grpCurrent.Controls.Add(Me.atbQuantity)
            Me.grpCurrent.Controls.Add(Me.lblQuantityOnHand)
            Me.grpCurrent.Location = New System.Drawing.Point(15, 15)
            Me.grpCurrent.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
            Me.grpCurrent.Name = "grpCurrent"
            Me.grpCurrent.Padding = New System.Windows.Forms.Padding(12, 6, 12, 12)
            Me.grpCurrent.Size = New System.Drawing.Size(295, 303)
            Me.grpCurrent.TabIndex = 0
            Me.grpCurrent.TabStop = False
            Me.grpCurrent.Text = "Current"
            '
            'atbQuantityCommitted
            '
            Me.atbQuantityCommitted.CustomNumberFormat = Nothing
            Me.atbQuantityCommitted.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "QuantityCommitted", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, "0"))
            Me.atbQuantityCommitted.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
            Me.atbQuantityCommitted.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
            Me.atbQuantityCommitted.Location = New System.Drawing.Point(160, 48)
            Me.atbQuantityCommitted.MaxLength = 15
            Me.atbQuantityCommitted.Name = "atbQuantityCommitted"
            Me.atbQuantityCommitted.ReplaceEmptyStringWithZero = True
            Me.atbQuantityCommitted.Size = New System.Drawing.Size(120, 20)
            Me.atbQuantityCommitted.SuppressInvalidInput = True
            Me.atbQuantityCommitted.TabIndex = 3
            Me.atbQuantityCommitted.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            Me.atbQuantityCommitted.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.Quantity
            '
            'bsItem
            '
            Me.bsItem.AllowNew = False
            Me.bsItem.DataSource = GetType(RALVELIX.PosObjects.Item)
            '
            'pnlInventorySeperator
            '
            Me.pnlInventorySeperator.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.pnlInventorySeperator.CausesValidation = False
            Me.pnlInventorySeperator.Location = New System.Drawing.Point(18, 205)
            Me.pnlInventorySeperator.Margin = New System.Windows.Forms.Padding(3, 3, 3, 12)
            Me.pnlInventorySeperator.Name = "pnlInventorySeperator"
            Me.pnlInventorySeperator.Size = New System.Drawing.Size(262, 5)
            Me.pnlInventorySeperator.TabIndex = 12
            '
            'pnlSeperator
            '
            Me.pnlSeperator.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.pnlSeperator.Location = New System.Drawing.Point(18, 205)
            Me.pnlSeperator.Margin = New System.Windows.Forms.Padding(3, 3, 3, 12)
            Me.pnlSeperator.Name = "pnlSeperator"
            Me.pnlSeperator.Size = New System.Drawing.Size(262, 5)
            Me.pnlSeperator.TabIndex = 12
            '
            'btnViewOffline
            '
            Me.btnViewOffline.Enabled = False
            Me.btnViewOffline.Location = New System.Drawing.Point(160, 251)
            Me.btnViewOffline.Name = "btnViewOffline"
            Me.btnViewOffline.Size = New System.Drawing.Size(120, 30)
            Me.btnViewOffline.TabIndex = 15
            Me.btnViewOffline.Text = "View &Offline"
            Me.btnViewOffline.UseVisualStyleBackColor = True
            '
            'txtTransferOut
            '
            Me.txtTransferOut.CausesValidation = False
            Me.txtTransferOut.Location = New System.Drawing.Point(160, 126)
            Me.txtTransferOut.Name = "txtTransferOut"
            Me.txtTransferOut.ReadOnly = True
            Me.txtTransferOut.Size = New System.Drawing.Size(120, 20)
            Me.txtTransferOut.TabIndex = 9
            Me.txtTransferOut.TabStop = False
            Me.txtTransferOut.Text = "0"
            Me.txtTransferOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            '
            'txtUnitOfMeasure
            '
            Me.txtUnitOfMeasure.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "UnitOfMeasure", True))
            Me.txtUnitOfMeasure.Location = New System.Drawing.Point(160, 152)
            Me.txtUnitOfMeasure.MaxLength = 4
            Me.txtUnitOfMeasure.Name = "txtUnitOfMeasure"
            Me.txtUnitOfMeasure.Size = New System.Drawing.Size(120, 20)
            Me.txtUnitOfMeasure.TabIndex = 11
            '
            'txtOnOrder
            '
            Me.txtOnOrder.CausesValidation = False
            Me.txtOnOrder.Location = New System.Drawing.Point(160, 100)
            Me.txtOnOrder.Name = "txtOnOrder"
            Me.txtOnOrder.ReadOnly = True
            Me.txtOnOrder.Size = New System.Drawing.Size(120, 20)
            Me.txtOnOrder.TabIndex = 7
            Me.txtOnOrder.TabStop = False
            Me.txtOnOrder.Text = "0"
            Me.txtOnOrder.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            '
            'txtQuantityTransferOut
            '
            Me.txtQuantityTransferOut.Location = New System.Drawing.Point(160, 126)
            Me.txtQuantityTransferOut.Name = "txtQuantityTransferOut"
            Me.txtQuantityTransferOut.ReadOnly = True
            Me.txtQuantityTransferOut.Size = New System.Drawing.Size(120, 20)
            Me.txtQuantityTransferOut.TabIndex = 9
            Me.txtQuantityTransferOut.TabStop = False
            Me.txtQuantityTransferOut.Text = "0"
            Me.txtQuantityTransferOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            '
            'txtAvailable
            '
            Me.txtAvailable.CausesValidation = False
            Me.txtAvailable.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "QuantityAvailable", True))
            Me.txtAvailable.Location = New System.Drawing.Point(160, 74)
            Me.txtAvailable.Name = "txtAvailable"
            Me.txtAvailable.ReadOnly = True
            Me.txtAvailable.Size = New System.Drawing.Size(120, 20)
            Me.txtAvailable.TabIndex = 5
            Me.txtAvailable.TabStop = False
            Me.txtAvailable.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            '
            'txtQuantityOnOrder
            '
            Me.txtQuantityOnOrder.Location = New System.Drawing.Point(160, 100)
            Me.txtQuantityOnOrder.Name = "txtQuantityOnOrder"
            Me.txtQuantityOnOrder.ReadOnly = True
            Me.txtQuantityOnOrder.Size = New System.Drawing.Size(120, 20)
            Me.txtQuantityOnOrder.TabIndex = 7
            Me.txtQuantityOnOrder.TabStop = False
            Me.txtQuantityOnOrder.Text = "0"
            Me.txtQuantityOnOrder.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            '
            'txtQuantityAvailable
            '
            Me.txtQuantityAvailable.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "QuantityAvailable", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, "0"))
            Me.txtQuantityAvailable.Location = New System.Drawing.Point(160, 74)
            Me.txtQuantityAvailable.Name = "txtQuantityAvailable"
            Me.txtQuantityAvailable.ReadOnly = True
            Me.txtQuantityAvailable.Size = New System.Drawing.Size(120, 20)
            Me.txtQuantityAvailable.TabIndex = 5
            Me.txtQuantityAvailable.TabStop = False
            Me.txtQuantityAvailable.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            '
            'lblOffline
            '
            Me.lblOffline.AutoSize = True
            Me.lblOffline.CausesValidation = False
            Me.lblOffline.Location = New System.Drawing.Point(15, 228)
            Me.lblOffline.Name = "lblOffline"
            Me.lblOffline.Size = New System.Drawing.Size(40, 13)
            Me.lblOffline.TabIndex = 13
            Me.lblOffline.Text = "Offline:"
            '
            'txtQuantityOffline
            '
            Me.txtQuantityOffline.Location = New System.Drawing.Point(160, 225)
            Me.txtQuantityOffline.Name = "txtQuantityOffline"
            Me.txtQuantityOffline.ReadOnly = True
            Me.txtQuantityOffline.Size = New System.Drawing.Size(120, 20)
            Me.txtQuantityOffline.TabIndex = 14
            Me.txtQuantityOffline.TabStop = False
            Me.txtQuantityOffline.Text = "0"
            Me.txtQuantityOffline.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            '
            'lblQuantityOffline
            '
            Me.lblQuantityOffline.AutoSize = True
            Me.lblQuantityOffline.Location = New System.Drawing.Point(15, 228)
            Me.lblQuantityOffline.Name = "lblQuantityOffline"
            Me.lblQuantityOffline.Size = New System.Drawing.Size(40, 13)
            Me.lblQuantityOffline.TabIndex = 13
            Me.lblQuantityOffline.Text = "Offline:"
            '
            'lblUnitOfMeasure
            '
            Me.lblUnitOfMeasure.AutoSize = True
            Me.lblUnitOfMeasure.CausesValidation = False
            Me.lblUnitOfMeasure.Location = New System.Drawing.Point(15, 155)
            Me.lblUnitOfMeasure.Name = "lblUnitOfMeasure"
            Me.lblUnitOfMeasure.Size = New System.Drawing.Size(87, 13)
            Me.lblUnitOfMeasure.TabIndex = 10
            Me.lblUnitOfMeasure.Text = "&Unit Of Measure:"
            '
            'lblQuantityTrasferOut
            '
            Me.lblQuantityTrasferOut.AutoSize = True
            Me.lblQuantityTrasferOut.CausesValidation = False
            Me.lblQuantityTrasferOut.Location = New System.Drawing.Point(15, 129)
            Me.lblQuantityTrasferOut.Name = "lblQuantityTrasferOut"
            Me.lblQuantityTrasferOut.Size = New System.Drawing.Size(69, 13)
            Me.lblQuantityTrasferOut.TabIndex = 8
            Me.lblQuantityTrasferOut.Text = "Transfer Out:"
            '
            'lblQuantityOnOrder
            '
            Me.lblQuantityOnOrder.AutoSize = True
            Me.lblQuantityOnOrder.CausesValidation = False
            Me.lblQuantityOnOrder.Location = New System.Drawing.Point(15, 103)
            Me.lblQuantityOnOrder.Name = "lblQuantityOnOrder"
            Me.lblQuantityOnOrder.Size = New System.Drawing.Size(53, 13)
            Me.lblQuantityOnOrder.TabIndex = 6
            Me.lblQuantityOnOrder.Text = "On Order:"
            '
            'lblQuantityAvailable
            '
            Me.lblQuantityAvailable.AutoSize = True
            Me.lblQuantityAvailable.CausesValidation = False
            Me.lblQuantityAvailable.Location = New System.Drawing.Point(15, 77)
            Me.lblQuantityAvailable.Name = "lblQuantityAvailable"
            Me.lblQuantityAvailable.Size = New System.Drawing.Size(53, 13)
            Me.lblQuantityAvailable.TabIndex = 4
            Me.lblQuantityAvailable.Text = "Available:"
            '
            'lblQuantityCommitted
            '
            Me.lblQuantityCommitted.AutoSize = True
            Me.lblQuantityCommitted.CausesValidation = False
            Me.lblQuantityCommitted.Location = New System.Drawing.Point(15, 51)
            Me.lblQuantityCommitted.Name = "lblQuantityCommitted"
            Me.lblQuantityCommitted.Size = New System.Drawing.Size(59, 13)
            Me.lblQuantityCommitted.TabIndex = 2
            Me.lblQuantityCommitted.Text = "Co&mmitted:"
            '
            'atbQuantity
            '
            Me.atbQuantity.CustomNumberFormat = Nothing
            Me.atbQuantity.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "Quantity", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, "0"))
            Me.atbQuantity.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
            Me.atbQuantity.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
            Me.atbQuantity.Location = New System.Drawing.Point(160, 22)
            Me.atbQuantity.MaxLength = 15
            Me.atbQuantity.Name = "atbQuantity"
            Me.atbQuantity.ReplaceEmptyStringWithZero = True
            Me.atbQuantity.Size = New System.Drawing.Size(120, 20)
            Me.atbQuantity.SuppressInvalidInput = True
            Me.atbQuantity.TabIndex = 1
            Me.atbQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            Me.atbQuantity.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.Quantity
            '
            'lblQuantityOnHand
            '
            Me.lblQuantityOnHand.AutoSize = True
            Me.lblQuantityOnHand.CausesValidation = False
            Me.lblQuantityOnHand.Location = New System.Drawing.Point(15, 25)
            Me.lblQuantityOnHand.Name = "lblQuantityOnHand"
            Me.lblQuantityOnHand.Size = New System.Drawing.Size(53, 13)
            Me.lblQuantityOnHand.TabIndex = 0
            Me.lblQuantityOnHand.Text = "On &Hand:"
            '
            'lblKitsToBeBuilt
            '
            Me.lblKitsToBeBuilt.AutoSize = True
            Me.lblKitsToBeBuilt.Location = New System.Drawing.Point(362, 297)
            Me.lblKitsToBeBuilt.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
            Me.lblKitsToBeBuilt.Name = "lblKitsToBeBuilt"
            Me.lblKitsToBeBuilt.Size = New System.Drawing.Size(76, 13)
            Me.lblKitsToBeBuilt.TabIndex = 6
            Me.lblKitsToBeBuilt.Text = "Kits to be built:"
            '
            'grpBlockSales
            '
            Me.grpBlockSales.Controls.Add(Me.lblBlockSalesSchedule)
            Me.grpBlockSales.Controls.Add(Me.lblBlockSalesAfter)
            Me.grpBlockSales.Controls.Add(Me.lblBlockSalesBefore)
            Me.grpBlockSales.Controls.Add(Me.cmbBlockSalesSchedule)
            Me.grpBlockSales.Controls.Add(Me.rdoBlockBySchedule)
            Me.grpBlockSales.Controls.Add(Me.dtbBlockSalesAfterDate)
            Me.grpBlockSales.Controls.Add(Me.dtpBlockSalesBeforeDate)
            Me.grpBlockSales.Controls.Add(Me.rdoBlockSalesForPeriod)
            Me.grpBlockSales.Controls.Add(Me.txtBlockSalesReason)
            Me.grpBlockSales.Controls.Add(Me.lblBlockSalesReason)
            Me.grpBlockSales.Controls.Add(Me.chkBlockSales)
            Me.grpBlockSales.Location = New System.Drawing.Point(277, 15)
            Me.grpBlockSales.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
            Me.grpBlockSales.Name = "grpBlockSales"
            Me.grpBlockSales.Padding = New System.Windows.Forms.Padding(12, 6, 12, 12)
            Me.grpBlockSales.Size = New System.Drawing.Size(341, 303)
            Me.grpBlockSales.TabIndex = 1
            Me.grpBlockSales.TabStop = False
            Me.grpBlockSales.Text = "Block Sales"
            '
            'lblBlockSalesSchedule
            '
            Me.lblBlockSalesSchedule.AutoSize = True
            Me.lblBlockSalesSchedule.Enabled = False
            Me.lblBlockSalesSchedule.Location = New System.Drawing.Point(52, 172)
            Me.lblBlockSalesSchedule.Name = "lblBlockSalesSchedule"
            Me.lblBlockSalesSchedule.Size = New System.Drawing.Size(55, 13)
            Me.lblBlockSalesSchedule.TabIndex = 9
            Me.lblBlockSalesSchedule.Text = "Schedule:"
            '
            'lblBlockSalesAfter
            '
            Me.lblBlockSalesAfter.AutoSize = True
            Me.lblBlockSalesAfter.Enabled = False
            Me.lblBlockSalesAfter.Location = New System.Drawing.Point(52, 124)
            Me.lblBlockSalesAfter.Name = "lblBlockSalesAfter"
            Me.lblBlockSalesAfter.Size = New System.Drawing.Size(62, 13)
            Me.lblBlockSalesAfter.TabIndex = 6
            Me.lblBlockSalesAfter.Text = "Block After:"
            '
            'lblBlockSalesBefore
            '
            Me.lblBlockSalesBefore.AutoSize = True
            Me.lblBlockSalesBefore.Enabled = False
            Me.lblBlockSalesBefore.Location = New System.Drawing.Point(52, 98)
            Me.lblBlockSalesBefore.Name = "lblBlockSalesBefore"
            Me.lblBlockSalesBefore.Size = New System.Drawing.Size(71, 13)
            Me.lblBlockSalesBefore.TabIndex = 4
            Me.lblBlockSalesBefore.Text = "Block Before:"
            '
            'cmbBlockSalesSchedule
            '
            Me.cmbBlockSalesSchedule.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cmbBlockSalesSchedule.Enabled = False
            Me.cmbBlockSalesSchedule.FormattingEnabled = True
            Me.cmbBlockSalesSchedule.Location = New System.Drawing.Point(131, 169)
            Me.cmbBlockSalesSchedule.Name = "cmbBlockSalesSchedule"
            Me.cmbBlockSalesSchedule.Size = New System.Drawing.Size(150, 21)
            Me.cmbBlockSalesSchedule.TabIndex = 10
            '
            'rdoBlockBySchedule
            '
            Me.rdoBlockBySchedule.AutoSize = True
            Me.rdoBlockBySchedule.Enabled = False
            Me.rdoBlockBySchedule.Location = New System.Drawing.Point(35, 146)
            Me.rdoBlockBySchedule.Margin = New System.Windows.Forms.Padding(21, 3, 3, 3)
            Me.rdoBlockBySchedule.Name = "rdoBlockBySchedule"
            Me.rdoBlockBySchedule.Size = New System.Drawing.Size(241, 17)
            Me.rdoBlockBySchedule.TabIndex = 8
            Me.rdoBlockBySchedule.TabStop = True
            Me.rdoBlockBySchedule.Text = "The block is in effect according to a schedule"
            Me.rdoBlockBySchedule.UseVisualStyleBackColor = True
            '
            'dtbBlockSalesAfterDate
            '
            Me.dtbBlockSalesAfterDate.Checked = False
            Me.dtbBlockSalesAfterDate.Enabled = False
            Me.dtbBlockSalesAfterDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
            Me.dtbBlockSalesAfterDate.Location = New System.Drawing.Point(131, 120)
            Me.dtbBlockSalesAfterDate.Name = "dtbBlockSalesAfterDate"
            Me.dtbBlockSalesAfterDate.ShowCheckBox = True
            Me.dtbBlockSalesAfterDate.Size = New System.Drawing.Size(150, 20)
            Me.dtbBlockSalesAfterDate.TabIndex = 7
            '
            'dtpBlockSalesBeforeDate
            '
            Me.dtpBlockSalesBeforeDate.Checked = False
            Me.dtpBlockSalesBeforeDate.Enabled = False
            Me.dtpBlockSalesBeforeDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
            Me.dtpBlockSalesBeforeDate.Location = New System.Drawing.Point(131, 94)
            Me.dtpBlockSalesBeforeDate.Name = "dtpBlockSalesBeforeDate"
            Me.dtpBlockSalesBeforeDate.ShowCheckBox = True
            Me.dtpBlockSalesBeforeDate.Size = New System.Drawing.Size(150, 20)
            Me.dtpBlockSalesBeforeDate.TabIndex = 5
            '
            'rdoBlockSalesForPeriod
            '
            Me.rdoBlockSalesForPeriod.AutoSize = True
            Me.rdoBlockSalesForPeriod.Enabled = False
            Me.rdoBlockSalesForPeriod.Location = New System.Drawing.Point(35, 71)
            Me.rdoBlockSalesForPeriod.Margin = New System.Windows.Forms.Padding(23, 3, 3, 3)
            Me.rdoBlockSalesForPeriod.Name = "rdoBlockSalesForPeriod"
            Me.rdoBlockSalesForPeriod.Size = New System.Drawing.Size(219, 17)
            Me.rdoBlockSalesForPeriod.TabIndex = 3
            Me.rdoBlockSalesForPeriod.TabStop = True
            Me.rdoBlockSalesForPeriod.Text = "The block is in effect for a specific period"
            Me.rdoBlockSalesForPeriod.UseVisualStyleBackColor = True
            '
            'txtBlockSalesReason
            '
            Me.txtBlockSalesReason.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "BlockSalesReason", True))
            Me.txtBlockSalesReason.Enabled = False
            Me.txtBlockSalesReason.Location = New System.Drawing.Point(131, 45)
            Me.txtBlockSalesReason.MaxLength = 30
            Me.txtBlockSalesReason.Name = "txtBlockSalesReason"
            Me.txtBlockSalesReason.Size = New System.Drawing.Size(150, 20)
            Me.txtBlockSalesReason.TabIndex = 2
            '
            'lblBlockSalesReason
            '
            Me.lblBlockSalesReason.AutoSize = True
            Me.lblBlockSalesReason.Enabled = False
            Me.lblBlockSalesReason.Location = New System.Drawing.Point(32, 48)
            Me.lblBlockSalesReason.Margin = New System.Windows.Forms.Padding(21, 0, 3, 0)
            Me.lblBlockSalesReason.Name = "lblBlockSalesReason"
            Me.lblBlockSalesReason.Size = New System.Drawing.Size(47, 13)
            Me.lblBlockSalesReason.TabIndex = 1
            Me.lblBlockSalesReason.Text = "Reason:"
            '
            'chkBlockSales
            '
            Me.chkBlockSales.AutoSize = True
            Me.chkBlockSales.Location = New System.Drawing.Point(15, 22)
            Me.chkBlockSales.Name = "chkBlockSales"
            Me.chkBlockSales.Size = New System.Drawing.Size(151, 17)
            Me.chkBlockSales.TabIndex = 0
            Me.chkBlockSales.Text = "&Block the sales of this item"
            Me.chkBlockSales.UseVisualStyleBackColor = True
            '
            'grpItemOptions
            '
            Me.grpItemOptions.Controls.Add(Me.chkDoNotOrder)
            Me.grpItemOptions.Controls.Add(Me.chkInactive)
            Me.grpItemOptions.Controls.Add(Me.chkWebItem)
            Me.grpItemOptions.Controls.Add(Me.chkItemNotDiscountable)
            Me.grpItemOptions.Controls.Add(Me.chkQuantityEntryNotAllowed)
            Me.grpItemOptions.Controls.Add(Me.chkAcceptFoodStamps)
            Me.grpItemOptions.Controls.Add(Me.chkEnterPriceAtPos)
            Me.grpItemOptions.Location = New System.Drawing.Point(15, 15)
            Me.grpItemOptions.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
            Me.grpItemOptions.Name = "grpItemOptions"
            Me.grpItemOptions.Padding = New System.Windows.Forms.Padding(12, 6, 12, 12)
            Me.grpItemOptions.Size = New System.Drawing.Size(250, 303)
            Me.grpItemOptions.TabIndex = 0
            Me.grpItemOptions.TabStop = False
            Me.grpItemOptions.Text = "Options"
            '
            'chkDoNotOrder
            '
            Me.chkDoNotOrder.AutoSize = True
            Me.chkDoNotOrder.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsItem, "DoNotOrder", True))
            Me.chkDoNotOrder.Location = New System.Drawing.Point(15, 160)
            Me.chkDoNotOrder.Name = "chkDoNotOrder"
            Me.chkDoNotOrder.Size = New System.Drawing.Size(203, 17)
            Me.chkDoNotOrder.TabIndex = 6
            Me.chkDoNotOrder.Text = "May not be placed on purchase order"
            Me.chkDoNotOrder.UseVisualStyleBackColor = True
            '
            'chkInactive
            '
            Me.chkInactive.AutoSize = True
            Me.chkInactive.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsItem, "Inactive", True))
            Me.chkInactive.Location = New System.Drawing.Point(15, 137)
            Me.chkInactive.Name = "chkInactive"
            Me.chkInactive.Size = New System.Drawing.Size(96, 17)
            Me.chkInactive.TabIndex = 5
            Me.chkInactive.Text = "Item is inactive"
            Me.chkInactive.UseVisualStyleBackColor = True
            '
            'chkWebItem
            '
            Me.chkWebItem.AutoSize = True
            Me.chkWebItem.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsItem, "WebItem", True))
            Me.chkWebItem.Location = New System.Drawing.Point(15, 114)
            Me.chkWebItem.Name = "chkWebItem"
            Me.chkWebItem.Size = New System.Drawing.Size(173, 17)
            Me.chkWebItem.TabIndex = 4
            Me.chkWebItem.Text = "Item is available on the &website"
            Me.chkWebItem.UseVisualStyleBackColor = True
            '
            'chkItemNotDiscountable
            '
            Me.chkItemNotDiscountable.AutoSize = True
            Me.chkItemNotDiscountable.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsItem, "ItemNotDiscountable", True))
            Me.chkItemNotDiscountable.Location = New System.Drawing.Point(15, 91)
            Me.chkItemNotDiscountable.Name = "chkItemNotDiscountable"
            Me.chkItemNotDiscountable.Size = New System.Drawing.Size(192, 17)
            Me.chkItemNotDiscountable.TabIndex = 3
            Me.chkItemNotDiscountable.Text = "Item is n&ot discountable at the POS"
            Me.chkItemNotDiscountable.UseVisualStyleBackColor = True
            '
            'chkQuantityEntryNotAllowed
            '
            Me.chkQuantityEntryNotAllowed.AutoSize = True
            Me.chkQuantityEntryNotAllowed.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsItem, "QuantityEntryNotAllowed", True))
            Me.chkQuantityEntryNotAllowed.Location = New System.Drawing.Point(15, 68)
            Me.chkQuantityEntryNotAllowed.Name = "chkQuantityEntryNotAllowed"
            Me.chkQuantityEntryNotAllowed.Size = New System.Drawing.Size(185, 17)
            Me.chkQuantityEntryNotAllowed.TabIndex = 2
            Me.chkQuantityEntryNotAllowed.Text = "Quantity entry at POS &not allowed"
            Me.chkQuantityEntryNotAllowed.UseVisualStyleBackColor = True
            '
            'chkAcceptFoodStamps
            '
            Me.chkAcceptFoodStamps.AutoSize = True
            Me.chkAcceptFoodStamps.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsItem, "FoodStampable", True))
            Me.chkAcceptFoodStamps.Location = New System.Drawing.Point(15, 45)
            Me.chkAcceptFoodStamps.Name = "chkAcceptFoodStamps"
            Me.chkAcceptFoodStamps.Size = New System.Drawing.Size(176, 17)
            Me.chkAcceptFoodStamps.TabIndex = 1
            Me.chkAcceptFoodStamps.Text = "Accept &food stamps for this item"
            Me.chkAcceptFoodStamps.UseVisualStyleBackColor = True
            '
            'chkEnterPriceAtPos
            '
            Me.chkEnterPriceAtPos.AutoSize = True
            Me.chkEnterPriceAtPos.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsItem, "PriceMustBeEntered", True))
            Me.chkEnterPriceAtPos.Location = New System.Drawing.Point(15, 22)
            Me.chkEnterPriceAtPos.Name = "chkEnterPriceAtPos"
            Me.chkEnterPriceAtPos.Size = New System.Drawing.Size(157, 17)
            Me.chkEnterPriceAtPos.TabIndex = 0
            Me.chkEnterPriceAtPos.Text = "&Must enter price at the POS"
            Me.chkEnterPriceAtPos.UseVisualStyleBackColor = True
            '
            'grpReorder
            '
            Me.grpReorder.Controls.Add(Me.lblReorderPoint)
            Me.grpReorder.Controls.Add(Me.atbReorderPoint)
            Me.grpReorder.Controls.Add(Me.atbRestockLevel)
            Me.grpReorder.Controls.Add(Me.lblRestockLevel)
            Me.grpReorder.Location = New System.Drawing.Point(323, 224)
            Me.grpReorder.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
            Me.grpReorder.Name = "grpReorder"
            Me.grpReorder.Padding = New System.Windows.Forms.Padding(12, 6, 12, 12)
            Me.grpReorder.Size = New System.Drawing.Size(295, 94)
            Me.grpReorder.TabIndex = 2
            Me.grpReorder.TabStop = False
            Me.grpReorder.Text = "Reorder"
            '
            'lblReorderPoint
            '
            Me.lblReorderPoint.AutoSize = True
            Me.lblReorderPoint.Location = New System.Drawing.Point(15, 51)
            Me.lblReorderPoint.Name = "lblReorderPoint"
            Me.lblReorderPoint.Size = New System.Drawing.Size(75, 13)
            Me.lblReorderPoint.TabIndex = 2
            Me.lblReorderPoint.Text = "Re&order Point:"
            '
            'atbReorderPoint
            '
            Me.atbReorderPoint.CustomNumberFormat = Nothing
            Me.atbReorderPoint.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "ReorderPoint", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, "0"))
            Me.atbReorderPoint.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
            Me.atbReorderPoint.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
            Me.atbReorderPoint.Location = New System.Drawing.Point(160, 48)
            Me.atbReorderPoint.MaxLength = 15
            Me.atbReorderPoint.Name = "atbReorderPoint"
            Me.atbReorderPoint.ReplaceEmptyStringWithZero = True
            Me.atbReorderPoint.Size = New System.Drawing.Size(120, 20)
            Me.atbReorderPoint.SuppressInvalidInput = True
            Me.atbReorderPoint.TabIndex = 3
            Me.atbReorderPoint.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            Me.atbReorderPoint.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.Quantity
            '
            'atbRestockLevel
            '
            Me.atbRestockLevel.CustomNumberFormat = Nothing
            Me.atbRestockLevel.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "RestockLevel", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, "0"))
            Me.atbRestockLevel.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
            Me.atbRestockLevel.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
            Me.atbRestockLevel.Location = New System.Drawing.Point(160, 22)
            Me.atbRestockLevel.MaxLength = 15
            Me.atbRestockLevel.Name = "atbRestockLevel"
            Me.atbRestockLevel.ReplaceEmptyStringWithZero = True
            Me.atbRestockLevel.Size = New System.Drawing.Size(120, 20)
            Me.atbRestockLevel.SuppressInvalidInput = True
            Me.atbRestockLevel.TabIndex = 1
            Me.atbRestockLevel.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            Me.atbRestockLevel.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.Quantity
            '
            'lblRestockLevel
            '
            Me.lblRestockLevel.AutoSize = True
            Me.lblRestockLevel.Location = New System.Drawing.Point(15, 25)
            Me.lblRestockLevel.Name = "lblRestockLevel"
            Me.lblRestockLevel.Size = New System.Drawing.Size(79, 13)
            Me.lblRestockLevel.TabIndex = 0
            Me.lblRestockLevel.Text = "Restock Le&vel:"
            '
            'grpHistory
            '
            Me.grpHistory.Controls.Add(Me.lblReplacementCost)
            Me.grpHistory.Controls.Add(Me.atbLastCost)
            Me.grpHistory.Controls.Add(Me.lblLastCost)
            Me.grpHistory.Controls.Add(Me.txtLastSold)
            Me.grpHistory.Controls.Add(Me.lblLastSold)
            Me.grpHistory.Controls.Add(Me.txtLastOrdered)
            Me.grpHistory.Controls.Add(Me.lblLastOrdered)
            Me.grpHistory.Controls.Add(Me.txtLastReceived)
            Me.grpHistory.Controls.Add(Me.lblLastReceived)
            Me.grpHistory.Controls.Add(Me.txtDateCreated)
            Me.grpHistory.Controls.Add(Me.lblDateCreated)
            Me.grpHistory.Controls.Add(Me.atbReplacementCost)
            Me.grpHistory.Location = New System.Drawing.Point(323, 15)
            Me.grpHistory.Margin = New System.Windows.Forms.Padding(6, 3, 3, 6)
            Me.grpHistory.Name = "grpHistory"
            Me.grpHistory.Padding = New System.Windows.Forms.Padding(12, 6, 12, 12)
            Me.grpHistory.Size = New System.Drawing.Size(295, 197)
            Me.grpHistory.TabIndex = 1
            Me.grpHistory.TabStop = False
            Me.grpHistory.Text = "History"
            '
            'lblReplacementCost
            '
            Me.lblReplacementCost.AutoSize = True
            Me.lblReplacementCost.Location = New System.Drawing.Point(15, 155)
            Me.lblReplacementCost.Name = "lblReplacementCost"
            Me.lblReplacementCost.Size = New System.Drawing.Size(97, 13)
            Me.lblReplacementCost.TabIndex = 10
            Me.lblReplacementCost.Text = "Rep&lacement Cost:"
            '
            'atbLastCost
            '
            Me.atbLastCost.CustomNumberFormat = Nothing
            Me.atbLastCost.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "LastCost", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, "0", "N2"))
            Me.atbLastCost.DecimalPlaces = 3
            Me.atbLastCost.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
            Me.atbLastCost.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
            Me.atbLastCost.Location = New System.Drawing.Point(160, 126)
            Me.atbLastCost.Name = "atbLastCost"
            Me.atbLastCost.ReadOnly = True
            Me.atbLastCost.ReplaceEmptyStringWithZero = True
            Me.atbLastCost.Size = New System.Drawing.Size(120, 20)
            Me.atbLastCost.TabIndex = 9
            Me.atbLastCost.TabStop = False
            Me.atbLastCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            Me.atbLastCost.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.CurrencyPlaceHolder
            '
            'lblLastCost
            '
            Me.lblLastCost.AutoSize = True
            Me.lblLastCost.Location = New System.Drawing.Point(15, 129)
            Me.lblLastCost.Name = "lblLastCost"
            InitializeComponentPart2()
            InitializeComponentPart3()
            InitializeComponentPart4()
        End Sub
    End Class
End Namespace
