<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RalvelixSelectionBrowser
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.tlpMain = New System.Windows.Forms.TableLayoutPanel
        Me.txtValue = New System.Windows.Forms.TextBox
        Me.btnClearSelection = New System.Windows.Forms.Button
        Me.btnLookupSelection = New System.Windows.Forms.Button
        Me.tlpMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpMain
        '
        Me.tlpMain.ColumnCount = 3
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpMain.Controls.Add(Me.txtValue, 0, 0)
        Me.tlpMain.Controls.Add(Me.btnClearSelection, 1, 0)
        Me.tlpMain.Controls.Add(Me.btnLookupSelection, 2, 0)
        Me.tlpMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpMain.Location = New System.Drawing.Point(0, 0)
        Me.tlpMain.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpMain.Name = "tlpMain"
        Me.tlpMain.RowCount = 1
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMain.Size = New System.Drawing.Size(200, 20)
        Me.tlpMain.TabIndex = 0
        '
        'txtValue
        '
        Me.txtValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtValue.Location = New System.Drawing.Point(0, 0)
        Me.txtValue.Margin = New System.Windows.Forms.Padding(0)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.ReadOnly = True
        Me.txtValue.Size = New System.Drawing.Size(160, 20)
        Me.txtValue.TabIndex = 0
        '
        'btnClearSelection
        '
        Me.btnClearSelection.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnClearSelection.BackColor = System.Drawing.SystemColors.Control
        Me.btnClearSelection.BackgroundImage = My.Resources.Delete
        Me.btnClearSelection.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnClearSelection.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClearSelection.Location = New System.Drawing.Point(160, 0)
        Me.btnClearSelection.Margin = New System.Windows.Forms.Padding(0)
        Me.btnClearSelection.Name = "btnClearSelection"
        Me.btnClearSelection.Size = New System.Drawing.Size(20, 20)
        Me.btnClearSelection.TabIndex = 1
        Me.btnClearSelection.UseVisualStyleBackColor = False
        '
        'btnLookupSelection
        '
        Me.btnLookupSelection.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnLookupSelection.BackColor = System.Drawing.SystemColors.Control
        Me.btnLookupSelection.BackgroundImage = My.Resources.MagnifiyingGlass
        Me.btnLookupSelection.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnLookupSelection.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupSelection.Location = New System.Drawing.Point(180, 0)
        Me.btnLookupSelection.Margin = New System.Windows.Forms.Padding(0)
        Me.btnLookupSelection.Name = "btnLookupSelection"
        Me.btnLookupSelection.Size = New System.Drawing.Size(20, 20)
        Me.btnLookupSelection.TabIndex = 2
        Me.btnLookupSelection.UseVisualStyleBackColor = False
        '
        'RalvelixSelectionBrowser
        '
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.tlpMain)
        Me.Name = "RalvelixSelectionBrowser"
        Me.Size = New System.Drawing.Size(200, 20)
        Me.tlpMain.ResumeLayout(False)
        Me.tlpMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtValue As System.Windows.Forms.TextBox
    Friend WithEvents btnClearSelection As System.Windows.Forms.Button
    Friend WithEvents btnLookupSelection As System.Windows.Forms.Button
    Friend WithEvents tlpMain As System.Windows.Forms.TableLayoutPanel

End Class
