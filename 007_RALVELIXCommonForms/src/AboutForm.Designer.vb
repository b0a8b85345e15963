<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutForm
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
    Friend WithEvents lblApplicationName As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblCopyright As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AboutForm))
        Dim lblDescription As System.Windows.Forms.Label
        Dim lblDisclaimer As System.Windows.Forms.Label
        Dim lblSupportInformation As System.Windows.Forms.Label
        Dim lblPhoneHeader As System.Windows.Forms.Label
        Dim lblFaxHeader As System.Windows.Forms.Label
        Dim lblEmail As System.Windows.Forms.Label
        Dim lblWebSite As System.Windows.Forms.Label
        Dim lblSupportPhone As System.Windows.Forms.Label
        Dim lblFaxNumber As System.Windows.Forms.Label
        Dim pbPicture As System.Windows.Forms.PictureBox
        Dim tlpMain As System.Windows.Forms.TableLayoutPanel
        Me.lblCopyright = New System.Windows.Forms.Label()
        Me.lblApplicationName = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.llEmail = New System.Windows.Forms.LinkLabel()
        Me.llWebSite = New System.Windows.Forms.LinkLabel()
        pbPicture = New System.Windows.Forms.PictureBox()
        lblDisclaimer = New System.Windows.Forms.Label()
        tlpMain = New System.Windows.Forms.TableLayoutPanel()
        lblDescription = New System.Windows.Forms.Label()
        lblSupportInformation = New System.Windows.Forms.Label()
        lblPhoneHeader = New System.Windows.Forms.Label()
        lblFaxHeader = New System.Windows.Forms.Label()
        lblEmail = New System.Windows.Forms.Label()
        lblWebSite = New System.Windows.Forms.Label()
        lblSupportPhone = New System.Windows.Forms.Label()
        lblFaxNumber = New System.Windows.Forms.Label()
        CType(pbPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        tlpMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'pbPicture
        '
        pbPicture.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        pbPicture.Image = My.Resources.RALVELIXFullLogo_NoBackground
        pbPicture.Location = New System.Drawing.Point(12, 12)
        pbPicture.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        pbPicture.Name = "pbPicture"
        pbPicture.Size = New System.Drawing.Size(370, 123)
        pbPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        pbPicture.TabIndex = 1
        pbPicture.TabStop = False
        '
        'lblDisclaimer
        '
        lblDisclaimer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        lblDisclaimer.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblDisclaimer.Location = New System.Drawing.Point(15, 346)
        lblDisclaimer.Margin = New System.Windows.Forms.Padding(3)
        lblDisclaimer.Name = "lblDisclaimer"
        lblDisclaimer.Size = New System.Drawing.Size(271, 60)
        lblDisclaimer.TabIndex = 1
        lblDisclaimer.Text = resources.GetString("lblDisclaimer.Text")
        lblDisclaimer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tlpMain
        '
        tlpMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        tlpMain.ColumnCount = 2
        tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        tlpMain.Controls.Add(Me.lblCopyright, 0, 2)
        tlpMain.Controls.Add(lblDescription, 0, 3)
        tlpMain.Controls.Add(Me.lblApplicationName, 0, 0)
        tlpMain.Controls.Add(Me.lblVersion, 0, 1)
        tlpMain.Controls.Add(Me.txtDescription, 0, 4)
        tlpMain.Controls.Add(lblSupportInformation, 0, 5)
        tlpMain.Controls.Add(lblPhoneHeader, 0, 6)
        tlpMain.Controls.Add(lblFaxHeader, 0, 7)
        tlpMain.Controls.Add(lblEmail, 0, 9)
        tlpMain.Controls.Add(lblWebSite, 0, 10)
        tlpMain.Controls.Add(lblSupportPhone, 1, 6)
        tlpMain.Controls.Add(lblFaxNumber, 1, 7)
        tlpMain.Controls.Add(Me.llEmail, 1, 9)
        tlpMain.Controls.Add(Me.llWebSite, 1, 10)
        tlpMain.Location = New System.Drawing.Point(12, 135)
        tlpMain.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        tlpMain.Name = "tlpMain"
        tlpMain.RowCount = 12
        tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle)
        tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle)
        tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle)
        tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle)
        tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle)
        tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle)
        tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle)
        tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle)
        tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle)
        tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle)
        tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle)
        tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        tlpMain.Size = New System.Drawing.Size(370, 205)
        tlpMain.TabIndex = 0
        '
        'lblCopyright
        '
        Me.lblCopyright.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCopyright.AutoSize = True
        tlpMain.SetColumnSpan(Me.lblCopyright, 2)
        Me.lblCopyright.Location = New System.Drawing.Point(0, 40)
        Me.lblCopyright.Margin = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(370, 13)
        Me.lblCopyright.TabIndex = 2
        Me.lblCopyright.Text = "Copyright"
        Me.lblCopyright.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDescription
        '
        lblDescription.Anchor = System.Windows.Forms.AnchorStyles.Left
        lblDescription.AutoSize = True
        tlpMain.SetColumnSpan(lblDescription, 2)
        lblDescription.Location = New System.Drawing.Point(0, 59)
        lblDescription.Margin = New System.Windows.Forms.Padding(0, 6, 0, 0)
        lblDescription.Name = "lblDescription"
        lblDescription.Size = New System.Drawing.Size(63, 13)
        lblDescription.TabIndex = 3
        lblDescription.Text = "Description:"
        lblDescription.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblApplicationName
        '
        Me.lblApplicationName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblApplicationName.AutoSize = True
        tlpMain.SetColumnSpan(Me.lblApplicationName, 2)
        Me.lblApplicationName.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblApplicationName.Location = New System.Drawing.Point(0, 0)
        Me.lblApplicationName.Margin = New System.Windows.Forms.Padding(0)
        Me.lblApplicationName.Name = "lblApplicationName"
        Me.lblApplicationName.Size = New System.Drawing.Size(370, 18)
        Me.lblApplicationName.TabIndex = 0
        Me.lblApplicationName.Text = "Product Name"
        '
        'lblVersion
        '
        Me.lblVersion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVersion.AutoSize = True
        tlpMain.SetColumnSpan(Me.lblVersion, 2)
        Me.lblVersion.Location = New System.Drawing.Point(0, 21)
        Me.lblVersion.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(370, 13)
        Me.lblVersion.TabIndex = 1
        Me.lblVersion.Text = "Version"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDescription
        '
        Me.txtDescription.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        tlpMain.SetColumnSpan(Me.txtDescription, 2)
        Me.txtDescription.Location = New System.Drawing.Point(3, 75)
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.ReadOnly = True
        Me.txtDescription.Size = New System.Drawing.Size(364, 40)
        Me.txtDescription.TabIndex = 4
        Me.txtDescription.TabStop = False
        Me.txtDescription.Text = resources.GetString("txtDescription.Text")
        '
        'lblSupportInformation
        '
        lblSupportInformation.AutoSize = True
        tlpMain.SetColumnSpan(lblSupportInformation, 2)
        lblSupportInformation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblSupportInformation.Location = New System.Drawing.Point(3, 124)
        lblSupportInformation.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        lblSupportInformation.Name = "lblSupportInformation"
        lblSupportInformation.Size = New System.Drawing.Size(142, 16)
        lblSupportInformation.TabIndex = 5
        lblSupportInformation.Text = "Support Information"
        '
        'lblPhoneHeader
        '
        lblPhoneHeader.AutoSize = True
        lblPhoneHeader.Location = New System.Drawing.Point(3, 140)
        lblPhoneHeader.Name = "lblPhoneHeader"
        lblPhoneHeader.Size = New System.Drawing.Size(41, 13)
        lblPhoneHeader.TabIndex = 6
        lblPhoneHeader.Text = "Phone:"
        '
        'lblFaxHeader
        '
        lblFaxHeader.AutoSize = True
        lblFaxHeader.Location = New System.Drawing.Point(3, 156)
        lblFaxHeader.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        lblFaxHeader.Name = "lblFaxHeader"
        lblFaxHeader.Size = New System.Drawing.Size(27, 13)
        lblFaxHeader.TabIndex = 8
        lblFaxHeader.Text = "Fax:"
        '
        'lblEmail
        '
        lblEmail.AutoSize = True
        lblEmail.Location = New System.Drawing.Point(3, 172)
        lblEmail.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        lblEmail.Name = "lblEmail"
        lblEmail.Size = New System.Drawing.Size(35, 13)
        lblEmail.TabIndex = 10
        lblEmail.Text = "Email:"
        '
        'lblWebSite
        '
        lblWebSite.AutoSize = True
        lblWebSite.Location = New System.Drawing.Point(3, 188)
        lblWebSite.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        lblWebSite.Name = "lblWebSite"
        lblWebSite.Size = New System.Drawing.Size(54, 13)
        lblWebSite.TabIndex = 12
        lblWebSite.Text = "Web Site:"
        '
        'lblSupportPhone
        '
        lblSupportPhone.AutoSize = True
        lblSupportPhone.Location = New System.Drawing.Point(63, 140)
        lblSupportPhone.Name = "lblSupportPhone"
        lblSupportPhone.Size = New System.Drawing.Size(170, 13)
        lblSupportPhone.TabIndex = 7
        lblSupportPhone.Text = "1-800-555-HELP  (1-800-555-0100)"
        '
        'lblFaxNumber
        '
        lblFaxNumber.AutoSize = True
        lblFaxNumber.Location = New System.Drawing.Point(63, 156)
        lblFaxNumber.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        lblFaxNumber.Name = "lblFaxNumber"
        lblFaxNumber.Size = New System.Drawing.Size(73, 13)
        lblFaxNumber.TabIndex = 9
        lblFaxNumber.Text = "555-555-0199"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnClose.Location = New System.Drawing.Point(292, 376)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 30)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "&Close"
        '
        'llEmail
        '
        Me.llEmail.ActiveLinkColor = System.Drawing.Color.Blue
        Me.llEmail.AutoSize = True
        Me.llEmail.Location = New System.Drawing.Point(63, 172)
        Me.llEmail.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.llEmail.Name = "llEmail"
        Me.llEmail.Size = New System.Drawing.Size(81, 13)
        Me.llEmail.TabIndex = 11
        Me.llEmail.TabStop = True
        Me.llEmail.Text = "support@vendor.example"
        Me.llEmail.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'llWebSite
        '
        Me.llWebSite.ActiveLinkColor = System.Drawing.Color.Blue
        Me.llWebSite.AutoSize = True
        Me.llWebSite.Location = New System.Drawing.Point(63, 188)
        Me.llWebSite.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.llWebSite.Name = "llWebSite"
        Me.llWebSite.Size = New System.Drawing.Size(104, 13)
        Me.llWebSite.TabIndex = 13
        Me.llWebSite.TabStop = True
        Me.llWebSite.Text = "http://support.vendor.example"
        Me.llWebSite.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'AboutForm
        '
        Me.AcceptButton = Me.btnClose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(394, 418)
        Me.Controls.Add(tlpMain)
        Me.Controls.Add(lblDisclaimer)
        Me.Controls.Add(pbPicture)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutForm"
        Me.Padding = New System.Windows.Forms.Padding(9)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "AboutForm"
        CType(pbPicture, System.ComponentModel.ISupportInitialize).EndInit()
        tlpMain.ResumeLayout(False)
        tlpMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents llEmail As System.Windows.Forms.LinkLabel
    Friend WithEvents llWebSite As System.Windows.Forms.LinkLabel
End Class
