Imports System.ComponentModel

Partial Public Class RalvelixLookupControl
  Inherits System.Windows.Forms.UserControl

  'UserControl overrides dispose to clean up the component list.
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
    Me.bindingSource = New System.Windows.Forms.BindingSource(Me.components)
    Me.tlpMain = New System.Windows.Forms.TableLayoutPanel
    Me.LookupTextBox = New System.Windows.Forms.TextBox
    Me.LookupLabel = New System.Windows.Forms.Label
    Me.EntriesLabel = New System.Windows.Forms.Label
    Me.LookupDataGridView = New RALVELIX.Common.Forms.RalvelixDataGridView
    CType(Me.bindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.tlpMain.SuspendLayout()
    CType(Me.LookupDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'tlpMain
    '
    Me.tlpMain.ColumnCount = 2
    Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
    Me.tlpMain.Controls.Add(Me.LookupTextBox, 0, 1)
    Me.tlpMain.Controls.Add(Me.LookupLabel, 0, 0)
    Me.tlpMain.Controls.Add(Me.EntriesLabel, 1, 0)
    Me.tlpMain.Controls.Add(Me.LookupDataGridView, 0, 2)
    Me.tlpMain.Dock = System.Windows.Forms.DockStyle.Fill
    Me.tlpMain.Location = New System.Drawing.Point(0, 0)
    Me.tlpMain.Margin = New System.Windows.Forms.Padding(0)
    Me.tlpMain.Name = "tlpMain"
    Me.tlpMain.RowCount = 3
    Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle)
    Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle)
    Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.tlpMain.Size = New System.Drawing.Size(150, 100)
    Me.tlpMain.TabIndex = 0
    '
    'LookupTextBox
    '
    Me.LookupTextBox.AcceptsReturn = True
    Me.LookupTextBox.AcceptsTab = True
    Me.LookupTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.tlpMain.SetColumnSpan(Me.LookupTextBox, 2)
    Me.LookupTextBox.Location = New System.Drawing.Point(0, 16)
    Me.LookupTextBox.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
    Me.LookupTextBox.Multiline = True
    Me.LookupTextBox.Name = "LookupTextBox"
    Me.LookupTextBox.Size = New System.Drawing.Size(150, 20)
    Me.LookupTextBox.TabIndex = 2
    '
    'LookupLabel
    '
    Me.LookupLabel.AutoSize = True
    Me.LookupLabel.Location = New System.Drawing.Point(0, 0)
    Me.LookupLabel.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
    Me.LookupLabel.Name = "LookupLabel"
    Me.LookupLabel.Size = New System.Drawing.Size(49, 13)
    Me.LookupLabel.TabIndex = 0
    Me.LookupLabel.Text = "&Lookup :"
    '
    'EntriesLabel
    '
    Me.EntriesLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.EntriesLabel.AutoSize = True
    Me.EntriesLabel.Location = New System.Drawing.Point(103, 0)
    Me.EntriesLabel.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
    Me.EntriesLabel.Name = "EntriesLabel"
    Me.EntriesLabel.Size = New System.Drawing.Size(47, 13)
    Me.EntriesLabel.TabIndex = 1
    Me.EntriesLabel.Text = "0 entries"
    Me.EntriesLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'LookupDataGridView
    '
    Me.LookupDataGridView.AllowUserToAddRows = False
    Me.LookupDataGridView.AllowUserToDeleteRows = False
    Me.LookupDataGridView.AllowUserToResizeRows = False
    Me.LookupDataGridView.BackgroundColor = System.Drawing.SystemColors.Window
    Me.LookupDataGridView.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
    Me.LookupDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
    Me.tlpMain.SetColumnSpan(Me.LookupDataGridView, 2)
    Me.LookupDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
    Me.LookupDataGridView.Location = New System.Drawing.Point(0, 42)
    Me.LookupDataGridView.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
    Me.LookupDataGridView.MultiSelect = False
    Me.LookupDataGridView.Name = "LookupDataGridView"
    Me.LookupDataGridView.ReadOnly = True
    Me.LookupDataGridView.RowHeadersVisible = False
    Me.LookupDataGridView.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
    Me.LookupDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
    Me.LookupDataGridView.Size = New System.Drawing.Size(150, 58)
    Me.LookupDataGridView.StandardTab = True
    Me.LookupDataGridView.TabIndex = 3
    Me.LookupDataGridView.VirtualMode = True
    '
    'RalvelixLookupControl
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.tlpMain)
    Me.Margin = New System.Windows.Forms.Padding(0)
    Me.Name = "RalvelixLookupControl"
    Me.Size = New System.Drawing.Size(150, 100)
    CType(Me.bindingSource, System.ComponentModel.ISupportInitialize).EndInit()
    Me.tlpMain.ResumeLayout(False)
    Me.tlpMain.PerformLayout()
    CType(Me.LookupDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub

  Protected Friend WithEvents LookupTextBox As System.Windows.Forms.TextBox
  Protected Friend WithEvents EntriesLabel As System.Windows.Forms.Label
  Protected Friend WithEvents LookupLabel As System.Windows.Forms.Label
  Protected Friend WithEvents LookupDataGridView As RalvelixDataGridView
  Friend WithEvents tlpMain As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents bindingSource As System.Windows.Forms.BindingSource
End Class
