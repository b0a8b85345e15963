Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddSerialNumberForm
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
        Me.chkStartSN3With = New System.Windows.Forms.CheckBox
        Me.chkStartSN2With = New System.Windows.Forms.CheckBox
        Me.chkStartSN1With = New System.Windows.Forms.CheckBox
        Me.txtStartSN3With = New System.Windows.Forms.TextBox
        Me.txtStartSN2With = New System.Windows.Forms.TextBox
        Me.txtStartSN1With = New System.Windows.Forms.TextBox
        Me.txtNumberToCreate = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.chkAutoGenerateNumbers = New System.Windows.Forms.CheckBox
        Me.chkMarkAsSold = New System.Windows.Forms.CheckBox
        Me.lblSerialNumber2 = New System.Windows.Forms.Label
        Me.lblSerialNumber3 = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.txtSerialNumber1 = New System.Windows.Forms.TextBox
        Me.txtSerialNumber2 = New System.Windows.Forms.TextBox
        Me.txtSerialNumber3 = New System.Windows.Forms.TextBox
        Dim grpOpions As System.Windows.Forms.GroupBox
        Dim lblNumberToCreate As System.Windows.Forms.Label
        Dim lblSerialNumber1 As System.Windows.Forms.Label
        grpOpions = New System.Windows.Forms.GroupBox
        lblNumberToCreate = New System.Windows.Forms.Label
        lblSerialNumber1 = New System.Windows.Forms.Label
        grpOpions.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpOpions
        '
        grpOpions.Controls.Add(Me.chkStartSN3With)
        grpOpions.Controls.Add(Me.chkStartSN2With)
        grpOpions.Controls.Add(Me.chkStartSN1With)
        grpOpions.Controls.Add(lblNumberToCreate)
        grpOpions.Controls.Add(Me.txtStartSN3With)
        grpOpions.Controls.Add(Me.txtStartSN2With)
        grpOpions.Controls.Add(Me.txtStartSN1With)
        grpOpions.Controls.Add(Me.txtNumberToCreate)
        grpOpions.Controls.Add(Me.chkAutoGenerateNumbers)
        grpOpions.Controls.Add(Me.chkMarkAsSold)
        grpOpions.Location = New System.Drawing.Point(12, 98)
        grpOpions.Name = "grpOpions"
        grpOpions.Size = New System.Drawing.Size(270, 172)
        grpOpions.TabIndex = 6
        grpOpions.TabStop = False
        grpOpions.Text = "Options"
        '
        'chkStartSN3With
        '
        Me.chkStartSN3With.AutoSize = True
        Me.chkStartSN3With.Enabled = False
        Me.chkStartSN3With.Location = New System.Drawing.Point(30, 145)
        Me.chkStartSN3With.Name = "chkStartSN3With"
        Me.chkStartSN3With.Size = New System.Drawing.Size(108, 17)
        Me.chkStartSN3With.TabIndex = 8
        Me.chkStartSN3With.Text = "Start S/N 3 Wi&th:"
        Me.chkStartSN3With.UseVisualStyleBackColor = True
        '
        'chkStartSN2With
        '
        Me.chkStartSN2With.AutoSize = True
        Me.chkStartSN2With.Enabled = False
        Me.chkStartSN2With.Location = New System.Drawing.Point(30, 119)
        Me.chkStartSN2With.Name = "chkStartSN2With"
        Me.chkStartSN2With.Size = New System.Drawing.Size(108, 17)
        Me.chkStartSN2With.TabIndex = 6
        Me.chkStartSN2With.Text = "Start S/N 2 W&ith:"
        Me.chkStartSN2With.UseVisualStyleBackColor = True
        '
        'chkStartSN1With
        '
        Me.chkStartSN1With.AutoSize = True
        Me.chkStartSN1With.Enabled = False
        Me.chkStartSN1With.Location = New System.Drawing.Point(30, 93)
        Me.chkStartSN1With.Name = "chkStartSN1With"
        Me.chkStartSN1With.Size = New System.Drawing.Size(108, 17)
        Me.chkStartSN1With.TabIndex = 4
        Me.chkStartSN1With.Text = "Start S/N 1 &With:"
        Me.chkStartSN1With.UseVisualStyleBackColor = True
        '
        'lblNumberToCreate
        '
        lblNumberToCreate.AutoSize = True
        lblNumberToCreate.Location = New System.Drawing.Point(27, 68)
        lblNumberToCreate.Name = "lblNumberToCreate"
        lblNumberToCreate.Size = New System.Drawing.Size(93, 13)
        lblNumberToCreate.TabIndex = 2
        lblNumberToCreate.Text = "&Number to Create:"
        '
        'txtStartSN3With
        '
        Me.txtStartSN3With.Enabled = False
        Me.txtStartSN3With.Location = New System.Drawing.Point(144, 143)
        Me.txtStartSN3With.MaxLength = 15
        Me.txtStartSN3With.Name = "txtStartSN3With"
        Me.txtStartSN3With.ReadOnly = True
        Me.txtStartSN3With.Size = New System.Drawing.Size(100, 20)
        Me.txtStartSN3With.TabIndex = 9
        '
        'txtStartSN2With
        '
        Me.txtStartSN2With.Enabled = False
        Me.txtStartSN2With.Location = New System.Drawing.Point(144, 117)
        Me.txtStartSN2With.MaxLength = 15
        Me.txtStartSN2With.Name = "txtStartSN2With"
        Me.txtStartSN2With.ReadOnly = True
        Me.txtStartSN2With.Size = New System.Drawing.Size(100, 20)
        Me.txtStartSN2With.TabIndex = 7
        '
        'txtStartSN1With
        '
        Me.txtStartSN1With.Enabled = False
        Me.txtStartSN1With.Location = New System.Drawing.Point(144, 91)
        Me.txtStartSN1With.MaxLength = 15
        Me.txtStartSN1With.Name = "txtStartSN1With"
        Me.txtStartSN1With.ReadOnly = True
        Me.txtStartSN1With.Size = New System.Drawing.Size(100, 20)
        Me.txtStartSN1With.TabIndex = 5
        '
        'txtNumberToCreate
        '
        Me.txtNumberToCreate.CustomNumberFormat = Nothing
        Me.txtNumberToCreate.DecimalPlaces = 0
        Me.txtNumberToCreate.Enabled = False
        Me.txtNumberToCreate.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.txtNumberToCreate.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.[Default]
        Me.txtNumberToCreate.Location = New System.Drawing.Point(144, 65)
        Me.txtNumberToCreate.MaxLength = 5
        Me.txtNumberToCreate.Name = "txtNumberToCreate"
        Me.txtNumberToCreate.PreventNegativeValue = True
        Me.txtNumberToCreate.ReadOnly = True
        Me.txtNumberToCreate.ReplaceEmptyStringWithZero = True
        Me.txtNumberToCreate.Size = New System.Drawing.Size(100, 20)
        Me.txtNumberToCreate.SuppressInvalidInput = True
        Me.txtNumberToCreate.TabIndex = 3
        Me.txtNumberToCreate.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.Integer
        '
        'chkAutoGenerateNumbers
        '
        Me.chkAutoGenerateNumbers.AutoSize = True
        Me.chkAutoGenerateNumbers.Location = New System.Drawing.Point(6, 42)
        Me.chkAutoGenerateNumbers.Name = "chkAutoGenerateNumbers"
        Me.chkAutoGenerateNumbers.Size = New System.Drawing.Size(212, 17)
        Me.chkAutoGenerateNumbers.TabIndex = 1
        Me.chkAutoGenerateNumbers.Text = "&Automatically Generate Serial Numbers:"
        Me.chkAutoGenerateNumbers.UseVisualStyleBackColor = True
        '
        'chkMarkAsSold
        '
        Me.chkMarkAsSold.AutoSize = True
        Me.chkMarkAsSold.Location = New System.Drawing.Point(6, 19)
        Me.chkMarkAsSold.Name = "chkMarkAsSold"
        Me.chkMarkAsSold.Size = New System.Drawing.Size(88, 17)
        Me.chkMarkAsSold.TabIndex = 0
        Me.chkMarkAsSold.Text = "Mark as &Sold"
        Me.chkMarkAsSold.UseVisualStyleBackColor = True
        '
        'lblSerialNumber1
        '
        lblSerialNumber1.AutoSize = True
        lblSerialNumber1.Location = New System.Drawing.Point(12, 15)
        lblSerialNumber1.Name = "lblSerialNumber1"
        lblSerialNumber1.Size = New System.Drawing.Size(85, 13)
        lblSerialNumber1.TabIndex = 0
        lblSerialNumber1.Text = "Serial Number &1:"
        '
        'lblSerialNumber2
        '
        Me.lblSerialNumber2.AutoSize = True
        Me.lblSerialNumber2.Enabled = False
        Me.lblSerialNumber2.Location = New System.Drawing.Point(12, 41)
        Me.lblSerialNumber2.Name = "lblSerialNumber2"
        Me.lblSerialNumber2.Size = New System.Drawing.Size(85, 13)
        Me.lblSerialNumber2.TabIndex = 2
        Me.lblSerialNumber2.Text = "Serial Number &2:"
        '
        'lblSerialNumber3
        '
        Me.lblSerialNumber3.AutoSize = True
        Me.lblSerialNumber3.Enabled = False
        Me.lblSerialNumber3.Location = New System.Drawing.Point(12, 67)
        Me.lblSerialNumber3.Name = "lblSerialNumber3"
        Me.lblSerialNumber3.Size = New System.Drawing.Size(85, 13)
        Me.lblSerialNumber3.TabIndex = 4
        Me.lblSerialNumber3.Text = "Serial Number &3:"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(192, 276)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 30)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = Global.RALVELIX.PosObjects.My.Resources.Resources.CancelButton
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(96, 276)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(90, 30)
        Me.btnOk.TabIndex = 7
        Me.btnOk.Text = Global.RALVELIX.PosObjects.My.Resources.Resources.OkButton
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'txtSerialNumber1
        '
        Me.txtSerialNumber1.Location = New System.Drawing.Point(103, 12)
        Me.txtSerialNumber1.MaxLength = 20
        Me.txtSerialNumber1.Name = "txtSerialNumber1"
        Me.txtSerialNumber1.Size = New System.Drawing.Size(179, 20)
        Me.txtSerialNumber1.TabIndex = 1
        '
        'txtSerialNumber2
        '
        Me.txtSerialNumber2.Enabled = False
        Me.txtSerialNumber2.Location = New System.Drawing.Point(103, 38)
        Me.txtSerialNumber2.MaxLength = 20
        Me.txtSerialNumber2.Name = "txtSerialNumber2"
        Me.txtSerialNumber2.ReadOnly = True
        Me.txtSerialNumber2.Size = New System.Drawing.Size(179, 20)
        Me.txtSerialNumber2.TabIndex = 3
        '
        'txtSerialNumber3
        '
        Me.txtSerialNumber3.Enabled = False
        Me.txtSerialNumber3.Location = New System.Drawing.Point(103, 64)
        Me.txtSerialNumber3.MaxLength = 20
        Me.txtSerialNumber3.Name = "txtSerialNumber3"
        Me.txtSerialNumber3.ReadOnly = True
        Me.txtSerialNumber3.Size = New System.Drawing.Size(179, 20)
        Me.txtSerialNumber3.TabIndex = 5
        '
        'AddSerialNumberForm
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(294, 318)
        Me.Controls.Add(Me.lblSerialNumber3)
        Me.Controls.Add(Me.txtSerialNumber3)
        Me.Controls.Add(Me.lblSerialNumber2)
        Me.Controls.Add(Me.txtSerialNumber2)
        Me.Controls.Add(lblSerialNumber1)
        Me.Controls.Add(Me.txtSerialNumber1)
        Me.Controls.Add(grpOpions)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddSerialNumberForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Serial Number Properties"
        grpOpions.ResumeLayout(False)
        grpOpions.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected Friend WithEvents btnCancel As System.Windows.Forms.Button
    Protected Friend WithEvents btnOk As System.Windows.Forms.Button
    Protected Friend WithEvents txtSerialNumber1 As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtSerialNumber2 As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtSerialNumber3 As System.Windows.Forms.TextBox
    Protected Friend WithEvents chkAutoGenerateNumbers As System.Windows.Forms.CheckBox
    Protected Friend WithEvents chkMarkAsSold As System.Windows.Forms.CheckBox
    Protected Friend WithEvents chkStartSN3With As System.Windows.Forms.CheckBox
    Protected Friend WithEvents chkStartSN2With As System.Windows.Forms.CheckBox
    Protected Friend WithEvents chkStartSN1With As System.Windows.Forms.CheckBox
    Protected Friend WithEvents txtStartSN3With As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtStartSN2With As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtStartSN1With As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtNumberToCreate As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents lblSerialNumber2 As System.Windows.Forms.Label
    Protected Friend WithEvents lblSerialNumber3 As System.Windows.Forms.Label
End Class
End Namespace
