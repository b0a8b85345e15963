Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ShippingAddressPropertiesForm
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ShippingAddressPropertiesForm))
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.txtCompany = New System.Windows.Forms.TextBox()
        Me.lblAddress = New System.Windows.Forms.Label()
        Me.txtAddress1 = New System.Windows.Forms.TextBox()
        Me.txtAddress2 = New System.Windows.Forms.TextBox()
        Me.lblCity = New System.Windows.Forms.Label()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.lblState = New System.Windows.Forms.Label()
        Me.scmbState = New RALVELIX.Common.Forms.StateComboBox()
        Me.lblZipCode = New System.Windows.Forms.Label()
        Me.txtZipCode = New System.Windows.Forms.TextBox()
        Me.lblCountry = New System.Windows.Forms.Label()
        Me.txtCountry = New System.Windows.Forms.TextBox()
        Me.lblPhoneNumber = New System.Windows.Forms.Label()
        Me.txtPhoneNumber = New System.Windows.Forms.TextBox()
        Me.lblFaxNumber = New System.Windows.Forms.Label()
        Me.txtFaxNumber = New System.Windows.Forms.TextBox()
        Me.lblEmailAddress = New System.Windows.Forms.Label()
        Me.txtEmailAddress = New System.Windows.Forms.TextBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.chkPrimary = New System.Windows.Forms.CheckBox()
        Me.bsShipToAddress = New System.Windows.Forms.BindingSource(Me.components)
        CType(Me.bsShipToAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(12, 15)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(38, 13)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "&Name:"
        '
        'txtName
        '
        Me.txtName.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsShipToAddress, "Name", True))
        Me.txtName.Location = New System.Drawing.Point(99, 12)
        Me.txtName.MaxLength = 50
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(233, 20)
        Me.txtName.TabIndex = 1
        '
        'lblCompany
        '
        Me.lblCompany.AutoSize = True
        Me.lblCompany.Location = New System.Drawing.Point(12, 41)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(54, 13)
        Me.lblCompany.TabIndex = 2
        Me.lblCompany.Text = "Co&mpany:"
        '
        'txtCompany
        '
        Me.txtCompany.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsShipToAddress, "CompanyName", True))
        Me.txtCompany.Location = New System.Drawing.Point(99, 38)
        Me.txtCompany.MaxLength = 50
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(233, 20)
        Me.txtCompany.TabIndex = 3
        '
        'lblAddress
        '
        Me.lblAddress.AutoSize = True
        Me.lblAddress.Location = New System.Drawing.Point(12, 67)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(48, 13)
        Me.lblAddress.TabIndex = 4
        Me.lblAddress.Text = "&Address:"
        '
        'txtAddress1
        '
        Me.txtAddress1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsShipToAddress, "Address1", True))
        Me.txtAddress1.Location = New System.Drawing.Point(99, 64)
        Me.txtAddress1.MaxLength = 50
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.Size = New System.Drawing.Size(233, 20)
        Me.txtAddress1.TabIndex = 5
        '
        'txtAddress2
        '
        Me.txtAddress2.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsShipToAddress, "Address2", True))
        Me.txtAddress2.Location = New System.Drawing.Point(99, 90)
        Me.txtAddress2.MaxLength = 50
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress2.Size = New System.Drawing.Size(233, 20)
        Me.txtAddress2.TabIndex = 6
        '
        'lblCity
        '
        Me.lblCity.AutoSize = True
        Me.lblCity.Location = New System.Drawing.Point(12, 119)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(27, 13)
        Me.lblCity.TabIndex = 9
        Me.lblCity.Text = "Cit&y:"
        '
        'txtCity
        '
        Me.txtCity.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsShipToAddress, "City", True))
        Me.txtCity.Location = New System.Drawing.Point(99, 116)
        Me.txtCity.MaxLength = 50
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(233, 20)
        Me.txtCity.TabIndex = 10
        '
        'lblState
        '
        Me.lblState.AutoSize = True
        Me.lblState.Location = New System.Drawing.Point(12, 145)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(35, 13)
        Me.lblState.TabIndex = 11
        Me.lblState.Text = "&State:"
        '
        'scmbState
        '
        Me.scmbState.DataBindings.Add(New System.Windows.Forms.Binding("SelectedState", Me.bsShipToAddress, "State", True))
        Me.scmbState.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.scmbState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.scmbState.Location = New System.Drawing.Point(99, 142)
        Me.scmbState.Name = "scmbState"
        Me.scmbState.SelectedState = DirectCast(resources.GetObject("scmbState.SelectedState"), RALVELIX.Data.State)
        Me.scmbState.Size = New System.Drawing.Size(100, 21)
        Me.scmbState.TabIndex = 12
        Me.scmbState.UnknownStateCaption = "<Select>"
        '
        'lblZipCode
        '
        Me.lblZipCode.AutoSize = True
        Me.lblZipCode.Location = New System.Drawing.Point(12, 172)
        Me.lblZipCode.Name = "lblZipCode"
        Me.lblZipCode.Size = New System.Drawing.Size(53, 13)
        Me.lblZipCode.TabIndex = 7
        Me.lblZipCode.Text = "&Zip Code:"
        '
        'txtZipCode
        '
        Me.txtZipCode.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsShipToAddress, "ZipCode", True))
        Me.txtZipCode.Location = New System.Drawing.Point(99, 169)
        Me.txtZipCode.MaxLength = 15
        Me.txtZipCode.Name = "txtZipCode"
        Me.txtZipCode.Size = New System.Drawing.Size(100, 20)
        Me.txtZipCode.TabIndex = 8
        '
        'lblCountry
        '
        Me.lblCountry.AutoSize = True
        Me.lblCountry.Location = New System.Drawing.Point(12, 198)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(46, 13)
        Me.lblCountry.TabIndex = 13
        Me.lblCountry.Text = "Co&untry:"
        '
        'txtCountry
        '
        Me.txtCountry.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsShipToAddress, "Country", True))
        Me.txtCountry.Location = New System.Drawing.Point(99, 195)
        Me.txtCountry.MaxLength = 20
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(100, 20)
        Me.txtCountry.TabIndex = 14
        '
        'lblPhoneNumber
        '
        Me.lblPhoneNumber.AutoSize = True
        Me.lblPhoneNumber.Location = New System.Drawing.Point(12, 224)
        Me.lblPhoneNumber.Name = "lblPhoneNumber"
        Me.lblPhoneNumber.Size = New System.Drawing.Size(81, 13)
        Me.lblPhoneNumber.TabIndex = 15
        Me.lblPhoneNumber.Text = "&Phone Number:"
        '
        'txtPhoneNumber
        '
        Me.txtPhoneNumber.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsShipToAddress, "PhoneNumber", True))
        Me.txtPhoneNumber.Location = New System.Drawing.Point(99, 221)
        Me.txtPhoneNumber.MaxLength = 30
        Me.txtPhoneNumber.Name = "txtPhoneNumber"
        Me.txtPhoneNumber.Size = New System.Drawing.Size(100, 20)
        Me.txtPhoneNumber.TabIndex = 16
        '
        'lblFaxNumber
        '
        Me.lblFaxNumber.AutoSize = True
        Me.lblFaxNumber.Location = New System.Drawing.Point(12, 250)
        Me.lblFaxNumber.Name = "lblFaxNumber"
        Me.lblFaxNumber.Size = New System.Drawing.Size(67, 13)
        Me.lblFaxNumber.TabIndex = 17
        Me.lblFaxNumber.Text = "&Fax Number:"
        '
        'txtFaxNumber
        '
        Me.txtFaxNumber.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsShipToAddress, "FaxNumber", True))
        Me.txtFaxNumber.Location = New System.Drawing.Point(99, 247)
        Me.txtFaxNumber.MaxLength = 30
        Me.txtFaxNumber.Name = "txtFaxNumber"
        Me.txtFaxNumber.Size = New System.Drawing.Size(100, 20)
        Me.txtFaxNumber.TabIndex = 18
        '
        'lblEmailAddress
        '
        Me.lblEmailAddress.AutoSize = True
        Me.lblEmailAddress.Location = New System.Drawing.Point(12, 276)
        Me.lblEmailAddress.Name = "lblEmailAddress"
        Me.lblEmailAddress.Size = New System.Drawing.Size(76, 13)
        Me.lblEmailAddress.TabIndex = 19
        Me.lblEmailAddress.Text = "&Email Address:"
        '
        'txtEmailAddress
        '
        Me.txtEmailAddress.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsShipToAddress, "EmailAddress", True))
        Me.txtEmailAddress.Location = New System.Drawing.Point(99, 273)
        Me.txtEmailAddress.MaxLength = 255
        Me.txtEmailAddress.Name = "txtEmailAddress"
        Me.txtEmailAddress.Size = New System.Drawing.Size(233, 20)
        Me.txtEmailAddress.TabIndex = 20
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(242, 326)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 30)
        Me.btnCancel.TabIndex = 23
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(146, 326)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(90, 30)
        Me.btnOk.TabIndex = 22
        Me.btnOk.Text = "&Ok"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'chkPrimary
        '
        Me.chkPrimary.AutoSize = True
        Me.chkPrimary.Location = New System.Drawing.Point(15, 299)
        Me.chkPrimary.Name = "chkPrimary"
        Me.chkPrimary.Size = New System.Drawing.Size(272, 17)
        Me.chkPrimary.TabIndex = 21
        Me.chkPrimary.Text = "&This is the primary shipping address for this customer"
        Me.chkPrimary.UseVisualStyleBackColor = True
        '
        'bsShipToAddress
        '
        Me.bsShipToAddress.DataSource = GetType(RALVELIX.PosObjects.ShipToAddress)
        '
        'ShippingAddressPropertiesForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(344, 368)
        Me.Controls.Add(Me.chkPrimary)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblEmailAddress)
        Me.Controls.Add(Me.txtEmailAddress)
        Me.Controls.Add(Me.lblFaxNumber)
        Me.Controls.Add(Me.txtFaxNumber)
        Me.Controls.Add(Me.lblPhoneNumber)
        Me.Controls.Add(Me.txtPhoneNumber)
        Me.Controls.Add(Me.lblCountry)
        Me.Controls.Add(Me.txtCountry)
        Me.Controls.Add(Me.lblZipCode)
        Me.Controls.Add(Me.txtZipCode)
        Me.Controls.Add(Me.lblState)
        Me.Controls.Add(Me.scmbState)
        Me.Controls.Add(Me.lblCity)
        Me.Controls.Add(Me.txtCity)
        Me.Controls.Add(Me.txtAddress2)
        Me.Controls.Add(Me.lblAddress)
        Me.Controls.Add(Me.txtAddress1)
        Me.Controls.Add(Me.lblCompany)
        Me.Controls.Add(Me.txtCompany)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.txtName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ShippingAddressPropertiesForm"
        Me.ShowInTaskbar = False
        Me.Text = "Shipping Address Information"
        CType(Me.bsShipToAddress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected Friend WithEvents bsShipToAddress As System.Windows.Forms.BindingSource
    Protected Friend WithEvents txtName As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtAddress1 As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtAddress2 As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Protected Friend WithEvents scmbState As RALVELIX.Common.Forms.StateComboBox
    Protected Friend WithEvents txtZipCode As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtCountry As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtPhoneNumber As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtFaxNumber As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtEmailAddress As System.Windows.Forms.TextBox
    Protected Friend WithEvents btnCancel As System.Windows.Forms.Button
    Protected Friend WithEvents btnOk As System.Windows.Forms.Button
    Protected Friend WithEvents chkPrimary As System.Windows.Forms.CheckBox
    Protected Friend WithEvents lblName As System.Windows.Forms.Label
    Protected Friend WithEvents lblCompany As System.Windows.Forms.Label
    Protected Friend WithEvents lblAddress As System.Windows.Forms.Label
    Protected Friend WithEvents lblCity As System.Windows.Forms.Label
    Protected Friend WithEvents lblState As System.Windows.Forms.Label
    Protected Friend WithEvents lblZipCode As System.Windows.Forms.Label
    Protected Friend WithEvents lblCountry As System.Windows.Forms.Label
    Protected Friend WithEvents lblPhoneNumber As System.Windows.Forms.Label
    Protected Friend WithEvents lblFaxNumber As System.Windows.Forms.Label
    Protected Friend WithEvents lblEmailAddress As System.Windows.Forms.Label

End Class
End Namespace
