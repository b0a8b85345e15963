<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.ComponentModel.ToolboxItem(True)> _
Partial Class ShowHideColumnForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ShowHideColumnForm))
    Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
    Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
    Me.lblHeader = New System.Windows.Forms.Label
    Me.btnCancel = New System.Windows.Forms.Button
    Me.btnOk = New System.Windows.Forms.Button
    Me.btnAll = New System.Windows.Forms.Button
    Me.btnNone = New System.Windows.Forms.Button
    Me.btnMoveUp = New System.Windows.Forms.Button
    Me.btnMoveDown = New System.Windows.Forms.Button
    Me.dgvMain = New System.Windows.Forms.DataGridView
    Me.dgvcVisible = New System.Windows.Forms.DataGridViewCheckBoxColumn
    Me.dgvcHeaderText = New System.Windows.Forms.DataGridViewTextBoxColumn
    Me.bsDataGridViewColumns = New System.Windows.Forms.BindingSource(Me.components)
    CType(Me.dgvMain, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.bsDataGridViewColumns, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'lblHeader
    '
    Me.lblHeader.AutoSize = True
    Me.lblHeader.Location = New System.Drawing.Point(12, 9)
    Me.lblHeader.Name = "lblHeader"
    Me.lblHeader.Size = New System.Drawing.Size(130, 13)
    Me.lblHeader.TabIndex = 0
    Me.lblHeader.Text = "Check Columns to &Display"
    '
    'btnCancel
    '
    Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.Location = New System.Drawing.Point(240, 224)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(90, 30)
    Me.btnCancel.TabIndex = 7
    Me.btnCancel.Text = "&Cancel"
    Me.btnCancel.UseVisualStyleBackColor = True
    '
    'btnOk
    '
    Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnOk.Location = New System.Drawing.Point(144, 224)
    Me.btnOk.Name = "btnOk"
    Me.btnOk.Size = New System.Drawing.Size(90, 30)
    Me.btnOk.TabIndex = 6
    Me.btnOk.Text = "&Ok"
    Me.btnOk.UseVisualStyleBackColor = True
    '
    'btnAll
    '
    Me.btnAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnAll.Location = New System.Drawing.Point(240, 188)
    Me.btnAll.Name = "btnAll"
    Me.btnAll.Size = New System.Drawing.Size(90, 30)
    Me.btnAll.TabIndex = 5
    Me.btnAll.Text = "&All"
    Me.btnAll.UseVisualStyleBackColor = True
    '
    'btnNone
    '
    Me.btnNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnNone.Location = New System.Drawing.Point(240, 152)
    Me.btnNone.Name = "btnNone"
    Me.btnNone.Size = New System.Drawing.Size(90, 30)
    Me.btnNone.TabIndex = 4
    Me.btnNone.Text = "&None"
    Me.btnNone.UseVisualStyleBackColor = True
    '
    'btnMoveUp
    '
    Me.btnMoveUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnMoveUp.BackgroundImage = My.Resources.Resources.UpArrowImage_Disabled
    Me.btnMoveUp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
    Me.btnMoveUp.Enabled = False
    Me.btnMoveUp.Location = New System.Drawing.Point(240, 25)
    Me.btnMoveUp.Name = "btnMoveUp"
    Me.btnMoveUp.Size = New System.Drawing.Size(90, 30)
    Me.btnMoveUp.TabIndex = 2
    Me.btnMoveUp.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
    Me.btnMoveUp.UseVisualStyleBackColor = True
    '
    'btnMoveDown
    '
    Me.btnMoveDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnMoveDown.BackgroundImage = CType(resources.GetObject("btnMoveDown.BackgroundImage"), System.Drawing.Image)
    Me.btnMoveDown.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
    Me.btnMoveDown.Enabled = False
    Me.btnMoveDown.Location = New System.Drawing.Point(240, 61)
    Me.btnMoveDown.Name = "btnMoveDown"
    Me.btnMoveDown.Size = New System.Drawing.Size(90, 30)
    Me.btnMoveDown.TabIndex = 3
    Me.btnMoveDown.UseVisualStyleBackColor = True
    '
    'dgvMain
    '
    Me.dgvMain.AllowUserToAddRows = False
    Me.dgvMain.AllowUserToDeleteRows = False
    Me.dgvMain.AllowUserToResizeRows = False
    Me.dgvMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
        Or System.Windows.Forms.AnchorStyles.Left) _
        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.dgvMain.AutoGenerateColumns = False
    Me.dgvMain.BackgroundColor = System.Drawing.SystemColors.Window
    Me.dgvMain.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
    DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
    DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
    DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
    DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
    DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
    DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
    Me.dgvMain.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
    Me.dgvMain.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
    Me.dgvMain.ColumnHeadersVisible = False
    Me.dgvMain.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvcVisible, Me.dgvcHeaderText})
    Me.dgvMain.DataSource = Me.bsDataGridViewColumns
    DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
    DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
    DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
    DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
    DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
    DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
    Me.dgvMain.DefaultCellStyle = DataGridViewCellStyle2
    Me.dgvMain.Location = New System.Drawing.Point(12, 25)
    Me.dgvMain.MultiSelect = False
    Me.dgvMain.Name = "dgvMain"
    DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
    DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
    DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
    DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
    DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
    DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
    Me.dgvMain.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
    Me.dgvMain.RowHeadersVisible = False
    Me.dgvMain.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
    Me.dgvMain.Size = New System.Drawing.Size(222, 193)
    Me.dgvMain.TabIndex = 1
    '
    'dgvcVisible
    '
    Me.dgvcVisible.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
    Me.dgvcVisible.DataPropertyName = "Visible"
    Me.dgvcVisible.HeaderText = "Visible"
    Me.dgvcVisible.Name = "dgvcVisible"
    Me.dgvcVisible.Width = 5
    '
    'dgvcHeaderText
    '
    Me.dgvcHeaderText.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
    Me.dgvcHeaderText.DataPropertyName = "HeaderText"
    Me.dgvcHeaderText.HeaderText = "HeaderText"
    Me.dgvcHeaderText.Name = "dgvcHeaderText"
    Me.dgvcHeaderText.ReadOnly = True
    '
    'bsDataGridViewColumns
    '
    Me.bsDataGridViewColumns.DataSource = GetType(System.Windows.Forms.DataGridViewColumn)
    '
    'ShowHideColumnForm
    '
    Me.AcceptButton = Me.btnOk
    Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
    Me.CancelButton = Me.btnCancel
    Me.ClientSize = New System.Drawing.Size(342, 266)
    Me.Controls.Add(Me.dgvMain)
    Me.Controls.Add(Me.btnNone)
    Me.Controls.Add(Me.btnAll)
    Me.Controls.Add(Me.btnOk)
    Me.Controls.Add(Me.btnMoveDown)
    Me.Controls.Add(Me.btnMoveUp)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.lblHeader)
    Me.HelpButton = True
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.MinimumSize = New System.Drawing.Size(218, 245)
    Me.Name = "ShowHideColumnForm"
    Me.ShowIcon = False
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Show/Hide Columns"
    CType(Me.dgvMain, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.bsDataGridViewColumns, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents lblHeader As System.Windows.Forms.Label
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents btnOk As System.Windows.Forms.Button
  Friend WithEvents btnAll As System.Windows.Forms.Button
  Friend WithEvents btnNone As System.Windows.Forms.Button
  Friend WithEvents btnMoveUp As System.Windows.Forms.Button
  Friend WithEvents btnMoveDown As System.Windows.Forms.Button
  Friend WithEvents dgvMain As System.Windows.Forms.DataGridView
  Friend WithEvents bsDataGridViewColumns As System.Windows.Forms.BindingSource
  Friend WithEvents dgvcVisible As System.Windows.Forms.DataGridViewCheckBoxColumn
  Friend WithEvents dgvcHeaderText As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
