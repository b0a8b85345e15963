Imports System.ComponentModel

Namespace RALVELIX.Common.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConnectionManagerAdvancedForm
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
        Me.components = New System.ComponentModel.Container()
        Me.grpAdvanced = New System.Windows.Forms.GroupBox()
        Me.lblPort = New System.Windows.Forms.Label()
        Me.txtPort = New System.Windows.Forms.TextBox()
        Me.chkDefaultPort = New System.Windows.Forms.CheckBox()
        Me.chkIntegratedSecuirty = New System.Windows.Forms.CheckBox()
        Me.bsDatabase = New System.Windows.Forms.BindingSource(Me.components)
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.grpAdvanced.SuspendLayout()
        CType(Me.bsDatabase, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpAdvanced
        '
        Me.grpAdvanced.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpAdvanced.Controls.Add(Me.lblPort)
        Me.grpAdvanced.Controls.Add(Me.txtPort)
        Me.grpAdvanced.Controls.Add(Me.chkDefaultPort)
        Me.grpAdvanced.Controls.Add(Me.chkIntegratedSecuirty)
        Me.grpAdvanced.Location = New System.Drawing.Point(12, 12)
        Me.grpAdvanced.Name = "grpAdvanced"
        Me.grpAdvanced.Size = New System.Drawing.Size(220, 91)
        Me.grpAdvanced.TabIndex = 0
        Me.grpAdvanced.TabStop = False
        Me.grpAdvanced.Text = "Advanced Connection Settings"
        '
        'lblPort
        '
        Me.lblPort.AutoSize = True
        Me.lblPort.Enabled = False
        Me.lblPort.Location = New System.Drawing.Point(6, 68)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.Size = New System.Drawing.Size(29, 13)
        Me.lblPort.TabIndex = 2
        Me.lblPort.Text = "Port:"
        '
        'txtPort
        '
        Me.txtPort.Location = New System.Drawing.Point(41, 65)
        Me.txtPort.Name = "txtPort"
        Me.txtPort.ReadOnly = True
        Me.txtPort.Size = New System.Drawing.Size(60, 20)
        Me.txtPort.TabIndex = 3
        Me.txtPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkDefaultPort
        '
        Me.chkDefaultPort.AutoSize = True
        Me.chkDefaultPort.Checked = True
        Me.chkDefaultPort.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDefaultPort.Location = New System.Drawing.Point(6, 42)
        Me.chkDefaultPort.Name = "chkDefaultPort"
        Me.chkDefaultPort.Size = New System.Drawing.Size(104, 17)
        Me.chkDefaultPort.TabIndex = 1
        Me.chkDefaultPort.Text = "Use Default Port"
        Me.chkDefaultPort.UseVisualStyleBackColor = True
        '
        'chkIntegratedSecuirty
        '
        Me.chkIntegratedSecuirty.AutoSize = True
        Me.chkIntegratedSecuirty.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsDatabase, "UseIntegratedSecurity", True))
        Me.chkIntegratedSecuirty.Location = New System.Drawing.Point(6, 19)
        Me.chkIntegratedSecuirty.Name = "chkIntegratedSecuirty"
        Me.chkIntegratedSecuirty.Size = New System.Drawing.Size(170, 17)
        Me.chkIntegratedSecuirty.TabIndex = 0
        Me.chkIntegratedSecuirty.Text = "Use Integrated Security (SSPI)"
        Me.chkIntegratedSecuirty.UseVisualStyleBackColor = True
        '
        'bsDatabase
        '
        Me.bsDatabase.DataSource = GetType(IInternalDatabaseConnection)
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(142, 109)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 30)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(12, 109)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(90, 30)
        Me.btnOk.TabIndex = 1
        Me.btnOk.Text = "&Ok"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'ConnectionManagerAdvancedForm
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(244, 151)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.grpAdvanced)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ConnectionManagerAdvancedForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Advanced Connection Settings"
        Me.grpAdvanced.ResumeLayout(False)
        Me.grpAdvanced.PerformLayout()
        CType(Me.bsDatabase, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpAdvanced As System.Windows.Forms.GroupBox
    Friend WithEvents lblPort As System.Windows.Forms.Label
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents chkDefaultPort As System.Windows.Forms.CheckBox
    Friend WithEvents chkIntegratedSecuirty As System.Windows.Forms.CheckBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents bsDatabase As System.Windows.Forms.BindingSource
End Class
End Namespace
