<System.ComponentModel.ComplexBindingProperties("DataSource", "DataMember")> _
<Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never), _
 Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Naming", "CA1726"), _
 Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Naming", "CA1724"), _
 Global.System.ComponentModel.ToolboxItem(False), _
 Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), _
 Global.System.ComponentModel.Editor("System.Windows.Forms.Design.DataGridViewComponentEditor, System.Design, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", GetType(Global.System.ComponentModel.ComponentEditor))> _
Partial Public Class LookupControlInternal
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
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tlpMain = New System.Windows.Forms.TableLayoutPanel
        Me.lookupTextBox = New System.Windows.Forms.TextBox
        Me.lookupLabel = New System.Windows.Forms.Label
        Me.entriesLabel = New System.Windows.Forms.Label
        Me.lookupDataGridView = New RalvelixDataGridView
        Dim dgvColumnSelector As New RALVELIX.Common.Forms.DataGridViewColumnSelector(Me.components)
        Me.tlpMain.SuspendLayout()
        CType(Me.lookupDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tlpMain
        '
        Me.tlpMain.ColumnCount = 2
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpMain.Controls.Add(Me.lookupTextBox, 0, 1)
        Me.tlpMain.Controls.Add(Me.lookupLabel, 0, 0)
        Me.tlpMain.Controls.Add(Me.entriesLabel, 1, 0)
        Me.tlpMain.Controls.Add(Me.lookupDataGridView, 0, 2)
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
        'lookupTextBox
        '
        Me.lookupTextBox.AcceptsReturn = True
        Me.lookupTextBox.AcceptsTab = True
        Me.lookupTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpMain.SetColumnSpan(Me.lookupTextBox, 2)
        Me.lookupTextBox.Location = New System.Drawing.Point(0, 16)
        Me.lookupTextBox.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.lookupTextBox.Multiline = True
        Me.lookupTextBox.Name = "lookupTextBox"
        Me.lookupTextBox.Size = New System.Drawing.Size(150, 20)
        Me.lookupTextBox.TabIndex = 2
        '
        'lookupLabel
        '
        Me.lookupLabel.AutoSize = True
        Me.lookupLabel.Location = New System.Drawing.Point(0, 0)
        Me.lookupLabel.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.lookupLabel.Name = "lookupLabel"
        Me.lookupLabel.Size = New System.Drawing.Size(49, 13)
        Me.lookupLabel.TabIndex = 0
        Me.lookupLabel.Text = "&Lookup :"
        '
        'entriesLabel
        '
        Me.entriesLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.entriesLabel.AutoSize = True
        Me.entriesLabel.Location = New System.Drawing.Point(103, 0)
        Me.entriesLabel.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.entriesLabel.Name = "entriesLabel"
        Me.entriesLabel.Size = New System.Drawing.Size(47, 13)
        Me.entriesLabel.TabIndex = 1
        Me.entriesLabel.Text = "0 entries"
        Me.entriesLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lookupDataGridView
        '
        Me.lookupDataGridView.AllowUserToAddRows = False
        Me.lookupDataGridView.AllowUserToDeleteRows = False
        Me.lookupDataGridView.AllowUserToResizeRows = False
        Me.lookupDataGridView.BackgroundColor = System.Drawing.SystemColors.Window
        Me.lookupDataGridView.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.lookupDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.tlpMain.SetColumnSpan(Me.lookupDataGridView, 2)
        Me.lookupDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lookupDataGridView.Location = New System.Drawing.Point(0, 42)
        Me.lookupDataGridView.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.lookupDataGridView.MultiSelect = False
        Me.lookupDataGridView.Name = "lookupDataGridView"
        Me.lookupDataGridView.ReadOnly = True
        Me.lookupDataGridView.RowHeadersVisible = False
        Me.lookupDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.lookupDataGridView.Size = New System.Drawing.Size(150, 58)
        Me.lookupDataGridView.StandardTab = True
        Me.lookupDataGridView.TabIndex = 3
        '
        'dgvColumnSelector
        '
        dgvColumnSelector.DataGridView = Me.lookupDataGridView
        '
        'LookupControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tlpMain)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "LookupControl"
        Me.Size = New System.Drawing.Size(150, 100)
        Me.tlpMain.ResumeLayout(False)
        Me.tlpMain.PerformLayout()
        CType(Me.lookupDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Protected Friend WithEvents lookupTextBox As System.Windows.Forms.TextBox
    Protected Friend WithEvents entriesLabel As System.Windows.Forms.Label
    Protected Friend WithEvents lookupLabel As System.Windows.Forms.Label
    Protected Friend WithEvents lookupDataGridView As RalvelixDataGridView
    Friend WithEvents tlpMain As System.Windows.Forms.TableLayoutPanel

End Class
