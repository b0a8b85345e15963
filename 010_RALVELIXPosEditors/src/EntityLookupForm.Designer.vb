<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EntityLookupForm
    Inherits Common.Forms.RalvelixForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        If disposing AndAlso tmrLoading IsNot Nothing Then
            tmrLoading.Stop()
            tmrLoading.Dispose()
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
        Me.OkButton = New System.Windows.Forms.Button
        Me.CloseButton = New System.Windows.Forms.Button
        Me.cmsVisibleColumns = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiShowHideColumns = New System.Windows.Forms.ToolStripMenuItem
        Me.SearchButton = New System.Windows.Forms.Button
        Me.EntityLookupControl = New Common.Forms.RalvelixLookupControl
        Me.tmrLoading = New System.Timers.Timer
        Me.CopyButton = New System.Windows.Forms.Button
        Me.PropertiesButton = New System.Windows.Forms.Button
        Me.DeleteButton = New System.Windows.Forms.Button
        Me.NewButton = New System.Windows.Forms.Button
        Me.cmsVisibleColumns.SuspendLayout()
        CType(Me.tmrLoading, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OkButton
        '
        Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkButton.Location = New System.Drawing.Point(590, 238)
        Me.OkButton.Name = "OkButton"
        Me.OkButton.Size = New System.Drawing.Size(90, 30)
        Me.OkButton.TabIndex = 6
        Me.OkButton.Text = "&Ok"
        Me.OkButton.UseVisualStyleBackColor = True
        Me.OkButton.Visible = False
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(590, 274)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(90, 30)
        Me.CloseButton.TabIndex = 7
        Me.CloseButton.Text = "&Cancel"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'cmsVisibleColumns
        '
        Me.cmsVisibleColumns.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiShowHideColumns})
        Me.cmsVisibleColumns.Name = "cmsVisibleColumns"
        Me.cmsVisibleColumns.Size = New System.Drawing.Size(186, 26)
        '
        'tsmiShowHideColumns
        '
        Me.tsmiShowHideColumns.Name = "tsmiShowHideColumns"
        Me.tsmiShowHideColumns.Size = New System.Drawing.Size(185, 22)
        Me.tsmiShowHideColumns.Text = "Show / Hide Columns"
        '
        'SearchButton
        '
        Me.SearchButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchButton.Location = New System.Drawing.Point(590, 12)
        Me.SearchButton.Name = "SearchButton"
        Me.SearchButton.Size = New System.Drawing.Size(90, 30)
        Me.SearchButton.TabIndex = 1
        Me.SearchButton.Text = "&Search..."
        Me.SearchButton.UseVisualStyleBackColor = True
        Me.SearchButton.Visible = False
        '
        'EntityLookupControl
        '
        Me.EntityLookupControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EntityLookupControl.DataSource = Nothing
        Me.EntityLookupControl.Location = New System.Drawing.Point(12, 12)
        Me.EntityLookupControl.Margin = New System.Windows.Forms.Padding(0)
        Me.EntityLookupControl.Name = "EntityLookupControl"
        Me.EntityLookupControl.Size = New System.Drawing.Size(572, 292)
        Me.EntityLookupControl.TabIndex = 0
        '
        'tmrLoading
        '
        Me.tmrLoading.Interval = 1000
        Me.tmrLoading.SynchronizingObject = Me
        '
        'CopyButton
        '
        Me.CopyButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CopyButton.Enabled = False
        Me.CopyButton.Location = New System.Drawing.Point(590, 156)
        Me.CopyButton.Name = "CopyButton"
        Me.CopyButton.Size = New System.Drawing.Size(90, 30)
        Me.CopyButton.TabIndex = 5
        Me.CopyButton.Text = "C&opy"
        Me.CopyButton.UseVisualStyleBackColor = True
        Me.CopyButton.Visible = False
        '
        'PropertiesButton
        '
        Me.PropertiesButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PropertiesButton.Enabled = False
        Me.PropertiesButton.Location = New System.Drawing.Point(590, 120)
        Me.PropertiesButton.Name = "PropertiesButton"
        Me.PropertiesButton.Size = New System.Drawing.Size(90, 30)
        Me.PropertiesButton.TabIndex = 4
        Me.PropertiesButton.Text = "&Properties"
        Me.PropertiesButton.UseVisualStyleBackColor = True
        Me.PropertiesButton.Visible = False
        '
        'DeleteButton
        '
        Me.DeleteButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DeleteButton.Enabled = False
        Me.DeleteButton.Location = New System.Drawing.Point(590, 84)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Size = New System.Drawing.Size(90, 30)
        Me.DeleteButton.TabIndex = 3
        Me.DeleteButton.Text = "D&elete"
        Me.DeleteButton.UseVisualStyleBackColor = True
        Me.DeleteButton.Visible = False
        '
        'NewButton
        '
        Me.NewButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NewButton.Location = New System.Drawing.Point(590, 48)
        Me.NewButton.Name = "NewButton"
        Me.NewButton.Size = New System.Drawing.Size(90, 30)
        Me.NewButton.TabIndex = 2
        Me.NewButton.Text = "&New"
        Me.NewButton.UseVisualStyleBackColor = True
        Me.NewButton.Visible = False
        '
        'EntityLookupForm
        '
        Me.AcceptButton = Me.OkButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(692, 316)
        Me.Controls.Add(Me.CopyButton)
        Me.Controls.Add(Me.PropertiesButton)
        Me.Controls.Add(Me.DeleteButton)
        Me.Controls.Add(Me.NewButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.EntityLookupControl)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.SearchButton)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(350, 200)
        Me.Name = "EntityLookupForm"
        Me.Padding = New System.Windows.Forms.Padding(9)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Items"
        Me.cmsVisibleColumns.ResumeLayout(False)
        CType(Me.tmrLoading, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmsVisibleColumns As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiShowHideColumns As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrLoading As System.Timers.Timer
    Protected WithEvents EntityLookupControl As Common.Forms.RalvelixLookupControl
    Protected WithEvents CopyButton As System.Windows.Forms.Button
    Protected WithEvents PropertiesButton As System.Windows.Forms.Button
    Protected WithEvents DeleteButton As System.Windows.Forms.Button
    Protected WithEvents NewButton As System.Windows.Forms.Button
    Protected WithEvents OkButton As System.Windows.Forms.Button
    Protected WithEvents SearchButton As System.Windows.Forms.Button
    Protected WithEvents CloseButton As System.Windows.Forms.Button
End Class
