Namespace RALVELIX.Common.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LicenseKeyControl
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
        Dim tlpMain As System.Windows.Forms.TableLayoutPanel
        Me.txtA = New System.Windows.Forms.TextBox
        Me.cmsTextbox = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiContextUndo = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmContextSeperator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiContextCut = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiContextCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiContextPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiContextDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmContextSeperator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiContextSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.lblDash1 = New System.Windows.Forms.Label
        Me.txtD = New System.Windows.Forms.TextBox
        Me.txtC = New System.Windows.Forms.TextBox
        Me.lblDash3 = New System.Windows.Forms.Label
        Me.txtB = New System.Windows.Forms.TextBox
        Me.lblDash2 = New System.Windows.Forms.Label
        Me.txtE = New System.Windows.Forms.TextBox
        Me.lblDash4 = New System.Windows.Forms.Label
        tlpMain = New System.Windows.Forms.TableLayoutPanel
        tlpMain.SuspendLayout()
        Me.cmsTextbox.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpMain
        '
        tlpMain.ColumnCount = 9
        tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        tlpMain.Controls.Add(Me.txtA, 0, 0)
        tlpMain.Controls.Add(Me.lblDash1, 1, 0)
        tlpMain.Controls.Add(Me.txtD, 6, 0)
        tlpMain.Controls.Add(Me.txtC, 4, 0)
        tlpMain.Controls.Add(Me.lblDash3, 5, 0)
        tlpMain.Controls.Add(Me.txtB, 2, 0)
        tlpMain.Controls.Add(Me.lblDash2, 3, 0)
        tlpMain.Controls.Add(Me.txtE, 8, 0)
        tlpMain.Controls.Add(Me.lblDash4, 7, 0)
        tlpMain.Dock = System.Windows.Forms.DockStyle.Fill
        tlpMain.Location = New System.Drawing.Point(0, 0)
        tlpMain.Margin = New System.Windows.Forms.Padding(0)
        tlpMain.Name = "tlpMain"
        tlpMain.RowCount = 1
        tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        tlpMain.Size = New System.Drawing.Size(450, 20)
        tlpMain.TabIndex = 0
        '
        'txtA
        '
        Me.txtA.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtA.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtA.ContextMenuStrip = Me.cmsTextbox
        Me.txtA.Location = New System.Drawing.Point(0, 0)
        Me.txtA.Margin = New System.Windows.Forms.Padding(0)
        Me.txtA.MaxLength = 5
        Me.txtA.Name = "txtA"
        Me.txtA.Size = New System.Drawing.Size(79, 20)
        Me.txtA.TabIndex = 0
        Me.txtA.Tag = ""
        '
        'cmsTextbox
        '
        Me.cmsTextbox.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiContextUndo, Me.tsmContextSeperator1, Me.tsmiContextCut, Me.tsmiContextCopy, Me.tsmiContextPaste, Me.tsmiContextDelete, Me.tsmContextSeperator2, Me.tsmiContextSelectAll})
        Me.cmsTextbox.Name = "cmsTextbox"
        Me.cmsTextbox.Size = New System.Drawing.Size(129, 148)
        '
        'tsmiContextUndo
        '
        Me.tsmiContextUndo.Enabled = False
        Me.tsmiContextUndo.Name = "tsmiContextUndo"
        Me.tsmiContextUndo.Size = New System.Drawing.Size(128, 22)
        Me.tsmiContextUndo.Text = "Undo"
        '
        'tsmContextSeperator1
        '
        Me.tsmContextSeperator1.Name = "tsmContextSeperator1"
        Me.tsmContextSeperator1.Size = New System.Drawing.Size(125, 6)
        '
        'tsmiContextCut
        '
        Me.tsmiContextCut.Enabled = False
        Me.tsmiContextCut.Name = "tsmiContextCut"
        Me.tsmiContextCut.Size = New System.Drawing.Size(128, 22)
        Me.tsmiContextCut.Text = "Cut"
        '
        'tsmiContextCopy
        '
        Me.tsmiContextCopy.Enabled = False
        Me.tsmiContextCopy.Name = "tsmiContextCopy"
        Me.tsmiContextCopy.Size = New System.Drawing.Size(128, 22)
        Me.tsmiContextCopy.Text = "Copy"
        '
        'tsmiContextPaste
        '
        Me.tsmiContextPaste.Enabled = False
        Me.tsmiContextPaste.Name = "tsmiContextPaste"
        Me.tsmiContextPaste.Size = New System.Drawing.Size(128, 22)
        Me.tsmiContextPaste.Text = "Paste"
        '
        'tsmiContextDelete
        '
        Me.tsmiContextDelete.Enabled = False
        Me.tsmiContextDelete.Name = "tsmiContextDelete"
        Me.tsmiContextDelete.Size = New System.Drawing.Size(128, 22)
        Me.tsmiContextDelete.Text = "Delete"
        '
        'tsmContextSeperator2
        '
        Me.tsmContextSeperator2.Name = "tsmContextSeperator2"
        Me.tsmContextSeperator2.Size = New System.Drawing.Size(125, 6)
        '
        'tsmiContextSelectAll
        '
        Me.tsmiContextSelectAll.Enabled = False
        Me.tsmiContextSelectAll.Name = "tsmiContextSelectAll"
        Me.tsmiContextSelectAll.Size = New System.Drawing.Size(128, 22)
        Me.tsmiContextSelectAll.Text = "Select All"
        '
        'lblDash1
        '
        Me.lblDash1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblDash1.AutoSize = True
        Me.lblDash1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDash1.Location = New System.Drawing.Point(79, 2)
        Me.lblDash1.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDash1.Name = "lblDash1"
        Me.lblDash1.Size = New System.Drawing.Size(13, 16)
        Me.lblDash1.TabIndex = 1
        Me.lblDash1.Text = "-"
        Me.lblDash1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtD
        '
        Me.txtD.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtD.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtD.ContextMenuStrip = Me.cmsTextbox
        Me.txtD.Location = New System.Drawing.Point(276, 0)
        Me.txtD.Margin = New System.Windows.Forms.Padding(0)
        Me.txtD.MaxLength = 5
        Me.txtD.Name = "txtD"
        Me.txtD.Size = New System.Drawing.Size(79, 20)
        Me.txtD.TabIndex = 6
        Me.txtD.Tag = ""
        '
        'txtC
        '
        Me.txtC.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtC.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtC.ContextMenuStrip = Me.cmsTextbox
        Me.txtC.Location = New System.Drawing.Point(184, 0)
        Me.txtC.Margin = New System.Windows.Forms.Padding(0)
        Me.txtC.MaxLength = 5
        Me.txtC.Name = "txtC"
        Me.txtC.Size = New System.Drawing.Size(79, 20)
        Me.txtC.TabIndex = 4
        Me.txtC.Tag = ""
        '
        'lblDash3
        '
        Me.lblDash3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblDash3.AutoSize = True
        Me.lblDash3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDash3.Location = New System.Drawing.Point(263, 2)
        Me.lblDash3.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDash3.Name = "lblDash3"
        Me.lblDash3.Size = New System.Drawing.Size(13, 16)
        Me.lblDash3.TabIndex = 5
        Me.lblDash3.Text = "-"
        Me.lblDash3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtB
        '
        Me.txtB.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtB.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtB.ContextMenuStrip = Me.cmsTextbox
        Me.txtB.Location = New System.Drawing.Point(92, 0)
        Me.txtB.Margin = New System.Windows.Forms.Padding(0)
        Me.txtB.MaxLength = 5
        Me.txtB.Name = "txtB"
        Me.txtB.Size = New System.Drawing.Size(79, 20)
        Me.txtB.TabIndex = 2
        Me.txtB.Tag = ""
        '
        'lblDash2
        '
        Me.lblDash2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblDash2.AutoSize = True
        Me.lblDash2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDash2.Location = New System.Drawing.Point(171, 2)
        Me.lblDash2.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDash2.Name = "lblDash2"
        Me.lblDash2.Size = New System.Drawing.Size(13, 16)
        Me.lblDash2.TabIndex = 3
        Me.lblDash2.Text = "-"
        Me.lblDash2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtE
        '
        Me.txtE.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtE.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtE.ContextMenuStrip = Me.cmsTextbox
        Me.txtE.Location = New System.Drawing.Point(368, 0)
        Me.txtE.Margin = New System.Windows.Forms.Padding(0)
        Me.txtE.MaxLength = 5
        Me.txtE.Name = "txtE"
        Me.txtE.Size = New System.Drawing.Size(82, 20)
        Me.txtE.TabIndex = 8
        Me.txtE.Tag = ""
        '
        'lblDash4
        '
        Me.lblDash4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblDash4.AutoSize = True
        Me.lblDash4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDash4.Location = New System.Drawing.Point(355, 2)
        Me.lblDash4.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDash4.Name = "lblDash4"
        Me.lblDash4.Size = New System.Drawing.Size(13, 16)
        Me.lblDash4.TabIndex = 7
        Me.lblDash4.Text = "-"
        Me.lblDash4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LicenseKeyControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(tlpMain)
        Me.Name = "LicenseKeyControl"
        Me.Size = New System.Drawing.Size(450, 20)
        tlpMain.ResumeLayout(False)
        tlpMain.PerformLayout()
        Me.cmsTextbox.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtE As System.Windows.Forms.TextBox
    Friend WithEvents lblDash4 As System.Windows.Forms.Label
    Friend WithEvents txtD As System.Windows.Forms.TextBox
    Friend WithEvents lblDash3 As System.Windows.Forms.Label
    Friend WithEvents txtC As System.Windows.Forms.TextBox
    Friend WithEvents txtB As System.Windows.Forms.TextBox
    Friend WithEvents lblDash2 As System.Windows.Forms.Label
    Friend WithEvents txtA As System.Windows.Forms.TextBox
    Friend WithEvents lblDash1 As System.Windows.Forms.Label
    Friend WithEvents cmsTextbox As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiContextUndo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmContextSeperator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiContextCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiContextCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiContextPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiContextDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmContextSeperator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiContextSelectAll As System.Windows.Forms.ToolStripMenuItem

End Class
End Namespace
