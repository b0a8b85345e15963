<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class [LookupForm]
  Inherits RalvelixForm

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
    Me.components = New System.ComponentModel.Container()
    Me.OkButton = New System.Windows.Forms.Button()
    Me.ButtonCancel = New System.Windows.Forms.Button()
    Me.cmsVisibleColumns = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.tsmiShowHideColumns = New System.Windows.Forms.ToolStripMenuItem()
    Me.FindButton = New System.Windows.Forms.Button()
    Me.LookupControl = New RALVELIX.Common.Forms.RalvelixLookupControl()
    Me.tmrLoading = New System.Timers.Timer()
    Me.tlpMain = New System.Windows.Forms.TableLayoutPanel()
    Me.cmsVisibleColumns.SuspendLayout()
    CType(Me.tmrLoading, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.tlpMain.SuspendLayout()
    Me.SuspendLayout()
    '
    'OkButton
    '
    Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.OkButton.Location = New System.Drawing.Point(445, 245)
    Me.OkButton.Name = "OkButton"
    Me.OkButton.Size = New System.Drawing.Size(90, 30)
    Me.OkButton.TabIndex = 2
    Me.OkButton.Text = "&Ok"
    Me.OkButton.UseVisualStyleBackColor = True
    '
    'ButtonCancel
    '
    Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.ButtonCancel.Location = New System.Drawing.Point(541, 245)
    Me.ButtonCancel.Name = "ButtonCancel"
    Me.ButtonCancel.Size = New System.Drawing.Size(90, 30)
    Me.ButtonCancel.TabIndex = 3
    Me.ButtonCancel.Text = "&Cancel"
    Me.ButtonCancel.UseVisualStyleBackColor = True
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
    'FindButton
    '
    Me.FindButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.FindButton.Location = New System.Drawing.Point(3, 245)
    Me.FindButton.Name = "FindButton"
    Me.FindButton.Size = New System.Drawing.Size(90, 30)
    Me.FindButton.TabIndex = 1
    Me.FindButton.Text = "&Find..."
    Me.FindButton.UseVisualStyleBackColor = True
    Me.FindButton.Visible = False
    '
    'LookupControl
    '
    Me.tlpMain.SetColumnSpan(Me.LookupControl, 3)
    Me.LookupControl.DataSource = Nothing
    Me.LookupControl.Dock = System.Windows.Forms.DockStyle.Fill
    Me.LookupControl.Location = New System.Drawing.Point(3, 3)
    Me.LookupControl.Name = "LookupControl"
    Me.LookupControl.Size = New System.Drawing.Size(628, 236)
    Me.LookupControl.TabIndex = 0
    '
    'tmrLoading
    '
    Me.tmrLoading.Interval = 1000
    Me.tmrLoading.SynchronizingObject = Me
    '
    'tlpMain
    '
    Me.tlpMain.ColumnCount = 3
    Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
    Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
    Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
    Me.tlpMain.Controls.Add(Me.LookupControl, 0, 0)
    Me.tlpMain.Controls.Add(Me.FindButton, 0, 1)
    Me.tlpMain.Controls.Add(Me.ButtonCancel, 2, 1)
    Me.tlpMain.Controls.Add(Me.OkButton, 1, 1)
    Me.tlpMain.Dock = System.Windows.Forms.DockStyle.Fill
    Me.tlpMain.Location = New System.Drawing.Point(9, 9)
    Me.tlpMain.Margin = New System.Windows.Forms.Padding(0)
    Me.tlpMain.Name = "tlpMain"
    Me.tlpMain.RowCount = 2
    Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.tlpMain.Size = New System.Drawing.Size(634, 278)
    Me.tlpMain.TabIndex = 0
    '
    'LookupForm
    '
    Me.AcceptButton = Me.OkButton
    Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
    Me.CancelButton = Me.ButtonCancel
    Me.ClientSize = New System.Drawing.Size(652, 296)
    Me.Controls.Add(Me.tlpMain)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.MinimumSize = New System.Drawing.Size(350, 200)
    Me.Name = "LookupForm"
    Me.Padding = New System.Windows.Forms.Padding(9)
    Me.ShowIcon = False
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Items (All)"
    Me.cmsVisibleColumns.ResumeLayout(False)
    CType(Me.tmrLoading, System.ComponentModel.ISupportInitialize).EndInit()
    Me.tlpMain.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents cmsVisibleColumns As System.Windows.Forms.ContextMenuStrip
  Friend WithEvents tsmiShowHideColumns As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents OkButton As System.Windows.Forms.Button
    Protected WithEvents ButtonCancel As System.Windows.Forms.Button
    Protected WithEvents LookupControl As RALVELIX.Common.Forms.RalvelixLookupControl
  Protected Friend WithEvents FindButton As System.Windows.Forms.Button
  Friend WithEvents tmrLoading As System.Timers.Timer
  Protected Friend WithEvents tlpMain As System.Windows.Forms.TableLayoutPanel

End Class
