Namespace RALVELIX.Common.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class CustomDatabaseConnectionForm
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
        Me.connectionEditor = New RALVELIX.Common.Forms.DatabaseConnectionControl()
        Me.bsDatabase = New System.Windows.Forms.BindingSource(Me.components)
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.grpConnectionName = New System.Windows.Forms.GroupBox()
        Me.lblConnectionName = New System.Windows.Forms.Label()
        Me.txtConnectionName = New System.Windows.Forms.TextBox()
        CType(Me.bsDatabase, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpConnectionName.SuspendLayout()
        Me.SuspendLayout()
        '
        'connectionEditor
        '
        Me.connectionEditor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.connectionEditor.Location = New System.Drawing.Point(12, 63)
        Me.connectionEditor.Name = "connectionEditor"
        Me.connectionEditor.Size = New System.Drawing.Size(345, 257)
        Me.connectionEditor.TabIndex = 1
        '
        'bsDatabase
        '
        Me.bsDatabase.DataSource = GetType(IInternalDatabaseConnection)
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(267, 326)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 30)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(171, 326)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(90, 30)
        Me.btnOk.TabIndex = 2
        Me.btnOk.Text = "&Ok"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'grpConnectionName
        '
        Me.grpConnectionName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpConnectionName.Controls.Add(Me.lblConnectionName)
        Me.grpConnectionName.Controls.Add(Me.txtConnectionName)
        Me.grpConnectionName.Location = New System.Drawing.Point(12, 12)
        Me.grpConnectionName.Name = "grpConnectionName"
        Me.grpConnectionName.Size = New System.Drawing.Size(345, 45)
        Me.grpConnectionName.TabIndex = 0
        Me.grpConnectionName.TabStop = False
        Me.grpConnectionName.Text = "Connection Name"
        '
        'lblConnectionName
        '
        Me.lblConnectionName.AutoSize = True
        Me.lblConnectionName.Location = New System.Drawing.Point(6, 22)
        Me.lblConnectionName.Name = "lblConnectionName"
        Me.lblConnectionName.Size = New System.Drawing.Size(95, 13)
        Me.lblConnectionName.TabIndex = 0
        Me.lblConnectionName.Text = "Conn&ection Name:"
        '
        'txtConnectionName
        '
        Me.txtConnectionName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtConnectionName.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsDatabase, "ConnectionName", True))
        Me.txtConnectionName.Location = New System.Drawing.Point(119, 19)
        Me.txtConnectionName.Name = "txtConnectionName"
        Me.txtConnectionName.Size = New System.Drawing.Size(220, 20)
        Me.txtConnectionName.TabIndex = 1
        '
        'CustomDatabaseConnectionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(369, 368)
        Me.Controls.Add(Me.grpConnectionName)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.connectionEditor)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CustomDatabaseConnectionForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Custom Database Connection"
        CType(Me.bsDatabase, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpConnectionName.ResumeLayout(False)
        Me.grpConnectionName.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents connectionEditor As RALVELIX.Common.Forms.DatabaseConnectionControl
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents bsDatabase As BindingSource
    Friend WithEvents grpConnectionName As System.Windows.Forms.GroupBox
    Friend WithEvents lblConnectionName As System.Windows.Forms.Label
    Friend WithEvents txtConnectionName As System.Windows.Forms.TextBox
End Class
End Namespace
