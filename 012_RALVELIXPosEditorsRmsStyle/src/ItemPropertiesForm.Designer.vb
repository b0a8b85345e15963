Imports RALVELIX.Common.Forms

Partial Public Class ItemPropertiesForm
    Inherits RalvelixForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.grpCurrent = New System.Windows.Forms.GroupBox
        Me.pnlInventorySeperator = New System.Windows.Forms.Panel
        Me.pnlSeperator = New System.Windows.Forms.Panel
        Me.btnViewOffline = New System.Windows.Forms.Button
        Me.txtTransferOut = New System.Windows.Forms.TextBox
        Me.txtUnitOfMeasure = New System.Windows.Forms.TextBox
        Me.txtOnOrder = New System.Windows.Forms.TextBox
        Me.txtQuantityTransferOut = New System.Windows.Forms.TextBox
        Me.txtQuantityOnOrder = New System.Windows.Forms.TextBox
        Me.txtQuantityAvailable = New System.Windows.Forms.TextBox
        Me.lblOffline = New System.Windows.Forms.Label
        Me.txtQuantityOffline = New System.Windows.Forms.TextBox
        Me.lblQuantityOffline = New System.Windows.Forms.Label
        Me.lblUnitOfMeasure = New System.Windows.Forms.Label
        Me.lblQuantityTrasferOut = New System.Windows.Forms.Label
        Me.lblQuantityOnOrder = New System.Windows.Forms.Label
        Me.lblQuantityAvailable = New System.Windows.Forms.Label
        Me.rtxtQuantityCommitted = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.lblQuantityCommitted = New System.Windows.Forms.Label
        Me.rtxtQuantity = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.lblQuantityOnHand = New System.Windows.Forms.Label
        Me.lblKitsToBeBuilt = New System.Windows.Forms.Label
        Me.grpBlockSales = New System.Windows.Forms.GroupBox
        Me.lblBlockSalesSchedule = New System.Windows.Forms.Label
        Me.lblBlockSalesAfter = New System.Windows.Forms.Label
        Me.lblBlockSalesBefore = New System.Windows.Forms.Label
        Me.cmbBlockSalesSchedule = New System.Windows.Forms.ComboBox
        Me.bsBlockSalesSchedule = New System.Windows.Forms.BindingSource(Me.components)
        Me.rdoBlockBySchedule = New System.Windows.Forms.RadioButton
        Me.rdtpBlockSalesAfterDate = New RALVELIX.Common.Forms.RalvelixDateTimePicker
        Me.rdtpBlockSalesBeforeDate = New RALVELIX.Common.Forms.RalvelixDateTimePicker
        Me.rdoBlockSalesForPeriod = New System.Windows.Forms.RadioButton
        Me.txtBlockSalesReason = New System.Windows.Forms.TextBox
        Me.lblBlockSalesReason = New System.Windows.Forms.Label
        Me.chkBlockSales = New System.Windows.Forms.CheckBox
        Me.grpItemOptions = New System.Windows.Forms.GroupBox
        Me.chkDoNotOrder = New System.Windows.Forms.CheckBox
        Me.chkInactive = New System.Windows.Forms.CheckBox
        Me.chkWebItem = New System.Windows.Forms.CheckBox
        Me.chkItemNotDiscountable = New System.Windows.Forms.CheckBox
        Me.chkQuantityEntryNotAllowed = New System.Windows.Forms.CheckBox
        Me.chkAcceptFoodStamps = New System.Windows.Forms.CheckBox
        Me.chkMustEnterPriceAtPos = New System.Windows.Forms.CheckBox
        Me.grpReorder = New System.Windows.Forms.GroupBox
        Me.lblReorderPoint = New System.Windows.Forms.Label
        Me.rtxtReorderPoint = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.rtxtRestockLevel = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.lblRestockLevel = New System.Windows.Forms.Label
        Me.grpHistory = New System.Windows.Forms.GroupBox
        Me.lblReplacementCost = New System.Windows.Forms.Label
        Me.txtLastCost = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.lblLastCost = New System.Windows.Forms.Label
        Me.txtLastSold = New System.Windows.Forms.TextBox
        Me.lblLastSold = New System.Windows.Forms.Label
        Me.txtLastOrdered = New System.Windows.Forms.TextBox
        Me.lblLastOrdered = New System.Windows.Forms.Label
        Me.txtLastReceived = New System.Windows.Forms.TextBox
        Me.lblLastReceived = New System.Windows.Forms.Label
        Me.txtDateCreated = New System.Windows.Forms.TextBox
        Me.lblDateCreated = New System.Windows.Forms.Label
        Me.rtxtReplacementCost = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.grpBuydownPricing = New System.Windows.Forms.GroupBox
        Me.rtxtBuydownQuantity = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.lblBuydownQuantity = New System.Windows.Forms.Label
        Me.rtxtBuydownPrice = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.lblBuydownPrice = New System.Windows.Forms.Label
        Me.grpPricing = New System.Windows.Forms.GroupBox
        Me.rtxtMsrp = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.lblMsrp = New System.Windows.Forms.Label
        Me.rtxtPriceLevelC = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.lblPriceLevelC = New System.Windows.Forms.Label
        Me.rtxtPriceLevelB = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.lblPriceLevelB = New System.Windows.Forms.Label
        Me.rtxtPriceLevelA = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.lblPriceLevelA = New System.Windows.Forms.Label
        Me.rtxtProfitMargin = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.lblProfitMargin = New System.Windows.Forms.Label
        Me.rtxtCost = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.lblCost = New System.Windows.Forms.Label
        Me.rtxtPrice = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.lblPrice = New System.Windows.Forms.Label
        Me.grpSalePricing = New System.Windows.Forms.GroupBox
        Me.lblSaleSchedule = New System.Windows.Forms.Label
        Me.cmbSaleSchedule = New System.Windows.Forms.ComboBox
        Me.bsSaleSchedules = New System.Windows.Forms.BindingSource(Me.components)
        Me.rdoSaleSchedule = New System.Windows.Forms.RadioButton
        Me.lblSaleEndDate = New System.Windows.Forms.Label
        Me.lblSaleStartDate = New System.Windows.Forms.Label
        Me.dtpSaleEndDate = New System.Windows.Forms.DateTimePicker
        Me.dtpSaleStartDate = New System.Windows.Forms.DateTimePicker
        Me.rdoSpecificPeriod = New System.Windows.Forms.RadioButton
        Me.rtxtSalePrice = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.lblSalePrice = New System.Windows.Forms.Label
        Me.chkOnSale = New System.Windows.Forms.CheckBox
        Me.grpPriceBounds = New System.Windows.Forms.GroupBox
        Me.rtxtUpperBound = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.lblUpperBound = New System.Windows.Forms.Label
        Me.rtxtLowerBound = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.lblLowerBound = New System.Windows.Forms.Label
        Me.rtxtCommissionMaximum = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.lblMaximumCommission = New System.Windows.Forms.Label
        Me.lblPercentOfProfit = New System.Windows.Forms.Label
        Me.lblPercentOfSale = New System.Windows.Forms.Label
        Me.rtxtCommistionAmount = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.lblFixedAmount = New System.Windows.Forms.Label
        Me.grpCommissionBasis = New System.Windows.Forms.GroupBox
        Me.rdoCommissionBySchedule = New System.Windows.Forms.RadioButton
        Me.rdoCommissionByRep = New System.Windows.Forms.RadioButton
        Me.rdoNoCommission = New System.Windows.Forms.RadioButton
        Me.lblTareWeightPercent = New System.Windows.Forms.Label
        Me.rtxtTareWeightPercent = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.rtxtTareWeight = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.rtxtWeight = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.lblPictureName = New System.Windows.Forms.Label
        Me.lblSpecialNotes = New System.Windows.Forms.Label
        Me.txtNotes = New System.Windows.Forms.TextBox
        Me.lblTareWeight = New System.Windows.Forms.Label
        Me.lblWeight = New System.Windows.Forms.Label
        Me.lblBinLocation = New System.Windows.Forms.Label
        Me.txtBinLocation = New System.Windows.Forms.TextBox
        Me.lblItemMessage = New System.Windows.Forms.Label
        Me.lblChildQuantity = New System.Windows.Forms.Label
        Me.lblParentItem = New System.Windows.Forms.Label
        Me.lblTagAlongQuantity = New System.Windows.Forms.Label
        Me.lblTagAlongItem = New System.Windows.Forms.Label
        Me.lblSerialNumberCount = New System.Windows.Forms.Label
        Me.lblGeneralProfitMargin = New System.Windows.Forms.Label
        Me.lblGeneralCost = New System.Windows.Forms.Label
        Me.lblGeneralPrice = New System.Windows.Forms.Label
        Me.lblCategory = New System.Windows.Forms.Label
        Me.lblDepartment = New System.Windows.Forms.Label
        Me.lblMemberOf = New System.Windows.Forms.Label
        Me.lblItemType = New System.Windows.Forms.Label
        Me.lblBarcode = New System.Windows.Forms.Label
        Me.lblExtendedDescription = New System.Windows.Forms.Label
        Me.lblDescription = New System.Windows.Forms.Label
        Me.lblItemLookupCode = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnLabels = New System.Windows.Forms.Button
        Me.btnMovement = New System.Windows.Forms.Button
        Me.bsSerialNumbers = New System.Windows.Forms.BindingSource(Me.components)
        Me.bsAliases = New System.Windows.Forms.BindingSource(Me.components)
        Me.tcMain = New RALVELIX.Common.Forms.RalvelixTabControl
        Me.tpGeneral = New System.Windows.Forms.TabPage
        Me.lblItemTax = New System.Windows.Forms.Label
        Me.cmbItemTax = New System.Windows.Forms.ComboBox
        Me.bsItemTaxes = New System.Windows.Forms.BindingSource(Me.components)
        Me.chkTaxable = New System.Windows.Forms.CheckBox
        Me.rtxtGeneralPrice = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.rtxtGeneralCost = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.rtxtGeneralProfitMargin = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.rsbCategory = New RALVELIX.Common.Forms.RalvelixSelectionBrowser
        Me.rsbDepartment = New RALVELIX.Common.Forms.RalvelixSelectionBrowser
        Me.dgvMemberOf = New System.Windows.Forms.DataGridView
        Me.cmbItemType = New System.Windows.Forms.ComboBox
        Me.pbBarcode = New System.Windows.Forms.PictureBox
        Me.lblSubDescription3 = New System.Windows.Forms.Label
        Me.txtSubDescription3 = New System.Windows.Forms.TextBox
        Me.lblSubDescription2 = New System.Windows.Forms.Label
        Me.txtSubDescription2 = New System.Windows.Forms.TextBox
        Me.lblSubDescription1 = New System.Windows.Forms.Label
        Me.txtSubDescription1 = New System.Windows.Forms.TextBox
        Me.txtExtendedDescription = New System.Windows.Forms.TextBox
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.cmbBarcode = New System.Windows.Forms.ComboBox
        Me.txtItemLookupCode = New System.Windows.Forms.TextBox
        Me.tpInventory = New System.Windows.Forms.TabPage
        Me.tpSuppliers = New System.Windows.Forms.TabPage
        Me.lblSupplierListEntries = New System.Windows.Forms.Label
        Me.btnMakePrimarySupplier = New System.Windows.Forms.Button
        Me.btnDeleteSupplier = New System.Windows.Forms.Button
        Me.btnAddSupplier = New System.Windows.Forms.Button
        Me.dgvSupplierList = New System.Windows.Forms.DataGridView
        Me.tpPricing = New System.Windows.Forms.TabPage
        Me.tpDiscounts = New System.Windows.Forms.TabPage
        Me.lblDiscountOddItems = New System.Windows.Forms.Label
        Me.lblPricingTable = New System.Windows.Forms.Label
        Me.lblBuyXGetY = New System.Windows.Forms.Label
        Me.cmbBuyXGetY = New System.Windows.Forms.ComboBox
        Me.bsBuyXGetYDiscounts = New System.Windows.Forms.BindingSource(Me.components)
        Me.dgvPricingTable = New System.Windows.Forms.DataGridView
        Me.chkDiscountOddItems = New System.Windows.Forms.CheckBox
        Me.lblMixAndMatch = New System.Windows.Forms.Label
        Me.cmbMixAndMatch = New System.Windows.Forms.ComboBox
        Me.bsMixAndMatchDiscounts = New System.Windows.Forms.BindingSource(Me.components)
        Me.rdoQuantityPricing = New System.Windows.Forms.RadioButton
        Me.rdoBuyXGetY = New System.Windows.Forms.RadioButton
        Me.rdoMixAndMatch = New System.Windows.Forms.RadioButton
        Me.rdoNoDiscount = New System.Windows.Forms.RadioButton
        Me.tpCommission = New System.Windows.Forms.TabPage
        Me.grpCommissionSchedule = New System.Windows.Forms.GroupBox
        Me.rtxtCommissionPercentOfProfit = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.rtxtCommissionPercentOfSale = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.tpAliases = New System.Windows.Forms.TabPage
        Me.btnDeleteAlias = New System.Windows.Forms.Button
        Me.lblAliasEntries = New System.Windows.Forms.Label
        Me.btnAddAlias = New System.Windows.Forms.Button
        Me.dgvAliases = New System.Windows.Forms.DataGridView
        Me.tpSubstitutes = New System.Windows.Forms.TabPage
        Me.btnDeleteSubstituation = New System.Windows.Forms.Button
        Me.lblSubstitutionEntries = New System.Windows.Forms.Label
        Me.btnAddSubstitution = New System.Windows.Forms.Button
        Me.dgvSubstitutions = New System.Windows.Forms.DataGridView
        Me.tpSpecial = New System.Windows.Forms.TabPage
        Me.rtxtChildQuantity = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.rtxtTagAlongQuantity = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.rsbPictureName = New RALVELIX.Common.Forms.RalvelixSelectionBrowser
        Me.rsbItemMessage = New RALVELIX.Common.Forms.RalvelixSelectionBrowser
        Me.rsbParentItem = New RALVELIX.Common.Forms.RalvelixSelectionBrowser
        Me.rsbTagAlongItem = New RALVELIX.Common.Forms.RalvelixSelectionBrowser
        Me.pbItemPicture = New System.Windows.Forms.PictureBox
        Me.tpSerial = New System.Windows.Forms.TabPage
        Me.rdo3SerialNumbers = New System.Windows.Forms.RadioButton
        Me.rdo2SerialNumbers = New System.Windows.Forms.RadioButton
        Me.rdo1SerialNumber = New System.Windows.Forms.RadioButton
        Me.btnDeleteSerialEntry = New System.Windows.Forms.Button
        Me.lblSerialEntries = New System.Windows.Forms.Label
        Me.btnAddSerialEntry = New System.Windows.Forms.Button
        Me.dgvSerialNumbers = New System.Windows.Forms.DataGridView
        Me.tpKit = New System.Windows.Forms.TabPage
        Me.atbKitsToBeBuilt = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.btnBreakout = New System.Windows.Forms.Button
        Me.btnBuildKit = New System.Windows.Forms.Button
        Me.btnKitDelete = New System.Windows.Forms.Button
        Me.lblKitEntries = New System.Windows.Forms.Label
        Me.btnKitAdd = New System.Windows.Forms.Button
        Me.dgvKit = New System.Windows.Forms.DataGridView
        Me.tpOptions = New System.Windows.Forms.TabPage
        Me.bsSupplierEntries = New System.Windows.Forms.BindingSource(Me.components)
        Me.bsCustomQuantityDiscount = New System.Windows.Forms.BindingSource(Me.components)
        Me.bsSubstitutes = New System.Windows.Forms.BindingSource(Me.components)
        Me.grpCurrent.SuspendLayout()
        Me.grpBlockSales.SuspendLayout()
        CType(Me.bsBlockSalesSchedule, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpItemOptions.SuspendLayout()
        Me.grpReorder.SuspendLayout()
        Me.grpHistory.SuspendLayout()
        Me.grpBuydownPricing.SuspendLayout()
        Me.grpPricing.SuspendLayout()
        Me.grpSalePricing.SuspendLayout()
        CType(Me.bsSaleSchedules, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPriceBounds.SuspendLayout()
        Me.grpCommissionBasis.SuspendLayout()
        CType(Me.bsSerialNumbers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsAliases, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcMain.SuspendLayout()
        Me.tpGeneral.SuspendLayout()
        CType(Me.bsItemTaxes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvMemberOf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbBarcode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpInventory.SuspendLayout()
        Me.tpSuppliers.SuspendLayout()
        CType(Me.dgvSupplierList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpPricing.SuspendLayout()
        Me.tpDiscounts.SuspendLayout()
        CType(Me.bsBuyXGetYDiscounts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvPricingTable, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsMixAndMatchDiscounts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpCommission.SuspendLayout()
        Me.grpCommissionSchedule.SuspendLayout()
        Me.tpAliases.SuspendLayout()
        CType(Me.dgvAliases, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpSubstitutes.SuspendLayout()
        CType(Me.dgvSubstitutions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpSpecial.SuspendLayout()
        CType(Me.pbItemPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpSerial.SuspendLayout()
        CType(Me.dgvSerialNumbers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpKit.SuspendLayout()
        CType(Me.dgvKit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpOptions.SuspendLayout()
        CType(Me.bsSupplierEntries, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsCustomQuantityDiscount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsSubstitutes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpCurrent
        '
        Me.grpCurrent.Controls.Add(Me.pnlInventorySeperator)
        Me.grpCurrent.Controls.Add(Me.pnlSeperator)
        Me.grpCurrent.Controls.Add(Me.btnViewOffline)
        Me.grpCurrent.Controls.Add(Me.txtTransferOut)
        Me.grpCurrent.Controls.Add(Me.txtUnitOfMeasure)
        Me.grpCurrent.Controls.Add(Me.txtOnOrder)
        Me.grpCurrent.Controls.Add(Me.txtQuantityTransferOut)
        Me.grpCurrent.Controls.Add(Me.txtQuantityOnOrder)
        Me.grpCurrent.Controls.Add(Me.txtQuantityAvailable)
        Me.grpCurrent.Controls.Add(Me.lblOffline)
        Me.grpCurrent.Controls.Add(Me.txtQuantityOffline)
        Me.grpCurrent.Controls.Add(Me.lblQuantityOffline)
        Me.grpCurrent.Controls.Add(Me.lblUnitOfMeasure)
        Me.grpCurrent.Controls.Add(Me.lblQuantityTrasferOut)
        Me.grpCurrent.Controls.Add(Me.lblQuantityOnOrder)
        Me.grpCurrent.Controls.Add(Me.lblQuantityAvailable)
        Me.grpCurrent.Controls.Add(Me.rtxtQuantityCommitted)
        Me.grpCurrent.Controls.Add(Me.lblQuantityCommitted)
        Me.grpCurrent.Controls.Add(Me.rtxtQuantity)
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
        'rtxtQuantityCommitted
        '
        Me.rtxtQuantityCommitted.CustomNumberFormat = Nothing
        Me.rtxtQuantityCommitted.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtQuantityCommitted.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.rtxtQuantityCommitted.Location = New System.Drawing.Point(160, 48)
        Me.rtxtQuantityCommitted.MaxLength = 15
        Me.rtxtQuantityCommitted.Name = "rtxtQuantityCommitted"
        Me.rtxtQuantityCommitted.ReplaceEmptyStringWithZero = True
        Me.rtxtQuantityCommitted.Size = New System.Drawing.Size(120, 20)
        Me.rtxtQuantityCommitted.SuppressInvalidInput = True
        Me.rtxtQuantityCommitted.TabIndex = 3
        Me.rtxtQuantityCommitted.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rtxtQuantityCommitted.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.IntegerBox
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
        'rtxtQuantity
        '
        Me.rtxtQuantity.CustomNumberFormat = Nothing
        Me.rtxtQuantity.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtQuantity.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.rtxtQuantity.Location = New System.Drawing.Point(160, 22)
        Me.rtxtQuantity.MaxLength = 15
        Me.rtxtQuantity.Name = "rtxtQuantity"
        Me.rtxtQuantity.ReplaceEmptyStringWithZero = True
        Me.rtxtQuantity.Size = New System.Drawing.Size(120, 20)
        Me.rtxtQuantity.SuppressInvalidInput = True
        Me.rtxtQuantity.TabIndex = 1
        Me.rtxtQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rtxtQuantity.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.IntegerBox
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
        Me.grpBlockSales.Controls.Add(Me.rdtpBlockSalesAfterDate)
        Me.grpBlockSales.Controls.Add(Me.rdtpBlockSalesBeforeDate)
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
        Me.cmbBlockSalesSchedule.DataSource = Me.bsBlockSalesSchedule
        Me.cmbBlockSalesSchedule.DisplayMember = "Description"
        Me.cmbBlockSalesSchedule.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBlockSalesSchedule.Enabled = False
        Me.cmbBlockSalesSchedule.FormattingEnabled = True
        Me.cmbBlockSalesSchedule.Location = New System.Drawing.Point(131, 169)
        Me.cmbBlockSalesSchedule.Name = "cmbBlockSalesSchedule"
        Me.cmbBlockSalesSchedule.Size = New System.Drawing.Size(150, 21)
        Me.cmbBlockSalesSchedule.TabIndex = 10
        '
        'bsBlockSalesSchedule
        '
        Me.bsBlockSalesSchedule.DataSource = GetType(RALVELIX.Pos.Entities.ISchedule)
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
        'rdtpBlockSalesAfterDate
        '
        Me.rdtpBlockSalesAfterDate.Checked = False
        Me.rdtpBlockSalesAfterDate.Enabled = False
        Me.rdtpBlockSalesAfterDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.rdtpBlockSalesAfterDate.Location = New System.Drawing.Point(131, 120)
        Me.rdtpBlockSalesAfterDate.Name = "rdtpBlockSalesAfterDate"
        Me.rdtpBlockSalesAfterDate.NullValue = ""
        Me.rdtpBlockSalesAfterDate.ShowCheckBox = True
        Me.rdtpBlockSalesAfterDate.Size = New System.Drawing.Size(150, 20)
        Me.rdtpBlockSalesAfterDate.TabIndex = 7
        Me.rdtpBlockSalesAfterDate.Value = New Date(2010, 3, 4, 11, 43, 16, 751)
        '
        'rdtpBlockSalesBeforeDate
        '
        Me.rdtpBlockSalesBeforeDate.Checked = False
        Me.rdtpBlockSalesBeforeDate.Enabled = False
        Me.rdtpBlockSalesBeforeDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.rdtpBlockSalesBeforeDate.Location = New System.Drawing.Point(131, 94)
        Me.rdtpBlockSalesBeforeDate.Name = "rdtpBlockSalesBeforeDate"
        Me.rdtpBlockSalesBeforeDate.NullValue = ""
        Me.rdtpBlockSalesBeforeDate.ShowCheckBox = True
        Me.rdtpBlockSalesBeforeDate.Size = New System.Drawing.Size(150, 20)
        Me.rdtpBlockSalesBeforeDate.TabIndex = 5
        Me.rdtpBlockSalesBeforeDate.Value = New Date(2010, 3, 4, 11, 43, 16, 761)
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
        Me.grpItemOptions.Controls.Add(Me.chkMustEnterPriceAtPos)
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
        Me.chkAcceptFoodStamps.Location = New System.Drawing.Point(15, 45)
        Me.chkAcceptFoodStamps.Name = "chkAcceptFoodStamps"
        Me.chkAcceptFoodStamps.Size = New System.Drawing.Size(176, 17)
        Me.chkAcceptFoodStamps.TabIndex = 1
        Me.chkAcceptFoodStamps.Text = "Accept &food stamps for this item"
        Me.chkAcceptFoodStamps.UseVisualStyleBackColor = True
        '
        'chkMustEnterPriceAtPos
        '
        Me.chkMustEnterPriceAtPos.AutoSize = True
        Me.chkMustEnterPriceAtPos.Location = New System.Drawing.Point(15, 22)
        Me.chkMustEnterPriceAtPos.Name = "chkMustEnterPriceAtPos"
        Me.chkMustEnterPriceAtPos.Size = New System.Drawing.Size(157, 17)
        Me.chkMustEnterPriceAtPos.TabIndex = 0
        Me.chkMustEnterPriceAtPos.Text = "&Must enter price at the POS"
        Me.chkMustEnterPriceAtPos.UseVisualStyleBackColor = True
        '
        'grpReorder
        '
        Me.grpReorder.Controls.Add(Me.lblReorderPoint)
        Me.grpReorder.Controls.Add(Me.rtxtReorderPoint)
        Me.grpReorder.Controls.Add(Me.rtxtRestockLevel)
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
        'rtxtReorderPoint
        '
        Me.rtxtReorderPoint.CustomNumberFormat = Nothing
        Me.rtxtReorderPoint.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtReorderPoint.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.rtxtReorderPoint.Location = New System.Drawing.Point(160, 48)
        Me.rtxtReorderPoint.MaxLength = 15
        Me.rtxtReorderPoint.Name = "rtxtReorderPoint"
        Me.rtxtReorderPoint.ReplaceEmptyStringWithZero = True
        Me.rtxtReorderPoint.Size = New System.Drawing.Size(120, 20)
        Me.rtxtReorderPoint.SuppressInvalidInput = True
        Me.rtxtReorderPoint.TabIndex = 3
        Me.rtxtReorderPoint.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rtxtReorderPoint.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.IntegerBox
        '
        'rtxtRestockLevel
        '
        Me.rtxtRestockLevel.CustomNumberFormat = Nothing
        Me.rtxtRestockLevel.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtRestockLevel.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.rtxtRestockLevel.Location = New System.Drawing.Point(160, 22)
        Me.rtxtRestockLevel.MaxLength = 15
        Me.rtxtRestockLevel.Name = "rtxtRestockLevel"
        Me.rtxtRestockLevel.ReplaceEmptyStringWithZero = True
        Me.rtxtRestockLevel.Size = New System.Drawing.Size(120, 20)
        Me.rtxtRestockLevel.SuppressInvalidInput = True
        Me.rtxtRestockLevel.TabIndex = 1
        Me.rtxtRestockLevel.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rtxtRestockLevel.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.IntegerBox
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
        Me.grpHistory.Controls.Add(Me.txtLastCost)
        Me.grpHistory.Controls.Add(Me.lblLastCost)
        Me.grpHistory.Controls.Add(Me.txtLastSold)
        Me.grpHistory.Controls.Add(Me.lblLastSold)
        Me.grpHistory.Controls.Add(Me.txtLastOrdered)
        Me.grpHistory.Controls.Add(Me.lblLastOrdered)
        Me.grpHistory.Controls.Add(Me.txtLastReceived)
        Me.grpHistory.Controls.Add(Me.lblLastReceived)
        Me.grpHistory.Controls.Add(Me.txtDateCreated)
        Me.grpHistory.Controls.Add(Me.lblDateCreated)
        Me.grpHistory.Controls.Add(Me.rtxtReplacementCost)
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
        'txtLastCost
        '
        Me.txtLastCost.CustomNumberFormat = Nothing
        Me.txtLastCost.DecimalPlaces = 3
        Me.txtLastCost.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.txtLastCost.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.txtLastCost.Location = New System.Drawing.Point(160, 126)
        Me.txtLastCost.Name = "txtLastCost"
        Me.txtLastCost.ReadOnly = True
        Me.txtLastCost.ReplaceEmptyStringWithZero = True
        Me.txtLastCost.Size = New System.Drawing.Size(120, 20)
        Me.txtLastCost.TabIndex = 9
        Me.txtLastCost.TabStop = False
        Me.txtLastCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLastCost.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.DecimalBox
        '
        'lblLastCost
        '
        Me.lblLastCost.AutoSize = True
        Me.lblLastCost.Location = New System.Drawing.Point(15, 129)
        Me.lblLastCost.Name = "lblLastCost"
        Me.lblLastCost.Size = New System.Drawing.Size(54, 13)
        Me.lblLastCost.TabIndex = 8
        Me.lblLastCost.Text = "Last Cost:"
        '
        'txtLastSold
        '
        Me.txtLastSold.Location = New System.Drawing.Point(160, 100)
        Me.txtLastSold.Name = "txtLastSold"
        Me.txtLastSold.ReadOnly = True
        Me.txtLastSold.Size = New System.Drawing.Size(120, 20)
        Me.txtLastSold.TabIndex = 7
        Me.txtLastSold.TabStop = False
        Me.txtLastSold.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblLastSold
        '
        Me.lblLastSold.AutoSize = True
        Me.lblLastSold.Location = New System.Drawing.Point(15, 103)
        Me.lblLastSold.Name = "lblLastSold"
        Me.lblLastSold.Size = New System.Drawing.Size(54, 13)
        Me.lblLastSold.TabIndex = 6
        Me.lblLastSold.Text = "Last Sold:"
        '
        'txtLastOrdered
        '
        Me.txtLastOrdered.Location = New System.Drawing.Point(160, 74)
        Me.txtLastOrdered.Name = "txtLastOrdered"
        Me.txtLastOrdered.ReadOnly = True
        Me.txtLastOrdered.Size = New System.Drawing.Size(120, 20)
        Me.txtLastOrdered.TabIndex = 5
        Me.txtLastOrdered.TabStop = False
        Me.txtLastOrdered.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblLastOrdered
        '
        Me.lblLastOrdered.AutoSize = True
        Me.lblLastOrdered.Location = New System.Drawing.Point(15, 77)
        Me.lblLastOrdered.Name = "lblLastOrdered"
        Me.lblLastOrdered.Size = New System.Drawing.Size(71, 13)
        Me.lblLastOrdered.TabIndex = 4
        Me.lblLastOrdered.Text = "Last Ordered:"
        '
        'txtLastReceived
        '
        Me.txtLastReceived.Location = New System.Drawing.Point(160, 48)
        Me.txtLastReceived.Name = "txtLastReceived"
        Me.txtLastReceived.ReadOnly = True
        Me.txtLastReceived.Size = New System.Drawing.Size(120, 20)
        Me.txtLastReceived.TabIndex = 3
        Me.txtLastReceived.TabStop = False
        Me.txtLastReceived.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblLastReceived
        '
        Me.lblLastReceived.AutoSize = True
        Me.lblLastReceived.Location = New System.Drawing.Point(15, 51)
        Me.lblLastReceived.Name = "lblLastReceived"
        Me.lblLastReceived.Size = New System.Drawing.Size(79, 13)
        Me.lblLastReceived.TabIndex = 2
        Me.lblLastReceived.Text = "Last Received:"
        '
        'txtDateCreated
        '
        Me.txtDateCreated.Location = New System.Drawing.Point(160, 22)
        Me.txtDateCreated.Name = "txtDateCreated"
        Me.txtDateCreated.ReadOnly = True
        Me.txtDateCreated.Size = New System.Drawing.Size(120, 20)
        Me.txtDateCreated.TabIndex = 1
        Me.txtDateCreated.TabStop = False
        Me.txtDateCreated.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDateCreated
        '
        Me.lblDateCreated.AutoSize = True
        Me.lblDateCreated.Location = New System.Drawing.Point(15, 25)
        Me.lblDateCreated.Name = "lblDateCreated"
        Me.lblDateCreated.Size = New System.Drawing.Size(73, 13)
        Me.lblDateCreated.TabIndex = 0
        Me.lblDateCreated.Text = "Date Created:"
        '
        'rtxtReplacementCost
        '
        Me.rtxtReplacementCost.CustomNumberFormat = Nothing
        Me.rtxtReplacementCost.DecimalPlaces = 3
        Me.rtxtReplacementCost.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtReplacementCost.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.rtxtReplacementCost.Location = New System.Drawing.Point(160, 152)
        Me.rtxtReplacementCost.MaxLength = 15
        Me.rtxtReplacementCost.Name = "rtxtReplacementCost"
        Me.rtxtReplacementCost.ReplaceEmptyStringWithZero = True
        Me.rtxtReplacementCost.Size = New System.Drawing.Size(120, 20)
        Me.rtxtReplacementCost.SuppressInvalidInput = True
        Me.rtxtReplacementCost.TabIndex = 11
        Me.rtxtReplacementCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rtxtReplacementCost.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.DecimalBox
        Me.rtxtReplacementCost.UseFixedDecimal = True
        '
        'grpBuydownPricing
        '
        Me.grpBuydownPricing.Controls.Add(Me.rtxtBuydownQuantity)
        Me.grpBuydownPricing.Controls.Add(Me.lblBuydownQuantity)
        Me.grpBuydownPricing.Controls.Add(Me.rtxtBuydownPrice)
        Me.grpBuydownPricing.Controls.Add(Me.lblBuydownPrice)
        Me.grpBuydownPricing.Location = New System.Drawing.Point(277, 236)
        Me.grpBuydownPricing.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.grpBuydownPricing.Name = "grpBuydownPricing"
        Me.grpBuydownPricing.Padding = New System.Windows.Forms.Padding(12, 6, 12, 12)
        Me.grpBuydownPricing.Size = New System.Drawing.Size(341, 82)
        Me.grpBuydownPricing.TabIndex = 3
        Me.grpBuydownPricing.TabStop = False
        Me.grpBuydownPricing.Text = "Buydown Pricing"
        '
        'rtxtBuydownQuantity
        '
        Me.rtxtBuydownQuantity.CustomNumberFormat = Nothing
        Me.rtxtBuydownQuantity.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtBuydownQuantity.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.rtxtBuydownQuantity.Location = New System.Drawing.Point(135, 48)
        Me.rtxtBuydownQuantity.MaxLength = 17
        Me.rtxtBuydownQuantity.Name = "rtxtBuydownQuantity"
        Me.rtxtBuydownQuantity.ReplaceEmptyStringWithZero = True
        Me.rtxtBuydownQuantity.Size = New System.Drawing.Size(120, 20)
        Me.rtxtBuydownQuantity.SuppressInvalidInput = True
        Me.rtxtBuydownQuantity.TabIndex = 3
        Me.rtxtBuydownQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rtxtBuydownQuantity.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.IntegerBox
        Me.rtxtBuydownQuantity.UseFixedDecimal = True
        '
        'lblBuydownQuantity
        '
        Me.lblBuydownQuantity.AutoSize = True
        Me.lblBuydownQuantity.Location = New System.Drawing.Point(15, 51)
        Me.lblBuydownQuantity.Name = "lblBuydownQuantity"
        Me.lblBuydownQuantity.Size = New System.Drawing.Size(96, 13)
        Me.lblBuydownQuantity.TabIndex = 2
        Me.lblBuydownQuantity.Text = "Buydo&wn Quantity:"
        '
        'rtxtBuydownPrice
        '
        Me.rtxtBuydownPrice.CustomNumberFormat = Nothing
        Me.rtxtBuydownPrice.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtBuydownPrice.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.rtxtBuydownPrice.Location = New System.Drawing.Point(135, 22)
        Me.rtxtBuydownPrice.MaxLength = 17
        Me.rtxtBuydownPrice.Name = "rtxtBuydownPrice"
        Me.rtxtBuydownPrice.ReplaceEmptyStringWithZero = True
        Me.rtxtBuydownPrice.Size = New System.Drawing.Size(120, 20)
        Me.rtxtBuydownPrice.SuppressInvalidInput = True
        Me.rtxtBuydownPrice.TabIndex = 1
        Me.rtxtBuydownPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rtxtBuydownPrice.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.DecimalBox
        Me.rtxtBuydownPrice.UseFixedDecimal = True
        '
        'lblBuydownPrice
        '
        Me.lblBuydownPrice.AutoSize = True
        Me.lblBuydownPrice.Location = New System.Drawing.Point(15, 25)
        Me.lblBuydownPrice.Name = "lblBuydownPrice"
        Me.lblBuydownPrice.Size = New System.Drawing.Size(81, 13)
        Me.lblBuydownPrice.TabIndex = 0
        Me.lblBuydownPrice.Text = "&Buydown Price:"
        '
        'grpPricing
        '
        Me.grpPricing.Controls.Add(Me.rtxtMsrp)
        Me.grpPricing.Controls.Add(Me.lblMsrp)
        Me.grpPricing.Controls.Add(Me.rtxtPriceLevelC)
        Me.grpPricing.Controls.Add(Me.lblPriceLevelC)
        Me.grpPricing.Controls.Add(Me.rtxtPriceLevelB)
        Me.grpPricing.Controls.Add(Me.lblPriceLevelB)
        Me.grpPricing.Controls.Add(Me.rtxtPriceLevelA)
        Me.grpPricing.Controls.Add(Me.lblPriceLevelA)
        Me.grpPricing.Controls.Add(Me.rtxtProfitMargin)
        Me.grpPricing.Controls.Add(Me.lblProfitMargin)
        Me.grpPricing.Controls.Add(Me.rtxtCost)
        Me.grpPricing.Controls.Add(Me.lblCost)
        Me.grpPricing.Controls.Add(Me.rtxtPrice)
        Me.grpPricing.Controls.Add(Me.lblPrice)
        Me.grpPricing.Location = New System.Drawing.Point(15, 15)
        Me.grpPricing.Margin = New System.Windows.Forms.Padding(3, 3, 6, 6)
        Me.grpPricing.Name = "grpPricing"
        Me.grpPricing.Padding = New System.Windows.Forms.Padding(12, 6, 12, 12)
        Me.grpPricing.Size = New System.Drawing.Size(250, 209)
        Me.grpPricing.TabIndex = 0
        Me.grpPricing.TabStop = False
        Me.grpPricing.Text = "General Pricing"
        '
        'rtxtMsrp
        '
        Me.rtxtMsrp.CustomNumberFormat = Nothing
        Me.rtxtMsrp.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtMsrp.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.rtxtMsrp.Location = New System.Drawing.Point(115, 178)
        Me.rtxtMsrp.MaxLength = 17
        Me.rtxtMsrp.Name = "rtxtMsrp"
        Me.rtxtMsrp.ReplaceEmptyStringWithZero = True
        Me.rtxtMsrp.Size = New System.Drawing.Size(120, 20)
        Me.rtxtMsrp.SuppressInvalidInput = True
        Me.rtxtMsrp.TabIndex = 13
        Me.rtxtMsrp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rtxtMsrp.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.DecimalBox
        Me.rtxtMsrp.UseFixedDecimal = True
        '
        'lblMsrp
        '
        Me.lblMsrp.AutoSize = True
        Me.lblMsrp.Location = New System.Drawing.Point(15, 181)
        Me.lblMsrp.Name = "lblMsrp"
        Me.lblMsrp.Size = New System.Drawing.Size(41, 13)
        Me.lblMsrp.TabIndex = 12
        Me.lblMsrp.Text = "MSRP:"
        '
        'rtxtPriceLevelC
        '
        Me.rtxtPriceLevelC.CustomNumberFormat = Nothing
        Me.rtxtPriceLevelC.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtPriceLevelC.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.rtxtPriceLevelC.Location = New System.Drawing.Point(115, 152)
        Me.rtxtPriceLevelC.MaxLength = 17
        Me.rtxtPriceLevelC.Name = "rtxtPriceLevelC"
        Me.rtxtPriceLevelC.ReplaceEmptyStringWithZero = True
        Me.rtxtPriceLevelC.Size = New System.Drawing.Size(120, 20)
        Me.rtxtPriceLevelC.SuppressInvalidInput = True
        Me.rtxtPriceLevelC.TabIndex = 11
        Me.rtxtPriceLevelC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rtxtPriceLevelC.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.DecimalBox
        Me.rtxtPriceLevelC.UseFixedDecimal = True
        '
        'lblPriceLevelC
        '
        Me.lblPriceLevelC.AutoSize = True
        Me.lblPriceLevelC.Location = New System.Drawing.Point(15, 155)
        Me.lblPriceLevelC.Name = "lblPriceLevelC"
        Me.lblPriceLevelC.Size = New System.Drawing.Size(73, 13)
        Me.lblPriceLevelC.TabIndex = 10
        Me.lblPriceLevelC.Text = "Price Level C:"
        '
        'rtxtPriceLevelB
        '
        Me.rtxtPriceLevelB.CustomNumberFormat = Nothing
        Me.rtxtPriceLevelB.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtPriceLevelB.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.rtxtPriceLevelB.Location = New System.Drawing.Point(115, 126)
        Me.rtxtPriceLevelB.MaxLength = 17
        Me.rtxtPriceLevelB.Name = "rtxtPriceLevelB"
        Me.rtxtPriceLevelB.ReplaceEmptyStringWithZero = True
        Me.rtxtPriceLevelB.Size = New System.Drawing.Size(120, 20)
        Me.rtxtPriceLevelB.SuppressInvalidInput = True
        Me.rtxtPriceLevelB.TabIndex = 9
        Me.rtxtPriceLevelB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rtxtPriceLevelB.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.DecimalBox
        Me.rtxtPriceLevelB.UseFixedDecimal = True
        '
        'lblPriceLevelB
        '
        Me.lblPriceLevelB.AutoSize = True
        Me.lblPriceLevelB.Location = New System.Drawing.Point(15, 129)
        Me.lblPriceLevelB.Name = "lblPriceLevelB"
        Me.lblPriceLevelB.Size = New System.Drawing.Size(73, 13)
        Me.lblPriceLevelB.TabIndex = 8
        Me.lblPriceLevelB.Text = "Price Level B:"
        '
        'rtxtPriceLevelA
        '
        Me.rtxtPriceLevelA.CustomNumberFormat = Nothing
        Me.rtxtPriceLevelA.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtPriceLevelA.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.rtxtPriceLevelA.Location = New System.Drawing.Point(115, 100)
        Me.rtxtPriceLevelA.MaxLength = 17
        Me.rtxtPriceLevelA.Name = "rtxtPriceLevelA"
        Me.rtxtPriceLevelA.ReplaceEmptyStringWithZero = True
        Me.rtxtPriceLevelA.Size = New System.Drawing.Size(120, 20)
        Me.rtxtPriceLevelA.SuppressInvalidInput = True
        Me.rtxtPriceLevelA.TabIndex = 7
        Me.rtxtPriceLevelA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rtxtPriceLevelA.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.DecimalBox
        Me.rtxtPriceLevelA.UseFixedDecimal = True
        '
        'lblPriceLevelA
        '
        Me.lblPriceLevelA.AutoSize = True
        Me.lblPriceLevelA.Location = New System.Drawing.Point(15, 103)
        Me.lblPriceLevelA.Name = "lblPriceLevelA"
        Me.lblPriceLevelA.Size = New System.Drawing.Size(73, 13)
        Me.lblPriceLevelA.TabIndex = 6
        Me.lblPriceLevelA.Text = "Price Level A:"
        '
        'rtxtProfitMargin
        '
        Me.rtxtProfitMargin.CustomNumberFormat = Nothing
        Me.rtxtProfitMargin.DecimalPlaces = 3
        Me.rtxtProfitMargin.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtProfitMargin.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.rtxtProfitMargin.Location = New System.Drawing.Point(115, 74)
        Me.rtxtProfitMargin.MaxLength = 17
        Me.rtxtProfitMargin.Name = "rtxtProfitMargin"
        Me.rtxtProfitMargin.ReplaceEmptyStringWithZero = True
        Me.rtxtProfitMargin.Size = New System.Drawing.Size(120, 20)
        Me.rtxtProfitMargin.SuppressInvalidInput = True
        Me.rtxtProfitMargin.TabIndex = 5
        Me.rtxtProfitMargin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rtxtProfitMargin.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.Percent
        '
        'lblProfitMargin
        '
        Me.lblProfitMargin.AutoSize = True
        Me.lblProfitMargin.Location = New System.Drawing.Point(15, 77)
        Me.lblProfitMargin.Name = "lblProfitMargin"
        Me.lblProfitMargin.Size = New System.Drawing.Size(69, 13)
        Me.lblProfitMargin.TabIndex = 4
        Me.lblProfitMargin.Text = "Profit Margin:"
        '
        'rtxtCost
        '
        Me.rtxtCost.CustomNumberFormat = Nothing
        Me.rtxtCost.DecimalPlaces = 3
        Me.rtxtCost.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtCost.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.rtxtCost.Location = New System.Drawing.Point(115, 48)
        Me.rtxtCost.MaxLength = 17
        Me.rtxtCost.Name = "rtxtCost"
        Me.rtxtCost.ReplaceEmptyStringWithZero = True
        Me.rtxtCost.Size = New System.Drawing.Size(120, 20)
        Me.rtxtCost.SuppressInvalidInput = True
        Me.rtxtCost.TabIndex = 3
        Me.rtxtCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rtxtCost.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.DecimalBox
        Me.rtxtCost.UseFixedDecimal = True
        '
        'lblCost
        '
        Me.lblCost.AutoSize = True
        Me.lblCost.Location = New System.Drawing.Point(15, 51)
        Me.lblCost.Name = "lblCost"
        Me.lblCost.Size = New System.Drawing.Size(31, 13)
        Me.lblCost.TabIndex = 2
        Me.lblCost.Text = "Cos&t:"
        '
        'rtxtPrice
        '
        Me.rtxtPrice.CustomNumberFormat = Nothing
        Me.rtxtPrice.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtPrice.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.rtxtPrice.Location = New System.Drawing.Point(115, 22)
        Me.rtxtPrice.MaxLength = 17
        Me.rtxtPrice.Name = "rtxtPrice"
        Me.rtxtPrice.ReplaceEmptyStringWithZero = True
        Me.rtxtPrice.Size = New System.Drawing.Size(120, 20)
        Me.rtxtPrice.SuppressInvalidInput = True
        Me.rtxtPrice.TabIndex = 1
        Me.rtxtPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rtxtPrice.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.DecimalBox
        Me.rtxtPrice.UseFixedDecimal = True
        '
        'lblPrice
        '
        Me.lblPrice.AutoSize = True
        Me.lblPrice.Location = New System.Drawing.Point(15, 25)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(34, 13)
        Me.lblPrice.TabIndex = 0
        Me.lblPrice.Text = "Pr&ice:"
        '
        'grpSalePricing
        '
        Me.grpSalePricing.Controls.Add(Me.lblSaleSchedule)
        Me.grpSalePricing.Controls.Add(Me.cmbSaleSchedule)
        Me.grpSalePricing.Controls.Add(Me.rdoSaleSchedule)
        Me.grpSalePricing.Controls.Add(Me.lblSaleEndDate)
        Me.grpSalePricing.Controls.Add(Me.lblSaleStartDate)
        Me.grpSalePricing.Controls.Add(Me.dtpSaleEndDate)
        Me.grpSalePricing.Controls.Add(Me.dtpSaleStartDate)
        Me.grpSalePricing.Controls.Add(Me.rdoSpecificPeriod)
        Me.grpSalePricing.Controls.Add(Me.rtxtSalePrice)
        Me.grpSalePricing.Controls.Add(Me.lblSalePrice)
        Me.grpSalePricing.Controls.Add(Me.chkOnSale)
        Me.grpSalePricing.Location = New System.Drawing.Point(277, 15)
        Me.grpSalePricing.Margin = New System.Windows.Forms.Padding(6, 3, 3, 6)
        Me.grpSalePricing.Name = "grpSalePricing"
        Me.grpSalePricing.Padding = New System.Windows.Forms.Padding(12, 6, 12, 12)
        Me.grpSalePricing.Size = New System.Drawing.Size(341, 209)
        Me.grpSalePricing.TabIndex = 2
        Me.grpSalePricing.TabStop = False
        Me.grpSalePricing.Text = "Sale Pri&cing"
        '
        'lblSaleSchedule
        '
        Me.lblSaleSchedule.AutoSize = True
        Me.lblSaleSchedule.Enabled = False
        Me.lblSaleSchedule.Location = New System.Drawing.Point(53, 172)
        Me.lblSaleSchedule.Margin = New System.Windows.Forms.Padding(21, 0, 3, 0)
        Me.lblSaleSchedule.Name = "lblSaleSchedule"
        Me.lblSaleSchedule.Size = New System.Drawing.Size(55, 13)
        Me.lblSaleSchedule.TabIndex = 9
        Me.lblSaleSchedule.Text = "Schedule:"
        '
        'cmbSaleSchedule
        '
        Me.cmbSaleSchedule.DataSource = Me.bsSaleSchedules
        Me.cmbSaleSchedule.DisplayMember = "Description"
        Me.cmbSaleSchedule.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSaleSchedule.Enabled = False
        Me.cmbSaleSchedule.FormattingEnabled = True
        Me.cmbSaleSchedule.Location = New System.Drawing.Point(135, 169)
        Me.cmbSaleSchedule.Name = "cmbSaleSchedule"
        Me.cmbSaleSchedule.Size = New System.Drawing.Size(120, 21)
        Me.cmbSaleSchedule.TabIndex = 10
        '
        'bsSaleSchedules
        '
        Me.bsSaleSchedules.DataSource = GetType(RALVELIX.Pos.Entities.ISchedule)
        '
        'rdoSaleSchedule
        '
        Me.rdoSaleSchedule.AutoSize = True
        Me.rdoSaleSchedule.Enabled = False
        Me.rdoSaleSchedule.Location = New System.Drawing.Point(36, 146)
        Me.rdoSaleSchedule.Name = "rdoSaleSchedule"
        Me.rdoSaleSchedule.Size = New System.Drawing.Size(234, 17)
        Me.rdoSaleSchedule.TabIndex = 8
        Me.rdoSaleSchedule.Text = "The sale is in effect according to a schedule"
        Me.rdoSaleSchedule.UseVisualStyleBackColor = True
        '
        'lblSaleEndDate
        '
        Me.lblSaleEndDate.AutoSize = True
        Me.lblSaleEndDate.Enabled = False
        Me.lblSaleEndDate.Location = New System.Drawing.Point(53, 124)
        Me.lblSaleEndDate.Margin = New System.Windows.Forms.Padding(21, 0, 3, 0)
        Me.lblSaleEndDate.Name = "lblSaleEndDate"
        Me.lblSaleEndDate.Size = New System.Drawing.Size(55, 13)
        Me.lblSaleEndDate.TabIndex = 6
        Me.lblSaleEndDate.Text = "End Date:"
        '
        'lblSaleStartDate
        '
        Me.lblSaleStartDate.AutoSize = True
        Me.lblSaleStartDate.Enabled = False
        Me.lblSaleStartDate.Location = New System.Drawing.Point(53, 98)
        Me.lblSaleStartDate.Margin = New System.Windows.Forms.Padding(21, 0, 3, 0)
        Me.lblSaleStartDate.Name = "lblSaleStartDate"
        Me.lblSaleStartDate.Size = New System.Drawing.Size(58, 13)
        Me.lblSaleStartDate.TabIndex = 4
        Me.lblSaleStartDate.Text = "Start Date:"
        '
        'dtpSaleEndDate
        '
        Me.dtpSaleEndDate.Checked = False
        Me.dtpSaleEndDate.Enabled = False
        Me.dtpSaleEndDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpSaleEndDate.Location = New System.Drawing.Point(135, 120)
        Me.dtpSaleEndDate.Name = "dtpSaleEndDate"
        Me.dtpSaleEndDate.ShowCheckBox = True
        Me.dtpSaleEndDate.Size = New System.Drawing.Size(120, 20)
        Me.dtpSaleEndDate.TabIndex = 7
        '
        'dtpSaleStartDate
        '
        Me.dtpSaleStartDate.Checked = False
        Me.dtpSaleStartDate.Enabled = False
        Me.dtpSaleStartDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpSaleStartDate.Location = New System.Drawing.Point(135, 94)
        Me.dtpSaleStartDate.Name = "dtpSaleStartDate"
        Me.dtpSaleStartDate.ShowCheckBox = True
        Me.dtpSaleStartDate.Size = New System.Drawing.Size(120, 20)
        Me.dtpSaleStartDate.TabIndex = 5
        '
        'rdoSpecificPeriod
        '
        Me.rdoSpecificPeriod.AutoSize = True
        Me.rdoSpecificPeriod.Checked = True
        Me.rdoSpecificPeriod.Enabled = False
        Me.rdoSpecificPeriod.Location = New System.Drawing.Point(36, 71)
        Me.rdoSpecificPeriod.Name = "rdoSpecificPeriod"
        Me.rdoSpecificPeriod.Size = New System.Drawing.Size(212, 17)
        Me.rdoSpecificPeriod.TabIndex = 3
        Me.rdoSpecificPeriod.TabStop = True
        Me.rdoSpecificPeriod.Text = "The sale is in effect for a specific period"
        Me.rdoSpecificPeriod.UseVisualStyleBackColor = True
        '
        'rtxtSalePrice
        '
        Me.rtxtSalePrice.CustomNumberFormat = Nothing
        Me.rtxtSalePrice.Enabled = False
        Me.rtxtSalePrice.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtSalePrice.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.rtxtSalePrice.Location = New System.Drawing.Point(135, 45)
        Me.rtxtSalePrice.MaxLength = 17
        Me.rtxtSalePrice.Name = "rtxtSalePrice"
        Me.rtxtSalePrice.ReplaceEmptyStringWithZero = True
        Me.rtxtSalePrice.Size = New System.Drawing.Size(120, 20)
        Me.rtxtSalePrice.SuppressInvalidInput = True
        Me.rtxtSalePrice.TabIndex = 2
        Me.rtxtSalePrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rtxtSalePrice.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.DecimalBox
        Me.rtxtSalePrice.UseFixedDecimal = True
        '
        'lblSalePrice
        '
        Me.lblSalePrice.AutoSize = True
        Me.lblSalePrice.Enabled = False
        Me.lblSalePrice.Location = New System.Drawing.Point(31, 48)
        Me.lblSalePrice.Margin = New System.Windows.Forms.Padding(21, 0, 3, 0)
        Me.lblSalePrice.Name = "lblSalePrice"
        Me.lblSalePrice.Size = New System.Drawing.Size(58, 13)
        Me.lblSalePrice.TabIndex = 1
        Me.lblSalePrice.Text = "Sale Price:"
        '
        'chkOnSale
        '
        Me.chkOnSale.AutoSize = True
        Me.chkOnSale.Location = New System.Drawing.Point(15, 22)
        Me.chkOnSale.Name = "chkOnSale"
        Me.chkOnSale.Size = New System.Drawing.Size(118, 17)
        Me.chkOnSale.TabIndex = 0
        Me.chkOnSale.Text = "This item is on sale."
        Me.chkOnSale.UseVisualStyleBackColor = True
        '
        'grpPriceBounds
        '
        Me.grpPriceBounds.Controls.Add(Me.rtxtUpperBound)
        Me.grpPriceBounds.Controls.Add(Me.lblUpperBound)
        Me.grpPriceBounds.Controls.Add(Me.rtxtLowerBound)
        Me.grpPriceBounds.Controls.Add(Me.lblLowerBound)
        Me.grpPriceBounds.Location = New System.Drawing.Point(15, 236)
        Me.grpPriceBounds.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.grpPriceBounds.Name = "grpPriceBounds"
        Me.grpPriceBounds.Padding = New System.Windows.Forms.Padding(12, 6, 12, 12)
        Me.grpPriceBounds.Size = New System.Drawing.Size(250, 82)
        Me.grpPriceBounds.TabIndex = 1
        Me.grpPriceBounds.TabStop = False
        Me.grpPriceBounds.Text = "Price &Bounds"
        '
        'rtxtUpperBound
        '
        Me.rtxtUpperBound.CustomNumberFormat = Nothing
        Me.rtxtUpperBound.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtUpperBound.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.rtxtUpperBound.Location = New System.Drawing.Point(115, 48)
        Me.rtxtUpperBound.MaxLength = 17
        Me.rtxtUpperBound.Name = "rtxtUpperBound"
        Me.rtxtUpperBound.ReplaceEmptyStringWithZero = True
        Me.rtxtUpperBound.Size = New System.Drawing.Size(120, 20)
        Me.rtxtUpperBound.SuppressInvalidInput = True
        Me.rtxtUpperBound.TabIndex = 3
        Me.rtxtUpperBound.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rtxtUpperBound.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.DecimalBox
        Me.rtxtUpperBound.UseFixedDecimal = True
        '
        'lblUpperBound
        '
        Me.lblUpperBound.AutoSize = True
        Me.lblUpperBound.Location = New System.Drawing.Point(15, 51)
        Me.lblUpperBound.Name = "lblUpperBound"
        Me.lblUpperBound.Size = New System.Drawing.Size(73, 13)
        Me.lblUpperBound.TabIndex = 2
        Me.lblUpperBound.Text = "Upper Bound:"
        '
        'rtxtLowerBound
        '
        Me.rtxtLowerBound.CustomNumberFormat = Nothing
        Me.rtxtLowerBound.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtLowerBound.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.rtxtLowerBound.Location = New System.Drawing.Point(115, 22)
        Me.rtxtLowerBound.MaxLength = 17
        Me.rtxtLowerBound.Name = "rtxtLowerBound"
        Me.rtxtLowerBound.ReplaceEmptyStringWithZero = True
        Me.rtxtLowerBound.Size = New System.Drawing.Size(120, 20)
        Me.rtxtLowerBound.SuppressInvalidInput = True
        Me.rtxtLowerBound.TabIndex = 1
        Me.rtxtLowerBound.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rtxtLowerBound.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.DecimalBox
        Me.rtxtLowerBound.UseFixedDecimal = True
        '
        'lblLowerBound
        '
        Me.lblLowerBound.AutoSize = True
        Me.lblLowerBound.Location = New System.Drawing.Point(15, 25)
        Me.lblLowerBound.Name = "lblLowerBound"
        Me.lblLowerBound.Size = New System.Drawing.Size(73, 13)
        Me.lblLowerBound.TabIndex = 0
        Me.lblLowerBound.Text = "Lower Bound:"
        '
        'rtxtCommissionMaximum
        '
        Me.rtxtCommissionMaximum.CustomNumberFormat = Nothing
        Me.rtxtCommissionMaximum.Enabled = False
        Me.rtxtCommissionMaximum.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtCommissionMaximum.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.rtxtCommissionMaximum.Location = New System.Drawing.Point(161, 100)
        Me.rtxtCommissionMaximum.Name = "rtxtCommissionMaximum"
        Me.rtxtCommissionMaximum.ReplaceEmptyStringWithZero = True
        Me.rtxtCommissionMaximum.Size = New System.Drawing.Size(75, 20)
        Me.rtxtCommissionMaximum.SuppressInvalidInput = True
        Me.rtxtCommissionMaximum.TabIndex = 7
        Me.rtxtCommissionMaximum.Text = "$0.00"
        Me.rtxtCommissionMaximum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rtxtCommissionMaximum.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.DecimalBox
        '
        'lblMaximumCommission
        '
        Me.lblMaximumCommission.AutoSize = True
        Me.lblMaximumCommission.Enabled = False
        Me.lblMaximumCommission.Location = New System.Drawing.Point(15, 103)
        Me.lblMaximumCommission.Name = "lblMaximumCommission"
        Me.lblMaximumCommission.Size = New System.Drawing.Size(111, 13)
        Me.lblMaximumCommission.TabIndex = 6
        Me.lblMaximumCommission.Text = "&Maximum commission:"
        '
        'lblPercentOfProfit
        '
        Me.lblPercentOfProfit.AutoSize = True
        Me.lblPercentOfProfit.Enabled = False
        Me.lblPercentOfProfit.Location = New System.Drawing.Point(15, 77)
        Me.lblPercentOfProfit.Name = "lblPercentOfProfit"
        Me.lblPercentOfProfit.Size = New System.Drawing.Size(102, 13)
        Me.lblPercentOfProfit.TabIndex = 4
        Me.lblPercentOfProfit.Text = "Percent of profi&t (%):"
        '
        'lblPercentOfSale
        '
        Me.lblPercentOfSale.AutoSize = True
        Me.lblPercentOfSale.Enabled = False
        Me.lblPercentOfSale.Location = New System.Drawing.Point(15, 51)
        Me.lblPercentOfSale.Name = "lblPercentOfSale"
        Me.lblPercentOfSale.Size = New System.Drawing.Size(98, 13)
        Me.lblPercentOfSale.TabIndex = 2
        Me.lblPercentOfSale.Text = "Percent &of sale (%):"
        '
        'rtxtCommistionAmount
        '
        Me.rtxtCommistionAmount.CustomNumberFormat = Nothing
        Me.rtxtCommistionAmount.Enabled = False
        Me.rtxtCommistionAmount.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtCommistionAmount.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.rtxtCommistionAmount.Location = New System.Drawing.Point(161, 22)
        Me.rtxtCommistionAmount.Name = "rtxtCommistionAmount"
        Me.rtxtCommistionAmount.ReplaceEmptyStringWithZero = True
        Me.rtxtCommistionAmount.Size = New System.Drawing.Size(75, 20)
        Me.rtxtCommistionAmount.SuppressInvalidInput = True
        Me.rtxtCommistionAmount.TabIndex = 1
        Me.rtxtCommistionAmount.Text = "$0.00"
        Me.rtxtCommistionAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rtxtCommistionAmount.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.DecimalBox
        '
        'lblFixedAmount
        '
        Me.lblFixedAmount.AutoSize = True
        Me.lblFixedAmount.Enabled = False
        Me.lblFixedAmount.Location = New System.Drawing.Point(15, 25)
        Me.lblFixedAmount.Name = "lblFixedAmount"
        Me.lblFixedAmount.Size = New System.Drawing.Size(73, 13)
        Me.lblFixedAmount.TabIndex = 0
        Me.lblFixedAmount.Text = "&Fixed amount:"
        '
        'grpCommissionBasis
        '
        Me.grpCommissionBasis.Controls.Add(Me.rdoCommissionBySchedule)
        Me.grpCommissionBasis.Controls.Add(Me.rdoCommissionByRep)
        Me.grpCommissionBasis.Controls.Add(Me.rdoNoCommission)
        Me.grpCommissionBasis.Location = New System.Drawing.Point(15, 15)
        Me.grpCommissionBasis.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.grpCommissionBasis.Name = "grpCommissionBasis"
        Me.grpCommissionBasis.Padding = New System.Windows.Forms.Padding(12, 6, 12, 12)
        Me.grpCommissionBasis.Size = New System.Drawing.Size(603, 100)
        Me.grpCommissionBasis.TabIndex = 0
        Me.grpCommissionBasis.TabStop = False
        Me.grpCommissionBasis.Text = "Commission basis"
        '
        'rdoCommissionBySchedule
        '
        Me.rdoCommissionBySchedule.AutoSize = True
        Me.rdoCommissionBySchedule.Location = New System.Drawing.Point(15, 68)
        Me.rdoCommissionBySchedule.Name = "rdoCommissionBySchedule"
        Me.rdoCommissionBySchedule.Size = New System.Drawing.Size(301, 17)
        Me.rdoCommissionBySchedule.TabIndex = 2
        Me.rdoCommissionBySchedule.Text = "Base the item's commission on the schedule defined &below"
        Me.rdoCommissionBySchedule.UseVisualStyleBackColor = True
        '
        'rdoCommissionByRep
        '
        Me.rdoCommissionByRep.AutoSize = True
        Me.rdoCommissionByRep.Checked = True
        Me.rdoCommissionByRep.Location = New System.Drawing.Point(15, 45)
        Me.rdoCommissionByRep.Name = "rdoCommissionByRep"
        Me.rdoCommissionByRep.Size = New System.Drawing.Size(348, 17)
        Me.rdoCommissionByRep.TabIndex = 1
        Me.rdoCommissionByRep.TabStop = True
        Me.rdoCommissionByRep.Text = "Base the item's commission on the sc&hedule defined for the sales rep"
        Me.rdoCommissionByRep.UseVisualStyleBackColor = True
        '
        'rdoNoCommission
        '
        Me.rdoNoCommission.AutoSize = True
        Me.rdoNoCommission.Location = New System.Drawing.Point(15, 22)
        Me.rdoNoCommission.Name = "rdoNoCommission"
        Me.rdoNoCommission.Size = New System.Drawing.Size(197, 17)
        Me.rdoNoCommission.TabIndex = 0
        Me.rdoNoCommission.Text = "Do &not allow commission for this item"
        Me.rdoNoCommission.UseVisualStyleBackColor = True
        '
        'lblTareWeightPercent
        '
        Me.lblTareWeightPercent.AutoSize = True
        Me.lblTareWeightPercent.Location = New System.Drawing.Point(236, 209)
        Me.lblTareWeightPercent.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTareWeightPercent.Name = "lblTareWeightPercent"
        Me.lblTareWeightPercent.Size = New System.Drawing.Size(18, 13)
        Me.lblTareWeightPercent.TabIndex = 16
        Me.lblTareWeightPercent.Text = "%:"
        '
        'rtxtTareWeightPercent
        '
        Me.rtxtTareWeightPercent.CustomNumberFormat = Nothing
        Me.rtxtTareWeightPercent.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtTareWeightPercent.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.rtxtTareWeightPercent.Location = New System.Drawing.Point(257, 206)
        Me.rtxtTareWeightPercent.Name = "rtxtTareWeightPercent"
        Me.rtxtTareWeightPercent.ReplaceEmptyStringWithZero = True
        Me.rtxtTareWeightPercent.Size = New System.Drawing.Size(75, 20)
        Me.rtxtTareWeightPercent.SuppressInvalidInput = True
        Me.rtxtTareWeightPercent.TabIndex = 17
        Me.rtxtTareWeightPercent.Text = "0"
        Me.rtxtTareWeightPercent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rtxtTareWeightPercent.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.IntegerBox
        '
        'rtxtTareWeight
        '
        Me.rtxtTareWeight.CustomNumberFormat = Nothing
        Me.rtxtTareWeight.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtTareWeight.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.rtxtTareWeight.Location = New System.Drawing.Point(132, 206)
        Me.rtxtTareWeight.Name = "rtxtTareWeight"
        Me.rtxtTareWeight.ReplaceEmptyStringWithZero = True
        Me.rtxtTareWeight.Size = New System.Drawing.Size(75, 20)
        Me.rtxtTareWeight.SuppressInvalidInput = True
        Me.rtxtTareWeight.TabIndex = 15
        Me.rtxtTareWeight.Text = "0"
        Me.rtxtTareWeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rtxtTareWeight.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.IntegerBox
        '
        'rtxtWeight
        '
        Me.rtxtWeight.CustomNumberFormat = Nothing
        Me.rtxtWeight.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtWeight.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.rtxtWeight.Location = New System.Drawing.Point(132, 180)
        Me.rtxtWeight.Name = "rtxtWeight"
        Me.rtxtWeight.ReplaceEmptyStringWithZero = True
        Me.rtxtWeight.Size = New System.Drawing.Size(75, 20)
        Me.rtxtWeight.SuppressInvalidInput = True
        Me.rtxtWeight.TabIndex = 13
        Me.rtxtWeight.Text = "0"
        Me.rtxtWeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rtxtWeight.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.IntegerBox
        '
        'lblPictureName
        '
        Me.lblPictureName.AutoSize = True
        Me.lblPictureName.Location = New System.Drawing.Point(344, 18)
        Me.lblPictureName.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.lblPictureName.Name = "lblPictureName"
        Me.lblPictureName.Size = New System.Drawing.Size(43, 13)
        Me.lblPictureName.TabIndex = 20
        Me.lblPictureName.Text = "Pict&ure:"
        '
        'lblSpecialNotes
        '
        Me.lblSpecialNotes.AutoSize = True
        Me.lblSpecialNotes.Location = New System.Drawing.Point(15, 241)
        Me.lblSpecialNotes.Name = "lblSpecialNotes"
        Me.lblSpecialNotes.Size = New System.Drawing.Size(38, 13)
        Me.lblSpecialNotes.TabIndex = 18
        Me.lblSpecialNotes.Text = "N&otes:"
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(132, 238)
        Me.txtNotes.MaxLength = 1073741823
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(486, 80)
        Me.txtNotes.TabIndex = 19
        '
        'lblTareWeight
        '
        Me.lblTareWeight.AutoSize = True
        Me.lblTareWeight.Location = New System.Drawing.Point(15, 209)
        Me.lblTareWeight.Name = "lblTareWeight"
        Me.lblTareWeight.Size = New System.Drawing.Size(69, 13)
        Me.lblTareWeight.TabIndex = 14
        Me.lblTareWeight.Text = "Tare Weig&ht:"
        '
        'lblWeight
        '
        Me.lblWeight.AutoSize = True
        Me.lblWeight.Location = New System.Drawing.Point(15, 183)
        Me.lblWeight.Name = "lblWeight"
        Me.lblWeight.Size = New System.Drawing.Size(44, 13)
        Me.lblWeight.TabIndex = 12
        Me.lblWeight.Text = "&Weight:"
        '
        'lblBinLocation
        '
        Me.lblBinLocation.AutoSize = True
        Me.lblBinLocation.Location = New System.Drawing.Point(15, 154)
        Me.lblBinLocation.Name = "lblBinLocation"
        Me.lblBinLocation.Size = New System.Drawing.Size(66, 13)
        Me.lblBinLocation.TabIndex = 10
        Me.lblBinLocation.Text = "&Bin Location"
        '
        'txtBinLocation
        '
        Me.txtBinLocation.Location = New System.Drawing.Point(132, 151)
        Me.txtBinLocation.Margin = New System.Windows.Forms.Padding(3, 3, 6, 6)
        Me.txtBinLocation.MaxLength = 20
        Me.txtBinLocation.Name = "txtBinLocation"
        Me.txtBinLocation.Size = New System.Drawing.Size(200, 20)
        Me.txtBinLocation.TabIndex = 11
        '
        'lblItemMessage
        '
        Me.lblItemMessage.AutoSize = True
        Me.lblItemMessage.Location = New System.Drawing.Point(15, 128)
        Me.lblItemMessage.Name = "lblItemMessage"
        Me.lblItemMessage.Size = New System.Drawing.Size(76, 13)
        Me.lblItemMessage.TabIndex = 8
        Me.lblItemMessage.Text = "Item &Message:"
        '
        'lblChildQuantity
        '
        Me.lblChildQuantity.AutoSize = True
        Me.lblChildQuantity.Location = New System.Drawing.Point(15, 99)
        Me.lblChildQuantity.Name = "lblChildQuantity"
        Me.lblChildQuantity.Size = New System.Drawing.Size(75, 13)
        Me.lblChildQuantity.TabIndex = 6
        Me.lblChildQuantity.Text = "Child Quantit&y:"
        '
        'lblParentItem
        '
        Me.lblParentItem.AutoSize = True
        Me.lblParentItem.Location = New System.Drawing.Point(15, 73)
        Me.lblParentItem.Name = "lblParentItem"
        Me.lblParentItem.Size = New System.Drawing.Size(64, 13)
        Me.lblParentItem.TabIndex = 4
        Me.lblParentItem.Text = "Parent &Item:"
        '
        'lblTagAlongQuantity
        '
        Me.lblTagAlongQuantity.AutoSize = True
        Me.lblTagAlongQuantity.Location = New System.Drawing.Point(15, 44)
        Me.lblTagAlongQuantity.Name = "lblTagAlongQuantity"
        Me.lblTagAlongQuantity.Size = New System.Drawing.Size(49, 13)
        Me.lblTagAlongQuantity.TabIndex = 2
        Me.lblTagAlongQuantity.Text = "Qua&ntity:"
        '
        'lblTagAlongItem
        '
        Me.lblTagAlongItem.AutoSize = True
        Me.lblTagAlongItem.Location = New System.Drawing.Point(15, 18)
        Me.lblTagAlongItem.Name = "lblTagAlongItem"
        Me.lblTagAlongItem.Size = New System.Drawing.Size(82, 13)
        Me.lblTagAlongItem.TabIndex = 0
        Me.lblTagAlongItem.Text = "&Tag Along Item:"
        '
        'lblSerialNumberCount
        '
        Me.lblSerialNumberCount.AutoSize = True
        Me.lblSerialNumberCount.Location = New System.Drawing.Point(15, 17)
        Me.lblSerialNumberCount.Name = "lblSerialNumberCount"
        Me.lblSerialNumberCount.Size = New System.Drawing.Size(107, 13)
        Me.lblSerialNumberCount.TabIndex = 0
        Me.lblSerialNumberCount.Text = "Serial Number Count:"
        '
        'lblGeneralProfitMargin
        '
        Me.lblGeneralProfitMargin.AutoSize = True
        Me.lblGeneralProfitMargin.CausesValidation = False
        Me.lblGeneralProfitMargin.Location = New System.Drawing.Point(344, 281)
        Me.lblGeneralProfitMargin.Name = "lblGeneralProfitMargin"
        Me.lblGeneralProfitMargin.Size = New System.Drawing.Size(69, 13)
        Me.lblGeneralProfitMargin.TabIndex = 28
        Me.lblGeneralProfitMargin.Text = "Profit Margin:"
        '
        'lblGeneralCost
        '
        Me.lblGeneralCost.AutoSize = True
        Me.lblGeneralCost.CausesValidation = False
        Me.lblGeneralCost.Location = New System.Drawing.Point(344, 255)
        Me.lblGeneralCost.Name = "lblGeneralCost"
        Me.lblGeneralCost.Size = New System.Drawing.Size(31, 13)
        Me.lblGeneralCost.TabIndex = 26
        Me.lblGeneralCost.Text = "Cost:"
        '
        'lblGeneralPrice
        '
        Me.lblGeneralPrice.AutoSize = True
        Me.lblGeneralPrice.CausesValidation = False
        Me.lblGeneralPrice.Location = New System.Drawing.Point(344, 229)
        Me.lblGeneralPrice.Name = "lblGeneralPrice"
        Me.lblGeneralPrice.Size = New System.Drawing.Size(34, 13)
        Me.lblGeneralPrice.TabIndex = 24
        Me.lblGeneralPrice.Text = "Price:"
        '
        'lblCategory
        '
        Me.lblCategory.AutoSize = True
        Me.lblCategory.CausesValidation = False
        Me.lblCategory.Location = New System.Drawing.Point(344, 162)
        Me.lblCategory.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.Size = New System.Drawing.Size(52, 13)
        Me.lblCategory.TabIndex = 20
        Me.lblCategory.Text = "Categor&y:"
        '
        'lblDepartment
        '
        Me.lblDepartment.AutoSize = True
        Me.lblDepartment.CausesValidation = False
        Me.lblDepartment.Location = New System.Drawing.Point(344, 136)
        Me.lblDepartment.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.lblDepartment.Name = "lblDepartment"
        Me.lblDepartment.Size = New System.Drawing.Size(65, 13)
        Me.lblDepartment.TabIndex = 18
        Me.lblDepartment.Text = "Depart&ment:"
        '
        'lblMemberOf
        '
        Me.lblMemberOf.AutoSize = True
        Me.lblMemberOf.CausesValidation = False
        Me.lblMemberOf.Location = New System.Drawing.Point(344, 44)
        Me.lblMemberOf.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.lblMemberOf.Name = "lblMemberOf"
        Me.lblMemberOf.Size = New System.Drawing.Size(62, 13)
        Me.lblMemberOf.TabIndex = 16
        Me.lblMemberOf.Text = "Member Of:"
        '
        'lblItemType
        '
        Me.lblItemType.AutoSize = True
        Me.lblItemType.CausesValidation = False
        Me.lblItemType.Location = New System.Drawing.Point(344, 18)
        Me.lblItemType.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.lblItemType.Name = "lblItemType"
        Me.lblItemType.Size = New System.Drawing.Size(57, 13)
        Me.lblItemType.TabIndex = 14
        Me.lblItemType.Text = "Item &Type:"
        '
        'lblBarcode
        '
        Me.lblBarcode.AutoSize = True
        Me.lblBarcode.CausesValidation = False
        Me.lblBarcode.Location = New System.Drawing.Point(15, 229)
        Me.lblBarcode.Name = "lblBarcode"
        Me.lblBarcode.Size = New System.Drawing.Size(50, 13)
        Me.lblBarcode.TabIndex = 12
        Me.lblBarcode.Text = "&Barcode:"
        '
        'lblExtendedDescription
        '
        Me.lblExtendedDescription.AutoSize = True
        Me.lblExtendedDescription.CausesValidation = False
        Me.lblExtendedDescription.Location = New System.Drawing.Point(15, 70)
        Me.lblExtendedDescription.Name = "lblExtendedDescription"
        Me.lblExtendedDescription.Size = New System.Drawing.Size(111, 13)
        Me.lblExtendedDescription.TabIndex = 4
        Me.lblExtendedDescription.Text = "E&xtended Description:"
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.CausesValidation = False
        Me.lblDescription.Location = New System.Drawing.Point(15, 44)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(63, 13)
        Me.lblDescription.TabIndex = 2
        Me.lblDescription.Text = "Descriptio&n:"
        '
        'lblItemLookupCode
        '
        Me.lblItemLookupCode.AutoSize = True
        Me.lblItemLookupCode.CausesValidation = False
        Me.lblItemLookupCode.Location = New System.Drawing.Point(15, 18)
        Me.lblItemLookupCode.Name = "lblItemLookupCode"
        Me.lblItemLookupCode.Size = New System.Drawing.Size(97, 13)
        Me.lblItemLookupCode.TabIndex = 0
        Me.lblItemLookupCode.Text = "&Item Lookup Code:"
        '
        'btnHelp
        '
        Me.btnHelp.Enabled = False
        Me.btnHelp.Location = New System.Drawing.Point(539, 383)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(90, 30)
        Me.btnHelp.TabIndex = 5
        Me.btnHelp.Text = "Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(443, 383)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 30)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = My.Resources.Resources.CancelButtonLabel
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(347, 383)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(90, 30)
        Me.btnOk.TabIndex = 3
        Me.btnOk.Text = My.Resources.Resources.OkButtonLabel
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnLabels
        '
        Me.btnLabels.Enabled = False
        Me.btnLabels.Location = New System.Drawing.Point(12, 383)
        Me.btnLabels.Name = "btnLabels"
        Me.btnLabels.Size = New System.Drawing.Size(90, 30)
        Me.btnLabels.TabIndex = 1
        Me.btnLabels.Text = "&Labels"
        Me.btnLabels.UseVisualStyleBackColor = True
        '
        'btnMovement
        '
        Me.btnMovement.Enabled = False
        Me.btnMovement.Location = New System.Drawing.Point(108, 383)
        Me.btnMovement.Name = "btnMovement"
        Me.btnMovement.Size = New System.Drawing.Size(90, 30)
        Me.btnMovement.TabIndex = 2
        Me.btnMovement.Text = "&Movement"
        Me.btnMovement.UseVisualStyleBackColor = True
        '
        'bsSerialNumbers
        '
        Me.bsSerialNumbers.DataSource = GetType(RALVELIX.Pos.Entities.ISerialEntry)
        '
        'tcMain
        '
        Me.tcMain.Controls.Add(Me.tpGeneral)
        Me.tcMain.Controls.Add(Me.tpInventory)
        Me.tcMain.Controls.Add(Me.tpSuppliers)
        Me.tcMain.Controls.Add(Me.tpPricing)
        Me.tcMain.Controls.Add(Me.tpDiscounts)
        Me.tcMain.Controls.Add(Me.tpCommission)
        Me.tcMain.Controls.Add(Me.tpAliases)
        Me.tcMain.Controls.Add(Me.tpSubstitutes)
        Me.tcMain.Controls.Add(Me.tpSpecial)
        Me.tcMain.Controls.Add(Me.tpSerial)
        Me.tcMain.Controls.Add(Me.tpKit)
        Me.tcMain.Controls.Add(Me.tpOptions)
        Me.tcMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.tcMain.HotTrack = True
        Me.tcMain.ItemSize = New System.Drawing.Size(106, 18)
        Me.tcMain.Location = New System.Drawing.Point(0, 0)
        Me.tcMain.Multiline = True
        Me.tcMain.Name = "tcMain"
        Me.tcMain.SelectedIndex = 0
        Me.tcMain.SelectedTabColor = System.Drawing.SystemColors.Control
        Me.tcMain.Size = New System.Drawing.Size(641, 377)
        Me.tcMain.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tcMain.TabColor = System.Drawing.SystemColors.Control
        Me.tcMain.TabIndex = 0
        '
        'tpGeneral
        '
        Me.tpGeneral.Controls.Add(Me.lblItemTax)
        Me.tpGeneral.Controls.Add(Me.cmbItemTax)
        Me.tpGeneral.Controls.Add(Me.chkTaxable)
        Me.tpGeneral.Controls.Add(Me.rtxtGeneralPrice)
        Me.tpGeneral.Controls.Add(Me.rtxtGeneralCost)
        Me.tpGeneral.Controls.Add(Me.rtxtGeneralProfitMargin)
        Me.tpGeneral.Controls.Add(Me.lblGeneralProfitMargin)
        Me.tpGeneral.Controls.Add(Me.lblGeneralCost)
        Me.tpGeneral.Controls.Add(Me.lblGeneralPrice)
        Me.tpGeneral.Controls.Add(Me.lblCategory)
        Me.tpGeneral.Controls.Add(Me.lblDepartment)
        Me.tpGeneral.Controls.Add(Me.rsbCategory)
        Me.tpGeneral.Controls.Add(Me.lblMemberOf)
        Me.tpGeneral.Controls.Add(Me.rsbDepartment)
        Me.tpGeneral.Controls.Add(Me.lblItemType)
        Me.tpGeneral.Controls.Add(Me.dgvMemberOf)
        Me.tpGeneral.Controls.Add(Me.cmbItemType)
        Me.tpGeneral.Controls.Add(Me.pbBarcode)
        Me.tpGeneral.Controls.Add(Me.lblBarcode)
        Me.tpGeneral.Controls.Add(Me.lblSubDescription3)
        Me.tpGeneral.Controls.Add(Me.txtSubDescription3)
        Me.tpGeneral.Controls.Add(Me.lblSubDescription2)
        Me.tpGeneral.Controls.Add(Me.txtSubDescription2)
        Me.tpGeneral.Controls.Add(Me.lblSubDescription1)
        Me.tpGeneral.Controls.Add(Me.txtSubDescription1)
        Me.tpGeneral.Controls.Add(Me.lblExtendedDescription)
        Me.tpGeneral.Controls.Add(Me.txtExtendedDescription)
        Me.tpGeneral.Controls.Add(Me.lblDescription)
        Me.tpGeneral.Controls.Add(Me.txtDescription)
        Me.tpGeneral.Controls.Add(Me.lblItemLookupCode)
        Me.tpGeneral.Controls.Add(Me.cmbBarcode)
        Me.tpGeneral.Controls.Add(Me.txtItemLookupCode)
        Me.tpGeneral.Location = New System.Drawing.Point(4, 40)
        Me.tpGeneral.Name = "tpGeneral"
        Me.tpGeneral.Padding = New System.Windows.Forms.Padding(12)
        Me.tpGeneral.Size = New System.Drawing.Size(633, 333)
        Me.tpGeneral.TabIndex = 0
        Me.tpGeneral.Text = "General"
        Me.tpGeneral.UseVisualStyleBackColor = True
        '
        'lblItemTax
        '
        Me.lblItemTax.AutoSize = True
        Me.lblItemTax.CausesValidation = False
        Me.lblItemTax.Location = New System.Drawing.Point(344, 188)
        Me.lblItemTax.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.lblItemTax.Name = "lblItemTax"
        Me.lblItemTax.Size = New System.Drawing.Size(51, 13)
        Me.lblItemTax.TabIndex = 22
        Me.lblItemTax.Text = "Item Ta&x:"
        '
        'cmbItemTax
        '
        Me.cmbItemTax.DataSource = Me.bsItemTaxes
        Me.cmbItemTax.DisplayMember = "Code"
        Me.cmbItemTax.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbItemTax.FormattingEnabled = True
        Me.cmbItemTax.Location = New System.Drawing.Point(415, 185)
        Me.cmbItemTax.Name = "cmbItemTax"
        Me.cmbItemTax.Size = New System.Drawing.Size(206, 21)
        Me.cmbItemTax.TabIndex = 23
        '
        'bsItemTaxes
        '
        Me.bsItemTaxes.DataSource = GetType(RALVELIX.Pos.Entities.IItemTax)
        '
        'chkTaxable
        '
        Me.chkTaxable.AutoSize = True
        Me.chkTaxable.Enabled = False
        Me.chkTaxable.Location = New System.Drawing.Point(415, 185)
        Me.chkTaxable.Name = "chkTaxable"
        Me.chkTaxable.Size = New System.Drawing.Size(93, 17)
        Me.chkTaxable.TabIndex = 28
        Me.chkTaxable.Text = "Item is taxable"
        Me.chkTaxable.UseVisualStyleBackColor = True
        Me.chkTaxable.Visible = False
        '
        'rtxtGeneralPrice
        '
        Me.rtxtGeneralPrice.CustomNumberFormat = Nothing
        Me.rtxtGeneralPrice.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtGeneralPrice.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.Colors
        Me.rtxtGeneralPrice.Location = New System.Drawing.Point(415, 226)
        Me.rtxtGeneralPrice.MaxLength = 15
        Me.rtxtGeneralPrice.Name = "rtxtGeneralPrice"
        Me.rtxtGeneralPrice.ReplaceEmptyStringWithZero = True
        Me.rtxtGeneralPrice.Size = New System.Drawing.Size(100, 20)
        Me.rtxtGeneralPrice.SuppressInvalidInput = True
        Me.rtxtGeneralPrice.TabIndex = 25
        Me.rtxtGeneralPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rtxtGeneralPrice.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.DecimalBox
        Me.rtxtGeneralPrice.UseFixedDecimal = True
        '
        'rtxtGeneralCost
        '
        Me.rtxtGeneralCost.CustomNumberFormat = Nothing
        Me.rtxtGeneralCost.DecimalPlaces = 3
        Me.rtxtGeneralCost.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtGeneralCost.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.Colors
        Me.rtxtGeneralCost.Location = New System.Drawing.Point(415, 252)
        Me.rtxtGeneralCost.MaxLength = 15
        Me.rtxtGeneralCost.Name = "rtxtGeneralCost"
        Me.rtxtGeneralCost.ReplaceEmptyStringWithZero = True
        Me.rtxtGeneralCost.Size = New System.Drawing.Size(100, 20)
        Me.rtxtGeneralCost.SuppressInvalidInput = True
        Me.rtxtGeneralCost.TabIndex = 27
        Me.rtxtGeneralCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rtxtGeneralCost.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.DecimalBox
        Me.rtxtGeneralCost.UseFixedDecimal = True
        '
        'rtxtGeneralProfitMargin
        '
        Me.rtxtGeneralProfitMargin.CustomNumberFormat = Nothing
        Me.rtxtGeneralProfitMargin.DecimalPlaces = 3
        Me.rtxtGeneralProfitMargin.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtGeneralProfitMargin.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.Colors
        Me.rtxtGeneralProfitMargin.Location = New System.Drawing.Point(415, 278)
        Me.rtxtGeneralProfitMargin.MaxLength = 15
        Me.rtxtGeneralProfitMargin.Name = "rtxtGeneralProfitMargin"
        Me.rtxtGeneralProfitMargin.ReplaceEmptyStringWithZero = True
        Me.rtxtGeneralProfitMargin.Size = New System.Drawing.Size(100, 20)
        Me.rtxtGeneralProfitMargin.SuppressInvalidInput = True
        Me.rtxtGeneralProfitMargin.TabIndex = 29
        Me.rtxtGeneralProfitMargin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rtxtGeneralProfitMargin.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.Percent
        '
        'rsbCategory
        '
        Me.rsbCategory.CausesValidation = False
        Me.rsbCategory.Location = New System.Drawing.Point(415, 159)
        Me.rsbCategory.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.rsbCategory.MaxLength = 32767
        Me.rsbCategory.Name = "rsbCategory"
        Me.rsbCategory.ReadOnly = True
        Me.rsbCategory.Size = New System.Drawing.Size(206, 20)
        Me.rsbCategory.TabIndex = 21
        Me.rsbCategory.TabStop = False
        '
        'rsbDepartment
        '
        Me.rsbDepartment.CausesValidation = False
        Me.rsbDepartment.Location = New System.Drawing.Point(415, 133)
        Me.rsbDepartment.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.rsbDepartment.MaxLength = 32767
        Me.rsbDepartment.Name = "rsbDepartment"
        Me.rsbDepartment.ReadOnly = True
        Me.rsbDepartment.Size = New System.Drawing.Size(206, 20)
        Me.rsbDepartment.TabIndex = 19
        Me.rsbDepartment.TabStop = False
        '
        'dgvMemberOf
        '
        Me.dgvMemberOf.AllowUserToAddRows = False
        Me.dgvMemberOf.AllowUserToDeleteRows = False
        Me.dgvMemberOf.AllowUserToResizeRows = False
        Me.dgvMemberOf.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvMemberOf.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvMemberOf.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvMemberOf.ColumnHeadersHeight = 20
        Me.dgvMemberOf.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvMemberOf.Location = New System.Drawing.Point(415, 41)
        Me.dgvMemberOf.MultiSelect = False
        Me.dgvMemberOf.Name = "dgvMemberOf"
        Me.dgvMemberOf.ReadOnly = True
        Me.dgvMemberOf.RowHeadersVisible = False
        Me.dgvMemberOf.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvMemberOf.Size = New System.Drawing.Size(206, 86)
        Me.dgvMemberOf.TabIndex = 17
        '
        'cmbItemType
        '
        Me.cmbItemType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbItemType.FormattingEnabled = True
        Me.cmbItemType.Location = New System.Drawing.Point(415, 15)
        Me.cmbItemType.Name = "cmbItemType"
        Me.cmbItemType.Size = New System.Drawing.Size(206, 21)
        Me.cmbItemType.TabIndex = 15
        '
        'pbBarcode
        '
        Me.pbBarcode.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbBarcode.Location = New System.Drawing.Point(132, 253)
        Me.pbBarcode.Name = "pbBarcode"
        Me.pbBarcode.Size = New System.Drawing.Size(200, 45)
        Me.pbBarcode.TabIndex = 15
        Me.pbBarcode.TabStop = False
        '
        'lblSubDescription3
        '
        Me.lblSubDescription3.AutoSize = True
        Me.lblSubDescription3.CausesValidation = False
        Me.lblSubDescription3.Location = New System.Drawing.Point(15, 188)
        Me.lblSubDescription3.Name = "lblSubDescription3"
        Me.lblSubDescription3.Size = New System.Drawing.Size(94, 13)
        Me.lblSubDescription3.TabIndex = 10
        Me.lblSubDescription3.Text = "Sub Description 3:"
        '
        'txtSubDescription3
        '
        Me.txtSubDescription3.Location = New System.Drawing.Point(132, 185)
        Me.txtSubDescription3.MaxLength = 30
        Me.txtSubDescription3.Name = "txtSubDescription3"
        Me.txtSubDescription3.Size = New System.Drawing.Size(200, 20)
        Me.txtSubDescription3.TabIndex = 11
        '
        'lblSubDescription2
        '
        Me.lblSubDescription2.AutoSize = True
        Me.lblSubDescription2.CausesValidation = False
        Me.lblSubDescription2.Location = New System.Drawing.Point(15, 162)
        Me.lblSubDescription2.Name = "lblSubDescription2"
        Me.lblSubDescription2.Size = New System.Drawing.Size(94, 13)
        Me.lblSubDescription2.TabIndex = 8
        Me.lblSubDescription2.Text = "Sub Description 2:"
        '
        'txtSubDescription2
        '
        Me.txtSubDescription2.Location = New System.Drawing.Point(132, 159)
        Me.txtSubDescription2.MaxLength = 30
        Me.txtSubDescription2.Name = "txtSubDescription2"
        Me.txtSubDescription2.Size = New System.Drawing.Size(200, 20)
        Me.txtSubDescription2.TabIndex = 9
        '
        'lblSubDescription1
        '
        Me.lblSubDescription1.AutoSize = True
        Me.lblSubDescription1.CausesValidation = False
        Me.lblSubDescription1.Location = New System.Drawing.Point(15, 136)
        Me.lblSubDescription1.Name = "lblSubDescription1"
        Me.lblSubDescription1.Size = New System.Drawing.Size(94, 13)
        Me.lblSubDescription1.TabIndex = 6
        Me.lblSubDescription1.Text = "Sub Description 1:"
        '
        'txtSubDescription1
        '
        Me.txtSubDescription1.Location = New System.Drawing.Point(132, 133)
        Me.txtSubDescription1.MaxLength = 30
        Me.txtSubDescription1.Name = "txtSubDescription1"
        Me.txtSubDescription1.Size = New System.Drawing.Size(200, 20)
        Me.txtSubDescription1.TabIndex = 7
        '
        'txtExtendedDescription
        '
        Me.txtExtendedDescription.Location = New System.Drawing.Point(132, 67)
        Me.txtExtendedDescription.MaxLength = 1073741823
        Me.txtExtendedDescription.Multiline = True
        Me.txtExtendedDescription.Name = "txtExtendedDescription"
        Me.txtExtendedDescription.Size = New System.Drawing.Size(200, 60)
        Me.txtExtendedDescription.TabIndex = 5
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(132, 41)
        Me.txtDescription.MaxLength = 30
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(200, 20)
        Me.txtDescription.TabIndex = 3
        '
        'cmbBarcode
        '
        Me.cmbBarcode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBarcode.FormattingEnabled = True
        Me.cmbBarcode.Location = New System.Drawing.Point(132, 226)
        Me.cmbBarcode.Margin = New System.Windows.Forms.Padding(3, 18, 3, 3)
        Me.cmbBarcode.Name = "cmbBarcode"
        Me.cmbBarcode.Size = New System.Drawing.Size(200, 21)
        Me.cmbBarcode.TabIndex = 13
        '
        'txtItemLookupCode
        '
        Me.txtItemLookupCode.Location = New System.Drawing.Point(132, 15)
        Me.txtItemLookupCode.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.txtItemLookupCode.MaxLength = 25
        Me.txtItemLookupCode.Name = "txtItemLookupCode"
        Me.txtItemLookupCode.Size = New System.Drawing.Size(200, 20)
        Me.txtItemLookupCode.TabIndex = 1
        '
        'tpInventory
        '
        Me.tpInventory.Controls.Add(Me.grpReorder)
        Me.tpInventory.Controls.Add(Me.grpCurrent)
        Me.tpInventory.Controls.Add(Me.grpHistory)
        Me.tpInventory.Location = New System.Drawing.Point(4, 40)
        Me.tpInventory.Name = "tpInventory"
        Me.tpInventory.Padding = New System.Windows.Forms.Padding(12)
        Me.tpInventory.Size = New System.Drawing.Size(633, 333)
        Me.tpInventory.TabIndex = 1
        Me.tpInventory.Text = "Inventory"
        Me.tpInventory.UseVisualStyleBackColor = True
        '
        'tpSuppliers
        '
        Me.tpSuppliers.Controls.Add(Me.lblSupplierListEntries)
        Me.tpSuppliers.Controls.Add(Me.btnMakePrimarySupplier)
        Me.tpSuppliers.Controls.Add(Me.btnDeleteSupplier)
        Me.tpSuppliers.Controls.Add(Me.btnAddSupplier)
        Me.tpSuppliers.Controls.Add(Me.dgvSupplierList)
        Me.tpSuppliers.Location = New System.Drawing.Point(4, 40)
        Me.tpSuppliers.Name = "tpSuppliers"
        Me.tpSuppliers.Padding = New System.Windows.Forms.Padding(12)
        Me.tpSuppliers.Size = New System.Drawing.Size(633, 333)
        Me.tpSuppliers.TabIndex = 2
        Me.tpSuppliers.Text = "Suppliers"
        Me.tpSuppliers.UseVisualStyleBackColor = True
        '
        'lblSupplierListEntries
        '
        Me.lblSupplierListEntries.Location = New System.Drawing.Point(419, 12)
        Me.lblSupplierListEntries.Name = "lblSupplierListEntries"
        Me.lblSupplierListEntries.Size = New System.Drawing.Size(100, 13)
        Me.lblSupplierListEntries.TabIndex = 0
        Me.lblSupplierListEntries.Text = "0 entries"
        Me.lblSupplierListEntries.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'btnMakePrimarySupplier
        '
        Me.btnMakePrimarySupplier.Enabled = False
        Me.btnMakePrimarySupplier.Location = New System.Drawing.Point(528, 100)
        Me.btnMakePrimarySupplier.Name = "btnMakePrimarySupplier"
        Me.btnMakePrimarySupplier.Size = New System.Drawing.Size(90, 30)
        Me.btnMakePrimarySupplier.TabIndex = 4
        Me.btnMakePrimarySupplier.Text = "&Primary"
        Me.btnMakePrimarySupplier.UseVisualStyleBackColor = True
        '
        'btnDeleteSupplier
        '
        Me.btnDeleteSupplier.Enabled = False
        Me.btnDeleteSupplier.Location = New System.Drawing.Point(528, 64)
        Me.btnDeleteSupplier.Name = "btnDeleteSupplier"
        Me.btnDeleteSupplier.Size = New System.Drawing.Size(90, 30)
        Me.btnDeleteSupplier.TabIndex = 3
        Me.btnDeleteSupplier.Text = "D&elete"
        Me.btnDeleteSupplier.UseVisualStyleBackColor = True
        '
        'btnAddSupplier
        '
        Me.btnAddSupplier.Location = New System.Drawing.Point(528, 28)
        Me.btnAddSupplier.Name = "btnAddSupplier"
        Me.btnAddSupplier.Size = New System.Drawing.Size(90, 30)
        Me.btnAddSupplier.TabIndex = 2
        Me.btnAddSupplier.Text = "&Add"
        Me.btnAddSupplier.UseVisualStyleBackColor = True
        '
        'dgvSupplierList
        '
        Me.dgvSupplierList.AllowUserToAddRows = False
        Me.dgvSupplierList.AllowUserToDeleteRows = False
        Me.dgvSupplierList.AllowUserToResizeRows = False
        Me.dgvSupplierList.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvSupplierList.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvSupplierList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvSupplierList.Location = New System.Drawing.Point(15, 28)
        Me.dgvSupplierList.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.dgvSupplierList.MultiSelect = False
        Me.dgvSupplierList.Name = "dgvSupplierList"
        Me.dgvSupplierList.RowHeadersVisible = False
        Me.dgvSupplierList.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvSupplierList.Size = New System.Drawing.Size(504, 290)
        Me.dgvSupplierList.StandardTab = True
        Me.dgvSupplierList.TabIndex = 1
        '
        'tpPricing
        '
        Me.tpPricing.Controls.Add(Me.grpBuydownPricing)
        Me.tpPricing.Controls.Add(Me.grpPricing)
        Me.tpPricing.Controls.Add(Me.grpSalePricing)
        Me.tpPricing.Controls.Add(Me.grpPriceBounds)
        Me.tpPricing.Location = New System.Drawing.Point(4, 40)
        Me.tpPricing.Name = "tpPricing"
        Me.tpPricing.Padding = New System.Windows.Forms.Padding(12)
        Me.tpPricing.Size = New System.Drawing.Size(633, 333)
        Me.tpPricing.TabIndex = 3
        Me.tpPricing.Text = "&Pricing"
        Me.tpPricing.UseVisualStyleBackColor = True
        '
        'tpDiscounts
        '
        Me.tpDiscounts.Controls.Add(Me.lblDiscountOddItems)
        Me.tpDiscounts.Controls.Add(Me.lblPricingTable)
        Me.tpDiscounts.Controls.Add(Me.lblBuyXGetY)
        Me.tpDiscounts.Controls.Add(Me.cmbBuyXGetY)
        Me.tpDiscounts.Controls.Add(Me.dgvPricingTable)
        Me.tpDiscounts.Controls.Add(Me.chkDiscountOddItems)
        Me.tpDiscounts.Controls.Add(Me.lblMixAndMatch)
        Me.tpDiscounts.Controls.Add(Me.cmbMixAndMatch)
        Me.tpDiscounts.Controls.Add(Me.rdoQuantityPricing)
        Me.tpDiscounts.Controls.Add(Me.rdoBuyXGetY)
        Me.tpDiscounts.Controls.Add(Me.rdoMixAndMatch)
        Me.tpDiscounts.Controls.Add(Me.rdoNoDiscount)
        Me.tpDiscounts.Location = New System.Drawing.Point(4, 40)
        Me.tpDiscounts.Name = "tpDiscounts"
        Me.tpDiscounts.Padding = New System.Windows.Forms.Padding(12)
        Me.tpDiscounts.Size = New System.Drawing.Size(633, 333)
        Me.tpDiscounts.TabIndex = 4
        Me.tpDiscounts.Text = "Discounts"
        Me.tpDiscounts.UseVisualStyleBackColor = True
        '
        'lblDiscountOddItems
        '
        Me.lblDiscountOddItems.AutoSize = True
        Me.lblDiscountOddItems.Enabled = False
        Me.lblDiscountOddItems.Location = New System.Drawing.Point(35, 186)
        Me.lblDiscountOddItems.Name = "lblDiscountOddItems"
        Me.lblDiscountOddItems.Size = New System.Drawing.Size(103, 13)
        Me.lblDiscountOddItems.TabIndex = 8
        Me.lblDiscountOddItems.Text = "Discount &Odd Items:"
        '
        'lblPricingTable
        '
        Me.lblPricingTable.AutoSize = True
        Me.lblPricingTable.Enabled = False
        Me.lblPricingTable.Location = New System.Drawing.Point(35, 208)
        Me.lblPricingTable.Name = "lblPricingTable"
        Me.lblPricingTable.Size = New System.Drawing.Size(72, 13)
        Me.lblPricingTable.TabIndex = 10
        Me.lblPricingTable.Text = "Pricing Table:"
        '
        'lblBuyXGetY
        '
        Me.lblBuyXGetY.AutoSize = True
        Me.lblBuyXGetY.Enabled = False
        Me.lblBuyXGetY.Location = New System.Drawing.Point(35, 132)
        Me.lblBuyXGetY.Name = "lblBuyXGetY"
        Me.lblBuyXGetY.Size = New System.Drawing.Size(94, 13)
        Me.lblBuyXGetY.TabIndex = 5
        Me.lblBuyXGetY.Text = "Discount Scheme:"
        '
        'cmbBuyXGetY
        '
        Me.cmbBuyXGetY.DataSource = Me.bsBuyXGetYDiscounts
        Me.cmbBuyXGetY.DisplayMember = "Description"
        Me.cmbBuyXGetY.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBuyXGetY.Enabled = False
        Me.cmbBuyXGetY.FormattingEnabled = True
        Me.cmbBuyXGetY.Location = New System.Drawing.Point(160, 129)
        Me.cmbBuyXGetY.Name = "cmbBuyXGetY"
        Me.cmbBuyXGetY.Size = New System.Drawing.Size(200, 21)
        Me.cmbBuyXGetY.TabIndex = 6
        Me.cmbBuyXGetY.ValueMember = "ID"
        '
        'bsBuyXGetYDiscounts
        '
        Me.bsBuyXGetYDiscounts.DataSource = GetType(RALVELIX.Pos.Entities.IQuantityDiscount)
        '
        'dgvPricingTable
        '
        Me.dgvPricingTable.AllowUserToAddRows = False
        Me.dgvPricingTable.AllowUserToDeleteRows = False
        Me.dgvPricingTable.AllowUserToResizeRows = False
        Me.dgvPricingTable.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvPricingTable.ColumnHeadersHeight = 20
        Me.dgvPricingTable.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvPricingTable.Enabled = False
        Me.dgvPricingTable.Location = New System.Drawing.Point(160, 208)
        Me.dgvPricingTable.MultiSelect = False
        Me.dgvPricingTable.Name = "dgvPricingTable"
        Me.dgvPricingTable.RowHeadersVisible = False
        Me.dgvPricingTable.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvPricingTable.Size = New System.Drawing.Size(458, 110)
        Me.dgvPricingTable.StandardTab = True
        Me.dgvPricingTable.TabIndex = 11
        '
        'chkDiscountOddItems
        '
        Me.chkDiscountOddItems.Enabled = False
        Me.chkDiscountOddItems.Location = New System.Drawing.Point(160, 185)
        Me.chkDiscountOddItems.Name = "chkDiscountOddItems"
        Me.chkDiscountOddItems.Size = New System.Drawing.Size(200, 17)
        Me.chkDiscountOddItems.TabIndex = 9
        Me.chkDiscountOddItems.UseVisualStyleBackColor = True
        '
        'lblMixAndMatch
        '
        Me.lblMixAndMatch.AutoSize = True
        Me.lblMixAndMatch.Enabled = False
        Me.lblMixAndMatch.Location = New System.Drawing.Point(35, 76)
        Me.lblMixAndMatch.Name = "lblMixAndMatch"
        Me.lblMixAndMatch.Size = New System.Drawing.Size(94, 13)
        Me.lblMixAndMatch.TabIndex = 2
        Me.lblMixAndMatch.Text = "Discount Scheme:"
        '
        'cmbMixAndMatch
        '
        Me.cmbMixAndMatch.DataSource = Me.bsMixAndMatchDiscounts
        Me.cmbMixAndMatch.DisplayMember = "Description"
        Me.cmbMixAndMatch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMixAndMatch.Enabled = False
        Me.cmbMixAndMatch.FormattingEnabled = True
        Me.cmbMixAndMatch.Location = New System.Drawing.Point(160, 73)
        Me.cmbMixAndMatch.Name = "cmbMixAndMatch"
        Me.cmbMixAndMatch.Size = New System.Drawing.Size(200, 21)
        Me.cmbMixAndMatch.TabIndex = 3
        Me.cmbMixAndMatch.ValueMember = "ID"
        '
        'bsMixAndMatchDiscounts
        '
        Me.bsMixAndMatchDiscounts.DataSource = GetType(RALVELIX.Pos.Entities.IQuantityDiscount)
        '
        'rdoQuantityPricing
        '
        Me.rdoQuantityPricing.AutoSize = True
        Me.rdoQuantityPricing.Location = New System.Drawing.Point(18, 159)
        Me.rdoQuantityPricing.Margin = New System.Windows.Forms.Padding(6)
        Me.rdoQuantityPricing.Name = "rdoQuantityPricing"
        Me.rdoQuantityPricing.Size = New System.Drawing.Size(196, 17)
        Me.rdoQuantityPricing.TabIndex = 7
        Me.rdoQuantityPricing.Text = "Use a quantity discount pricing table"
        Me.rdoQuantityPricing.UseVisualStyleBackColor = True
        '
        'rdoBuyXGetY
        '
        Me.rdoBuyXGetY.AutoSize = True
        Me.rdoBuyXGetY.Location = New System.Drawing.Point(18, 103)
        Me.rdoBuyXGetY.Margin = New System.Windows.Forms.Padding(6)
        Me.rdoBuyXGetY.Name = "rdoBuyXGetY"
        Me.rdoBuyXGetY.Size = New System.Drawing.Size(207, 17)
        Me.rdoBuyXGetY.TabIndex = 4
        Me.rdoBuyXGetY.Text = "Use a ""Buy X Get Y"" discount scheme"
        Me.rdoBuyXGetY.UseVisualStyleBackColor = True
        '
        'rdoMixAndMatch
        '
        Me.rdoMixAndMatch.AutoSize = True
        Me.rdoMixAndMatch.Location = New System.Drawing.Point(18, 47)
        Me.rdoMixAndMatch.Margin = New System.Windows.Forms.Padding(6)
        Me.rdoMixAndMatch.Name = "rdoMixAndMatch"
        Me.rdoMixAndMatch.Size = New System.Drawing.Size(209, 17)
        Me.rdoMixAndMatch.TabIndex = 1
        Me.rdoMixAndMatch.Text = "Use a Mix and Match discount scheme"
        Me.rdoMixAndMatch.UseVisualStyleBackColor = True
        '
        'rdoNoDiscount
        '
        Me.rdoNoDiscount.AutoSize = True
        Me.rdoNoDiscount.Checked = True
        Me.rdoNoDiscount.Location = New System.Drawing.Point(18, 18)
        Me.rdoNoDiscount.Margin = New System.Windows.Forms.Padding(6)
        Me.rdoNoDiscount.Name = "rdoNoDiscount"
        Me.rdoNoDiscount.Size = New System.Drawing.Size(217, 17)
        Me.rdoNoDiscount.TabIndex = 0
        Me.rdoNoDiscount.TabStop = True
        Me.rdoNoDiscount.Text = "There is no discount scheme for this item"
        Me.rdoNoDiscount.UseVisualStyleBackColor = True
        '
        'tpCommission
        '
        Me.tpCommission.Controls.Add(Me.grpCommissionSchedule)
        Me.tpCommission.Controls.Add(Me.grpCommissionBasis)
        Me.tpCommission.Location = New System.Drawing.Point(4, 40)
        Me.tpCommission.Name = "tpCommission"
        Me.tpCommission.Padding = New System.Windows.Forms.Padding(12)
        Me.tpCommission.Size = New System.Drawing.Size(633, 333)
        Me.tpCommission.TabIndex = 5
        Me.tpCommission.Text = "Commission"
        Me.tpCommission.UseVisualStyleBackColor = True
        '
        'grpCommissionSchedule
        '
        Me.grpCommissionSchedule.Controls.Add(Me.rtxtCommissionMaximum)
        Me.grpCommissionSchedule.Controls.Add(Me.lblMaximumCommission)
        Me.grpCommissionSchedule.Controls.Add(Me.rtxtCommissionPercentOfProfit)
        Me.grpCommissionSchedule.Controls.Add(Me.lblPercentOfProfit)
        Me.grpCommissionSchedule.Controls.Add(Me.rtxtCommissionPercentOfSale)
        Me.grpCommissionSchedule.Controls.Add(Me.lblPercentOfSale)
        Me.grpCommissionSchedule.Controls.Add(Me.rtxtCommistionAmount)
        Me.grpCommissionSchedule.Controls.Add(Me.lblFixedAmount)
        Me.grpCommissionSchedule.Location = New System.Drawing.Point(15, 127)
        Me.grpCommissionSchedule.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.grpCommissionSchedule.Name = "grpCommissionSchedule"
        Me.grpCommissionSchedule.Padding = New System.Windows.Forms.Padding(12, 6, 12, 12)
        Me.grpCommissionSchedule.Size = New System.Drawing.Size(603, 191)
        Me.grpCommissionSchedule.TabIndex = 1
        Me.grpCommissionSchedule.TabStop = False
        Me.grpCommissionSchedule.Text = "Commission schedule"
        '
        'rtxtCommissionPercentOfProfit
        '
        Me.rtxtCommissionPercentOfProfit.CustomNumberFormat = Nothing
        Me.rtxtCommissionPercentOfProfit.Enabled = False
        Me.rtxtCommissionPercentOfProfit.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtCommissionPercentOfProfit.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.rtxtCommissionPercentOfProfit.Location = New System.Drawing.Point(161, 74)
        Me.rtxtCommissionPercentOfProfit.Name = "rtxtCommissionPercentOfProfit"
        Me.rtxtCommissionPercentOfProfit.ReplaceEmptyStringWithZero = True
        Me.rtxtCommissionPercentOfProfit.Size = New System.Drawing.Size(75, 20)
        Me.rtxtCommissionPercentOfProfit.SuppressInvalidInput = True
        Me.rtxtCommissionPercentOfProfit.TabIndex = 5
        Me.rtxtCommissionPercentOfProfit.Text = "0.00%"
        Me.rtxtCommissionPercentOfProfit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rtxtCommissionPercentOfProfit.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.Percent
        '
        'rtxtCommissionPercentOfSale
        '
        Me.rtxtCommissionPercentOfSale.CustomNumberFormat = Nothing
        Me.rtxtCommissionPercentOfSale.Enabled = False
        Me.rtxtCommissionPercentOfSale.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtCommissionPercentOfSale.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.rtxtCommissionPercentOfSale.Location = New System.Drawing.Point(161, 48)
        Me.rtxtCommissionPercentOfSale.Name = "rtxtCommissionPercentOfSale"
        Me.rtxtCommissionPercentOfSale.ReplaceEmptyStringWithZero = True
        Me.rtxtCommissionPercentOfSale.Size = New System.Drawing.Size(75, 20)
        Me.rtxtCommissionPercentOfSale.SuppressInvalidInput = True
        Me.rtxtCommissionPercentOfSale.TabIndex = 3
        Me.rtxtCommissionPercentOfSale.Text = "0.00%"
        Me.rtxtCommissionPercentOfSale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rtxtCommissionPercentOfSale.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.Percent
        '
        'tpAliases
        '
        Me.tpAliases.Controls.Add(Me.btnDeleteAlias)
        Me.tpAliases.Controls.Add(Me.lblAliasEntries)
        Me.tpAliases.Controls.Add(Me.btnAddAlias)
        Me.tpAliases.Controls.Add(Me.dgvAliases)
        Me.tpAliases.Location = New System.Drawing.Point(4, 40)
        Me.tpAliases.Name = "tpAliases"
        Me.tpAliases.Padding = New System.Windows.Forms.Padding(12)
        Me.tpAliases.Size = New System.Drawing.Size(633, 333)
        Me.tpAliases.TabIndex = 6
        Me.tpAliases.Text = "Aliases"
        Me.tpAliases.UseVisualStyleBackColor = True
        '
        'btnDeleteAlias
        '
        Me.btnDeleteAlias.Enabled = False
        Me.btnDeleteAlias.Location = New System.Drawing.Point(528, 64)
        Me.btnDeleteAlias.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.btnDeleteAlias.Name = "btnDeleteAlias"
        Me.btnDeleteAlias.Size = New System.Drawing.Size(90, 30)
        Me.btnDeleteAlias.TabIndex = 3
        Me.btnDeleteAlias.Text = "D&elete"
        Me.btnDeleteAlias.UseVisualStyleBackColor = True
        '
        'lblAliasEntries
        '
        Me.lblAliasEntries.Location = New System.Drawing.Point(416, 12)
        Me.lblAliasEntries.Name = "lblAliasEntries"
        Me.lblAliasEntries.Size = New System.Drawing.Size(100, 13)
        Me.lblAliasEntries.TabIndex = 0
        Me.lblAliasEntries.Text = "0 entries"
        Me.lblAliasEntries.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnAddAlias
        '
        Me.btnAddAlias.Location = New System.Drawing.Point(528, 28)
        Me.btnAddAlias.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.btnAddAlias.Name = "btnAddAlias"
        Me.btnAddAlias.Size = New System.Drawing.Size(90, 30)
        Me.btnAddAlias.TabIndex = 2
        Me.btnAddAlias.Text = "&Add"
        Me.btnAddAlias.UseVisualStyleBackColor = True
        '
        'dgvAliases
        '
        Me.dgvAliases.AllowUserToAddRows = False
        Me.dgvAliases.AllowUserToDeleteRows = False
        Me.dgvAliases.AllowUserToResizeRows = False
        Me.dgvAliases.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvAliases.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAliases.Location = New System.Drawing.Point(15, 28)
        Me.dgvAliases.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.dgvAliases.MultiSelect = False
        Me.dgvAliases.Name = "dgvAliases"
        Me.dgvAliases.ReadOnly = True
        Me.dgvAliases.RowHeadersVisible = False
        Me.dgvAliases.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvAliases.Size = New System.Drawing.Size(501, 290)
        Me.dgvAliases.StandardTab = True
        Me.dgvAliases.TabIndex = 1
        '
        'tpSubstitutes
        '
        Me.tpSubstitutes.Controls.Add(Me.btnDeleteSubstituation)
        Me.tpSubstitutes.Controls.Add(Me.lblSubstitutionEntries)
        Me.tpSubstitutes.Controls.Add(Me.btnAddSubstitution)
        Me.tpSubstitutes.Controls.Add(Me.dgvSubstitutions)
        Me.tpSubstitutes.Location = New System.Drawing.Point(4, 40)
        Me.tpSubstitutes.Name = "tpSubstitutes"
        Me.tpSubstitutes.Padding = New System.Windows.Forms.Padding(12)
        Me.tpSubstitutes.Size = New System.Drawing.Size(633, 333)
        Me.tpSubstitutes.TabIndex = 7
        Me.tpSubstitutes.Text = "Substitutes"
        Me.tpSubstitutes.UseVisualStyleBackColor = True
        '
        'btnDeleteSubstituation
        '
        Me.btnDeleteSubstituation.Enabled = False
        Me.btnDeleteSubstituation.Location = New System.Drawing.Point(528, 64)
        Me.btnDeleteSubstituation.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.btnDeleteSubstituation.Name = "btnDeleteSubstituation"
        Me.btnDeleteSubstituation.Size = New System.Drawing.Size(90, 30)
        Me.btnDeleteSubstituation.TabIndex = 3
        Me.btnDeleteSubstituation.Text = "D&elete"
        Me.btnDeleteSubstituation.UseVisualStyleBackColor = True
        '
        'lblSubstitutionEntries
        '
        Me.lblSubstitutionEntries.Location = New System.Drawing.Point(416, 12)
        Me.lblSubstitutionEntries.Name = "lblSubstitutionEntries"
        Me.lblSubstitutionEntries.Size = New System.Drawing.Size(100, 13)
        Me.lblSubstitutionEntries.TabIndex = 0
        Me.lblSubstitutionEntries.Text = "0 entries"
        Me.lblSubstitutionEntries.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnAddSubstitution
        '
        Me.btnAddSubstitution.Location = New System.Drawing.Point(528, 28)
        Me.btnAddSubstitution.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.btnAddSubstitution.Name = "btnAddSubstitution"
        Me.btnAddSubstitution.Size = New System.Drawing.Size(90, 30)
        Me.btnAddSubstitution.TabIndex = 2
        Me.btnAddSubstitution.Text = "&Add"
        Me.btnAddSubstitution.UseVisualStyleBackColor = True
        '
        'dgvSubstitutions
        '
        Me.dgvSubstitutions.AllowUserToAddRows = False
        Me.dgvSubstitutions.AllowUserToDeleteRows = False
        Me.dgvSubstitutions.AllowUserToResizeRows = False
        Me.dgvSubstitutions.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvSubstitutions.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvSubstitutions.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSubstitutions.GridColor = System.Drawing.SystemColors.Window
        Me.dgvSubstitutions.Location = New System.Drawing.Point(15, 28)
        Me.dgvSubstitutions.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.dgvSubstitutions.MultiSelect = False
        Me.dgvSubstitutions.Name = "dgvSubstitutions"
        Me.dgvSubstitutions.ReadOnly = True
        Me.dgvSubstitutions.RowHeadersVisible = False
        Me.dgvSubstitutions.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSubstitutions.Size = New System.Drawing.Size(501, 290)
        Me.dgvSubstitutions.TabIndex = 1
        '
        'tpSpecial
        '
        Me.tpSpecial.Controls.Add(Me.lblTareWeightPercent)
        Me.tpSpecial.Controls.Add(Me.rtxtTareWeightPercent)
        Me.tpSpecial.Controls.Add(Me.rtxtTareWeight)
        Me.tpSpecial.Controls.Add(Me.rtxtWeight)
        Me.tpSpecial.Controls.Add(Me.rtxtChildQuantity)
        Me.tpSpecial.Controls.Add(Me.rtxtTagAlongQuantity)
        Me.tpSpecial.Controls.Add(Me.rsbPictureName)
        Me.tpSpecial.Controls.Add(Me.rsbItemMessage)
        Me.tpSpecial.Controls.Add(Me.rsbParentItem)
        Me.tpSpecial.Controls.Add(Me.rsbTagAlongItem)
        Me.tpSpecial.Controls.Add(Me.pbItemPicture)
        Me.tpSpecial.Controls.Add(Me.lblPictureName)
        Me.tpSpecial.Controls.Add(Me.lblSpecialNotes)
        Me.tpSpecial.Controls.Add(Me.txtNotes)
        Me.tpSpecial.Controls.Add(Me.lblTareWeight)
        Me.tpSpecial.Controls.Add(Me.lblWeight)
        Me.tpSpecial.Controls.Add(Me.lblBinLocation)
        Me.tpSpecial.Controls.Add(Me.txtBinLocation)
        Me.tpSpecial.Controls.Add(Me.lblItemMessage)
        Me.tpSpecial.Controls.Add(Me.lblChildQuantity)
        Me.tpSpecial.Controls.Add(Me.lblParentItem)
        Me.tpSpecial.Controls.Add(Me.lblTagAlongQuantity)
        Me.tpSpecial.Controls.Add(Me.lblTagAlongItem)
        Me.tpSpecial.Location = New System.Drawing.Point(4, 40)
        Me.tpSpecial.Name = "tpSpecial"
        Me.tpSpecial.Padding = New System.Windows.Forms.Padding(12)
        Me.tpSpecial.Size = New System.Drawing.Size(633, 333)
        Me.tpSpecial.TabIndex = 8
        Me.tpSpecial.Text = "Special"
        Me.tpSpecial.UseVisualStyleBackColor = True
        '
        'rtxtChildQuantity
        '
        Me.rtxtChildQuantity.CustomNumberFormat = Nothing
        Me.rtxtChildQuantity.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtChildQuantity.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.rtxtChildQuantity.Location = New System.Drawing.Point(132, 96)
        Me.rtxtChildQuantity.Name = "rtxtChildQuantity"
        Me.rtxtChildQuantity.ReadOnly = True
        Me.rtxtChildQuantity.ReplaceEmptyStringWithZero = True
        Me.rtxtChildQuantity.Size = New System.Drawing.Size(75, 20)
        Me.rtxtChildQuantity.TabIndex = 7
        Me.rtxtChildQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rtxtChildQuantity.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.IntegerBox
        '
        'rtxtTagAlongQuantity
        '
        Me.rtxtTagAlongQuantity.CustomNumberFormat = Nothing
        Me.rtxtTagAlongQuantity.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtTagAlongQuantity.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.rtxtTagAlongQuantity.Location = New System.Drawing.Point(132, 41)
        Me.rtxtTagAlongQuantity.Name = "rtxtTagAlongQuantity"
        Me.rtxtTagAlongQuantity.ReadOnly = True
        Me.rtxtTagAlongQuantity.ReplaceEmptyStringWithZero = True
        Me.rtxtTagAlongQuantity.Size = New System.Drawing.Size(75, 20)
        Me.rtxtTagAlongQuantity.TabIndex = 3
        Me.rtxtTagAlongQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rtxtTagAlongQuantity.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.IntegerBox
        '
        'rsbPictureName
        '
        Me.rsbPictureName.Location = New System.Drawing.Point(418, 15)
        Me.rsbPictureName.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.rsbPictureName.MaxLength = 50
        Me.rsbPictureName.Name = "rsbPictureName"
        Me.rsbPictureName.ReadOnly = False
        Me.rsbPictureName.Size = New System.Drawing.Size(200, 20)
        Me.rsbPictureName.TabIndex = 21
        Me.rsbPictureName.TabStop = False
        '
        'rsbItemMessage
        '
        Me.rsbItemMessage.Location = New System.Drawing.Point(132, 125)
        Me.rsbItemMessage.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.rsbItemMessage.MaxLength = 32767
        Me.rsbItemMessage.Name = "rsbItemMessage"
        Me.rsbItemMessage.ReadOnly = True
        Me.rsbItemMessage.Size = New System.Drawing.Size(200, 20)
        Me.rsbItemMessage.TabIndex = 9
        Me.rsbItemMessage.TabStop = False
        '
        'rsbParentItem
        '
        Me.rsbParentItem.Location = New System.Drawing.Point(132, 70)
        Me.rsbParentItem.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.rsbParentItem.MaxLength = 32767
        Me.rsbParentItem.Name = "rsbParentItem"
        Me.rsbParentItem.ReadOnly = True
        Me.rsbParentItem.Size = New System.Drawing.Size(200, 20)
        Me.rsbParentItem.TabIndex = 5
        Me.rsbParentItem.TabStop = False
        '
        'rsbTagAlongItem
        '
        Me.rsbTagAlongItem.Location = New System.Drawing.Point(132, 15)
        Me.rsbTagAlongItem.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.rsbTagAlongItem.MaxLength = 32767
        Me.rsbTagAlongItem.Name = "rsbTagAlongItem"
        Me.rsbTagAlongItem.ReadOnly = True
        Me.rsbTagAlongItem.Size = New System.Drawing.Size(200, 20)
        Me.rsbTagAlongItem.TabIndex = 1
        Me.rsbTagAlongItem.TabStop = False
        '
        'pbItemPicture
        '
        Me.pbItemPicture.BackColor = System.Drawing.SystemColors.Window
        Me.pbItemPicture.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbItemPicture.ErrorImage = Nothing
        Me.pbItemPicture.InitialImage = Nothing
        Me.pbItemPicture.Location = New System.Drawing.Point(347, 41)
        Me.pbItemPicture.Name = "pbItemPicture"
        Me.pbItemPicture.Size = New System.Drawing.Size(271, 185)
        Me.pbItemPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbItemPicture.TabIndex = 22
        Me.pbItemPicture.TabStop = False
        '
        'tpSerial
        '
        Me.tpSerial.Controls.Add(Me.rdo3SerialNumbers)
        Me.tpSerial.Controls.Add(Me.rdo2SerialNumbers)
        Me.tpSerial.Controls.Add(Me.rdo1SerialNumber)
        Me.tpSerial.Controls.Add(Me.lblSerialNumberCount)
        Me.tpSerial.Controls.Add(Me.btnDeleteSerialEntry)
        Me.tpSerial.Controls.Add(Me.lblSerialEntries)
        Me.tpSerial.Controls.Add(Me.btnAddSerialEntry)
        Me.tpSerial.Controls.Add(Me.dgvSerialNumbers)
        Me.tpSerial.Enabled = False
        Me.tpSerial.Location = New System.Drawing.Point(4, 40)
        Me.tpSerial.Name = "tpSerial"
        Me.tpSerial.Padding = New System.Windows.Forms.Padding(12)
        Me.tpSerial.Size = New System.Drawing.Size(633, 333)
        Me.tpSerial.TabIndex = 9
        Me.tpSerial.Text = "Serial"
        Me.tpSerial.UseVisualStyleBackColor = True
        '
        'rdo3SerialNumbers
        '
        Me.rdo3SerialNumbers.AutoSize = True
        Me.rdo3SerialNumbers.Location = New System.Drawing.Point(411, 15)
        Me.rdo3SerialNumbers.Name = "rdo3SerialNumbers"
        Me.rdo3SerialNumbers.Size = New System.Drawing.Size(105, 17)
        Me.rdo3SerialNumbers.TabIndex = 3
        Me.rdo3SerialNumbers.TabStop = True
        Me.rdo3SerialNumbers.Text = "&3 Serial Numbers"
        Me.rdo3SerialNumbers.UseVisualStyleBackColor = True
        '
        'rdo2SerialNumbers
        '
        Me.rdo2SerialNumbers.AutoSize = True
        Me.rdo2SerialNumbers.Location = New System.Drawing.Point(278, 15)
        Me.rdo2SerialNumbers.Name = "rdo2SerialNumbers"
        Me.rdo2SerialNumbers.Size = New System.Drawing.Size(105, 17)
        Me.rdo2SerialNumbers.TabIndex = 2
        Me.rdo2SerialNumbers.TabStop = True
        Me.rdo2SerialNumbers.Text = "&2 Serial Numbers"
        Me.rdo2SerialNumbers.UseVisualStyleBackColor = True
        '
        'rdo1SerialNumber
        '
        Me.rdo1SerialNumber.AutoSize = True
        Me.rdo1SerialNumber.Location = New System.Drawing.Point(150, 15)
        Me.rdo1SerialNumber.Name = "rdo1SerialNumber"
        Me.rdo1SerialNumber.Size = New System.Drawing.Size(100, 17)
        Me.rdo1SerialNumber.TabIndex = 1
        Me.rdo1SerialNumber.TabStop = True
        Me.rdo1SerialNumber.Text = "&1 Serial Number"
        Me.rdo1SerialNumber.UseVisualStyleBackColor = True
        '
        'btnDeleteSerialEntry
        '
        Me.btnDeleteSerialEntry.Enabled = False
        Me.btnDeleteSerialEntry.Location = New System.Drawing.Point(528, 87)
        Me.btnDeleteSerialEntry.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.btnDeleteSerialEntry.Name = "btnDeleteSerialEntry"
        Me.btnDeleteSerialEntry.Size = New System.Drawing.Size(90, 30)
        Me.btnDeleteSerialEntry.TabIndex = 7
        Me.btnDeleteSerialEntry.Text = "D&elete"
        Me.btnDeleteSerialEntry.UseVisualStyleBackColor = True
        '
        'lblSerialEntries
        '
        Me.lblSerialEntries.Location = New System.Drawing.Point(416, 35)
        Me.lblSerialEntries.Name = "lblSerialEntries"
        Me.lblSerialEntries.Size = New System.Drawing.Size(100, 13)
        Me.lblSerialEntries.TabIndex = 4
        Me.lblSerialEntries.Text = "0 entries"
        Me.lblSerialEntries.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnAddSerialEntry
        '
        Me.btnAddSerialEntry.Location = New System.Drawing.Point(528, 51)
        Me.btnAddSerialEntry.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.btnAddSerialEntry.Name = "btnAddSerialEntry"
        Me.btnAddSerialEntry.Size = New System.Drawing.Size(90, 30)
        Me.btnAddSerialEntry.TabIndex = 6
        Me.btnAddSerialEntry.Text = "&Add"
        Me.btnAddSerialEntry.UseVisualStyleBackColor = True
        '
        'dgvSerialNumbers
        '
        Me.dgvSerialNumbers.AllowUserToAddRows = False
        Me.dgvSerialNumbers.AllowUserToDeleteRows = False
        Me.dgvSerialNumbers.AllowUserToResizeRows = False
        Me.dgvSerialNumbers.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvSerialNumbers.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSerialNumbers.Location = New System.Drawing.Point(15, 51)
        Me.dgvSerialNumbers.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.dgvSerialNumbers.MultiSelect = False
        Me.dgvSerialNumbers.Name = "dgvSerialNumbers"
        Me.dgvSerialNumbers.ReadOnly = True
        Me.dgvSerialNumbers.RowHeadersVisible = False
        Me.dgvSerialNumbers.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSerialNumbers.Size = New System.Drawing.Size(501, 267)
        Me.dgvSerialNumbers.TabIndex = 5
        '
        'tpKit
        '
        Me.tpKit.Controls.Add(Me.lblKitsToBeBuilt)
        Me.tpKit.Controls.Add(Me.atbKitsToBeBuilt)
        Me.tpKit.Controls.Add(Me.btnBreakout)
        Me.tpKit.Controls.Add(Me.btnBuildKit)
        Me.tpKit.Controls.Add(Me.btnKitDelete)
        Me.tpKit.Controls.Add(Me.lblKitEntries)
        Me.tpKit.Controls.Add(Me.btnKitAdd)
        Me.tpKit.Controls.Add(Me.dgvKit)
        Me.tpKit.Enabled = False
        Me.tpKit.Location = New System.Drawing.Point(4, 40)
        Me.tpKit.Name = "tpKit"
        Me.tpKit.Padding = New System.Windows.Forms.Padding(12)
        Me.tpKit.Size = New System.Drawing.Size(633, 333)
        Me.tpKit.TabIndex = 10
        Me.tpKit.Text = "Kit"
        Me.tpKit.UseVisualStyleBackColor = True
        '
        'atbKitsToBeBuilt
        '
        Me.atbKitsToBeBuilt.CustomNumberFormat = Nothing
        Me.atbKitsToBeBuilt.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.atbKitsToBeBuilt.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.atbKitsToBeBuilt.Location = New System.Drawing.Point(441, 294)
        Me.atbKitsToBeBuilt.Name = "atbKitsToBeBuilt"
        Me.atbKitsToBeBuilt.ReadOnly = True
        Me.atbKitsToBeBuilt.Size = New System.Drawing.Size(75, 20)
        Me.atbKitsToBeBuilt.SuppressInvalidInput = True
        Me.atbKitsToBeBuilt.TabIndex = 7
        Me.atbKitsToBeBuilt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.atbKitsToBeBuilt.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.IntegerBox
        '
        'btnBreakout
        '
        Me.btnBreakout.Enabled = False
        Me.btnBreakout.Location = New System.Drawing.Point(111, 288)
        Me.btnBreakout.Name = "btnBreakout"
        Me.btnBreakout.Size = New System.Drawing.Size(90, 30)
        Me.btnBreakout.TabIndex = 5
        Me.btnBreakout.Text = "Breakou&t"
        Me.btnBreakout.UseVisualStyleBackColor = True
        '
        'btnBuildKit
        '
        Me.btnBuildKit.Enabled = False
        Me.btnBuildKit.Location = New System.Drawing.Point(15, 288)
        Me.btnBuildKit.Name = "btnBuildKit"
        Me.btnBuildKit.Size = New System.Drawing.Size(90, 30)
        Me.btnBuildKit.TabIndex = 4
        Me.btnBuildKit.Text = "&Build"
        Me.btnBuildKit.UseVisualStyleBackColor = True
        '
        'btnKitDelete
        '
        Me.btnKitDelete.Enabled = False
        Me.btnKitDelete.Location = New System.Drawing.Point(528, 65)
        Me.btnKitDelete.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.btnKitDelete.Name = "btnKitDelete"
        Me.btnKitDelete.Size = New System.Drawing.Size(90, 30)
        Me.btnKitDelete.TabIndex = 3
        Me.btnKitDelete.Text = "D&elete"
        Me.btnKitDelete.UseVisualStyleBackColor = True
        '
        'lblKitEntries
        '
        Me.lblKitEntries.Location = New System.Drawing.Point(416, 13)
        Me.lblKitEntries.Name = "lblKitEntries"
        Me.lblKitEntries.Size = New System.Drawing.Size(100, 13)
        Me.lblKitEntries.TabIndex = 0
        Me.lblKitEntries.Text = "0 entries"
        Me.lblKitEntries.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnKitAdd
        '
        Me.btnKitAdd.Location = New System.Drawing.Point(528, 29)
        Me.btnKitAdd.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.btnKitAdd.Name = "btnKitAdd"
        Me.btnKitAdd.Size = New System.Drawing.Size(90, 30)
        Me.btnKitAdd.TabIndex = 2
        Me.btnKitAdd.Text = "&Add"
        Me.btnKitAdd.UseVisualStyleBackColor = True
        '
        'dgvKit
        '
        Me.dgvKit.AllowUserToAddRows = False
        Me.dgvKit.AllowUserToDeleteRows = False
        Me.dgvKit.AllowUserToResizeRows = False
        Me.dgvKit.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvKit.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvKit.Location = New System.Drawing.Point(15, 29)
        Me.dgvKit.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.dgvKit.MultiSelect = False
        Me.dgvKit.Name = "dgvKit"
        Me.dgvKit.ReadOnly = True
        Me.dgvKit.RowHeadersVisible = False
        Me.dgvKit.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvKit.Size = New System.Drawing.Size(501, 253)
        Me.dgvKit.TabIndex = 1
        '
        'tpOptions
        '
        Me.tpOptions.Controls.Add(Me.grpBlockSales)
        Me.tpOptions.Controls.Add(Me.grpItemOptions)
        Me.tpOptions.Location = New System.Drawing.Point(4, 40)
        Me.tpOptions.Name = "tpOptions"
        Me.tpOptions.Padding = New System.Windows.Forms.Padding(12)
        Me.tpOptions.Size = New System.Drawing.Size(633, 333)
        Me.tpOptions.TabIndex = 11
        Me.tpOptions.Text = "Options"
        Me.tpOptions.UseVisualStyleBackColor = True
        '
        'bsSupplierEntries
        '
        Me.bsSupplierEntries.AllowNew = False
        Me.bsSupplierEntries.DataSource = GetType(RALVELIX.Pos.Entities.ISupplierListEntry)
        '
        'bsCustomQuantityDiscount
        '
        Me.bsCustomQuantityDiscount.AllowNew = True
        Me.bsCustomQuantityDiscount.DataSource = GetType(ItemPropertiesForm.QuantityDiscountPriceTableEntry)
        '
        'bsSubstitutes
        '
        Me.bsSubstitutes.DataSource = GetType(SubstituteWrapper)
        '
        'ItemPropertiesForm
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(641, 425)
        Me.Controls.Add(Me.btnMovement)
        Me.Controls.Add(Me.btnLabels)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.tcMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ItemPropertiesForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Item Properties:"
        Me.grpCurrent.ResumeLayout(False)
        Me.grpCurrent.PerformLayout()
        Me.grpBlockSales.ResumeLayout(False)
        Me.grpBlockSales.PerformLayout()
        CType(Me.bsBlockSalesSchedule, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpItemOptions.ResumeLayout(False)
        Me.grpItemOptions.PerformLayout()
        Me.grpReorder.ResumeLayout(False)
        Me.grpReorder.PerformLayout()
        Me.grpHistory.ResumeLayout(False)
        Me.grpHistory.PerformLayout()
        Me.grpBuydownPricing.ResumeLayout(False)
        Me.grpBuydownPricing.PerformLayout()
        Me.grpPricing.ResumeLayout(False)
        Me.grpPricing.PerformLayout()
        Me.grpSalePricing.ResumeLayout(False)
        Me.grpSalePricing.PerformLayout()
        CType(Me.bsSaleSchedules, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPriceBounds.ResumeLayout(False)
        Me.grpPriceBounds.PerformLayout()
        Me.grpCommissionBasis.ResumeLayout(False)
        Me.grpCommissionBasis.PerformLayout()
        CType(Me.bsSerialNumbers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsAliases, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcMain.ResumeLayout(False)
        Me.tpGeneral.ResumeLayout(False)
        Me.tpGeneral.PerformLayout()
        CType(Me.bsItemTaxes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvMemberOf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbBarcode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpInventory.ResumeLayout(False)
        Me.tpSuppliers.ResumeLayout(False)
        CType(Me.dgvSupplierList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpPricing.ResumeLayout(False)
        Me.tpDiscounts.ResumeLayout(False)
        Me.tpDiscounts.PerformLayout()
        CType(Me.bsBuyXGetYDiscounts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvPricingTable, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsMixAndMatchDiscounts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpCommission.ResumeLayout(False)
        Me.grpCommissionSchedule.ResumeLayout(False)
        Me.grpCommissionSchedule.PerformLayout()
        Me.tpAliases.ResumeLayout(False)
        CType(Me.dgvAliases, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpSubstitutes.ResumeLayout(False)
        CType(Me.dgvSubstitutions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpSpecial.ResumeLayout(False)
        Me.tpSpecial.PerformLayout()
        CType(Me.pbItemPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpSerial.ResumeLayout(False)
        Me.tpSerial.PerformLayout()
        CType(Me.dgvSerialNumbers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpKit.ResumeLayout(False)
        Me.tpKit.PerformLayout()
        CType(Me.dgvKit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpOptions.ResumeLayout(False)
        CType(Me.bsSupplierEntries, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsCustomQuantityDiscount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsSubstitutes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
