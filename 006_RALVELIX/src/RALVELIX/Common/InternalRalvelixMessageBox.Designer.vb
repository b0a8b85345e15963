Namespace RALVELIX.Common
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InternalRalvelixMessageBox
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
        Me.lblMessageText = New System.Windows.Forms.Label
        Me.button1 = New System.Windows.Forms.Button
        Me.button2 = New System.Windows.Forms.Button
        Me.tlpHeader = New System.Windows.Forms.TableLayoutPanel
        Me.tlpButtons = New System.Windows.Forms.TableLayoutPanel
        Me.button3 = New System.Windows.Forms.Button
        Me.pbMain = New System.Windows.Forms.PictureBox
        Me.tlpHeader.SuspendLayout()
        Me.tlpButtons.SuspendLayout()
        CType(Me.pbMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblMessageText
        '
        Me.lblMessageText.AutoSize = True
        Me.lblMessageText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMessageText.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMessageText.Location = New System.Drawing.Point(83, 0)
        Me.lblMessageText.Margin = New System.Windows.Forms.Padding(3, 0, 3, 9)
        Me.lblMessageText.Name = "lblMessageText"
        Me.lblMessageText.Size = New System.Drawing.Size(202, 71)
        Me.lblMessageText.TabIndex = 2
        Me.lblMessageText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'button1
        '
        Me.button1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.button1.Location = New System.Drawing.Point(3, 0)
        Me.button1.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.button1.Name = "button1"
        Me.button1.Size = New System.Drawing.Size(90, 30)
        Me.button1.TabIndex = 1
        Me.button1.Text = "OK"
        Me.button1.Visible = False
        '
        'button2
        '
        Me.button2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.button2.Location = New System.Drawing.Point(99, 0)
        Me.button2.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.button2.Name = "button2"
        Me.button2.Size = New System.Drawing.Size(90, 30)
        Me.button2.TabIndex = 1
        Me.button2.Text = "OK"
        Me.button2.Visible = False
        '
        'tlpHeader
        '
        Me.tlpHeader.AutoSize = True
        Me.tlpHeader.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpHeader.ColumnCount = 2
        Me.tlpHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpHeader.Controls.Add(Me.tlpButtons, 0, 1)
        Me.tlpHeader.Controls.Add(Me.lblMessageText, 1, 0)
        Me.tlpHeader.Controls.Add(Me.pbMain, 0, 0)
        Me.tlpHeader.Location = New System.Drawing.Point(12, 12)
        Me.tlpHeader.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpHeader.Name = "tlpHeader"
        Me.tlpHeader.RowCount = 2
        Me.tlpHeader.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpHeader.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpHeader.Size = New System.Drawing.Size(288, 116)
        Me.tlpHeader.TabIndex = 3
        '
        'tlpButtons
        '
        Me.tlpButtons.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.tlpButtons.AutoSize = True
        Me.tlpButtons.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpButtons.ColumnCount = 3
        Me.tlpHeader.SetColumnSpan(Me.tlpButtons, 2)
        Me.tlpButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 96.0!))
        Me.tlpButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpButtons.Controls.Add(Me.button1, 0, 0)
        Me.tlpButtons.Controls.Add(Me.button2, 1, 0)
        Me.tlpButtons.Controls.Add(Me.button3, 2, 0)
        Me.tlpButtons.Location = New System.Drawing.Point(0, 83)
        Me.tlpButtons.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.tlpButtons.Name = "tlpButtons"
        Me.tlpButtons.RowCount = 1
        Me.tlpButtons.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpButtons.Size = New System.Drawing.Size(288, 30)
        Me.tlpButtons.TabIndex = 4
        '
        'button3
        '
        Me.button3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.button3.Location = New System.Drawing.Point(195, 0)
        Me.button3.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.button3.Name = "button3"
        Me.button3.Size = New System.Drawing.Size(90, 30)
        Me.button3.TabIndex = 1
        Me.button3.Text = "OK"
        Me.button3.Visible = False
        '
        'pbMain
        '
        Me.pbMain.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pbMain.Location = New System.Drawing.Point(10, 10)
        Me.pbMain.Margin = New System.Windows.Forms.Padding(10)
        Me.pbMain.MaximumSize = New System.Drawing.Size(60, 60)
        Me.pbMain.Name = "pbMain"
        Me.pbMain.Size = New System.Drawing.Size(60, 60)
        Me.pbMain.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbMain.TabIndex = 3
        Me.pbMain.TabStop = False
        '
        'InternalRalvelixMessageBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(312, 140)
        Me.Controls.Add(Me.tlpHeader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "InternalRalvelixMessageBox"
        Me.Padding = New System.Windows.Forms.Padding(12)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.tlpHeader.ResumeLayout(False)
        Me.tlpHeader.PerformLayout()
        Me.tlpButtons.ResumeLayout(False)
        CType(Me.pbMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblMessageText As System.Windows.Forms.Label
    Friend WithEvents button1 As System.Windows.Forms.Button
    Friend WithEvents button2 As System.Windows.Forms.Button
    Friend WithEvents tlpHeader As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pbMain As System.Windows.Forms.PictureBox
    Friend WithEvents tlpButtons As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents button3 As System.Windows.Forms.Button
End Class
End Namespace
