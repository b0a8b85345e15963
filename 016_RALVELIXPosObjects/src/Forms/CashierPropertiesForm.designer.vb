Imports System.ComponentModel
Imports System.Windows.Forms
Imports RALVELIX.Common.Forms
Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CashierPropertiesForm
    Inherits RALVELIX.Common.Forms.BindableFormInternal

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.bsCashier = New System.Windows.Forms.BindingSource(Me.components)
        Me.txtEmailAddress = New System.Windows.Forms.TextBox
        Me.txtTelephoneNumber = New System.Windows.Forms.TextBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.txtNumber = New System.Windows.Forms.TextBox
        Me.cmbCashDrawer = New System.Windows.Forms.ComboBox
        Me.rtxtReturnLimit = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.rtxtFloorLimit = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.cmbSecuirtyLevel = New System.Windows.Forms.ComboBox
        Me.rdgvSecurityRights = New System.Windows.Forms.DataGridView
        Me.dgvchkAllowed = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.dtvtbcCashierRights = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.rdoNoLimit = New System.Windows.Forms.RadioButton
        Me.rdoLimitPercent = New System.Windows.Forms.RadioButton
        Me.rdoLimitAmount = New System.Windows.Forms.RadioButton
        Me.rtxtLimitPercent = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.rtxtLimitAmount = New RALVELIX.Common.Forms.RalvelixTextBox
        Dim grpCashierProperites As System.Windows.Forms.GroupBox = New System.Windows.Forms.GroupBox
        Dim lblPassword As System.Windows.Forms.Label = New System.Windows.Forms.Label
        Dim lblEmailAddress As System.Windows.Forms.Label = New System.Windows.Forms.Label
        Dim lblPhoneNumber As System.Windows.Forms.Label = New System.Windows.Forms.Label
        Dim lblName As System.Windows.Forms.Label = New System.Windows.Forms.Label
        Dim lblNumber As System.Windows.Forms.Label = New System.Windows.Forms.Label
        Dim grpRegisterProperties As System.Windows.Forms.GroupBox = New System.Windows.Forms.GroupBox
        Dim lblReturnLimit As System.Windows.Forms.Label = New System.Windows.Forms.Label
        Dim lblFloorLimit As System.Windows.Forms.Label = New System.Windows.Forms.Label
        Dim lblCashDrawer As System.Windows.Forms.Label = New System.Windows.Forms.Label
        Dim grpSecurity As System.Windows.Forms.GroupBox = New System.Windows.Forms.GroupBox
        Dim lblSecurityLevel As System.Windows.Forms.Label = New System.Windows.Forms.Label
        Dim grpOverShortLimits As System.Windows.Forms.GroupBox = New System.Windows.Forms.GroupBox
        Dim lblOverShortHeader As System.Windows.Forms.Label = New System.Windows.Forms.Label
        grpCashierProperites.SuspendLayout()
        CType(Me.bsCashier, System.ComponentModel.ISupportInitialize).BeginInit()
        grpRegisterProperties.SuspendLayout()
        grpSecurity.SuspendLayout()
        CType(Me.rdgvSecurityRights, System.ComponentModel.ISupportInitialize).BeginInit()
        grpOverShortLimits.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnHelp
        '
        Me.btnHelp.Enabled = False
        Me.btnHelp.Location = New System.Drawing.Point(489, 373)
        Me.btnHelp.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(90, 30)
        Me.btnHelp.TabIndex = 6
        Me.btnHelp.Text = "&Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(393, 373)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 30)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(297, 373)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(90, 30)
        Me.btnOk.TabIndex = 4
        Me.btnOk.Text = "&Ok"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'grpCashierProperites
        '
        grpCashierProperites.Controls.Add(lblPassword)
        grpCashierProperites.Controls.Add(lblEmailAddress)
        grpCashierProperites.Controls.Add(lblPhoneNumber)
        grpCashierProperites.Controls.Add(lblName)
        grpCashierProperites.Controls.Add(lblNumber)
        grpCashierProperites.Controls.Add(Me.txtPassword)
        grpCashierProperites.Controls.Add(Me.txtEmailAddress)
        grpCashierProperites.Controls.Add(Me.txtTelephoneNumber)
        grpCashierProperites.Controls.Add(Me.txtName)
        grpCashierProperites.Controls.Add(Me.txtNumber)
        grpCashierProperites.Location = New System.Drawing.Point(15, 15)
        grpCashierProperites.Margin = New System.Windows.Forms.Padding(3, 3, 6, 6)
        grpCashierProperites.Name = "grpCashierProperties"
        grpCashierProperites.Padding = New System.Windows.Forms.Padding(12, 6, 12, 12)
        grpCashierProperites.Size = New System.Drawing.Size(326, 161)
        grpCashierProperites.TabIndex = 0
        grpCashierProperites.TabStop = False
        grpCashierProperites.Text = "Cashier Properties"
        '
        'lblPassword
        '
        lblPassword.AutoSize = True
        lblPassword.Location = New System.Drawing.Point(15, 129)
        lblPassword.Name = "lblPassword"
        lblPassword.Size = New System.Drawing.Size(56, 13)
        lblPassword.TabIndex = 9
        lblPassword.Text = "&Password:"
        '
        'lblEmailAddress
        '
        lblEmailAddress.AutoSize = True
        lblEmailAddress.Location = New System.Drawing.Point(15, 103)
        lblEmailAddress.Name = "lblEmailAddress"
        lblEmailAddress.Size = New System.Drawing.Size(76, 13)
        lblEmailAddress.TabIndex = 6
        lblEmailAddress.Text = "&Email Address:"
        '
        'lblPhoneNumber
        '
        lblPhoneNumber.AutoSize = True
        lblPhoneNumber.Location = New System.Drawing.Point(15, 77)
        lblPhoneNumber.Name = "lblPhoneNumber"
        lblPhoneNumber.Size = New System.Drawing.Size(61, 13)
        lblPhoneNumber.TabIndex = 4
        lblPhoneNumber.Text = "&Telephone:"
        '
        'lblName
        '
        lblName.AutoSize = True
        lblName.Location = New System.Drawing.Point(15, 51)
        lblName.Name = "lblName"
        lblName.Size = New System.Drawing.Size(38, 13)
        lblName.TabIndex = 2
        lblName.Text = "Na&me:"
        '
        'lblNumber
        '
        lblNumber.AutoSize = True
        lblNumber.Location = New System.Drawing.Point(15, 25)
        lblNumber.Name = "lblNumber"
        lblNumber.Size = New System.Drawing.Size(47, 13)
        lblNumber.TabIndex = 0
        lblNumber.Text = "&Number:"
        '
        'txtPassword
        '
        Me.txtPassword.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPassword.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCashier, "Password", True))
        Me.txtPassword.Location = New System.Drawing.Point(97, 126)
        Me.txtPassword.MaxLength = 12
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(214, 20)
        Me.txtPassword.TabIndex = 10
        Me.txtPassword.UseSystemPasswordChar = True
        '
        'bsCashier
        '
        Me.bsCashier.DataSource = GetType(RALVELIX.PosObjects.Cashier)
        '
        'txtEmailAddress
        '
        Me.txtEmailAddress.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmailAddress.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCashier, "EmailAddress", True))
        Me.txtEmailAddress.Location = New System.Drawing.Point(97, 100)
        Me.txtEmailAddress.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.txtEmailAddress.MaxLength = 255
        Me.txtEmailAddress.Name = "txtEmailAddress"
        Me.txtEmailAddress.Size = New System.Drawing.Size(214, 20)
        Me.txtEmailAddress.TabIndex = 7
        '
        'txtTelephoneNumber
        '
        Me.txtTelephoneNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTelephoneNumber.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCashier, "PhoneNumber", True))
        Me.txtTelephoneNumber.Location = New System.Drawing.Point(97, 74)
        Me.txtTelephoneNumber.MaxLength = 30
        Me.txtTelephoneNumber.Name = "txtTelephoneNumber"
        Me.txtTelephoneNumber.Size = New System.Drawing.Size(214, 20)
        Me.txtTelephoneNumber.TabIndex = 5
        '
        'txtName
        '
        Me.txtName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCashier, "Name", True))
        Me.txtName.Location = New System.Drawing.Point(97, 48)
        Me.txtName.MaxLength = 50
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(214, 20)
        Me.txtName.TabIndex = 3
        '
        'txtNumber
        '
        Me.txtNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNumber.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCashier, "Number", True))
        Me.txtNumber.Location = New System.Drawing.Point(97, 22)
        Me.txtNumber.MaxLength = 9
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(214, 20)
        Me.txtNumber.TabIndex = 1
        '
        'grpRegisterProperties
        '
        grpRegisterProperties.Controls.Add(Me.cmbCashDrawer)
        grpRegisterProperties.Controls.Add(lblReturnLimit)
        grpRegisterProperties.Controls.Add(lblFloorLimit)
        grpRegisterProperties.Controls.Add(lblCashDrawer)
        grpRegisterProperties.Controls.Add(Me.rtxtReturnLimit)
        grpRegisterProperties.Controls.Add(Me.rtxtFloorLimit)
        grpRegisterProperties.Location = New System.Drawing.Point(353, 15)
        grpRegisterProperties.Margin = New System.Windows.Forms.Padding(6, 3, 3, 6)
        grpRegisterProperties.Name = "grpRegisterProperties"
        grpRegisterProperties.Padding = New System.Windows.Forms.Padding(12, 6, 12, 12)
        grpRegisterProperties.Size = New System.Drawing.Size(226, 161)
        grpRegisterProperties.TabIndex = 1
        grpRegisterProperties.TabStop = False
        grpRegisterProperties.Text = "Register Properties"
        '
        'cmbCashDrawer
        '
        Me.cmbCashDrawer.FormattingEnabled = True
        Me.cmbCashDrawer.Location = New System.Drawing.Point(102, 22)
        Me.cmbCashDrawer.Name = "cmbCashDrawer"
        Me.cmbCashDrawer.Size = New System.Drawing.Size(109, 21)
        Me.cmbCashDrawer.TabIndex = 1
        '
        'lblReturnLimit
        '
        lblReturnLimit.AutoSize = True
        lblReturnLimit.Location = New System.Drawing.Point(15, 77)
        lblReturnLimit.Name = "lblReturnLimit"
        lblReturnLimit.Size = New System.Drawing.Size(66, 13)
        lblReturnLimit.TabIndex = 4
        lblReturnLimit.Text = "Return &Limit:"
        '
        'lblFloorLimit
        '
        lblFloorLimit.AutoSize = True
        lblFloorLimit.Location = New System.Drawing.Point(15, 51)
        lblFloorLimit.Name = "lblFloorLimit"
        lblFloorLimit.Size = New System.Drawing.Size(57, 13)
        lblFloorLimit.TabIndex = 2
        lblFloorLimit.Text = "&Floor Limit:"
        '
        'lblCashDrawer
        '
        lblCashDrawer.AutoSize = True
        lblCashDrawer.Location = New System.Drawing.Point(15, 25)
        lblCashDrawer.Name = "lblCashDrawer"
        lblCashDrawer.Size = New System.Drawing.Size(81, 13)
        lblCashDrawer.TabIndex = 0
        lblCashDrawer.Text = "Cash &Drawer #:"
        '
        'rtxtReturnLimit
        '
        Me.rtxtReturnLimit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtxtReturnLimit.CustomNumberFormat = Nothing
        Me.rtxtReturnLimit.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCashier, "ReturnLimit", True))
        Me.rtxtReturnLimit.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtReturnLimit.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.BackColor
        Me.rtxtReturnLimit.Location = New System.Drawing.Point(102, 74)
        Me.rtxtReturnLimit.Name = "rtxtReturnLimit"
        Me.rtxtReturnLimit.Size = New System.Drawing.Size(109, 20)
        Me.rtxtReturnLimit.TabIndex = 5
        Me.rtxtReturnLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rtxtReturnLimit.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.Currency
        Me.rtxtReturnLimit.UseFixedDecimal = True
        '
        'rtxtFloorLimit
        '
        Me.rtxtFloorLimit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtxtFloorLimit.CustomNumberFormat = Nothing
        Me.rtxtFloorLimit.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCashier, "FloorLimit", True))
        Me.rtxtFloorLimit.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtFloorLimit.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.BackColor
        Me.rtxtFloorLimit.Location = New System.Drawing.Point(102, 48)
        Me.rtxtFloorLimit.Name = "rtxtFloorLimit"
        Me.rtxtFloorLimit.Size = New System.Drawing.Size(109, 20)
        Me.rtxtFloorLimit.TabIndex = 3
        Me.rtxtFloorLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rtxtFloorLimit.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.Currency
        Me.rtxtFloorLimit.UseFixedDecimal = True
        '
        'grpSecurity
        '
        grpSecurity.Controls.Add(lblSecurityLevel)
        grpSecurity.Controls.Add(Me.cmbSecuirtyLevel)
        grpSecurity.Controls.Add(Me.rdgvSecurityRights)
        grpSecurity.Location = New System.Drawing.Point(15, 188)
        grpSecurity.Name = "grpSecurity"
        grpSecurity.Padding = New System.Windows.Forms.Padding(12, 6, 12, 12)
        grpSecurity.Size = New System.Drawing.Size(326, 174)
        grpSecurity.TabIndex = 2
        grpSecurity.TabStop = False
        grpSecurity.Text = "Security"
        '
        'lblSecurityLevel
        '
        lblSecurityLevel.AutoSize = True
        lblSecurityLevel.Location = New System.Drawing.Point(15, 25)
        lblSecurityLevel.Name = "lblSecurityLevel"
        lblSecurityLevel.Size = New System.Drawing.Size(77, 13)
        lblSecurityLevel.TabIndex = 0
        lblSecurityLevel.Text = "&Security Level:"
        '
        'cmbSecuirtyLevel
        '
        Me.cmbSecuirtyLevel.FormattingEnabled = True
        Me.cmbSecuirtyLevel.Location = New System.Drawing.Point(97, 22)
        Me.cmbSecuirtyLevel.Name = "cmbSecuirtyLevel"
        Me.cmbSecuirtyLevel.Size = New System.Drawing.Size(100, 21)
        Me.cmbSecuirtyLevel.TabIndex = 1
        '
        'rdgvSecurityRights
        '
        Me.rdgvSecurityRights.AllowUserToAddRows = False
        Me.rdgvSecurityRights.AllowUserToDeleteRows = False
        Me.rdgvSecurityRights.AllowUserToResizeRows = False
        Me.rdgvSecurityRights.BackgroundColor = System.Drawing.SystemColors.Window
        Me.rdgvSecurityRights.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.rdgvSecurityRights.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvchkAllowed, Me.dtvtbcCashierRights})
        Me.rdgvSecurityRights.Location = New System.Drawing.Point(15, 49)
        Me.rdgvSecurityRights.MultiSelect = False
        Me.rdgvSecurityRights.Name = "rdgvSecurityRights"
        Me.rdgvSecurityRights.RowHeadersVisible = False
        Me.rdgvSecurityRights.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.rdgvSecurityRights.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.rdgvSecurityRights.Size = New System.Drawing.Size(296, 110)
        Me.rdgvSecurityRights.TabIndex = 2
        '
        'dgvchkAllowed
        '
        Me.dgvchkAllowed.HeaderText = "Allowed"
        Me.dgvchkAllowed.Name = "dgvchkAllowed"
        Me.dgvchkAllowed.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvchkAllowed.Width = 50
        '
        'dtvtbcCashierRights
        '
        Me.dtvtbcCashierRights.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Gainsboro
        Me.dtvtbcCashierRights.DefaultCellStyle = DataGridViewCellStyle1
        Me.dtvtbcCashierRights.HeaderText = "Cashier Right"
        Me.dtvtbcCashierRights.Name = "dtvtbcCashierRights"
        Me.dtvtbcCashierRights.ReadOnly = True
        '
        'grpOverShortLimits
        '
        grpOverShortLimits.Controls.Add(lblOverShortHeader)
        grpOverShortLimits.Controls.Add(Me.rdoNoLimit)
        grpOverShortLimits.Controls.Add(Me.rdoLimitPercent)
        grpOverShortLimits.Controls.Add(Me.rdoLimitAmount)
        grpOverShortLimits.Controls.Add(Me.rtxtLimitPercent)
        grpOverShortLimits.Controls.Add(Me.rtxtLimitAmount)
        grpOverShortLimits.Location = New System.Drawing.Point(353, 188)
        grpOverShortLimits.Margin = New System.Windows.Forms.Padding(6, 6, 3, 6)
        grpOverShortLimits.Name = "grpOverShortLimits"
        grpOverShortLimits.Padding = New System.Windows.Forms.Padding(12, 6, 12, 12)
        grpOverShortLimits.Size = New System.Drawing.Size(226, 174)
        grpOverShortLimits.TabIndex = 3
        grpOverShortLimits.TabStop = False
        grpOverShortLimits.Text = "Over/Short Limits"
        '
        'lblOverShortHeader
        '
        lblOverShortHeader.Location = New System.Drawing.Point(14, 19)
        lblOverShortHeader.Name = "lblOverShortHeader"
        lblOverShortHeader.Size = New System.Drawing.Size(207, 60)
        lblOverShortHeader.TabIndex = 0
        lblOverShortHeader.Text = "These set the amount of over/short errors allowed for the cashier when closing ba" & _
            "tches (generating Z or ZZ reports)."
        '
        'rdoNoLimit
        '
        Me.rdoNoLimit.AutoSize = True
        Me.rdoNoLimit.Location = New System.Drawing.Point(15, 88)
        Me.rdoNoLimit.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.rdoNoLimit.Name = "rdoNoLimit"
        Me.rdoNoLimit.Size = New System.Drawing.Size(63, 17)
        Me.rdoNoLimit.TabIndex = 1
        Me.rdoNoLimit.TabStop = True
        Me.rdoNoLimit.Text = "No L&imit"
        Me.rdoNoLimit.UseVisualStyleBackColor = True
        '
        'rdoLimitPercent
        '
        Me.rdoLimitPercent.AutoSize = True
        Me.rdoLimitPercent.Location = New System.Drawing.Point(15, 140)
        Me.rdoLimitPercent.Margin = New System.Windows.Forms.Padding(3, 6, 3, 4)
        Me.rdoLimitPercent.Name = "rdoLimitPercent"
        Me.rdoLimitPercent.Size = New System.Drawing.Size(89, 17)
        Me.rdoLimitPercent.TabIndex = 4
        Me.rdoLimitPercent.TabStop = True
        Me.rdoLimitPercent.Text = "Limit Pe&rcent:"
        Me.rdoLimitPercent.UseVisualStyleBackColor = True
        '
        'rdoLimitAmount
        '
        Me.rdoLimitAmount.AutoSize = True
        Me.rdoLimitAmount.Location = New System.Drawing.Point(15, 114)
        Me.rdoLimitAmount.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.rdoLimitAmount.Name = "rdoLimitAmount"
        Me.rdoLimitAmount.Size = New System.Drawing.Size(88, 17)
        Me.rdoLimitAmount.TabIndex = 2
        Me.rdoLimitAmount.TabStop = True
        Me.rdoLimitAmount.Text = "Limit &Amount:"
        Me.rdoLimitAmount.UseVisualStyleBackColor = True
        '
        'rtxtLimitPercent
        '
        Me.rtxtLimitPercent.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtxtLimitPercent.CustomNumberFormat = Nothing
        Me.rtxtLimitPercent.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCashier, "MaxOverShortPercent", True))
        Me.rtxtLimitPercent.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtLimitPercent.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.BackColor
        Me.rtxtLimitPercent.Location = New System.Drawing.Point(111, 139)
        Me.rtxtLimitPercent.Name = "rtxtLimitPercent"
        Me.rtxtLimitPercent.ReadOnly = True
        Me.rtxtLimitPercent.ReplaceEmptyStringWithZero = True
        Me.rtxtLimitPercent.Size = New System.Drawing.Size(100, 20)
        Me.rtxtLimitPercent.SuppressInvalidInput = True
        Me.rtxtLimitPercent.TabIndex = 5
        Me.rtxtLimitPercent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rtxtLimitPercent.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.Percent
        '
        'rtxtLimitAmount
        '
        Me.rtxtLimitAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtxtLimitAmount.CustomNumberFormat = Nothing
        Me.rtxtLimitAmount.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsCashier, "MaxOverShortAmount", True))
        Me.rtxtLimitAmount.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.rtxtLimitAmount.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.BackColor
        Me.rtxtLimitAmount.Location = New System.Drawing.Point(111, 113)
        Me.rtxtLimitAmount.Name = "rtxtLimitAmount"
        Me.rtxtLimitAmount.ReadOnly = True
        Me.rtxtLimitAmount.ReplaceEmptyStringWithZero = True
        Me.rtxtLimitAmount.Size = New System.Drawing.Size(100, 20)
        Me.rtxtLimitAmount.SuppressInvalidInput = True
        Me.rtxtLimitAmount.TabIndex = 3
        Me.rtxtLimitAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.rtxtLimitAmount.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.Currency
        Me.rtxtLimitAmount.UseFixedDecimal = True
        '
        'CashierPropertiesForm
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(594, 418)
        Me.Controls.Add(grpOverShortLimits)
        Me.Controls.Add(grpSecurity)
        Me.Controls.Add(grpRegisterProperties)
        Me.Controls.Add(grpCashierProperites)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnHelp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CashierPropertiesForm"
        Me.Padding = New System.Windows.Forms.Padding(12)
        Me.ShowInTaskbar = False
        Me.Text = "CashierPropertiesForm"
        grpCashierProperites.ResumeLayout(False)
        grpCashierProperites.PerformLayout()
        CType(Me.bsCashier, System.ComponentModel.ISupportInitialize).EndInit()
        grpRegisterProperties.ResumeLayout(False)
        grpRegisterProperties.PerformLayout()
        grpSecurity.ResumeLayout(False)
        grpSecurity.PerformLayout()
        CType(Me.rdgvSecurityRights, System.ComponentModel.ISupportInitialize).EndInit()
        grpOverShortLimits.ResumeLayout(False)
        grpOverShortLimits.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Protected Friend WithEvents btnHelp As System.Windows.Forms.Button
    Protected Friend WithEvents btnCancel As System.Windows.Forms.Button
    Protected Friend WithEvents btnOk As System.Windows.Forms.Button
    Protected Friend WithEvents txtTelephoneNumber As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtName As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtNumber As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtEmailAddress As System.Windows.Forms.TextBox
    Protected Friend WithEvents rtxtReturnLimit As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents rtxtFloorLimit As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents rdoLimitAmount As System.Windows.Forms.RadioButton
    Protected Friend WithEvents rtxtLimitPercent As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents rtxtLimitAmount As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents rdoNoLimit As System.Windows.Forms.RadioButton
    Protected Friend WithEvents rdoLimitPercent As System.Windows.Forms.RadioButton
    Protected Friend WithEvents cmbSecuirtyLevel As System.Windows.Forms.ComboBox
    Protected Friend WithEvents rdgvSecurityRights As System.Windows.Forms.DataGridView
    Protected Friend WithEvents cmbCashDrawer As System.Windows.Forms.ComboBox
    Protected Friend WithEvents dgvchkAllowed As System.Windows.Forms.DataGridViewCheckBoxColumn
    Protected Friend WithEvents dtvtbcCashierRights As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents bsCashier As System.Windows.Forms.BindingSource

End Class
End Namespace
