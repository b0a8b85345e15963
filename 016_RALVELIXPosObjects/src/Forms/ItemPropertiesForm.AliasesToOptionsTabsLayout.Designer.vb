Namespace Forms

    Partial Public Class ItemPropertiesForm
        Inherits RALVELIX.Common.Forms.BindableFormInternal

        ''' <summary>
        ''' Part 4 of InitializeComponent.
        ''' </summary>
        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponentPart4()
            Dim DataGridViewCellStyle420 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
            Dim DataGridViewCellStyle421 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
            Dim DataGridViewCellStyle422 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
            Dim DataGridViewCellStyle414 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
            Dim DataGridViewCellStyle415 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
            Dim DataGridViewCellStyle416 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
            Dim DataGridViewCellStyle417 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
            Dim DataGridViewCellStyle436 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
            Dim DataGridViewCellStyle423 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
            Dim DataGridViewCellStyle424 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
            Dim DataGridViewCellStyle425 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
            Dim DataGridViewCellStyle426 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
            Dim DataGridViewCellStyle427 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
            Dim DataGridViewCellStyle429 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
            Dim DataGridViewCellStyle430 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
            Dim DataGridViewCellStyle431 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
            Dim DataGridViewCellStyle432 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
            Dim DataGridViewCellStyle433 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
            Dim DataGridViewCellStyle434 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
            '
            'atbCommissionPercentOfSale
            '
            Me.atbCommissionPercentOfSale.CustomNumberFormat = Nothing
            Me.atbCommissionPercentOfSale.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
            Me.atbCommissionPercentOfSale.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.AllBackColorChange
            Me.atbCommissionPercentOfSale.Location = New System.Drawing.Point(161, 48)
            Me.atbCommissionPercentOfSale.Name = "atbCommissionPercentOfSale"
            Me.atbCommissionPercentOfSale.ReplaceEmptyStringWithZero = True
            Me.atbCommissionPercentOfSale.Size = New System.Drawing.Size(75, 20)
            Me.atbCommissionPercentOfSale.SuppressInvalidInput = True
            Me.atbCommissionPercentOfSale.TabIndex = 3
            Me.atbCommissionPercentOfSale.Text = "0.00%"
            Me.atbCommissionPercentOfSale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            Me.atbCommissionPercentOfSale.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.Percent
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
            Me.dgvAliases.AutoGenerateColumns = False
            Me.dgvAliases.BackgroundColor = System.Drawing.Color.Gainsboro
            DataGridViewCellStyle420.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
            DataGridViewCellStyle420.BackColor = System.Drawing.SystemColors.Control
            DataGridViewCellStyle420.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            DataGridViewCellStyle420.ForeColor = System.Drawing.SystemColors.WindowText
            DataGridViewCellStyle420.SelectionBackColor = System.Drawing.SystemColors.Highlight
            DataGridViewCellStyle420.SelectionForeColor = System.Drawing.SystemColors.HighlightText
            DataGridViewCellStyle420.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
            Me.dgvAliases.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle420
            Me.dgvAliases.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
            Me.dgvAliases.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvtbcAlias})
            Me.dgvAliases.DataSource = Me.bsAliases
            DataGridViewCellStyle421.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
            DataGridViewCellStyle421.BackColor = System.Drawing.SystemColors.Window
            DataGridViewCellStyle421.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            DataGridViewCellStyle421.ForeColor = System.Drawing.SystemColors.ControlText
            DataGridViewCellStyle421.SelectionBackColor = System.Drawing.SystemColors.Highlight
            DataGridViewCellStyle421.SelectionForeColor = System.Drawing.SystemColors.HighlightText
            DataGridViewCellStyle421.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
            Me.dgvAliases.DefaultCellStyle = DataGridViewCellStyle421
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
            'dgvtbcAlias
            '
            Me.dgvtbcAlias.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
            Me.dgvtbcAlias.DataPropertyName = "Alias"
            DataGridViewCellStyle422.BackColor = System.Drawing.Color.Gainsboro
            Me.dgvtbcAlias.DefaultCellStyle = DataGridViewCellStyle422
            Me.dgvtbcAlias.HeaderText = "Alias"
            Me.dgvtbcAlias.Name = "dgvtbcAlias"
            Me.dgvtbcAlias.ReadOnly = True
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
            Me.dgvSubstitutions.AutoGenerateColumns = False
            Me.dgvSubstitutions.BackgroundColor = System.Drawing.Color.Gainsboro
            Me.dgvSubstitutions.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
            DataGridViewCellStyle414.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
            DataGridViewCellStyle414.BackColor = System.Drawing.SystemColors.Control
            DataGridViewCellStyle414.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            DataGridViewCellStyle414.ForeColor = System.Drawing.SystemColors.WindowText
            DataGridViewCellStyle414.SelectionBackColor = System.Drawing.SystemColors.Highlight
            DataGridViewCellStyle414.SelectionForeColor = System.Drawing.SystemColors.HighlightText
            DataGridViewCellStyle414.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
            Me.dgvSubstitutions.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle414
            Me.dgvSubstitutions.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
            Me.dgvSubstitutions.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvtbcSubstitutesItemLookupCode, Me.dgvtbcSubstitutesItemDescription, Me.dgvtbcSubstitutesItemPrice})
            Me.dgvSubstitutions.DataSource = Me.bsSubstitutes
            DataGridViewCellStyle415.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
            DataGridViewCellStyle415.BackColor = System.Drawing.SystemColors.Window
            DataGridViewCellStyle415.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            DataGridViewCellStyle415.ForeColor = System.Drawing.SystemColors.ControlText
            DataGridViewCellStyle415.SelectionBackColor = System.Drawing.SystemColors.Highlight
            DataGridViewCellStyle415.SelectionForeColor = System.Drawing.SystemColors.HighlightText
            DataGridViewCellStyle415.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
            Me.dgvSubstitutions.DefaultCellStyle = DataGridViewCellStyle415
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
            'dgvtbcSubstitutesItemLookupCode
            '
            Me.dgvtbcSubstitutesItemLookupCode.DataPropertyName = "ItemLookupCode"
            DataGridViewCellStyle416.BackColor = System.Drawing.Color.Gainsboro
            Me.dgvtbcSubstitutesItemLookupCode.DefaultCellStyle = DataGridViewCellStyle416
            Me.dgvtbcSubstitutesItemLookupCode.FillWeight = 35.0!
            Me.dgvtbcSubstitutesItemLookupCode.HeaderText = "Item Lookup Code"
            Me.dgvtbcSubstitutesItemLookupCode.Name = "dgvtbcSubstitutesItemLookupCode"
            Me.dgvtbcSubstitutesItemLookupCode.ReadOnly = True
            Me.dgvtbcSubstitutesItemLookupCode.Width = 174
            '
            'dgvtbcSubstitutesItemDescription
            '
            Me.dgvtbcSubstitutesItemDescription.DataPropertyName = "Description"
            DataGridViewCellStyle417.BackColor = System.Drawing.Color.Gainsboro
            Me.dgvtbcSubstitutesItemDescription.DefaultCellStyle = DataGridViewCellStyle417
            Me.dgvtbcSubstitutesItemDescription.FillWeight = 45.0!
            Me.dgvtbcSubstitutesItemDescription.HeaderText = "Description"
            Me.dgvtbcSubstitutesItemDescription.Name = "dgvtbcSubstitutesItemDescription"
            Me.dgvtbcSubstitutesItemDescription.ReadOnly = True
            Me.dgvtbcSubstitutesItemDescription.Width = 224
            '
            'dgvtbcSubstitutesItemPrice
            '
            Me.dgvtbcSubstitutesItemPrice.DataPropertyName = "Price"
            DataGridViewCellStyle436.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
            DataGridViewCellStyle436.BackColor = System.Drawing.Color.Gainsboro
            DataGridViewCellStyle436.Format = "C2"
            Me.dgvtbcSubstitutesItemPrice.DefaultCellStyle = DataGridViewCellStyle436
            Me.dgvtbcSubstitutesItemPrice.FillWeight = 20.0!
            Me.dgvtbcSubstitutesItemPrice.HeaderText = "Price"
            Me.dgvtbcSubstitutesItemPrice.Name = "dgvtbcSubstitutesItemPrice"
            Me.dgvtbcSubstitutesItemPrice.ReadOnly = True
            '
            'bsSubstitutes
            '
            Me.bsSubstitutes.DataSource = GetType(RALVELIX.PosObjects.Item)
            '
            'tpSpecial
            '
            Me.tpSpecial.Controls.Add(Me.lblTareWeightPercent)
            Me.tpSpecial.Controls.Add(Me.atbTareWeightPercent)
            Me.tpSpecial.Controls.Add(Me.atbTareWeight)
            Me.tpSpecial.Controls.Add(Me.atbWeight)
            Me.tpSpecial.Controls.Add(Me.atbChildQuantity)
            Me.tpSpecial.Controls.Add(Me.atbTagAlongQuantity)
            Me.tpSpecial.Controls.Add(Me.btnPictureNameClear)
            Me.tpSpecial.Controls.Add(Me.txtPictureName)
            Me.tpSpecial.Controls.Add(Me.btnPictureNameBrowse)
            Me.tpSpecial.Controls.Add(Me.btnClearItemMessage)
            Me.tpSpecial.Controls.Add(Me.txtItemMessageTitle)
            Me.tpSpecial.Controls.Add(Me.btnLookupItemMessage)
            Me.tpSpecial.Controls.Add(Me.btnClearParentItem)
            Me.tpSpecial.Controls.Add(Me.txtParentItemLookupCode)
            Me.tpSpecial.Controls.Add(Me.btnLookupParentItem)
            Me.tpSpecial.Controls.Add(Me.btnClearTagAlongItem)
            Me.tpSpecial.Controls.Add(Me.txtTagAlongItemLookupCode)
            Me.tpSpecial.Controls.Add(Me.btnLookupTagAlongItem)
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
            'atbChildQuantity
            '
            Me.atbChildQuantity.CustomNumberFormat = Nothing
            Me.atbChildQuantity.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "ChildQuantity", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
            Me.atbChildQuantity.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
            Me.atbChildQuantity.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.AllBackColorChange
            Me.atbChildQuantity.Location = New System.Drawing.Point(132, 96)
            Me.atbChildQuantity.Name = "atbChildQuantity"
            Me.atbChildQuantity.ReadOnly = True
            Me.atbChildQuantity.Size = New System.Drawing.Size(75, 20)
            Me.atbChildQuantity.TabIndex = 11
            Me.atbChildQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            Me.atbChildQuantity.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.NonNegativeNumber
            '
            'atbTagAlongQuantity
            '
            Me.atbTagAlongQuantity.CustomNumberFormat = Nothing
            Me.atbTagAlongQuantity.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "TagalongQuantity", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
            Me.atbTagAlongQuantity.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
            Me.atbTagAlongQuantity.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.AllBackColorChange
            Me.atbTagAlongQuantity.Location = New System.Drawing.Point(132, 41)
            Me.atbTagAlongQuantity.Name = "atbTagAlongQuantity"
            Me.atbTagAlongQuantity.ReadOnly = True
            Me.atbTagAlongQuantity.Size = New System.Drawing.Size(75, 20)
            Me.atbTagAlongQuantity.TabIndex = 5
            Me.atbTagAlongQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            Me.atbTagAlongQuantity.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.NonNegativeNumber
            '
            'btnPictureNameClear
            '
            Me.btnPictureNameClear.BackgroundImage = Global.RALVELIX.PosObjects.My.Resources.Resources.Delete
            Me.btnPictureNameClear.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
            Me.btnPictureNameClear.FlatStyle = System.Windows.Forms.FlatStyle.Popup
            Me.btnPictureNameClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.btnPictureNameClear.ForeColor = System.Drawing.Color.Red
            Me.btnPictureNameClear.Location = New System.Drawing.Point(579, 15)
            Me.btnPictureNameClear.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
            Me.btnPictureNameClear.Name = "btnPictureNameClear"
            Me.btnPictureNameClear.Size = New System.Drawing.Size(20, 20)
            Me.btnPictureNameClear.TabIndex = 28
            Me.btnPictureNameClear.UseVisualStyleBackColor = True
            '
            'txtPictureName
            '
            Me.txtPictureName.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsItem, "PictureName", True))
            Me.txtPictureName.Location = New System.Drawing.Point(418, 15)
            Me.txtPictureName.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
            Me.txtPictureName.MaxLength = 50
            Me.txtPictureName.Name = "txtPictureName"
            Me.txtPictureName.Size = New System.Drawing.Size(162, 20)
            Me.txtPictureName.TabIndex = 27
            Me.txtPictureName.TabStop = False
            '
            'btnPictureNameBrowse
            '
            Me.btnPictureNameBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Popup
            Me.btnPictureNameBrowse.Image = Global.RALVELIX.PosObjects.My.Resources.Resources.magnifiyingglass
            Me.btnPictureNameBrowse.Location = New System.Drawing.Point(598, 15)
            Me.btnPictureNameBrowse.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
            Me.btnPictureNameBrowse.Name = "btnPictureNameBrowse"
            Me.btnPictureNameBrowse.Size = New System.Drawing.Size(20, 20)
            Me.btnPictureNameBrowse.TabIndex = 29
            Me.btnPictureNameBrowse.UseVisualStyleBackColor = True
            '
            'btnClearItemMessage
            '
            Me.btnClearItemMessage.BackgroundImage = Global.RALVELIX.PosObjects.My.Resources.Resources.Delete
            Me.btnClearItemMessage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
            Me.btnClearItemMessage.FlatStyle = System.Windows.Forms.FlatStyle.Popup
            Me.btnClearItemMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.btnClearItemMessage.ForeColor = System.Drawing.Color.Red
            Me.btnClearItemMessage.Location = New System.Drawing.Point(293, 125)
            Me.btnClearItemMessage.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
            Me.btnClearItemMessage.Name = "btnClearItemMessage"
            Me.btnClearItemMessage.Size = New System.Drawing.Size(20, 20)
            Me.btnClearItemMessage.TabIndex = 14
            Me.btnClearItemMessage.UseVisualStyleBackColor = True
            '
            'txtItemMessageTitle
            '
            Me.txtItemMessageTitle.Location = New System.Drawing.Point(132, 125)
            Me.txtItemMessageTitle.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
            Me.txtItemMessageTitle.Name = "txtItemMessageTitle"
            Me.txtItemMessageTitle.ReadOnly = True
            Me.txtItemMessageTitle.Size = New System.Drawing.Size(162, 20)
            Me.txtItemMessageTitle.TabIndex = 13
            Me.txtItemMessageTitle.TabStop = False
            '
            'btnLookupItemMessage
            '
            Me.btnLookupItemMessage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
            Me.btnLookupItemMessage.FlatStyle = System.Windows.Forms.FlatStyle.Popup
            Me.btnLookupItemMessage.Image = Global.RALVELIX.PosObjects.My.Resources.Resources.magnifiyingglass
            Me.btnLookupItemMessage.Location = New System.Drawing.Point(312, 125)
            Me.btnLookupItemMessage.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
            Me.btnLookupItemMessage.Name = "btnLookupItemMessage"
            Me.btnLookupItemMessage.Size = New System.Drawing.Size(20, 20)
            Me.btnLookupItemMessage.TabIndex = 15
            Me.btnLookupItemMessage.UseVisualStyleBackColor = True
            '
            'btnClearParentItem
            '
            Me.btnClearParentItem.BackgroundImage = Global.RALVELIX.PosObjects.My.Resources.Resources.Delete
            Me.btnClearParentItem.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
            Me.btnClearParentItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
            Me.btnClearParentItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.btnClearParentItem.ForeColor = System.Drawing.Color.Red
            Me.btnClearParentItem.Location = New System.Drawing.Point(293, 70)
            Me.btnClearParentItem.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
            Me.btnClearParentItem.Name = "btnClearParentItem"
            Me.btnClearParentItem.Size = New System.Drawing.Size(20, 20)
            Me.btnClearParentItem.TabIndex = 8
            Me.btnClearParentItem.UseVisualStyleBackColor = True
            '
            'txtParentItemLookupCode
            '
            Me.txtParentItemLookupCode.Location = New System.Drawing.Point(132, 70)
            Me.txtParentItemLookupCode.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
            Me.txtParentItemLookupCode.Name = "txtParentItemLookupCode"
            Me.txtParentItemLookupCode.ReadOnly = True
            Me.txtParentItemLookupCode.Size = New System.Drawing.Size(162, 20)
            Me.txtParentItemLookupCode.TabIndex = 7
            Me.txtParentItemLookupCode.TabStop = False
            '
            'btnLookupParentItem
            '
            Me.btnLookupParentItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
            Me.btnLookupParentItem.Image = Global.RALVELIX.PosObjects.My.Resources.Resources.magnifiyingglass
            Me.btnLookupParentItem.Location = New System.Drawing.Point(312, 70)
            Me.btnLookupParentItem.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
            Me.btnLookupParentItem.Name = "btnLookupParentItem"
            Me.btnLookupParentItem.Size = New System.Drawing.Size(20, 20)
            Me.btnLookupParentItem.TabIndex = 9
            Me.btnLookupParentItem.UseVisualStyleBackColor = True
            '
            'btnClearTagAlongItem
            '
            Me.btnClearTagAlongItem.BackgroundImage = Global.RALVELIX.PosObjects.My.Resources.Resources.Delete
            Me.btnClearTagAlongItem.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
            Me.btnClearTagAlongItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
            Me.btnClearTagAlongItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.btnClearTagAlongItem.ForeColor = System.Drawing.Color.Red
            Me.btnClearTagAlongItem.Location = New System.Drawing.Point(293, 15)
            Me.btnClearTagAlongItem.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
            Me.btnClearTagAlongItem.Name = "btnClearTagAlongItem"
            Me.btnClearTagAlongItem.Size = New System.Drawing.Size(20, 20)
            Me.btnClearTagAlongItem.TabIndex = 2
            Me.btnClearTagAlongItem.UseVisualStyleBackColor = True
            '
            'txtTagAlongItemLookupCode
            '
            Me.txtTagAlongItemLookupCode.Location = New System.Drawing.Point(132, 15)
            Me.txtTagAlongItemLookupCode.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
            Me.txtTagAlongItemLookupCode.Name = "txtTagAlongItemLookupCode"
            Me.txtTagAlongItemLookupCode.ReadOnly = True
            Me.txtTagAlongItemLookupCode.Size = New System.Drawing.Size(162, 20)
            Me.txtTagAlongItemLookupCode.TabIndex = 1
            Me.txtTagAlongItemLookupCode.TabStop = False
            '
            'btnLookupTagAlongItem
            '
            Me.btnLookupTagAlongItem.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
            Me.btnLookupTagAlongItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
            Me.btnLookupTagAlongItem.Image = Global.RALVELIX.PosObjects.My.Resources.Resources.magnifiyingglass
            Me.btnLookupTagAlongItem.Location = New System.Drawing.Point(312, 15)
            Me.btnLookupTagAlongItem.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
            Me.btnLookupTagAlongItem.Name = "btnLookupTagAlongItem"
            Me.btnLookupTagAlongItem.Size = New System.Drawing.Size(20, 20)
            Me.btnLookupTagAlongItem.TabIndex = 3
            Me.btnLookupTagAlongItem.UseVisualStyleBackColor = True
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
            Me.tpSerial.Controls.Add(Me.btnSerialDelete)
            Me.tpSerial.Controls.Add(Me.lblSerialEntries)
            Me.tpSerial.Controls.Add(Me.btnSerialAdd)
            Me.tpSerial.Controls.Add(Me.dgvtbcSerialNumbers)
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
            'btnSerialDelete
            '
            Me.btnSerialDelete.Enabled = False
            Me.btnSerialDelete.Location = New System.Drawing.Point(528, 87)
            Me.btnSerialDelete.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
            Me.btnSerialDelete.Name = "btnSerialDelete"
            Me.btnSerialDelete.Size = New System.Drawing.Size(90, 30)
            Me.btnSerialDelete.TabIndex = 7
            Me.btnSerialDelete.Text = "D&elete"
            Me.btnSerialDelete.UseVisualStyleBackColor = True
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
            'btnSerialAdd
            '
            Me.btnSerialAdd.Location = New System.Drawing.Point(528, 51)
            Me.btnSerialAdd.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
            Me.btnSerialAdd.Name = "btnSerialAdd"
            Me.btnSerialAdd.Size = New System.Drawing.Size(90, 30)
            Me.btnSerialAdd.TabIndex = 6
            Me.btnSerialAdd.Text = "&Add"
            Me.btnSerialAdd.UseVisualStyleBackColor = True
            '
            'dgvtbcSerialNumbers
            '
            Me.dgvtbcSerialNumbers.AllowUserToAddRows = False
            Me.dgvtbcSerialNumbers.AllowUserToDeleteRows = False
            Me.dgvtbcSerialNumbers.AllowUserToResizeRows = False
            Me.dgvtbcSerialNumbers.AutoGenerateColumns = False
            Me.dgvtbcSerialNumbers.BackgroundColor = System.Drawing.Color.Gainsboro
            DataGridViewCellStyle423.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
            DataGridViewCellStyle423.BackColor = System.Drawing.SystemColors.Control
            DataGridViewCellStyle423.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            DataGridViewCellStyle423.ForeColor = System.Drawing.SystemColors.WindowText
            DataGridViewCellStyle423.SelectionBackColor = System.Drawing.SystemColors.Highlight
            DataGridViewCellStyle423.SelectionForeColor = System.Drawing.SystemColors.HighlightText
            DataGridViewCellStyle423.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
            Me.dgvtbcSerialNumbers.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle423
            Me.dgvtbcSerialNumbers.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
            Me.dgvtbcSerialNumbers.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvtbcSerialNumber1, Me.dgvtbcSerialNumber2, Me.dgvtbcSerialNumber3, Me.dgvtbcStatus})
            Me.dgvtbcSerialNumbers.DataSource = Me.bsSerialNumbers
            DataGridViewCellStyle424.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
            DataGridViewCellStyle424.BackColor = System.Drawing.SystemColors.Window
            DataGridViewCellStyle424.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            DataGridViewCellStyle424.ForeColor = System.Drawing.SystemColors.ControlText
            DataGridViewCellStyle424.SelectionBackColor = System.Drawing.SystemColors.Highlight
            DataGridViewCellStyle424.SelectionForeColor = System.Drawing.SystemColors.HighlightText
            DataGridViewCellStyle424.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
            Me.dgvtbcSerialNumbers.DefaultCellStyle = DataGridViewCellStyle424
            Me.dgvtbcSerialNumbers.Location = New System.Drawing.Point(15, 51)
            Me.dgvtbcSerialNumbers.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
            Me.dgvtbcSerialNumbers.MultiSelect = False
            Me.dgvtbcSerialNumbers.Name = "dgvtbcSerialNumbers"
            Me.dgvtbcSerialNumbers.ReadOnly = True
            Me.dgvtbcSerialNumbers.RowHeadersVisible = False
            Me.dgvtbcSerialNumbers.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
            Me.dgvtbcSerialNumbers.Size = New System.Drawing.Size(501, 267)
            Me.dgvtbcSerialNumbers.TabIndex = 5
            '
            'dgvtbcSerialNumber1
            '
            Me.dgvtbcSerialNumber1.DataPropertyName = "SerialNumber1"
            DataGridViewCellStyle425.BackColor = System.Drawing.Color.Gainsboro
            Me.dgvtbcSerialNumber1.DefaultCellStyle = DataGridViewCellStyle425
            Me.dgvtbcSerialNumber1.HeaderText = "S/N 1"
            Me.dgvtbcSerialNumber1.Name = "dgvtbcSerialNumber1"
            Me.dgvtbcSerialNumber1.ReadOnly = True
            '
            'dgvtbcSerialNumber2
            '
            Me.dgvtbcSerialNumber2.DataPropertyName = "SerialNumber2"
            DataGridViewCellStyle426.BackColor = System.Drawing.Color.Gainsboro
            Me.dgvtbcSerialNumber2.DefaultCellStyle = DataGridViewCellStyle426
            Me.dgvtbcSerialNumber2.HeaderText = "S/N 2"
            Me.dgvtbcSerialNumber2.Name = "dgvtbcSerialNumber2"
            Me.dgvtbcSerialNumber2.ReadOnly = True
            Me.dgvtbcSerialNumber2.Visible = False
            '
            'dgvtbcSerialNumber3
            '
            Me.dgvtbcSerialNumber3.DataPropertyName = "SerialNumber3"
            DataGridViewCellStyle427.BackColor = System.Drawing.Color.Gainsboro
            Me.dgvtbcSerialNumber3.DefaultCellStyle = DataGridViewCellStyle427
            Me.dgvtbcSerialNumber3.HeaderText = "S/N 3"
            Me.dgvtbcSerialNumber3.Name = "dgvtbcSerialNumber3"
            Me.dgvtbcSerialNumber3.ReadOnly = True
            Me.dgvtbcSerialNumber3.Visible = False
            '
            'dgvtbcStatus
            '
            Me.dgvtbcStatus.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
            Me.dgvtbcStatus.DataPropertyName = "StatusText"
            DataGridViewCellStyle429.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
            DataGridViewCellStyle429.BackColor = System.Drawing.Color.Gainsboro
            Me.dgvtbcStatus.DefaultCellStyle = DataGridViewCellStyle429
            Me.dgvtbcStatus.HeaderText = "StatusText"
            Me.dgvtbcStatus.Name = "dgvtbcStatus"
            Me.dgvtbcStatus.ReadOnly = True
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
            Me.atbKitsToBeBuilt.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.AllBackColorChange
            Me.atbKitsToBeBuilt.Location = New System.Drawing.Point(441, 294)
            Me.atbKitsToBeBuilt.Name = "atbKitsToBeBuilt"
            Me.atbKitsToBeBuilt.ReadOnly = True
            Me.atbKitsToBeBuilt.Size = New System.Drawing.Size(75, 20)
            Me.atbKitsToBeBuilt.SuppressInvalidInput = True
            Me.atbKitsToBeBuilt.TabIndex = 7
            Me.atbKitsToBeBuilt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            Me.atbKitsToBeBuilt.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.NonNegativeNumber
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
            DataGridViewCellStyle430.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
            DataGridViewCellStyle430.BackColor = System.Drawing.SystemColors.Control
            DataGridViewCellStyle430.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            DataGridViewCellStyle430.ForeColor = System.Drawing.SystemColors.WindowText
            DataGridViewCellStyle430.SelectionBackColor = System.Drawing.SystemColors.Highlight
            DataGridViewCellStyle430.SelectionForeColor = System.Drawing.SystemColors.HighlightText
            DataGridViewCellStyle430.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
            Me.dgvKit.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle430
            Me.dgvKit.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
            Me.dgvKit.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvtbcKitItemLookupCode, Me.dgvtbcKitItemDescription, Me.dtvtbcKitPrice, Me.dgvtbcKitQuantity})
            DataGridViewCellStyle431.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
            DataGridViewCellStyle431.BackColor = System.Drawing.SystemColors.Window
            DataGridViewCellStyle431.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            DataGridViewCellStyle431.ForeColor = System.Drawing.SystemColors.ControlText
            DataGridViewCellStyle431.SelectionBackColor = System.Drawing.SystemColors.Highlight
            DataGridViewCellStyle431.SelectionForeColor = System.Drawing.SystemColors.HighlightText
            DataGridViewCellStyle431.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
            Me.dgvKit.DefaultCellStyle = DataGridViewCellStyle431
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
            'dgvtbcKitItemLookupCode
            '
            Me.dgvtbcKitItemLookupCode.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
            DataGridViewCellStyle432.BackColor = System.Drawing.Color.Gainsboro
            Me.dgvtbcKitItemLookupCode.DefaultCellStyle = DataGridViewCellStyle432
            Me.dgvtbcKitItemLookupCode.FillWeight = 25.0!
            Me.dgvtbcKitItemLookupCode.HeaderText = "Item Lookup Code"
            Me.dgvtbcKitItemLookupCode.Name = "dgvtbcKitItemLookupCode"
            Me.dgvtbcKitItemLookupCode.ReadOnly = True
            '
            'dgvtbcKitItemDescription
            '
            Me.dgvtbcKitItemDescription.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
            DataGridViewCellStyle433.BackColor = System.Drawing.Color.Gainsboro
            Me.dgvtbcKitItemDescription.DefaultCellStyle = DataGridViewCellStyle433
            Me.dgvtbcKitItemDescription.FillWeight = 45.0!
            Me.dgvtbcKitItemDescription.HeaderText = "Description"
            Me.dgvtbcKitItemDescription.Name = "dgvtbcKitItemDescription"
            Me.dgvtbcKitItemDescription.ReadOnly = True
            '
            'dtvtbcKitPrice
            '
            Me.dtvtbcKitPrice.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
            DataGridViewCellStyle434.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
            DataGridViewCellStyle434.BackColor = System.Drawing.Color.Gainsboro
            DataGridViewCellStyle434.Format = "C2"
            Me.dtvtbcKitPrice.DefaultCellStyle = DataGridViewCellStyle434
            Me.dtvtbcKitPrice.FillWeight = 15.0!
            Me.dtvtbcKitPrice.HeaderText = "Price"
            Me.dtvtbcKitPrice.Name = "dtvtbcKitPrice"
            Me.dtvtbcKitPrice.ReadOnly = True
            '
            'dgvtbcKitQuantity
            '
            Me.dgvtbcKitQuantity.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
            Me.dgvtbcKitQuantity.FillWeight = 15.0!
            Me.dgvtbcKitQuantity.HeaderText = "Quantity"
            Me.dgvtbcKitQuantity.Name = "dgvtbcKitQuantity"
            Me.dgvtbcKitQuantity.ReadOnly = True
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
            CType(Me.bsItem, System.ComponentModel.ISupportInitialize).EndInit()
            Me.grpBlockSales.ResumeLayout(False)
            Me.grpBlockSales.PerformLayout()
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
            Me.grpPriceBounds.ResumeLayout(False)
            Me.grpPriceBounds.PerformLayout()
            Me.grpCommissionBasis.ResumeLayout(False)
            Me.grpCommissionBasis.PerformLayout()
            CType(Me.bsSerialNumbers, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.bsAliases, System.ComponentModel.ISupportInitialize).EndInit()
            Me.tcMain.ResumeLayout(False)
            Me.tpGeneral.ResumeLayout(False)
            Me.tpGeneral.PerformLayout()
            CType(Me.dgvMemberOf, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.pbBarcode, System.ComponentModel.ISupportInitialize).EndInit()
            Me.tpInventory.ResumeLayout(False)
            Me.tpSuppliers.ResumeLayout(False)
            CType(Me.dgvSupplierList, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.bsSuppliers, System.ComponentModel.ISupportInitialize).EndInit()
            Me.tpPricing.ResumeLayout(False)
            Me.tpDiscounts.ResumeLayout(False)
            Me.tpDiscounts.PerformLayout()
            CType(Me.bsBuyXGetYDiscounts, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.dgvPricingTable, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.bsCustomQuantityDiscount, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.bsMixAndMatchDiscounts, System.ComponentModel.ISupportInitialize).EndInit()
            Me.tpCommission.ResumeLayout(False)
            Me.grpCommissionSchedule.ResumeLayout(False)
            Me.grpCommissionSchedule.PerformLayout()
            Me.tpAliases.ResumeLayout(False)
            CType(Me.dgvAliases, System.ComponentModel.ISupportInitialize).EndInit()
            Me.tpSubstitutes.ResumeLayout(False)
            CType(Me.dgvSubstitutions, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.bsSubstitutes, System.ComponentModel.ISupportInitialize).EndInit()
            Me.tpSpecial.ResumeLayout(False)
            Me.tpSpecial.PerformLayout()
            CType(Me.pbItemPicture, System.ComponentModel.ISupportInitialize).EndInit()
            Me.tpSerial.ResumeLayout(False)
            Me.tpSerial.PerformLayout()
            CType(Me.dgvtbcSerialNumbers, System.ComponentModel.ISupportInitialize).EndInit()
            Me.tpKit.ResumeLayout(False)
            Me.tpKit.PerformLayout()
            CType(Me.dgvKit, System.ComponentModel.ISupportInitialize).EndInit()
            Me.tpOptions.ResumeLayout(False)
            Me.ResumeLayout(False)

        End Sub

    End Class

End Namespace
