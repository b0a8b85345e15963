<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReasonCodePropertiesForm
    Inherits RALVELIX.Common.Forms.RalvelixForm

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
        Dim lblCode As System.Windows.Forms.Label
        Dim lblDescription As System.Windows.Forms.Label
        Dim lblStartDate As System.Windows.Forms.Label
        Dim lblEndDate As System.Windows.Forms.Label
        Dim lblType As System.Windows.Forms.Label
        Me.cmbType = New System.Windows.Forms.ComboBox
        Me.txtCode = New System.Windows.Forms.TextBox
        Me.bsReasonCode = New System.Windows.Forms.BindingSource(Me.components)
        Me.dtpStartDate = New System.Windows.Forms.DateTimePicker
        Me.btnCancel = New System.Windows.Forms.Button
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.btnOk = New System.Windows.Forms.Button
        Me.dtpEndDate = New System.Windows.Forms.DateTimePicker
        lblCode = New System.Windows.Forms.Label
        lblDescription = New System.Windows.Forms.Label
        lblType = New System.Windows.Forms.Label
        lblStartDate = New System.Windows.Forms.Label
        lblEndDate = New System.Windows.Forms.Label
        CType(Me.bsReasonCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCode
        '
        lblCode.AutoSize = True
        lblCode.Location = New System.Drawing.Point(12, 15)
        lblCode.Name = "lblCode"
        lblCode.Size = New System.Drawing.Size(35, 13)
        lblCode.TabIndex = 0
        lblCode.Text = "Cod&e:"
        '
        'lblDescription
        '
        lblDescription.AutoSize = True
        lblDescription.Location = New System.Drawing.Point(12, 41)
        lblDescription.Name = "lblDescription"
        lblDescription.Size = New System.Drawing.Size(63, 13)
        lblDescription.TabIndex = 2
        lblDescription.Text = "&Description:"
        '
        'lblType
        '
        lblType.AutoSize = True
        lblType.Location = New System.Drawing.Point(12, 68)
        lblType.Name = "lblType"
        lblType.Size = New System.Drawing.Size(34, 13)
        lblType.TabIndex = 4
        lblType.Text = "&Type:"
        '
        'lblStartDate
        '
        lblStartDate.AutoSize = True
        lblStartDate.Location = New System.Drawing.Point(12, 93)
        lblStartDate.Name = "lblStartDate"
        lblStartDate.Size = New System.Drawing.Size(58, 13)
        lblStartDate.TabIndex = 6
        lblStartDate.Text = "&Start Date:"
        '
        'lblEndDate
        '
        lblEndDate.AutoSize = True
        lblEndDate.Location = New System.Drawing.Point(12, 120)
        lblEndDate.Name = "lblEndDate"
        lblEndDate.Size = New System.Drawing.Size(55, 13)
        lblEndDate.TabIndex = 8
        lblEndDate.Text = "E&nd Date:"
        '
        'cmbType
        '
        Me.cmbType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbType.FormattingEnabled = True
        Me.cmbType.Location = New System.Drawing.Point(81, 64)
        Me.cmbType.Name = "cmbType"
        Me.cmbType.Size = New System.Drawing.Size(201, 21)
        Me.cmbType.TabIndex = 5
        '
        'txtCode
        '
        Me.txtCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCode.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsReasonCode, "Code", True))
        Me.txtCode.Location = New System.Drawing.Point(81, 12)
        Me.txtCode.MaxLength = 25
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(201, 20)
        Me.txtCode.TabIndex = 1
        '
        'bsReasonCode
        '
        Me.bsReasonCode.DataSource = GetType(RALVELIX.Pos.Entities.IReasonCode)
        '
        'dtpStartDate
        '
        Me.dtpStartDate.Checked = False
        Me.dtpStartDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpStartDate.Location = New System.Drawing.Point(81, 91)
        Me.dtpStartDate.Name = "dtpStartDate"
        Me.dtpStartDate.ShowCheckBox = True
        Me.dtpStartDate.Size = New System.Drawing.Size(100, 20)
        Me.dtpStartDate.TabIndex = 7
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(192, 145)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 30)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'txtDescription
        '
        Me.txtDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescription.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsReasonCode, "Description", True))
        Me.txtDescription.Location = New System.Drawing.Point(81, 38)
        Me.txtDescription.MaxLength = 50
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(201, 20)
        Me.txtDescription.TabIndex = 3
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(96, 145)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(90, 30)
        Me.btnOk.TabIndex = 10
        Me.btnOk.Text = "&Ok"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'dtpEndDate
        '
        Me.dtpEndDate.Checked = False
        Me.dtpEndDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpEndDate.Location = New System.Drawing.Point(81, 117)
        Me.dtpEndDate.Name = "dtpEndDate"
        Me.dtpEndDate.ShowCheckBox = True
        Me.dtpEndDate.Size = New System.Drawing.Size(100, 20)
        Me.dtpEndDate.TabIndex = 9
        '
        'ReasonCodePropertiesForm
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(294, 187)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.dtpEndDate)
        Me.Controls.Add(Me.dtpStartDate)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.cmbType)
        Me.Controls.Add(lblEndDate)
        Me.Controls.Add(lblStartDate)
        Me.Controls.Add(lblType)
        Me.Controls.Add(lblDescription)
        Me.Controls.Add(lblCode)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ReasonCodePropertiesForm"
        Me.ShowInTaskbar = False
        Me.Text = "Reason Code Properties:"
        CType(Me.bsReasonCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmbType As System.Windows.Forms.ComboBox
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents dtpStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents dtpEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents bsReasonCode As System.Windows.Forms.BindingSource
End Class
