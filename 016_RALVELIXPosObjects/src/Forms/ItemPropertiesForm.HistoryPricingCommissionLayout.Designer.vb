Namespace Forms
Partial Class ItemPropertiesForm
    Inherits RALVELIX.Common.Forms.BindableFormInternal

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        '
        'lblLastCost
        '
        Me.lblLastCost.Size = New System.Drawing.Size(54, 13)
        Me.lblLastCost.TabIndex = 8
        Me.lblLastCost.Text = "Last Cost:"
        '
        'txtLastSold
        '
        Me.txtLastSold.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "LastSold", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, Nothing, "d"))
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
        Me.txtLastReceived.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "LastReceived", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, Nothing, "d"))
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
        Me.txtDateCreated.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "DateCreated", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, Nothing, "d"))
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
        'atbReplacementCost
        '
        Me.atbReplacementCost.CustomNumberFormat = Nothing
        Me.atbReplacementCost.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "ReplacementCost", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, "0", "C2"))
        Me.atbReplacementCost.DecimalPlaces = 3
        Me.atbReplacementCost.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.atbReplacementCost.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.atbReplacementCost.Location = New System.Drawing.Point(160, 152)
        Me.atbReplacementCost.MaxLength = 15
        Me.atbReplacementCost.Name = "atbReplacementCost"
        Me.atbReplacementCost.ReplaceEmptyStringWithZero = True
        Me.atbReplacementCost.Size = New System.Drawing.Size(120, 20)
        Me.atbReplacementCost.SuppressInvalidInput = True
        Me.atbReplacementCost.TabIndex = 11
        Me.atbReplacementCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.atbReplacementCost.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.CurrencyNegative
        Me.atbReplacementCost.UseFixedDecimal = True
        '
        'grpBuydownPricing
        '
        Me.grpBuydownPricing.Controls.Add(Me.atbBuydownQuantity)
        Me.grpBuydownPricing.Controls.Add(Me.lblBuydownQuantity)
        Me.grpBuydownPricing.Controls.Add(Me.atbBuydownPrice)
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
        'atbBuydownQuantity
        '
        Me.atbBuydownQuantity.CustomNumberFormat = Nothing
        Me.atbBuydownQuantity.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "BuyDownQuantity", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, "0"))
        Me.atbBuydownQuantity.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.atbBuydownQuantity.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.atbBuydownQuantity.Location = New System.Drawing.Point(135, 48)
        Me.atbBuydownQuantity.MaxLength = 17
        Me.atbBuydownQuantity.Name = "atbBuydownQuantity"
        Me.atbBuydownQuantity.ReplaceEmptyStringWithZero = True
        Me.atbBuydownQuantity.Size = New System.Drawing.Size(120, 20)
        Me.atbBuydownQuantity.SuppressInvalidInput = True
        Me.atbBuydownQuantity.TabIndex = 3
        Me.atbBuydownQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.atbBuydownQuantity.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.Quantity
        Me.atbBuydownQuantity.UseFixedDecimal = True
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
        'atbBuydownPrice
        '
        Me.atbBuydownPrice.CustomNumberFormat = Nothing
        Me.atbBuydownPrice.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "BuyDownPrice", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, "0", "C2"))
        Me.atbBuydownPrice.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.atbBuydownPrice.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.atbBuydownPrice.Location = New System.Drawing.Point(135, 22)
        Me.atbBuydownPrice.MaxLength = 17
        Me.atbBuydownPrice.Name = "atbBuydownPrice"
        Me.atbBuydownPrice.ReplaceEmptyStringWithZero = True
        Me.atbBuydownPrice.Size = New System.Drawing.Size(120, 20)
        Me.atbBuydownPrice.SuppressInvalidInput = True
        Me.atbBuydownPrice.TabIndex = 1
        Me.atbBuydownPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.atbBuydownPrice.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.CurrencyNegative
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
        Me.grpPricing.Controls.Add(Me.atbMsrp)
        Me.grpPricing.Controls.Add(Me.lblMsrp)
        Me.grpPricing.Controls.Add(Me.atbPriceLevelC)
        Me.grpPricing.Controls.Add(Me.lblPriceLevelC)
        Me.grpPricing.Controls.Add(Me.atbPriceLevelB)
        Me.grpPricing.Controls.Add(Me.lblPriceLevelB)
        Me.grpPricing.Controls.Add(Me.atbPriceLevelA)
        Me.grpPricing.Controls.Add(Me.lblPriceLevelA)
        Me.grpPricing.Controls.Add(Me.atbProfitMargin)
        Me.grpPricing.Controls.Add(Me.lblProfitMargin)
        Me.grpPricing.Controls.Add(Me.atbCost)
        Me.grpPricing.Controls.Add(Me.lblCost)
        Me.grpPricing.Controls.Add(Me.atbPrice)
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
        'atbMsrp
        '
        Me.atbMsrp.CustomNumberFormat = Nothing
        Me.atbMsrp.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "MSRP", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, "0", "C2"))
        Me.atbMsrp.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.atbMsrp.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.atbMsrp.Location = New System.Drawing.Point(115, 178)
        Me.atbMsrp.MaxLength = 17
        Me.atbMsrp.Name = "atbMsrp"
        Me.atbMsrp.ReplaceEmptyStringWithZero = True
        Me.atbMsrp.Size = New System.Drawing.Size(120, 20)
        Me.atbMsrp.SuppressInvalidInput = True
        Me.atbMsrp.TabIndex = 13
        Me.atbMsrp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.atbMsrp.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.CurrencyNegative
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
        'atbPriceLevelC
        '
        Me.atbPriceLevelC.CustomNumberFormat = Nothing
        Me.atbPriceLevelC.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "PriceC", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, "0", "C2"))
        Me.atbPriceLevelC.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.atbPriceLevelC.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.atbPriceLevelC.Location = New System.Drawing.Point(115, 152)
        Me.atbPriceLevelC.MaxLength = 17
        Me.atbPriceLevelC.Name = "atbPriceLevelC"
        Me.atbPriceLevelC.ReplaceEmptyStringWithZero = True
        Me.atbPriceLevelC.Size = New System.Drawing.Size(120, 20)
        Me.atbPriceLevelC.SuppressInvalidInput = True
        Me.atbPriceLevelC.TabIndex = 11
        Me.atbPriceLevelC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.atbPriceLevelC.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.CurrencyNegative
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
        'atbPriceLevelB
        '
        Me.atbPriceLevelB.CustomNumberFormat = Nothing
        Me.atbPriceLevelB.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "PriceB", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, "0", "C2"))
        Me.atbPriceLevelB.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.atbPriceLevelB.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.atbPriceLevelB.Location = New System.Drawing.Point(115, 126)
        Me.atbPriceLevelB.MaxLength = 17
        Me.atbPriceLevelB.Name = "atbPriceLevelB"
        Me.atbPriceLevelB.ReplaceEmptyStringWithZero = True
        Me.atbPriceLevelB.Size = New System.Drawing.Size(120, 20)
        Me.atbPriceLevelB.SuppressInvalidInput = True
        Me.atbPriceLevelB.TabIndex = 9
        Me.atbPriceLevelB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.atbPriceLevelB.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.CurrencyNegative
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
        'atbPriceLevelA
        '
        Me.atbPriceLevelA.CustomNumberFormat = Nothing
        Me.atbPriceLevelA.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "PriceA", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, "0", "C2"))
        Me.atbPriceLevelA.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.atbPriceLevelA.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.atbPriceLevelA.Location = New System.Drawing.Point(115, 100)
        Me.atbPriceLevelA.MaxLength = 17
        Me.atbPriceLevelA.Name = "atbPriceLevelA"
        Me.atbPriceLevelA.ReplaceEmptyStringWithZero = True
        Me.atbPriceLevelA.Size = New System.Drawing.Size(120, 20)
        Me.atbPriceLevelA.SuppressInvalidInput = True
        Me.atbPriceLevelA.TabIndex = 7
        Me.atbPriceLevelA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.atbPriceLevelA.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.CurrencyNegative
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
        'atbProfitMargin
        '
        Me.atbProfitMargin.CustomNumberFormat = Nothing
        Me.atbProfitMargin.DecimalPlaces = 3
        Me.atbProfitMargin.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.atbProfitMargin.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.atbProfitMargin.Location = New System.Drawing.Point(115, 74)
        Me.atbProfitMargin.MaxLength = 17
        Me.atbProfitMargin.Name = "atbProfitMargin"
        Me.atbProfitMargin.ReplaceEmptyStringWithZero = True
        Me.atbProfitMargin.Size = New System.Drawing.Size(120, 20)
        Me.atbProfitMargin.SuppressInvalidInput = True
        Me.atbProfitMargin.TabIndex = 5
        Me.atbProfitMargin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.atbProfitMargin.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.Percent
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
        'atbCost
        '
        Me.atbCost.CustomNumberFormat = Nothing
        Me.atbCost.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "Cost", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, "0", "C2"))
        Me.atbCost.DecimalPlaces = 3
        Me.atbCost.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.atbCost.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.atbCost.Location = New System.Drawing.Point(115, 48)
        Me.atbCost.MaxLength = 17
        Me.atbCost.Name = "atbCost"
        Me.atbCost.ReplaceEmptyStringWithZero = True
        Me.atbCost.Size = New System.Drawing.Size(120, 20)
        Me.atbCost.SuppressInvalidInput = True
        Me.atbCost.TabIndex = 3
        Me.atbCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.atbCost.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.CurrencyNegative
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
        'atbPrice
        '
        Me.atbPrice.CustomNumberFormat = Nothing
        Me.atbPrice.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "Price", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, "0", "C2"))
        Me.atbPrice.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.atbPrice.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.atbPrice.Location = New System.Drawing.Point(115, 22)
        Me.atbPrice.MaxLength = 17
        Me.atbPrice.Name = "atbPrice"
        Me.atbPrice.ReplaceEmptyStringWithZero = True
        Me.atbPrice.Size = New System.Drawing.Size(120, 20)
        Me.atbPrice.SuppressInvalidInput = True
        Me.atbPrice.TabIndex = 1
        Me.atbPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.atbPrice.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.CurrencyNegative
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
        Me.grpSalePricing.Controls.Add(Me.lblEndDate)
        Me.grpSalePricing.Controls.Add(Me.lblStartDate)
        Me.grpSalePricing.Controls.Add(Me.dtpEndDate)
        Me.grpSalePricing.Controls.Add(Me.dtpStartDate)
        Me.grpSalePricing.Controls.Add(Me.rdoSpecificPeriod)
        Me.grpSalePricing.Controls.Add(Me.atbSalePrice)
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
        Me.cmbSaleSchedule.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSaleSchedule.Enabled = False
        Me.cmbSaleSchedule.FormattingEnabled = True
        Me.cmbSaleSchedule.Location = New System.Drawing.Point(135, 169)
        Me.cmbSaleSchedule.Name = "cmbSaleSchedule"
        Me.cmbSaleSchedule.Size = New System.Drawing.Size(120, 21)
        Me.cmbSaleSchedule.TabIndex = 10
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
        'lblEndDate
        '
        Me.lblEndDate.AutoSize = True
        Me.lblEndDate.Enabled = False
        Me.lblEndDate.Location = New System.Drawing.Point(53, 124)
        Me.lblEndDate.Margin = New System.Windows.Forms.Padding(21, 0, 3, 0)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(55, 13)
        Me.lblEndDate.TabIndex = 6
        Me.lblEndDate.Text = "End Date:"
        '
        'lblStartDate
        '
        Me.lblStartDate.AutoSize = True
        Me.lblStartDate.Enabled = False
        Me.lblStartDate.Location = New System.Drawing.Point(53, 98)
        Me.lblStartDate.Margin = New System.Windows.Forms.Padding(21, 0, 3, 0)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(58, 13)
        Me.lblStartDate.TabIndex = 4
        Me.lblStartDate.Text = "Start Date:"
        '
        'dtpEndDate
        '
        Me.dtpEndDate.Checked = False
        Me.dtpEndDate.Enabled = False
        Me.dtpEndDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpEndDate.Location = New System.Drawing.Point(135, 120)
        Me.dtpEndDate.Name = "dtpEndDate"
        Me.dtpEndDate.ShowCheckBox = True
        Me.dtpEndDate.Size = New System.Drawing.Size(120, 20)
        Me.dtpEndDate.TabIndex = 7
        '
        'dtpStartDate
        '
        Me.dtpStartDate.Checked = False
        Me.dtpStartDate.Enabled = False
        Me.dtpStartDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpStartDate.Location = New System.Drawing.Point(135, 94)
        Me.dtpStartDate.Name = "dtpStartDate"
        Me.dtpStartDate.ShowCheckBox = True
        Me.dtpStartDate.Size = New System.Drawing.Size(120, 20)
        Me.dtpStartDate.TabIndex = 5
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
        'atbSalePrice
        '
        Me.atbSalePrice.CustomNumberFormat = Nothing
        Me.atbSalePrice.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "SalePrice", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, "0", "C2"))
        Me.atbSalePrice.Enabled = False
        Me.atbSalePrice.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.atbSalePrice.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.atbSalePrice.Location = New System.Drawing.Point(135, 45)
        Me.atbSalePrice.MaxLength = 17
        Me.atbSalePrice.Name = "atbSalePrice"
        Me.atbSalePrice.ReplaceEmptyStringWithZero = True
        Me.atbSalePrice.Size = New System.Drawing.Size(120, 20)
        Me.atbSalePrice.SuppressInvalidInput = True
        Me.atbSalePrice.TabIndex = 2
        Me.atbSalePrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.atbSalePrice.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.CurrencyNegative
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
        Me.grpPriceBounds.Controls.Add(Me.atbUpperBound)
        Me.grpPriceBounds.Controls.Add(Me.lblUpperBound)
        Me.grpPriceBounds.Controls.Add(Me.atbLowerBound)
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
        'atbUpperBound
        '
        Me.atbUpperBound.CustomNumberFormat = Nothing
        Me.atbUpperBound.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "PriceUpperBound", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, "0", "C2"))
        Me.atbUpperBound.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.atbUpperBound.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.atbUpperBound.Location = New System.Drawing.Point(115, 48)
        Me.atbUpperBound.MaxLength = 17
        Me.atbUpperBound.Name = "atbUpperBound"
        Me.atbUpperBound.ReplaceEmptyStringWithZero = True
        Me.atbUpperBound.Size = New System.Drawing.Size(120, 20)
        Me.atbUpperBound.SuppressInvalidInput = True
        Me.atbUpperBound.TabIndex = 3
        Me.atbUpperBound.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.atbUpperBound.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.CurrencyNegative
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
        'atbLowerBound
        '
        Me.atbLowerBound.CustomNumberFormat = Nothing
        Me.atbLowerBound.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "PriceLowerBound", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, "0", "C2"))
        Me.atbLowerBound.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.atbLowerBound.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.atbLowerBound.Location = New System.Drawing.Point(115, 22)
        Me.atbLowerBound.MaxLength = 17
        Me.atbLowerBound.Name = "atbLowerBound"
        Me.atbLowerBound.ReplaceEmptyStringWithZero = True
        Me.atbLowerBound.Size = New System.Drawing.Size(120, 20)
        Me.atbLowerBound.SuppressInvalidInput = True
        Me.atbLowerBound.TabIndex = 1
        Me.atbLowerBound.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.atbLowerBound.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.CurrencyNegative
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
        'atbCommissionMaximum
        '
        Me.atbCommissionMaximum.CustomNumberFormat = Nothing
        Me.atbCommissionMaximum.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "CommissionMaximum", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, "0", "C2"))
        Me.atbCommissionMaximum.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.atbCommissionMaximum.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.atbCommissionMaximum.Location = New System.Drawing.Point(161, 100)
        Me.atbCommissionMaximum.Name = "atbCommissionMaximum"
        Me.atbCommissionMaximum.ReplaceEmptyStringWithZero = True
        Me.atbCommissionMaximum.Size = New System.Drawing.Size(75, 20)
        Me.atbCommissionMaximum.SuppressInvalidInput = True
        Me.atbCommissionMaximum.TabIndex = 7
        Me.atbCommissionMaximum.Text = "$0.00"
        Me.atbCommissionMaximum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.atbCommissionMaximum.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.CurrencyNegative
        '
        'lblMaximumCommission
        '
        Me.lblMaximumCommission.AutoSize = True
        Me.lblMaximumCommission.Location = New System.Drawing.Point(15, 103)
        Me.lblMaximumCommission.Name = "lblMaximumCommission"
        Me.lblMaximumCommission.Size = New System.Drawing.Size(111, 13)
        Me.lblMaximumCommission.TabIndex = 6
        Me.lblMaximumCommission.Text = "&Maximum commission:"
        '
        'lblPercentOfProfit
        '
        Me.lblPercentOfProfit.AutoSize = True
        Me.lblPercentOfProfit.Location = New System.Drawing.Point(15, 77)
        Me.lblPercentOfProfit.Name = "lblPercentOfProfit"
        Me.lblPercentOfProfit.Size = New System.Drawing.Size(102, 13)
        Me.lblPercentOfProfit.TabIndex = 4
        Me.lblPercentOfProfit.Text = "Percent of profi&t (%):"
        '
        'lblPercentOfSale
        '
        Me.lblPercentOfSale.AutoSize = True
        Me.lblPercentOfSale.Location = New System.Drawing.Point(15, 51)
        Me.lblPercentOfSale.Name = "lblPercentOfSale"
        Me.lblPercentOfSale.Size = New System.Drawing.Size(98, 13)
        Me.lblPercentOfSale.TabIndex = 2
        Me.lblPercentOfSale.Text = "Percent &of sale (%):"
        '
        'atbCommistionAmount
        '
        Me.atbCommistionAmount.CustomNumberFormat = Nothing
        Me.atbCommistionAmount.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "CommissionAmount", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, "0", "C2"))
        Me.atbCommistionAmount.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.atbCommistionAmount.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.atbCommistionAmount.Location = New System.Drawing.Point(161, 22)
        Me.atbCommistionAmount.Name = "atbCommistionAmount"
        Me.atbCommistionAmount.ReplaceEmptyStringWithZero = True
        Me.atbCommistionAmount.Size = New System.Drawing.Size(75, 20)
        Me.atbCommistionAmount.SuppressInvalidInput = True
        Me.atbCommistionAmount.TabIndex = 1
        Me.atbCommistionAmount.Text = "$0.00"
        Me.atbCommistionAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.atbCommistionAmount.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.CurrencyNegative
        '
        'lblFixedAmount
        '
        Me.lblFixedAmount.AutoSize = True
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
        Me.lblTareWeightPercent.TabIndex = 22
        Me.lblTareWeightPercent.Text = "%:"
        '
        'atbTareWeightPercent
        '
        Me.atbTareWeightPercent.CustomNumberFormat = Nothing
        Me.atbTareWeightPercent.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "TareWeightPercent", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, "0"))
        Me.atbTareWeightPercent.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.atbTareWeightPercent.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.atbTareWeightPercent.Location = New System.Drawing.Point(257, 206)
        Me.atbTareWeightPercent.Name = "atbTareWeightPercent"
        Me.atbTareWeightPercent.ReplaceEmptyStringWithZero = True
        Me.atbTareWeightPercent.Size = New System.Drawing.Size(75, 20)
        Me.atbTareWeightPercent.SuppressInvalidInput = True
        Me.atbTareWeightPercent.TabIndex = 23
        Me.atbTareWeightPercent.Text = "0"
        Me.atbTareWeightPercent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.atbTareWeightPercent.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.Quantity
        '
        'atbTareWeight
        '
        Me.atbTareWeight.CustomNumberFormat = Nothing
        Me.atbTareWeight.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "TareWeight", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, "0"))
        Me.atbTareWeight.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.atbTareWeight.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.atbTareWeight.Location = New System.Drawing.Point(132, 206)
        Me.atbTareWeight.Name = "atbTareWeight"
        Me.atbTareWeight.ReplaceEmptyStringWithZero = True
        Me.atbTareWeight.Size = New System.Drawing.Size(75, 20)
        Me.atbTareWeight.SuppressInvalidInput = True
        Me.atbTareWeight.TabIndex = 21
        Me.atbTareWeight.Text = "0"
        Me.atbTareWeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.atbTareWeight.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.Quantity
        '
        'atbWeight
        '
        Me.atbWeight.CustomNumberFormat = Nothing
        Me.atbWeight.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "Weight", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, "0"))
        Me.atbWeight.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.atbWeight.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.atbWeight.Location = New System.Drawing.Point(132, 180)
        Me.atbWeight.Name = "atbWeight"
        Me.atbWeight.ReplaceEmptyStringWithZero = True
        Me.atbWeight.Size = New System.Drawing.Size(75, 20)
        Me.atbWeight.SuppressInvalidInput = True
        Me.atbWeight.TabIndex = 19
        Me.atbWeight.Text = "0"
        Me.atbWeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.atbWeight.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.Quantity
        '
        'lblPictureName
        '
        Me.lblPictureName.AutoSize = True
        Me.lblPictureName.Location = New System.Drawing.Point(344, 18)
        Me.lblPictureName.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.lblPictureName.Name = "lblPictureName"
        Me.lblPictureName.Size = New System.Drawing.Size(43, 13)
        Me.lblPictureName.TabIndex = 26
        Me.lblPictureName.Text = "Pict&ure:"
        '
        'lblSpecialNotes
        '
        Me.lblSpecialNotes.AutoSize = True
        Me.lblSpecialNotes.Location = New System.Drawing.Point(15, 241)
        Me.lblSpecialNotes.Name = "lblSpecialNotes"
        Me.lblSpecialNotes.Size = New System.Drawing.Size(38, 13)
        Me.lblSpecialNotes.TabIndex = 24
        Me.lblSpecialNotes.Text = "N&otes:"
        '
        'txtNotes
        '
        Me.txtNotes.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "Notes", True))
        Me.txtNotes.Location = New System.Drawing.Point(132, 238)
        Me.txtNotes.MaxLength = 1073741823
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(486, 80)
        Me.txtNotes.TabIndex = 25
        '
        'lblTareWeight
        '
        Me.lblTareWeight.AutoSize = True
        Me.lblTareWeight.Location = New System.Drawing.Point(15, 209)
        Me.lblTareWeight.Name = "lblTareWeight"
        Me.lblTareWeight.Size = New System.Drawing.Size(69, 13)
        Me.lblTareWeight.TabIndex = 20
        Me.lblTareWeight.Text = "Tare Weig&ht:"
        '
        'lblWeight
        '
        Me.lblWeight.AutoSize = True
        Me.lblWeight.Location = New System.Drawing.Point(15, 183)
        Me.lblWeight.Name = "lblWeight"
        Me.lblWeight.Size = New System.Drawing.Size(44, 13)
        Me.lblWeight.TabIndex = 18
        Me.lblWeight.Text = "&Weight:"
        '
        'lblBinLocation
        '
        Me.lblBinLocation.AutoSize = True
        Me.lblBinLocation.Location = New System.Drawing.Point(15, 154)
        Me.lblBinLocation.Name = "lblBinLocation"
        Me.lblBinLocation.Size = New System.Drawing.Size(66, 13)
        Me.lblBinLocation.TabIndex = 16
        Me.lblBinLocation.Text = "&Bin Location"
        '
        'txtBinLocation
        '
        Me.txtBinLocation.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "BinLocation", True))
        Me.txtBinLocation.Location = New System.Drawing.Point(132, 151)
        Me.txtBinLocation.Margin = New System.Windows.Forms.Padding(3, 3, 6, 6)
        Me.txtBinLocation.MaxLength = 20
        Me.txtBinLocation.Name = "txtBinLocation"
        Me.txtBinLocation.Size = New System.Drawing.Size(200, 20)
        Me.txtBinLocation.TabIndex = 17
        '
        'lblItemMessage
        '
        Me.lblItemMessage.AutoSize = True
        Me.lblItemMessage.Location = New System.Drawing.Point(15, 128)
        Me.lblItemMessage.Name = "lblItemMessage"
        Me.lblItemMessage.Size = New System.Drawing.Size(76, 13)
        Me.lblItemMessage.TabIndex = 12
        Me.lblItemMessage.Text = "Item &Message:"
        '
        'lblChildQuantity
        '
        Me.lblChildQuantity.AutoSize = True
        Me.lblChildQuantity.Location = New System.Drawing.Point(15, 99)
        Me.lblChildQuantity.Name = "lblChildQuantity"
        Me.lblChildQuantity.Size = New System.Drawing.Size(75, 13)
        Me.lblChildQuantity.TabIndex = 10
        Me.lblChildQuantity.Text = "Child Quantit&y:"
        '
        'lblParentItem
        '
        Me.lblParentItem.AutoSize = True
        Me.lblParentItem.Location = New System.Drawing.Point(15, 73)
        Me.lblParentItem.Name = "lblParentItem"
        Me.lblParentItem.Size = New System.Drawing.Size(64, 13)
        Me.lblParentItem.TabIndex = 6
        Me.lblParentItem.Text = "Parent &Item:"
        '
        'lblTagAlongQuantity
        '
        Me.lblTagAlongQuantity.AutoSize = True
        Me.lblTagAlongQuantity.Location = New System.Drawing.Point(15, 44)
        Me.lblTagAlongQuantity.Name = "lblTagAlongQuantity"
        Me.lblTagAlongQuantity.Size = New System.Drawing.Size(49, 13)
        Me.lblTagAlongQuantity.TabIndex = 4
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
        Me.lblGeneralProfitMargin.TabIndex = 33
        Me.lblGeneralProfitMargin.Text = "Profit Margin:"
        '
        'lblGeneralCost
        '
        Me.lblGeneralCost.AutoSize = True
        Me.lblGeneralCost.CausesValidation = False
        Me.lblGeneralCost.Location = New System.Drawing.Point(344, 255)
        Me.lblGeneralCost.Name = "lblGeneralCost"
        Me.lblGeneralCost.Size = New System.Drawing.Size(31, 13)
        Me.lblGeneralCost.TabIndex = 31
        Me.lblGeneralCost.Text = "Cost:"
        '
        'lblGeneralPrice
        '
        Me.lblGeneralPrice.AutoSize = True
        Me.lblGeneralPrice.CausesValidation = False
        Me.lblGeneralPrice.Location = New System.Drawing.Point(344, 229)
        Me.lblGeneralPrice.Name = "lblGeneralPrice"
        Me.lblGeneralPrice.Size = New System.Drawing.Size(34, 13)
        Me.lblGeneralPrice.TabIndex = 29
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
        Me.lblCategory.TabIndex = 22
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
        End Sub

End Class
End Namespace
