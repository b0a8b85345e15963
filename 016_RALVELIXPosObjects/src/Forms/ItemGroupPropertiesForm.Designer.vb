Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ItemGroupPropertiesForm
    Inherits RALVELIX.Common.Forms.BindableFormInternal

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
        Me.components = New System.ComponentModel.Container
        Dim lblName As System.Windows.Forms.Label
        Dim lblCode As System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.txtName = New System.Windows.Forms.TextBox
        Me.bsGroup = New System.Windows.Forms.BindingSource(Me.components)
        Me.txtCode = New System.Windows.Forms.TextBox
        Me.lblParent = New System.Windows.Forms.Label
        Me.txtParent = New System.Windows.Forms.TextBox
        Me.btnParentLookup = New System.Windows.Forms.Button
        lblName = New System.Windows.Forms.Label
        lblCode = New System.Windows.Forms.Label
        CType(Me.bsGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblName
        '
        lblName.AutoSize = True
        lblName.Location = New System.Drawing.Point(12, 15)
        lblName.Name = "lblName"
        lblName.Size = New System.Drawing.Size(38, 13)
        lblName.TabIndex = 0
        lblName.Text = "&Name:"
        '
        'lblCode
        '
        lblCode.AutoSize = True
        lblCode.Location = New System.Drawing.Point(12, 41)
        lblCode.Name = "lblCode"
        lblCode.Size = New System.Drawing.Size(35, 13)
        lblCode.TabIndex = 2
        lblCode.Text = "Cod&e:"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(190, 90)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 30)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(94, 90)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(90, 30)
        Me.btnOk.TabIndex = 7
        Me.btnOk.Text = "&Ok"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'txtName
        '
        Me.txtName.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsGroup, "Name", True))
        Me.txtName.Location = New System.Drawing.Point(83, 12)
        Me.txtName.MaxLength = 30
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(197, 20)
        Me.txtName.TabIndex = 1
        '
        'bsGroup
        '
        Me.bsGroup.DataSource = GetType(RALVELIX.PosObjects.IItemGroup)
        '
        'txtCode
        '
        Me.txtCode.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsGroup, "Code", True))
        Me.txtCode.Location = New System.Drawing.Point(83, 38)
        Me.txtCode.MaxLength = 17
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(197, 20)
        Me.txtCode.TabIndex = 3
        '
        'lblParent
        '
        Me.lblParent.AutoSize = True
        Me.lblParent.Location = New System.Drawing.Point(12, 67)
        Me.lblParent.Name = "lblParent"
        Me.lblParent.Size = New System.Drawing.Size(65, 13)
        Me.lblParent.TabIndex = 4
        Me.lblParent.Text = "&Department:"
        Me.lblParent.Visible = False
        '
        'txtParent
        '
        Me.txtParent.Location = New System.Drawing.Point(83, 64)
        Me.txtParent.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.txtParent.Name = "txtParent"
        Me.txtParent.ReadOnly = True
        Me.txtParent.Size = New System.Drawing.Size(177, 20)
        Me.txtParent.TabIndex = 5
        Me.txtParent.Visible = False
        '
        'btnParentLookup
        '
        Me.btnParentLookup.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btnParentLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnParentLookup.Image = Global.RALVELIX.PosObjects.My.Resources.Resources.magnifiyingglass
        Me.btnParentLookup.Location = New System.Drawing.Point(260, 64)
        Me.btnParentLookup.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnParentLookup.Name = "btnParentLookup"
        Me.btnParentLookup.Size = New System.Drawing.Size(20, 20)
        Me.btnParentLookup.TabIndex = 6
        Me.btnParentLookup.UseVisualStyleBackColor = False
        Me.btnParentLookup.Visible = False
        '
        'ItemGroupPropertiesForm
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(292, 132)
        Me.Controls.Add(Me.btnParentLookup)
        Me.Controls.Add(Me.lblParent)
        Me.Controls.Add(Me.txtParent)
        Me.Controls.Add(lblCode)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(lblName)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ItemGroupPropertiesForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ItemGroupPropertiesForm"
        CType(Me.bsGroup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected Friend WithEvents btnParentLookup As System.Windows.Forms.Button
    Protected Friend WithEvents btnCancel As System.Windows.Forms.Button
    Protected Friend WithEvents btnOk As System.Windows.Forms.Button
    Protected Friend WithEvents txtName As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Protected Friend WithEvents lblParent As System.Windows.Forms.Label
    Protected Friend WithEvents txtParent As System.Windows.Forms.TextBox
    Protected Friend WithEvents bsGroup As System.Windows.Forms.BindingSource
End Class
End Namespace
