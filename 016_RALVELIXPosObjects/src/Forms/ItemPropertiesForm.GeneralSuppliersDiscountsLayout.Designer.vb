Namespace Forms
Partial Class ItemPropertiesForm
    Inherits RALVELIX.Common.Forms.BindableFormInternal

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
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
        Me.btnCancel.Text = Global.RALVELIX.PosObjects.My.Resources.Resources.CancelButton
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(347, 383)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(90, 30)
        Me.btnOk.TabIndex = 3
        Me.btnOk.Text = Global.RALVELIX.PosObjects.My.Resources.Resources.OkButton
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
        'ofdPicture
        '
        Me.ofdPicture.Filter = "Pictures (*.bmp, *.jpg, *.gif)|*.bmp;*.jpg;*.gif|HTML (*.htm, *.html)|*.htm;*.htm" & _
            "l|All Files|*"
        '
        'bsSerialNumbers
        '
        Me.bsSerialNumbers.DataSource = GetType(SerialEntry)
        '
        'bsAliases
        '
        Me.bsAliases.DataMember = "Aliases"
        Me.bsAliases.DataSource = Me.bsItem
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
        Me.tpGeneral.Controls.Add(Me.atbGeneralPrice)
        Me.tpGeneral.Controls.Add(Me.atbGeneralCost)
        Me.tpGeneral.Controls.Add(Me.atbGeneralProfitMargin)
        Me.tpGeneral.Controls.Add(Me.lblGeneralProfitMargin)
        Me.tpGeneral.Controls.Add(Me.lblGeneralCost)
        Me.tpGeneral.Controls.Add(Me.lblGeneralPrice)
        Me.tpGeneral.Controls.Add(Me.lblCategory)
        Me.tpGeneral.Controls.Add(Me.lblDepartment)
        Me.tpGeneral.Controls.Add(Me.btnClearCategory)
        Me.tpGeneral.Controls.Add(Me.txtCategory)
        Me.tpGeneral.Controls.Add(Me.btnLookupCategory)
        Me.tpGeneral.Controls.Add(Me.btnClearDepartment)
        Me.tpGeneral.Controls.Add(Me.lblMemberOf)
        Me.tpGeneral.Controls.Add(Me.txtDepartment)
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
        Me.tpGeneral.Controls.Add(Me.btnLookupDepartment)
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
        Me.lblItemTax.TabIndex = 26
        Me.lblItemTax.Text = "Item Ta&x:"
        '
        'cmbItemTax
        '
        Me.cmbItemTax.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbItemTax.FormattingEnabled = True
        Me.cmbItemTax.Location = New System.Drawing.Point(415, 185)
        Me.cmbItemTax.Name = "cmbItemTax"
        Me.cmbItemTax.Size = New System.Drawing.Size(206, 21)
        Me.cmbItemTax.TabIndex = 27
        '
        'chkTaxable
        '
        Me.chkTaxable.AutoSize = True
        Me.chkTaxable.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsItem, "Taxable", True))
        Me.chkTaxable.Enabled = False
        Me.chkTaxable.Location = New System.Drawing.Point(415, 185)
        Me.chkTaxable.Name = "chkTaxable"
        Me.chkTaxable.Size = New System.Drawing.Size(93, 17)
        Me.chkTaxable.TabIndex = 28
        Me.chkTaxable.Text = "Item is taxable"
        Me.chkTaxable.UseVisualStyleBackColor = True
        Me.chkTaxable.Visible = False
        '
        'atbGeneralPrice
        '
        Me.atbGeneralPrice.CustomNumberFormat = Nothing
        Me.atbGeneralPrice.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "Price", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, "0", "C2"))
        Me.atbGeneralPrice.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.atbGeneralPrice.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.Change
        Me.atbGeneralPrice.Location = New System.Drawing.Point(415, 226)
        Me.atbGeneralPrice.MaxLength = 15
        Me.atbGeneralPrice.Name = "atbGeneralPrice"
        Me.atbGeneralPrice.ReplaceEmptyStringWithZero = True
        Me.atbGeneralPrice.Size = New System.Drawing.Size(100, 20)
        Me.atbGeneralPrice.SuppressInvalidInput = True
        Me.atbGeneralPrice.TabIndex = 30
        Me.atbGeneralPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.atbGeneralPrice.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.Currency
        '
        'atbGeneralCost
        '
        Me.atbGeneralCost.CustomNumberFormat = Nothing
        Me.atbGeneralCost.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "Cost", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, "0", "C2"))
        Me.atbGeneralCost.DecimalPlaces = 3
        Me.atbGeneralCost.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.atbGeneralCost.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.Change
        Me.atbGeneralCost.Location = New System.Drawing.Point(415, 252)
        Me.atbGeneralCost.MaxLength = 15
        Me.atbGeneralCost.Name = "atbGeneralCost"
        Me.atbGeneralCost.ReplaceEmptyStringWithZero = True
        Me.atbGeneralCost.Size = New System.Drawing.Size(100, 20)
        Me.atbGeneralCost.SuppressInvalidInput = True
        Me.atbGeneralCost.TabIndex = 32
        Me.atbGeneralCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.atbGeneralCost.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.Currency
        '
        'atbGeneralProfitMargin
        '
        Me.atbGeneralProfitMargin.CustomNumberFormat = Nothing
        Me.atbGeneralProfitMargin.DecimalPlaces = 3
        Me.atbGeneralProfitMargin.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.atbGeneralProfitMargin.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.Change
        Me.atbGeneralProfitMargin.Location = New System.Drawing.Point(415, 278)
        Me.atbGeneralProfitMargin.MaxLength = 15
        Me.atbGeneralProfitMargin.Name = "atbGeneralProfitMargin"
        Me.atbGeneralProfitMargin.ReplaceEmptyStringWithZero = True
        Me.atbGeneralProfitMargin.Size = New System.Drawing.Size(100, 20)
        Me.atbGeneralProfitMargin.SuppressInvalidInput = True
        Me.atbGeneralProfitMargin.TabIndex = 34
        Me.atbGeneralProfitMargin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.atbGeneralProfitMargin.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.Percent
        '
        'btnClearCategory
        '
        Me.btnClearCategory.BackgroundImage = Global.RALVELIX.PosObjects.My.Resources.Resources.Delete
        Me.btnClearCategory.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnClearCategory.Enabled = False
        Me.btnClearCategory.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClearCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClearCategory.ForeColor = System.Drawing.Color.Red
        Me.btnClearCategory.Location = New System.Drawing.Point(582, 159)
        Me.btnClearCategory.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.btnClearCategory.Name = "btnClearCategory"
        Me.btnClearCategory.Size = New System.Drawing.Size(20, 20)
        Me.btnClearCategory.TabIndex = 24
        Me.btnClearCategory.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btnClearCategory.UseVisualStyleBackColor = True
        '
        'txtCategory
        '
        Me.txtCategory.CausesValidation = False
        Me.txtCategory.Location = New System.Drawing.Point(415, 159)
        Me.txtCategory.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.txtCategory.Name = "txtCategory"
        Me.txtCategory.ReadOnly = True
        Me.txtCategory.Size = New System.Drawing.Size(168, 20)
        Me.txtCategory.TabIndex = 23
        Me.txtCategory.TabStop = False
        Me.txtCategory.Text = "<None>"
        '
        'btnLookupCategory
        '
        Me.btnLookupCategory.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnLookupCategory.Enabled = False
        Me.btnLookupCategory.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupCategory.Image = Global.RALVELIX.PosObjects.My.Resources.Resources.magnifiyingglass
        Me.btnLookupCategory.Location = New System.Drawing.Point(601, 159)
        Me.btnLookupCategory.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnLookupCategory.Name = "btnLookupCategory"
        Me.btnLookupCategory.Size = New System.Drawing.Size(20, 20)
        Me.btnLookupCategory.TabIndex = 25
        Me.btnLookupCategory.UseVisualStyleBackColor = True
        '
        'btnClearDepartment
        '
        Me.btnClearDepartment.BackgroundImage = Global.RALVELIX.PosObjects.My.Resources.Resources.Delete
        Me.btnClearDepartment.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnClearDepartment.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClearDepartment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClearDepartment.ForeColor = System.Drawing.Color.Red
        Me.btnClearDepartment.Location = New System.Drawing.Point(582, 133)
        Me.btnClearDepartment.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.btnClearDepartment.Name = "btnClearDepartment"
        Me.btnClearDepartment.Size = New System.Drawing.Size(20, 20)
        Me.btnClearDepartment.TabIndex = 20
        Me.btnClearDepartment.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btnClearDepartment.UseVisualStyleBackColor = True
        '
        'txtDepartment
        '
        Me.txtDepartment.CausesValidation = False
        Me.txtDepartment.Location = New System.Drawing.Point(415, 133)
        Me.txtDepartment.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.txtDepartment.Name = "txtDepartment"
        Me.txtDepartment.ReadOnly = True
        Me.txtDepartment.Size = New System.Drawing.Size(168, 20)
        Me.txtDepartment.TabIndex = 19
        Me.txtDepartment.TabStop = False
        Me.txtDepartment.Text = "<None>"
        '
        'dgvMemberOf
        '
        Me.dgvMemberOf.AllowUserToAddRows = False
        Me.dgvMemberOf.AllowUserToDeleteRows = False
        Me.dgvMemberOf.AllowUserToResizeRows = False
        Me.dgvMemberOf.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvMemberOf.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvMemberOf.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle25.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle25.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle25.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle25.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle25.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvMemberOf.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle25
        Me.dgvMemberOf.ColumnHeadersHeight = 20
        Me.dgvMemberOf.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvMemberOf.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvtbcType, Me.dgvtbcItemLookupCode})
        Me.dgvMemberOf.Location = New System.Drawing.Point(415, 41)
        Me.dgvMemberOf.MultiSelect = False
        Me.dgvMemberOf.Name = "dgvMemberOf"
        Me.dgvMemberOf.ReadOnly = True
        Me.dgvMemberOf.RowHeadersVisible = False
        Me.dgvMemberOf.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvMemberOf.Size = New System.Drawing.Size(206, 86)
        Me.dgvMemberOf.TabIndex = 17
        '
        'dgvtbcType
        '
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvtbcType.DefaultCellStyle = DataGridViewCellStyle33
        Me.dgvtbcType.HeaderText = "Type"
        Me.dgvtbcType.Name = "dgvtbcType"
        Me.dgvtbcType.ReadOnly = True
        Me.dgvtbcType.Width = 40
        '
        'dgvtbcItemLookupCode
        '
        Me.dgvtbcItemLookupCode.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvtbcItemLookupCode.DefaultCellStyle = DataGridViewCellStyle34
        Me.dgvtbcItemLookupCode.HeaderText = "Item Lookup Code"
        Me.dgvtbcItemLookupCode.Name = "dgvtbcItemLookupCode"
        Me.dgvtbcItemLookupCode.ReadOnly = True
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
        Me.txtSubDescription3.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "SubDescription3", True))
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
        Me.txtSubDescription2.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "SubDescription2", True))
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
        Me.txtSubDescription1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "SubDescription1", True))
        Me.txtSubDescription1.Location = New System.Drawing.Point(132, 133)
        Me.txtSubDescription1.MaxLength = 30
        Me.txtSubDescription1.Name = "txtSubDescription1"
        Me.txtSubDescription1.Size = New System.Drawing.Size(200, 20)
        Me.txtSubDescription1.TabIndex = 7
        '
        'txtExtendedDescription
        '
        Me.txtExtendedDescription.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "ExtendedDescription", True))
        Me.txtExtendedDescription.Location = New System.Drawing.Point(132, 67)
        Me.txtExtendedDescription.MaxLength = 1073741823
        Me.txtExtendedDescription.Multiline = True
        Me.txtExtendedDescription.Name = "txtExtendedDescription"
        Me.txtExtendedDescription.Size = New System.Drawing.Size(200, 60)
        Me.txtExtendedDescription.TabIndex = 5
        '
        'txtDescription
        '
        Me.txtDescription.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "Description", True))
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
        Me.txtItemLookupCode.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "ItemLookupCode", True))
        Me.txtItemLookupCode.Location = New System.Drawing.Point(132, 15)
        Me.txtItemLookupCode.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.txtItemLookupCode.MaxLength = 25
        Me.txtItemLookupCode.Name = "txtItemLookupCode"
        Me.txtItemLookupCode.Size = New System.Drawing.Size(200, 20)
        Me.txtItemLookupCode.TabIndex = 1
        '
        'btnLookupDepartment
        '
        Me.btnLookupDepartment.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnLookupDepartment.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupDepartment.Image = Global.RALVELIX.PosObjects.My.Resources.Resources.magnifiyingglass
        Me.btnLookupDepartment.Location = New System.Drawing.Point(601, 133)
        Me.btnLookupDepartment.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnLookupDepartment.Name = "btnLookupDepartment"
        Me.btnLookupDepartment.Size = New System.Drawing.Size(20, 20)
        Me.btnLookupDepartment.TabIndex = 21
        Me.btnLookupDepartment.UseVisualStyleBackColor = True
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
        Me.dgvSupplierList.AutoGenerateColumns = False
        Me.dgvSupplierList.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvSupplierList.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle26.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle26.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle26.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle26.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle26.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvSupplierList.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle26
        Me.dgvSupplierList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvSupplierList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvcbcPrimarySupplier, Me.dgvtbcSupplierName, Me.dgvtbcReorderNumber, Me.dgvtbcMinOrder, Me.dgvtbcMPQ, Me.dgvtbcCost})
        Me.dgvSupplierList.DataSource = Me.bsSuppliers
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle27.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle27.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle27.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle27.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle27.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvSupplierList.DefaultCellStyle = DataGridViewCellStyle27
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
        'dgvcbcPrimarySupplier
        '
        Me.dgvcbcPrimarySupplier.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle28.BackColor = System.Drawing.Color.Gainsboro
        Me.dgvcbcPrimarySupplier.DefaultCellStyle = DataGridViewCellStyle28
        Me.dgvcbcPrimarySupplier.HeaderText = "Primary"
        Me.dgvcbcPrimarySupplier.Name = "dgvcbcPrimarySupplier"
        Me.dgvcbcPrimarySupplier.ReadOnly = True
        Me.dgvcbcPrimarySupplier.ToolTipText = "Primary Supplier"
        Me.dgvcbcPrimarySupplier.Width = 47
        '
        'dgvtbcSupplierName
        '
        Me.dgvtbcSupplierName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle29.BackColor = System.Drawing.Color.Gainsboro
        Me.dgvtbcSupplierName.DefaultCellStyle = DataGridViewCellStyle29
        Me.dgvtbcSupplierName.FillWeight = 25.0!
        Me.dgvtbcSupplierName.HeaderText = "Supplier Name"
        Me.dgvtbcSupplierName.Name = "dgvtbcSupplierName"
        '
        'dgvtbcReorderNumber
        '
        Me.dgvtbcReorderNumber.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgvtbcReorderNumber.DataPropertyName = "ReorderNumber"
        Me.dgvtbcReorderNumber.FillWeight = 24.0!
        Me.dgvtbcReorderNumber.HeaderText = "Reorder No."
        Me.dgvtbcReorderNumber.MaxInputLength = 25
        Me.dgvtbcReorderNumber.Name = "dgvtbcReorderNumber"
        Me.dgvtbcReorderNumber.ToolTipText = "Supplier Reorder Number"
        '
        'dgvtbcMinOrder
        '
        Me.dgvtbcMinOrder.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgvtbcMinOrder.DataPropertyName = "MinimumOrder"
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle30.Format = "g"
        Me.dgvtbcMinOrder.DefaultCellStyle = DataGridViewCellStyle30
        Me.dgvtbcMinOrder.FillWeight = 17.0!
        Me.dgvtbcMinOrder.HeaderText = "Min. Order"
        Me.dgvtbcMinOrder.MaxInputLength = 27
        Me.dgvtbcMinOrder.Name = "dgvtbcMinOrder"
        Me.dgvtbcMinOrder.ToolTipText = "Minimum Quantity Required To Order"
        '
        'dgvtbcMPQ
        '
        Me.dgvtbcMPQ.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgvtbcMPQ.DataPropertyName = "MasterPackQuantity"
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle31.Format = "g"
        Me.dgvtbcMPQ.DefaultCellStyle = DataGridViewCellStyle31
        Me.dgvtbcMPQ.FillWeight = 17.0!
        Me.dgvtbcMPQ.HeaderText = "MPQ"
        Me.dgvtbcMPQ.MaxInputLength = 27
        Me.dgvtbcMPQ.Name = "dgvtbcMPQ"
        Me.dgvtbcMPQ.ToolTipText = "Master Pack Quantity"
        '
        'dgvtbcCost
        '
        Me.dgvtbcCost.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgvtbcCost.DataPropertyName = "Cost"
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle32.Format = "C2"
        Me.dgvtbcCost.DefaultCellStyle = DataGridViewCellStyle32
        Me.dgvtbcCost.FillWeight = 17.0!
        Me.dgvtbcCost.HeaderText = "Cost"
        Me.dgvtbcCost.MinimumWidth = 30
        Me.dgvtbcCost.Name = "dgvtbcCost"
        Me.dgvtbcCost.ToolTipText = "Cost For Per Supplier"
        '
        'bsSuppliers
        '
        Me.bsSuppliers.AllowNew = True
        Me.bsSuppliers.DataSource = GetType(SupplierListItem)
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
        'lblPricingTable
        '
        Me.lblPricingTable.AutoSize = True
        Me.lblPricingTable.Enabled = False
        Me.lblPricingTable.Location = New System.Drawing.Point(35, 208)
        Me.lblPricingTable.Name = "lblPricingTable"
        Me.lblPricingTable.Size = New System.Drawing.Size(72, 13)
        Me.lblPricingTable.TabIndex = 9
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
        Me.bsBuyXGetYDiscounts.DataSource = GetType(QuantityDiscount)
        '
        'dgvPricingTable
        '
        Me.dgvPricingTable.AllowUserToAddRows = False
        Me.dgvPricingTable.AllowUserToDeleteRows = False
        Me.dgvPricingTable.AllowUserToResizeRows = False
        Me.dgvPricingTable.AutoGenerateColumns = False
        Me.dgvPricingTable.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvPricingTable.ColumnHeadersHeight = 20
        Me.dgvPricingTable.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvPricingTable.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgbtbcQuantity, Me.dgvtbcUnitPrice, Me.dgvtbcLevelA, Me.dgvtbcLevelB, Me.dgvtbcLevelC})
        Me.dgvPricingTable.DataSource = Me.bsCustomQuantityDiscount
        Me.dgvPricingTable.Enabled = False
        Me.dgvPricingTable.Location = New System.Drawing.Point(160, 208)
        Me.dgvPricingTable.MultiSelect = False
        Me.dgvPricingTable.Name = "dgvPricingTable"
        Me.dgvPricingTable.RowHeadersVisible = False
        Me.dgvPricingTable.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvPricingTable.Size = New System.Drawing.Size(458, 110)
        Me.dgvPricingTable.StandardTab = True
        Me.dgvPricingTable.TabIndex = 10
        '
        'dgbtbcQuantity
        '
        Me.dgbtbcQuantity.DataPropertyName = "Quantity"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dgbtbcQuantity.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgbtbcQuantity.FillWeight = 20.0!
        Me.dgbtbcQuantity.HeaderText = "Quantity"
        Me.dgbtbcQuantity.MaxInputLength = 28
        Me.dgbtbcQuantity.Name = "dgbtbcQuantity"
        Me.dgbtbcQuantity.Width = 91
        '
        'dgvtbcUnitPrice
        '
        Me.dgvtbcUnitPrice.DataPropertyName = "Price"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "C2"
        Me.dgvtbcUnitPrice.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgvtbcUnitPrice.FillWeight = 20.0!
        Me.dgvtbcUnitPrice.HeaderText = "Unit Price"
        Me.dgvtbcUnitPrice.Name = "dgvtbcUnitPrice"
        Me.dgvtbcUnitPrice.Width = 91
        '
        'dgvtbcLevelA
        '
        Me.dgvtbcLevelA.DataPropertyName = "PriceA"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "C2"
        Me.dgvtbcLevelA.DefaultCellStyle = DataGridViewCellStyle8
        Me.dgvtbcLevelA.FillWeight = 20.0!
        Me.dgvtbcLevelA.HeaderText = "Level A"
        Me.dgvtbcLevelA.MaxInputLength = 28
        Me.dgvtbcLevelA.Name = "dgvtbcLevelA"
        Me.dgvtbcLevelA.Width = 91
        '
        'dgvtbcLevelB
        '
        Me.dgvtbcLevelB.DataPropertyName = "PriceB"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = "C2"
        Me.dgvtbcLevelB.DefaultCellStyle = DataGridViewCellStyle9
        Me.dgvtbcLevelB.FillWeight = 20.0!
        Me.dgvtbcLevelB.HeaderText = "Level B"
        Me.dgvtbcLevelB.MaxInputLength = 28
        Me.dgvtbcLevelB.Name = "dgvtbcLevelB"
        Me.dgvtbcLevelB.Width = 91
        '
        'dgvtbcLevelC
        '
        Me.dgvtbcLevelC.DataPropertyName = "PriceC"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Format = "C2"
        Me.dgvtbcLevelC.DefaultCellStyle = DataGridViewCellStyle10
        Me.dgvtbcLevelC.FillWeight = 20.0!
        Me.dgvtbcLevelC.HeaderText = "Level C"
        Me.dgvtbcLevelC.MaxInputLength = 28
        Me.dgvtbcLevelC.Name = "dgvtbcLevelC"
        Me.dgvtbcLevelC.Width = 91
        '
        'bsCustomQuantityDiscount
        '
        Me.bsCustomQuantityDiscount.AllowNew = True
        Me.bsCustomQuantityDiscount.DataSource = GetType(ItemPropertiesForm.QuantityDiscountPriceTableEntry)
        '
        'chkDiscountOddItems
        '
        Me.chkDiscountOddItems.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDiscountOddItems.Enabled = False
        Me.chkDiscountOddItems.Location = New System.Drawing.Point(33, 185)
        Me.chkDiscountOddItems.Name = "chkDiscountOddItems"
        Me.chkDiscountOddItems.Size = New System.Drawing.Size(141, 17)
        Me.chkDiscountOddItems.TabIndex = 8
        Me.chkDiscountOddItems.Text = "Discount &Odd Items:        "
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
        Me.bsMixAndMatchDiscounts.DataSource = GetType(QuantityDiscount)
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
        Me.grpCommissionSchedule.Controls.Add(Me.atbCommissionMaximum)
        Me.grpCommissionSchedule.Controls.Add(Me.lblMaximumCommission)
        Me.grpCommissionSchedule.Controls.Add(Me.atbCommissionPercentOfProfit)
        Me.grpCommissionSchedule.Controls.Add(Me.lblPercentOfProfit)
        Me.grpCommissionSchedule.Controls.Add(Me.atbCommissionPercentOfSale)
        Me.grpCommissionSchedule.Controls.Add(Me.lblPercentOfSale)
        Me.grpCommissionSchedule.Controls.Add(Me.atbCommistionAmount)
        Me.grpCommissionSchedule.Controls.Add(Me.lblFixedAmount)
        Me.grpCommissionSchedule.Enabled = False
        Me.grpCommissionSchedule.Location = New System.Drawing.Point(15, 127)
        Me.grpCommissionSchedule.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.grpCommissionSchedule.Name = "grpCommissionSchedule"
        Me.grpCommissionSchedule.Padding = New System.Windows.Forms.Padding(12, 6, 12, 12)
        Me.grpCommissionSchedule.Size = New System.Drawing.Size(603, 191)
        Me.grpCommissionSchedule.TabIndex = 1
        Me.grpCommissionSchedule.TabStop = False
        Me.grpCommissionSchedule.Text = "Commission schedule"
        '
        'atbCommissionPercentOfProfit
        '
        Me.atbCommissionPercentOfProfit.CustomNumberFormat = Nothing
        Me.atbCommissionPercentOfProfit.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.atbCommissionPercentOfProfit.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.Never
        Me.atbCommissionPercentOfProfit.Location = New System.Drawing.Point(161, 74)
        Me.atbCommissionPercentOfProfit.Name = "atbCommissionPercentOfProfit"
        Me.atbCommissionPercentOfProfit.ReplaceEmptyStringWithZero = True
        Me.atbCommissionPercentOfProfit.Size = New System.Drawing.Size(75, 20)
        Me.atbCommissionPercentOfProfit.SuppressInvalidInput = True
        Me.atbCommissionPercentOfProfit.TabIndex = 5
        Me.atbCommissionPercentOfProfit.Text = "0.00%"
        Me.atbCommissionPercentOfProfit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.atbCommissionPercentOfProfit.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.Percent
        '
    End Sub

End Class
End Namespace
