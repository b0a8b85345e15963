Namespace RALVELIX.Common.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend NotInheritable Class ConnectionManagerForm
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
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.tcMain = New System.Windows.Forms.TabControl
        Me.tabStoreOperations = New System.Windows.Forms.TabPage
        Me.storeOperationsConnection = New DatabaseConnectionControl
        Me.tabHeadquarters = New System.Windows.Forms.TabPage
        Me.headquartersConnection = New DatabaseConnectionControl
        Me.tabOffline = New System.Windows.Forms.TabPage
        Me.offlineConnection = New DatabaseConnectionControl
        Me.tabCustom = New System.Windows.Forms.TabPage
        Me.grpCustom = New System.Windows.Forms.GroupBox
        Me.btnCustomDelete = New System.Windows.Forms.Button
        Me.btnCustomEdit = New System.Windows.Forms.Button
        Me.dgvCustom = New System.Windows.Forms.DataGridView
        Me.dgvtbcConnectionName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgvtbcServer = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgvtbcDatabaseName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.bsCustom = New System.Windows.Forms.BindingSource(Me.components)
        Me.btnCustomAdd = New System.Windows.Forms.Button
        Me.tcMain.SuspendLayout()
        Me.tabStoreOperations.SuspendLayout()
        Me.tabHeadquarters.SuspendLayout()
        Me.tabOffline.SuspendLayout()
        Me.tabCustom.SuspendLayout()
        Me.grpCustom.SuspendLayout()
        CType(Me.dgvCustom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsCustom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(267, 326)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 30)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(171, 326)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 30)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "&OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'tcMain
        '
        Me.tcMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tcMain.Controls.Add(Me.tabStoreOperations)
        Me.tcMain.Controls.Add(Me.tabHeadquarters)
        Me.tcMain.Controls.Add(Me.tabOffline)
        Me.tcMain.Controls.Add(Me.tabCustom)
        Me.tcMain.ItemSize = New System.Drawing.Size(91, 18)
        Me.tcMain.Location = New System.Drawing.Point(0, 0)
        Me.tcMain.Name = "tcMain"
        Me.tcMain.Padding = New System.Drawing.Point(19, 3)
        Me.tcMain.SelectedIndex = 0
        Me.tcMain.Size = New System.Drawing.Size(369, 320)
        Me.tcMain.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.tcMain.TabIndex = 0
        '
        'tabStoreOperations
        '
        Me.tabStoreOperations.Controls.Add(Me.storeOperationsConnection)
        Me.tabStoreOperations.Location = New System.Drawing.Point(4, 22)
        Me.tabStoreOperations.Name = "tabStoreOperations"
        Me.tabStoreOperations.Padding = New System.Windows.Forms.Padding(3)
        Me.tabStoreOperations.Size = New System.Drawing.Size(361, 294)
        Me.tabStoreOperations.TabIndex = 0
        Me.tabStoreOperations.Text = "Store Operations"
        Me.tabStoreOperations.UseVisualStyleBackColor = True
        '
        'storeOperationsConnection
        '
        Me.storeOperationsConnection.Location = New System.Drawing.Point(6, 6)
        Me.storeOperationsConnection.Name = "storeOperationsConnection"
        Me.storeOperationsConnection.Size = New System.Drawing.Size(349, 282)
        Me.storeOperationsConnection.TabIndex = 0
        Me.storeOperationsConnection.TabStop = False
        '
        'tabHeadquarters
        '
        Me.tabHeadquarters.Controls.Add(Me.headquartersConnection)
        Me.tabHeadquarters.Location = New System.Drawing.Point(4, 22)
        Me.tabHeadquarters.Name = "tabHeadquarters"
        Me.tabHeadquarters.Padding = New System.Windows.Forms.Padding(3)
        Me.tabHeadquarters.Size = New System.Drawing.Size(361, 294)
        Me.tabHeadquarters.TabIndex = 1
        Me.tabHeadquarters.Text = "Headquarters"
        Me.tabHeadquarters.UseVisualStyleBackColor = True
        '
        'headquartersConnection
        '
        Me.headquartersConnection.Location = New System.Drawing.Point(6, 6)
        Me.headquartersConnection.Name = "headquartersConnection"
        Me.headquartersConnection.Size = New System.Drawing.Size(349, 282)
        Me.headquartersConnection.TabIndex = 0
        Me.headquartersConnection.TabStop = False
        '
        'tabOffline
        '
        Me.tabOffline.Controls.Add(Me.offlineConnection)
        Me.tabOffline.Location = New System.Drawing.Point(4, 22)
        Me.tabOffline.Name = "tabOffline"
        Me.tabOffline.Padding = New System.Windows.Forms.Padding(3)
        Me.tabOffline.Size = New System.Drawing.Size(361, 294)
        Me.tabOffline.TabIndex = 2
        Me.tabOffline.Text = "Offline"
        Me.tabOffline.UseVisualStyleBackColor = True
        '
        'offlineConnection
        '
        Me.offlineConnection.Location = New System.Drawing.Point(6, 6)
        Me.offlineConnection.Name = "offlineConnection"
        Me.offlineConnection.Size = New System.Drawing.Size(349, 282)
        Me.offlineConnection.TabIndex = 0
        Me.offlineConnection.TabStop = False
        '
        'tabCustom
        '
        Me.tabCustom.Controls.Add(Me.grpCustom)
        Me.tabCustom.Location = New System.Drawing.Point(4, 22)
        Me.tabCustom.Margin = New System.Windows.Forms.Padding(6)
        Me.tabCustom.Name = "tabCustom"
        Me.tabCustom.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCustom.Size = New System.Drawing.Size(361, 294)
        Me.tabCustom.TabIndex = 3
        Me.tabCustom.Text = "Custom"
        Me.tabCustom.UseVisualStyleBackColor = True
        '
        'grpCustom
        '
        Me.grpCustom.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpCustom.Controls.Add(Me.btnCustomDelete)
        Me.grpCustom.Controls.Add(Me.btnCustomEdit)
        Me.grpCustom.Controls.Add(Me.dgvCustom)
        Me.grpCustom.Controls.Add(Me.btnCustomAdd)
        Me.grpCustom.Location = New System.Drawing.Point(6, 6)
        Me.grpCustom.Margin = New System.Windows.Forms.Padding(6)
        Me.grpCustom.Name = "grpCustom"
        Me.grpCustom.Size = New System.Drawing.Size(349, 282)
        Me.grpCustom.TabIndex = 0
        Me.grpCustom.TabStop = False
        Me.grpCustom.Text = "Custom Database Connections"
        '
        'btnCustomDelete
        '
        Me.btnCustomDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCustomDelete.Enabled = False
        Me.btnCustomDelete.Location = New System.Drawing.Point(253, 91)
        Me.btnCustomDelete.Name = "btnCustomDelete"
        Me.btnCustomDelete.Size = New System.Drawing.Size(90, 30)
        Me.btnCustomDelete.TabIndex = 3
        Me.btnCustomDelete.Text = "&Delete"
        Me.btnCustomDelete.UseVisualStyleBackColor = True
        '
        'btnCustomEdit
        '
        Me.btnCustomEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCustomEdit.Enabled = False
        Me.btnCustomEdit.Location = New System.Drawing.Point(253, 55)
        Me.btnCustomEdit.Name = "btnCustomEdit"
        Me.btnCustomEdit.Size = New System.Drawing.Size(90, 30)
        Me.btnCustomEdit.TabIndex = 2
        Me.btnCustomEdit.Text = "&Edit"
        Me.btnCustomEdit.UseVisualStyleBackColor = True
        '
        'dgvCustom
        '
        Me.dgvCustom.AllowUserToAddRows = False
        Me.dgvCustom.AllowUserToDeleteRows = False
        Me.dgvCustom.AllowUserToResizeRows = False
        Me.dgvCustom.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvCustom.AutoGenerateColumns = False
        Me.dgvCustom.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvCustom.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvCustom.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvCustom.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvtbcConnectionName, Me.dgvtbcServer, Me.dgvtbcDatabaseName})
        Me.dgvCustom.DataSource = Me.bsCustom
        Me.dgvCustom.Location = New System.Drawing.Point(6, 19)
        Me.dgvCustom.MultiSelect = False
        Me.dgvCustom.Name = "dgvCustom"
        Me.dgvCustom.ReadOnly = True
        Me.dgvCustom.RowHeadersVisible = False
        Me.dgvCustom.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCustom.Size = New System.Drawing.Size(241, 257)
        Me.dgvCustom.TabIndex = 0
        '
        'dgvtbcConnectionName
        '
        Me.dgvtbcConnectionName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgvtbcConnectionName.DataPropertyName = "ConnectionName"
        Me.dgvtbcConnectionName.HeaderText = "Name"
        Me.dgvtbcConnectionName.Name = "dgvtbcConnectionName"
        Me.dgvtbcConnectionName.ReadOnly = True
        '
        'dgvtbcServer
        '
        Me.dgvtbcServer.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgvtbcServer.DataPropertyName = "Server"
        Me.dgvtbcServer.HeaderText = "Server"
        Me.dgvtbcServer.Name = "dgvtbcServer"
        Me.dgvtbcServer.ReadOnly = True
        '
        'dgvtbcDatabaseName
        '
        Me.dgvtbcDatabaseName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgvtbcDatabaseName.DataPropertyName = "DatabaseName"
        Me.dgvtbcDatabaseName.HeaderText = "Database"
        Me.dgvtbcDatabaseName.Name = "dgvtbcDatabaseName"
        Me.dgvtbcDatabaseName.ReadOnly = True
        '
        'bsCustom
        '
        Me.bsCustom.DataSource = GetType(IInternalDatabaseConnection)
        '
        'btnCustomAdd
        '
        Me.btnCustomAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCustomAdd.Location = New System.Drawing.Point(253, 19)
        Me.btnCustomAdd.Name = "btnCustomAdd"
        Me.btnCustomAdd.Size = New System.Drawing.Size(90, 30)
        Me.btnCustomAdd.TabIndex = 1
        Me.btnCustomAdd.Text = "&Add"
        Me.btnCustomAdd.UseVisualStyleBackColor = True
        '
        'ConnectionManagerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(369, 368)
        Me.Controls.Add(Me.tcMain)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ConnectionManagerForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Connection Manager"
        Me.tcMain.ResumeLayout(False)
        Me.tabStoreOperations.ResumeLayout(False)
        Me.tabHeadquarters.ResumeLayout(False)
        Me.tabOffline.ResumeLayout(False)
        Me.tabCustom.ResumeLayout(False)
        Me.grpCustom.ResumeLayout(False)
        CType(Me.dgvCustom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsCustom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents tcMain As System.Windows.Forms.TabControl
    Friend WithEvents tabStoreOperations As System.Windows.Forms.TabPage
    Friend WithEvents tabHeadquarters As System.Windows.Forms.TabPage
    Friend WithEvents tabOffline As System.Windows.Forms.TabPage
    Friend WithEvents storeOperationsConnection As DatabaseConnectionControl
    Friend WithEvents headquartersConnection As DatabaseConnectionControl
    Friend WithEvents offlineConnection As DatabaseConnectionControl
    Friend WithEvents tabCustom As System.Windows.Forms.TabPage
    Friend WithEvents grpCustom As System.Windows.Forms.GroupBox
    Friend WithEvents dgvCustom As System.Windows.Forms.DataGridView
    Friend WithEvents btnCustomAdd As System.Windows.Forms.Button
    Friend WithEvents btnCustomDelete As System.Windows.Forms.Button
    Friend WithEvents btnCustomEdit As System.Windows.Forms.Button
    Friend WithEvents colConnectionName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colServer As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDatabase As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bsCustom As System.Windows.Forms.BindingSource
    Friend WithEvents dgvtbcConnectionName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcServer As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcDatabaseName As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
End Namespace
