Option Infer On
Option Strict On


Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DepartmentAndCategoryPropertiesForm
    Inherits System.Windows.Forms.Form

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
        Dim dgvcsDepartmentCode As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim dgvcsDepartmentName As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim dgvcsCategoryCode As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim dgvcsCategoryName As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.btnNewDepartment = New System.Windows.Forms.Button
        Me.lblDepartmentEntries = New System.Windows.Forms.Label
        Me.btnNewCategory = New System.Windows.Forms.Button
        Me.lblCatetoryEntries = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnProperties = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.rdgvDepartments = New RALVELIX.Common.Forms.RalvelixDataGridView
        Me.dgvtbcDepartmentCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgvtbcDepartmentName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.bsDepartments = New System.Windows.Forms.BindingSource(Me.components)
        Me.rdgvCategories = New RALVELIX.Common.Forms.RalvelixDataGridView
        Me.dgvtbcCategoryCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgvtbcCategoryName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.bsCategories = New System.Windows.Forms.BindingSource(Me.components)
        Dim lblDepartments As System.Windows.Forms.Label
        Dim lblCategories As System.Windows.Forms.Label
        Dim tlpMain As System.Windows.Forms.TableLayoutPanel
        lblDepartments = New System.Windows.Forms.Label
        lblCategories = New System.Windows.Forms.Label
        tlpMain = New System.Windows.Forms.TableLayoutPanel
        tlpMain.SuspendLayout()
        CType(Me.rdgvDepartments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsDepartments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rdgvCategories, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsCategories, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDepartments
        '
        lblDepartments.Anchor = System.Windows.Forms.AnchorStyles.Left
        lblDepartments.AutoSize = True
        lblDepartments.Location = New System.Drawing.Point(0, 0)
        lblDepartments.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        lblDepartments.Name = "lblDepartments"
        lblDepartments.Size = New System.Drawing.Size(70, 13)
        lblDepartments.TabIndex = 0
        lblDepartments.Text = "Depart&ments:"
        '
        'tlpMain
        '
        tlpMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        tlpMain.ColumnCount = 5
        tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 6.0!))
        tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        tlpMain.Controls.Add(Me.rdgvDepartments, 0, 1)
        tlpMain.Controls.Add(Me.btnNewDepartment, 1, 2)
        tlpMain.Controls.Add(Me.rdgvCategories, 3, 1)
        tlpMain.Controls.Add(Me.lblDepartmentEntries, 1, 0)
        tlpMain.Controls.Add(lblDepartments, 0, 0)
        tlpMain.Controls.Add(lblCategories, 3, 0)
        tlpMain.Controls.Add(Me.btnNewCategory, 4, 2)
        tlpMain.Controls.Add(Me.lblCatetoryEntries, 4, 0)
        tlpMain.Location = New System.Drawing.Point(12, 9)
        tlpMain.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        tlpMain.Name = "tlpMain"
        tlpMain.RowCount = 3
        tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle)
        tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle)
        tlpMain.Size = New System.Drawing.Size(472, 345)
        tlpMain.TabIndex = 0
        '
        'btnNewDepartment
        '
        Me.btnNewDepartment.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnNewDepartment.Location = New System.Drawing.Point(142, 315)
        Me.btnNewDepartment.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.btnNewDepartment.Name = "btnNewDepartment"
        Me.btnNewDepartment.Size = New System.Drawing.Size(90, 30)
        Me.btnNewDepartment.TabIndex = 3
        Me.btnNewDepartment.Text = "&New..."
        Me.btnNewDepartment.UseVisualStyleBackColor = True
        '
        'lblDepartmentEntries
        '
        Me.lblDepartmentEntries.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDepartmentEntries.Location = New System.Drawing.Point(157, 0)
        Me.lblDepartmentEntries.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDepartmentEntries.Name = "lblDepartmentEntries"
        Me.lblDepartmentEntries.Size = New System.Drawing.Size(75, 13)
        Me.lblDepartmentEntries.TabIndex = 1
        Me.lblDepartmentEntries.Text = "0 entries"
        Me.lblDepartmentEntries.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCategories
        '
        lblCategories.Anchor = System.Windows.Forms.AnchorStyles.Left
        lblCategories.AutoSize = True
        lblCategories.Location = New System.Drawing.Point(238, 0)
        lblCategories.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        lblCategories.Name = "lblCategories"
        lblCategories.Size = New System.Drawing.Size(60, 13)
        lblCategories.TabIndex = 4
        lblCategories.Text = "C&ategories:"
        '
        'btnNewCategory
        '
        Me.btnNewCategory.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnNewCategory.Location = New System.Drawing.Point(382, 315)
        Me.btnNewCategory.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.btnNewCategory.Name = "btnNewCategory"
        Me.btnNewCategory.Size = New System.Drawing.Size(90, 30)
        Me.btnNewCategory.TabIndex = 7
        Me.btnNewCategory.Text = "Ne&w..."
        Me.btnNewCategory.UseVisualStyleBackColor = True
        '
        'lblCatetoryEntries
        '
        Me.lblCatetoryEntries.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblCatetoryEntries.Location = New System.Drawing.Point(397, 0)
        Me.lblCatetoryEntries.Margin = New System.Windows.Forms.Padding(0)
        Me.lblCatetoryEntries.Name = "lblCatetoryEntries"
        Me.lblCatetoryEntries.Size = New System.Drawing.Size(75, 13)
        Me.lblCatetoryEntries.TabIndex = 5
        Me.lblCatetoryEntries.Text = "0 entries"
        Me.lblCatetoryEntries.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(490, 324)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 30)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "&Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.Enabled = False
        Me.btnHelp.Location = New System.Drawing.Point(490, 288)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(90, 30)
        Me.btnHelp.TabIndex = 3
        Me.btnHelp.Text = "&Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        Me.btnHelp.Visible = False
        '
        'btnProperties
        '
        Me.btnProperties.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnProperties.Location = New System.Drawing.Point(490, 25)
        Me.btnProperties.Name = "btnProperties"
        Me.btnProperties.Size = New System.Drawing.Size(90, 30)
        Me.btnProperties.TabIndex = 1
        Me.btnProperties.Text = "&Properties..."
        Me.btnProperties.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Location = New System.Drawing.Point(490, 61)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(90, 30)
        Me.btnDelete.TabIndex = 2
        Me.btnDelete.Text = "D&elete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'rdgvDepartments
        '
        Me.rdgvDepartments.AllowUserToAddRows = False
        Me.rdgvDepartments.AllowUserToDeleteRows = False
        Me.rdgvDepartments.AllowUserToResizeRows = False
        Me.rdgvDepartments.AutoGenerateColumns = False
        Me.rdgvDepartments.BackgroundColor = System.Drawing.Color.Gainsboro
        Me.rdgvDepartments.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.rdgvDepartments.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.rdgvDepartments.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvtbcDepartmentCode, Me.dgvtbcDepartmentName})
        tlpMain.SetColumnSpan(Me.rdgvDepartments, 2)
        Me.rdgvDepartments.DataSource = Me.bsDepartments
        Me.rdgvDepartments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rdgvDepartments.Location = New System.Drawing.Point(0, 16)
        Me.rdgvDepartments.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.rdgvDepartments.MultiSelect = False
        Me.rdgvDepartments.Name = "rdgvDepartments"
        Me.rdgvDepartments.ReadOnly = True
        Me.rdgvDepartments.RowHeadersVisible = False
        Me.rdgvDepartments.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.rdgvDepartments.Size = New System.Drawing.Size(232, 293)
        Me.rdgvDepartments.TabIndex = 2
        '
        'dgvtbcDepartmentCode
        '
        Me.dgvtbcDepartmentCode.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgvtbcDepartmentCode.DataPropertyName = "Code"
        dgvcsDepartmentCode.BackColor = System.Drawing.Color.Gainsboro
        Me.dgvtbcDepartmentCode.DefaultCellStyle = dgvcsDepartmentCode
        Me.dgvtbcDepartmentCode.FillWeight = 30.0!
        Me.dgvtbcDepartmentCode.HeaderText = "Code"
        Me.dgvtbcDepartmentCode.Name = "dgvtbcDepartmentCode"
        Me.dgvtbcDepartmentCode.ReadOnly = True
        '
        'dgvtbcDepartmentName
        '
        Me.dgvtbcDepartmentName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgvtbcDepartmentName.DataPropertyName = "Name"
        dgvcsDepartmentName.BackColor = System.Drawing.Color.Gainsboro
        Me.dgvtbcDepartmentName.DefaultCellStyle = dgvcsDepartmentName
        Me.dgvtbcDepartmentName.FillWeight = 70.0!
        Me.dgvtbcDepartmentName.HeaderText = "Name"
        Me.dgvtbcDepartmentName.Name = "dgvtbcDepartmentName"
        Me.dgvtbcDepartmentName.ReadOnly = True
        '
        'bsDepartments
        '
        Me.bsDepartments.DataSource = GetType(RALVELIX.PosObjects.Department)
        '
        'rdgvCategories
        '
        Me.rdgvCategories.AllowUserToAddRows = False
        Me.rdgvCategories.AllowUserToDeleteRows = False
        Me.rdgvCategories.AllowUserToResizeRows = False
        Me.rdgvCategories.AutoGenerateColumns = False
        Me.rdgvCategories.BackgroundColor = System.Drawing.Color.Gainsboro
        Me.rdgvCategories.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.rdgvCategories.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.rdgvCategories.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvtbcCategoryCode, Me.dgvtbcCategoryName})
        tlpMain.SetColumnSpan(Me.rdgvCategories, 2)
        Me.rdgvCategories.DataSource = Me.bsCategories
        Me.rdgvCategories.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rdgvCategories.Location = New System.Drawing.Point(238, 16)
        Me.rdgvCategories.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.rdgvCategories.MultiSelect = False
        Me.rdgvCategories.Name = "rdgvCategories"
        Me.rdgvCategories.ReadOnly = True
        Me.rdgvCategories.RowHeadersVisible = False
        Me.rdgvCategories.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.rdgvCategories.Size = New System.Drawing.Size(234, 293)
        Me.rdgvCategories.TabIndex = 6
        '
        'dgvtbcCategoryCode
        '
        Me.dgvtbcCategoryCode.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgvtbcCategoryCode.DataPropertyName = "Code"
        dgvcsCategoryCode.BackColor = System.Drawing.Color.Gainsboro
        Me.dgvtbcCategoryCode.DefaultCellStyle = dgvcsCategoryCode
        Me.dgvtbcCategoryCode.FillWeight = 30.0!
        Me.dgvtbcCategoryCode.HeaderText = "Code"
        Me.dgvtbcCategoryCode.Name = "dgvtbcCategoryCode"
        Me.dgvtbcCategoryCode.ReadOnly = True
        '
        'dgvtbcCategoryName
        '
        Me.dgvtbcCategoryName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgvtbcCategoryName.DataPropertyName = "Name"
        dgvcsCategoryName.BackColor = System.Drawing.Color.Gainsboro
        Me.dgvtbcCategoryName.DefaultCellStyle = dgvcsCategoryName
        Me.dgvtbcCategoryName.FillWeight = 70.0!
        Me.dgvtbcCategoryName.HeaderText = "Name"
        Me.dgvtbcCategoryName.Name = "dgvtbcCategoryName"
        Me.dgvtbcCategoryName.ReadOnly = True
        '
        'bsCategories
        '
        Me.bsCategories.DataSource = GetType(RALVELIX.PosObjects.Category)
        '
        'DepartmentAndCategoryPropertiesForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(592, 366)
        Me.Controls.Add(tlpMain)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnProperties)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.MinimumSize = New System.Drawing.Size(450, 300)
        Me.Name = "DepartmentAndCategoryPropertiesForm"
        Me.Text = "Department & Category List"
        tlpMain.ResumeLayout(False)
        tlpMain.PerformLayout()
        CType(Me.rdgvDepartments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsDepartments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rdgvCategories, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsCategories, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Protected Friend WithEvents btnClose As System.Windows.Forms.Button
    Protected Friend WithEvents btnNewCategory As System.Windows.Forms.Button
    Protected Friend WithEvents btnHelp As System.Windows.Forms.Button
    Protected Friend WithEvents btnProperties As System.Windows.Forms.Button
    Protected Friend WithEvents btnDelete As System.Windows.Forms.Button
    Protected Friend WithEvents rdgvDepartments As RALVELIX.Common.Forms.RalvelixDataGridView
    Protected Friend WithEvents btnNewDepartment As System.Windows.Forms.Button
    Protected Friend WithEvents rdgvCategories As RALVELIX.Common.Forms.RalvelixDataGridView
    Protected Friend WithEvents lblDepartmentEntries As System.Windows.Forms.Label
    Protected Friend WithEvents lblCatetoryEntries As System.Windows.Forms.Label
    Protected Friend WithEvents bsDepartments As System.Windows.Forms.BindingSource
    Protected Friend WithEvents bsCategories As System.Windows.Forms.BindingSource
    Friend WithEvents dgvtbcDepartmentCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcDepartmentName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcCategoryCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcCategoryName As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
End Namespace
