Imports System.ComponentModel
Partial Class ActivationWizardForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ActivationWizardForm))
        Me.lblHeader = New System.Windows.Forms.Label
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.pbLogo = New System.Windows.Forms.PictureBox
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.pnlPhoneActivation = New System.Windows.Forms.Panel
        Me.lkcActivationCode = New RALVELIX.Common.Forms.LicenseKeyControl
        Me.lblPhoneActivationNext = New System.Windows.Forms.Label
        Me.lblE = New System.Windows.Forms.Label
        Me.lblD = New System.Windows.Forms.Label
        Me.lblC = New System.Windows.Forms.Label
        Me.lblB = New System.Windows.Forms.Label
        Me.lblA = New System.Windows.Forms.Label
        Me.lblStep3Instructions = New System.Windows.Forms.Label
        Me.lblStep3 = New System.Windows.Forms.Label
        Me.lblRegistrationID = New System.Windows.Forms.Label
        Me.lblRegisrationIDLabel = New System.Windows.Forms.Label
        Me.lblLicenseKey = New System.Windows.Forms.Label
        Me.lblLicenseKeyLabel = New System.Windows.Forms.Label
        Me.lblStepInstructions = New System.Windows.Forms.Label
        Me.lblStep2 = New System.Windows.Forms.Label
        Me.lblTollNumber = New System.Windows.Forms.Label
        Me.lblTollFree = New System.Windows.Forms.Label
        Me.lblTollNumberLabel = New System.Windows.Forms.Label
        Me.lblTollFreeLabel = New System.Windows.Forms.Label
        Me.lblStep1Instructions = New System.Windows.Forms.Label
        Me.lblStep1 = New System.Windows.Forms.Label
        Me.lblPhoneHeader = New System.Windows.Forms.Label
        Me.pnlLicenseKey = New System.Windows.Forms.Panel
        Me.lkcLicenseKey = New RALVELIX.Common.Forms.LicenseKeyControl
        Me.lblLicenseKeyNext = New System.Windows.Forms.Label
        Me.lblLicenseKeyE = New System.Windows.Forms.Label
        Me.lblLicenseKeyD = New System.Windows.Forms.Label
        Me.lblLicenseKeyC = New System.Windows.Forms.Label
        Me.lblLicenseKeyB = New System.Windows.Forms.Label
        Me.lblLicenseKeyA = New System.Windows.Forms.Label
        Me.lblLicenseKeyInstructions = New System.Windows.Forms.Label
        Me.lblLicenseKeyHeader = New System.Windows.Forms.Label
        Me.pnlInternetActivation = New System.Windows.Forms.Panel
        Me.lblInternetStatus = New System.Windows.Forms.Label
        Me.pbInternetStatus = New System.Windows.Forms.ProgressBar
        Me.pnlFinish = New System.Windows.Forms.Panel
        Me.lblFinishHeader = New System.Windows.Forms.Label
        Me.pnlError = New System.Windows.Forms.Panel
        Me.lblErrorHeader = New System.Windows.Forms.Label
        Me.pnlActivationChoices = New System.Windows.Forms.Panel
        Me.lblActivationInstructions = New System.Windows.Forms.Label
        Me.lblActivationMethodClickNext = New System.Windows.Forms.Label
        Me.llPrivacyStatement = New System.Windows.Forms.LinkLabel
        Me.rdoTelephoneActivation = New System.Windows.Forms.RadioButton
        Me.rdoInternetActivation = New System.Windows.Forms.RadioButton
        Me.lblActivationChoicesHeader = New System.Windows.Forms.Label
        Me.btnBack = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.bwConnectivityCheck = New System.ComponentModel.BackgroundWorker
        Me.bwActivation = New System.ComponentModel.BackgroundWorker
        Me.pnlHeader.SuspendLayout()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMain.SuspendLayout()
        Me.pnlPhoneActivation.SuspendLayout()
        Me.pnlLicenseKey.SuspendLayout()
        Me.pnlInternetActivation.SuspendLayout()
        Me.pnlFinish.SuspendLayout()
        Me.pnlError.SuspendLayout()
        Me.pnlActivationChoices.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblHeader
        '
        Me.lblHeader.AutoSize = True
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.Location = New System.Drawing.Point(12, 9)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(271, 25)
        Me.lblHeader.TabIndex = 0
        Me.lblHeader.Text = "RALVELIX Application Activation"
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.White
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 478)
        Me.pnlFooter.MaximumSize = New System.Drawing.Size(634, 20)
        Me.pnlFooter.MinimumSize = New System.Drawing.Size(634, 20)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(634, 20)
        Me.pnlFooter.TabIndex = 2
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.White
        Me.pnlHeader.Controls.Add(Me.pbLogo)
        Me.pnlHeader.Controls.Add(Me.lblHeader)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.MaximumSize = New System.Drawing.Size(634, 45)
        Me.pnlHeader.MinimumSize = New System.Drawing.Size(634, 45)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(634, 45)
        Me.pnlHeader.TabIndex = 0
        '
        'pbLogo
        '
        Me.pbLogo.Dock = System.Windows.Forms.DockStyle.Right
        Me.pbLogo.Image = My.Resources.logo_pngsmall
        Me.pbLogo.Location = New System.Drawing.Point(484, 0)
        Me.pbLogo.Name = "pbLogo"
        Me.pbLogo.Padding = New System.Windows.Forms.Padding(6)
        Me.pbLogo.Size = New System.Drawing.Size(150, 45)
        Me.pbLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbLogo.TabIndex = 1
        Me.pbLogo.TabStop = False
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.SystemColors.Control
        Me.pnlMain.Controls.Add(Me.pnlLicenseKey)
        Me.pnlMain.Controls.Add(Me.pnlActivationChoices)
        Me.pnlMain.Controls.Add(Me.pnlPhoneActivation)
        Me.pnlMain.Controls.Add(Me.pnlInternetActivation)
        Me.pnlMain.Controls.Add(Me.pnlFinish)
        Me.pnlMain.Controls.Add(Me.pnlError)
        Me.pnlMain.Controls.Add(Me.btnBack)
        Me.pnlMain.Controls.Add(Me.btnNext)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlMain.Location = New System.Drawing.Point(0, 45)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Padding = New System.Windows.Forms.Padding(24)
        Me.pnlMain.Size = New System.Drawing.Size(634, 433)
        Me.pnlMain.TabIndex = 1
        '
        'pnlPhoneActivation
        '
        Me.pnlPhoneActivation.Controls.Add(Me.lkcActivationCode)
        Me.pnlPhoneActivation.Controls.Add(Me.lblPhoneActivationNext)
        Me.pnlPhoneActivation.Controls.Add(Me.lblE)
        Me.pnlPhoneActivation.Controls.Add(Me.lblD)
        Me.pnlPhoneActivation.Controls.Add(Me.lblC)
        Me.pnlPhoneActivation.Controls.Add(Me.lblB)
        Me.pnlPhoneActivation.Controls.Add(Me.lblA)
        Me.pnlPhoneActivation.Controls.Add(Me.lblStep3Instructions)
        Me.pnlPhoneActivation.Controls.Add(Me.lblStep3)
        Me.pnlPhoneActivation.Controls.Add(Me.lblRegistrationID)
        Me.pnlPhoneActivation.Controls.Add(Me.lblRegisrationIDLabel)
        Me.pnlPhoneActivation.Controls.Add(Me.lblLicenseKey)
        Me.pnlPhoneActivation.Controls.Add(Me.lblLicenseKeyLabel)
        Me.pnlPhoneActivation.Controls.Add(Me.lblStepInstructions)
        Me.pnlPhoneActivation.Controls.Add(Me.lblStep2)
        Me.pnlPhoneActivation.Controls.Add(Me.lblTollNumber)
        Me.pnlPhoneActivation.Controls.Add(Me.lblTollFree)
        Me.pnlPhoneActivation.Controls.Add(Me.lblTollNumberLabel)
        Me.pnlPhoneActivation.Controls.Add(Me.lblTollFreeLabel)
        Me.pnlPhoneActivation.Controls.Add(Me.lblStep1Instructions)
        Me.pnlPhoneActivation.Controls.Add(Me.lblStep1)
        Me.pnlPhoneActivation.Controls.Add(Me.lblPhoneHeader)
        Me.pnlPhoneActivation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlPhoneActivation.Location = New System.Drawing.Point(27, 27)
        Me.pnlPhoneActivation.Name = "pnlPhoneActivation"
        Me.pnlPhoneActivation.Size = New System.Drawing.Size(580, 364)
        Me.pnlPhoneActivation.TabIndex = 3
        Me.pnlPhoneActivation.Visible = False
        '
        'lkcActivationCode
        '
        Me.lkcActivationCode.Location = New System.Drawing.Point(67, 251)
        Me.lkcActivationCode.Margin = New System.Windows.Forms.Padding(4)
        Me.lkcActivationCode.Name = "lkcActivationCode"
        Me.lkcActivationCode.Size = New System.Drawing.Size(447, 22)
        Me.lkcActivationCode.TabIndex = 20
        Me.lkcActivationCode.Value = ""
        '
        'lblPhoneActivationNext
        '
        Me.lblPhoneActivationNext.AutoSize = True
        Me.lblPhoneActivationNext.Location = New System.Drawing.Point(3, 287)
        Me.lblPhoneActivationNext.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.lblPhoneActivationNext.Name = "lblPhoneActivationNext"
        Me.lblPhoneActivationNext.Size = New System.Drawing.Size(151, 16)
        Me.lblPhoneActivationNext.TabIndex = 21
        Me.lblPhoneActivationNext.Text = "To continue, press Next."
        '
        'lblE
        '
        Me.lblE.AutoSize = True
        Me.lblE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblE.Location = New System.Drawing.Point(467, 228)
        Me.lblE.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.lblE.Name = "lblE"
        Me.lblE.Size = New System.Drawing.Size(18, 16)
        Me.lblE.TabIndex = 19
        Me.lblE.Text = "E"
        '
        'lblD
        '
        Me.lblD.AutoSize = True
        Me.lblD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblD.Location = New System.Drawing.Point(374, 228)
        Me.lblD.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.lblD.Name = "lblD"
        Me.lblD.Size = New System.Drawing.Size(19, 16)
        Me.lblD.TabIndex = 18
        Me.lblD.Text = "D"
        '
        'lblC
        '
        Me.lblC.AutoSize = True
        Me.lblC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblC.Location = New System.Drawing.Point(281, 228)
        Me.lblC.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.lblC.Name = "lblC"
        Me.lblC.Size = New System.Drawing.Size(18, 16)
        Me.lblC.TabIndex = 17
        Me.lblC.Text = "C"
        '
        'lblB
        '
        Me.lblB.AutoSize = True
        Me.lblB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblB.Location = New System.Drawing.Point(188, 228)
        Me.lblB.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.lblB.Name = "lblB"
        Me.lblB.Size = New System.Drawing.Size(18, 16)
        Me.lblB.TabIndex = 16
        Me.lblB.Text = "B"
        '
        'lblA
        '
        Me.lblA.AutoSize = True
        Me.lblA.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblA.Location = New System.Drawing.Point(95, 228)
        Me.lblA.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.lblA.Name = "lblA"
        Me.lblA.Size = New System.Drawing.Size(18, 16)
        Me.lblA.TabIndex = 15
        Me.lblA.Text = "A"
        '
        'lblStep3Instructions
        '
        Me.lblStep3Instructions.AutoSize = True
        Me.lblStep3Instructions.Location = New System.Drawing.Point(83, 197)
        Me.lblStep3Instructions.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.lblStep3Instructions.Name = "lblStep3Instructions"
        Me.lblStep3Instructions.Size = New System.Drawing.Size(492, 16)
        Me.lblStep3Instructions.TabIndex = 14
        Me.lblStep3Instructions.Text = "Enter the 25 digit Activation Code provided by the RALVELIX Technical Representative:" & _
            ""
        '
        'lblStep3
        '
        Me.lblStep3.AutoSize = True
        Me.lblStep3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStep3.Location = New System.Drawing.Point(21, 197)
        Me.lblStep3.Margin = New System.Windows.Forms.Padding(12, 6, 3, 6)
        Me.lblStep3.Name = "lblStep3"
        Me.lblStep3.Size = New System.Drawing.Size(56, 16)
        Me.lblStep3.TabIndex = 13
        Me.lblStep3.Text = "Step 3:"
        '
        'lblRegistrationID
        '
        Me.lblRegistrationID.AutoSize = True
        Me.lblRegistrationID.Location = New System.Drawing.Point(220, 166)
        Me.lblRegistrationID.Margin = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.lblRegistrationID.Name = "lblRegistrationID"
        Me.lblRegistrationID.Size = New System.Drawing.Size(99, 16)
        Me.lblRegistrationID.TabIndex = 12
        Me.lblRegistrationID.Text = "Registration ID:"
        '
        'lblRegisrationIDLabel
        '
        Me.lblRegisrationIDLabel.AutoSize = True
        Me.lblRegisrationIDLabel.Location = New System.Drawing.Point(105, 166)
        Me.lblRegisrationIDLabel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.lblRegisrationIDLabel.Name = "lblRegisrationIDLabel"
        Me.lblRegisrationIDLabel.Size = New System.Drawing.Size(99, 16)
        Me.lblRegisrationIDLabel.TabIndex = 11
        Me.lblRegisrationIDLabel.Text = "Registration ID:"
        '
        'lblLicenseKey
        '
        Me.lblLicenseKey.AutoSize = True
        Me.lblLicenseKey.Location = New System.Drawing.Point(220, 144)
        Me.lblLicenseKey.Margin = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.lblLicenseKey.Name = "lblLicenseKey"
        Me.lblLicenseKey.Size = New System.Drawing.Size(78, 16)
        Me.lblLicenseKey.TabIndex = 10
        Me.lblLicenseKey.Text = "LicenseKey"
        '
        'lblLicenseKeyLabel
        '
        Me.lblLicenseKeyLabel.AutoSize = True
        Me.lblLicenseKeyLabel.Location = New System.Drawing.Point(105, 144)
        Me.lblLicenseKeyLabel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.lblLicenseKeyLabel.Name = "lblLicenseKeyLabel"
        Me.lblLicenseKeyLabel.Size = New System.Drawing.Size(84, 16)
        Me.lblLicenseKeyLabel.TabIndex = 9
        Me.lblLicenseKeyLabel.Text = "License Key:"
        '
        'lblStepInstructions
        '
        Me.lblStepInstructions.Location = New System.Drawing.Point(83, 106)
        Me.lblStepInstructions.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.lblStepInstructions.Name = "lblStepInstructions"
        Me.lblStepInstructions.Size = New System.Drawing.Size(484, 32)
        Me.lblStepInstructions.TabIndex = 8
        Me.lblStepInstructions.Text = "When asked please provide the RALVELIX Technical Support agent with the following inf" & _
            "ormation:"
        '
        'lblStep2
        '
        Me.lblStep2.AutoSize = True
        Me.lblStep2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStep2.Location = New System.Drawing.Point(21, 106)
        Me.lblStep2.Margin = New System.Windows.Forms.Padding(12, 6, 3, 6)
        Me.lblStep2.Name = "lblStep2"
        Me.lblStep2.Size = New System.Drawing.Size(56, 16)
        Me.lblStep2.TabIndex = 7
        Me.lblStep2.Text = "Step 2:"
        '
        'lblTollNumber
        '
        Me.lblTollNumber.AutoSize = True
        Me.lblTollNumber.Location = New System.Drawing.Point(220, 75)
        Me.lblTollNumber.Margin = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.lblTollNumber.Name = "lblTollNumber"
        Me.lblTollNumber.Size = New System.Drawing.Size(97, 16)
        Me.lblTollNumber.TabIndex = 6
        Me.lblTollNumber.Text = "1-555-010-0199"
        '
        'lblTollFree
        '
        Me.lblTollFree.AutoSize = True
        Me.lblTollFree.Location = New System.Drawing.Point(220, 53)
        Me.lblTollFree.Margin = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.lblTollFree.Name = "lblTollFree"
        Me.lblTollFree.Size = New System.Drawing.Size(100, 16)
        Me.lblTollFree.TabIndex = 4
        Me.lblTollFree.Text = "1-555-010-0142"
        '
        'lblTollNumberLabel
        '
        Me.lblTollNumberLabel.AutoSize = True
        Me.lblTollNumberLabel.Location = New System.Drawing.Point(105, 75)
        Me.lblTollNumberLabel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.lblTollNumberLabel.Name = "lblTollNumberLabel"
        Me.lblTollNumberLabel.Size = New System.Drawing.Size(82, 16)
        Me.lblTollNumberLabel.TabIndex = 5
        Me.lblTollNumberLabel.Text = "Toll number:"
        '
        'lblTollFreeLabel
        '
        Me.lblTollFreeLabel.AutoSize = True
        Me.lblTollFreeLabel.Location = New System.Drawing.Point(105, 53)
        Me.lblTollFreeLabel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.lblTollFreeLabel.Name = "lblTollFreeLabel"
        Me.lblTollFreeLabel.Size = New System.Drawing.Size(109, 16)
        Me.lblTollFreeLabel.TabIndex = 3
        Me.lblTollFreeLabel.Text = "Toll-free number:"
        '
        'lblStep1Instructions
        '
        Me.lblStep1Instructions.AutoSize = True
        Me.lblStep1Instructions.Location = New System.Drawing.Point(83, 31)
        Me.lblStep1Instructions.Margin = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.lblStep1Instructions.Name = "lblStep1Instructions"
        Me.lblStep1Instructions.Size = New System.Drawing.Size(406, 16)
        Me.lblStep1Instructions.TabIndex = 2
        Me.lblStep1Instructions.Text = "Call a number below to speak with a RALVELIX Technical Support agent:"
        '
        'lblStep1
        '
        Me.lblStep1.AutoSize = True
        Me.lblStep1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStep1.Location = New System.Drawing.Point(21, 31)
        Me.lblStep1.Margin = New System.Windows.Forms.Padding(12, 6, 3, 6)
        Me.lblStep1.Name = "lblStep1"
        Me.lblStep1.Size = New System.Drawing.Size(56, 16)
        Me.lblStep1.TabIndex = 1
        Me.lblStep1.Text = "Step 1:"
        '
        'lblPhoneHeader
        '
        Me.lblPhoneHeader.AutoSize = True
        Me.lblPhoneHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhoneHeader.Location = New System.Drawing.Point(3, 3)
        Me.lblPhoneHeader.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.lblPhoneHeader.Name = "lblPhoneHeader"
        Me.lblPhoneHeader.Size = New System.Drawing.Size(521, 16)
        Me.lblPhoneHeader.TabIndex = 0
        Me.lblPhoneHeader.Text = "Just take the next 3 easy steps and you will be ready to user your software:"
        '
        'pnlLicenseKey
        '
        Me.pnlLicenseKey.Controls.Add(Me.lkcLicenseKey)
        Me.pnlLicenseKey.Controls.Add(Me.lblLicenseKeyNext)
        Me.pnlLicenseKey.Controls.Add(Me.lblLicenseKeyE)
        Me.pnlLicenseKey.Controls.Add(Me.lblLicenseKeyD)
        Me.pnlLicenseKey.Controls.Add(Me.lblLicenseKeyC)
        Me.pnlLicenseKey.Controls.Add(Me.lblLicenseKeyB)
        Me.pnlLicenseKey.Controls.Add(Me.lblLicenseKeyA)
        Me.pnlLicenseKey.Controls.Add(Me.lblLicenseKeyInstructions)
        Me.pnlLicenseKey.Controls.Add(Me.lblLicenseKeyHeader)
        Me.pnlLicenseKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlLicenseKey.Location = New System.Drawing.Point(27, 27)
        Me.pnlLicenseKey.Name = "pnlLicenseKey"
        Me.pnlLicenseKey.Size = New System.Drawing.Size(580, 364)
        Me.pnlLicenseKey.TabIndex = 0
        Me.pnlLicenseKey.Visible = False
        '
        'lkcLicenseKey
        '
        Me.lkcLicenseKey.Location = New System.Drawing.Point(67, 154)
        Me.lkcLicenseKey.Name = "lkcLicenseKey"
        Me.lkcLicenseKey.Size = New System.Drawing.Size(447, 22)
        Me.lkcLicenseKey.TabIndex = 7
        Me.lkcLicenseKey.Value = ""
        '
        'lblLicenseKeyNext
        '
        Me.lblLicenseKeyNext.AutoSize = True
        Me.lblLicenseKeyNext.Location = New System.Drawing.Point(3, 191)
        Me.lblLicenseKeyNext.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.lblLicenseKeyNext.Name = "lblLicenseKeyNext"
        Me.lblLicenseKeyNext.Size = New System.Drawing.Size(151, 16)
        Me.lblLicenseKeyNext.TabIndex = 8
        Me.lblLicenseKeyNext.Text = "To continue, press Next."
        '
        'lblLicenseKeyE
        '
        Me.lblLicenseKeyE.AutoSize = True
        Me.lblLicenseKeyE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLicenseKeyE.Location = New System.Drawing.Point(467, 132)
        Me.lblLicenseKeyE.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.lblLicenseKeyE.Name = "lblLicenseKeyE"
        Me.lblLicenseKeyE.Size = New System.Drawing.Size(18, 16)
        Me.lblLicenseKeyE.TabIndex = 6
        Me.lblLicenseKeyE.Text = "E"
        '
        'lblLicenseKeyD
        '
        Me.lblLicenseKeyD.AutoSize = True
        Me.lblLicenseKeyD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLicenseKeyD.Location = New System.Drawing.Point(374, 132)
        Me.lblLicenseKeyD.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.lblLicenseKeyD.Name = "lblLicenseKeyD"
        Me.lblLicenseKeyD.Size = New System.Drawing.Size(19, 16)
        Me.lblLicenseKeyD.TabIndex = 5
        Me.lblLicenseKeyD.Text = "D"
        '
        'lblLicenseKeyC
        '
        Me.lblLicenseKeyC.AutoSize = True
        Me.lblLicenseKeyC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLicenseKeyC.Location = New System.Drawing.Point(281, 132)
        Me.lblLicenseKeyC.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.lblLicenseKeyC.Name = "lblLicenseKeyC"
        Me.lblLicenseKeyC.Size = New System.Drawing.Size(18, 16)
        Me.lblLicenseKeyC.TabIndex = 4
        Me.lblLicenseKeyC.Text = "C"
        '
        'lblLicenseKeyB
        '
        Me.lblLicenseKeyB.AutoSize = True
        Me.lblLicenseKeyB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLicenseKeyB.Location = New System.Drawing.Point(188, 132)
        Me.lblLicenseKeyB.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.lblLicenseKeyB.Name = "lblLicenseKeyB"
        Me.lblLicenseKeyB.Size = New System.Drawing.Size(18, 16)
        Me.lblLicenseKeyB.TabIndex = 3
        Me.lblLicenseKeyB.Text = "B"
        '
        'lblLicenseKeyA
        '
        Me.lblLicenseKeyA.AutoSize = True
        Me.lblLicenseKeyA.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLicenseKeyA.Location = New System.Drawing.Point(95, 132)
        Me.lblLicenseKeyA.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.lblLicenseKeyA.Name = "lblLicenseKeyA"
        Me.lblLicenseKeyA.Size = New System.Drawing.Size(18, 16)
        Me.lblLicenseKeyA.TabIndex = 2
        Me.lblLicenseKeyA.Text = "A"
        '
        'lblLicenseKeyInstructions
        '
        Me.lblLicenseKeyInstructions.Location = New System.Drawing.Point(3, 53)
        Me.lblLicenseKeyInstructions.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.lblLicenseKeyInstructions.Name = "lblLicenseKeyInstructions"
        Me.lblLicenseKeyInstructions.Size = New System.Drawing.Size(574, 64)
        Me.lblLicenseKeyInstructions.TabIndex = 1
        Me.lblLicenseKeyInstructions.Text = "A License Key is a 25-digit string that was provided to you in an email or by a R" & _
            "ITE Technical Representative for this product." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Please enter the License Key below:"
        '
        'lblLicenseKeyHeader
        '
        Me.lblLicenseKeyHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLicenseKeyHeader.Location = New System.Drawing.Point(3, 3)
        Me.lblLicenseKeyHeader.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.lblLicenseKeyHeader.Name = "lblLicenseKeyHeader"
        Me.lblLicenseKeyHeader.Size = New System.Drawing.Size(574, 32)
        Me.lblLicenseKeyHeader.TabIndex = 0
        Me.lblLicenseKeyHeader.Text = "Welcome to the RALVELIX Application Activation Wizard.  This wizard will walk you thr" & _
            "ough the activation process."
        '
        'pnlInternetActivation
        '
        Me.pnlInternetActivation.Controls.Add(Me.lblInternetStatus)
        Me.pnlInternetActivation.Controls.Add(Me.pbInternetStatus)
        Me.pnlInternetActivation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlInternetActivation.Location = New System.Drawing.Point(27, 27)
        Me.pnlInternetActivation.Name = "pnlInternetActivation"
        Me.pnlInternetActivation.Size = New System.Drawing.Size(580, 364)
        Me.pnlInternetActivation.TabIndex = 2
        Me.pnlInternetActivation.Visible = False
        '
        'lblInternetStatus
        '
        Me.lblInternetStatus.Location = New System.Drawing.Point(106, 160)
        Me.lblInternetStatus.Name = "lblInternetStatus"
        Me.lblInternetStatus.Size = New System.Drawing.Size(368, 23)
        Me.lblInternetStatus.TabIndex = 0
        Me.lblInternetStatus.Text = "Checking for connectivity..."
        Me.lblInternetStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbInternetStatus
        '
        Me.pbInternetStatus.Location = New System.Drawing.Point(106, 188)
        Me.pbInternetStatus.MarqueeAnimationSpeed = 30
        Me.pbInternetStatus.Maximum = 1
        Me.pbInternetStatus.Name = "pbInternetStatus"
        Me.pbInternetStatus.Size = New System.Drawing.Size(368, 23)
        Me.pbInternetStatus.Step = 20
        Me.pbInternetStatus.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.pbInternetStatus.TabIndex = 1
        Me.pbInternetStatus.Visible = False
        '
        'pnlFinish
        '
        Me.pnlFinish.Controls.Add(Me.lblFinishHeader)
        Me.pnlFinish.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlFinish.Location = New System.Drawing.Point(27, 27)
        Me.pnlFinish.Name = "pnlFinish"
        Me.pnlFinish.Size = New System.Drawing.Size(580, 364)
        Me.pnlFinish.TabIndex = 4
        Me.pnlFinish.Visible = False
        '
        'lblFinishHeader
        '
        Me.lblFinishHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFinishHeader.Location = New System.Drawing.Point(3, 3)
        Me.lblFinishHeader.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.lblFinishHeader.Name = "lblFinishHeader"
        Me.lblFinishHeader.Size = New System.Drawing.Size(574, 32)
        Me.lblFinishHeader.TabIndex = 0
        Me.lblFinishHeader.Text = "You have successfully registered you copy of {0}"
        '
        'pnlError
        '
        Me.pnlError.Controls.Add(Me.lblErrorHeader)
        Me.pnlError.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlError.Location = New System.Drawing.Point(27, 27)
        Me.pnlError.Name = "pnlError"
        Me.pnlError.Size = New System.Drawing.Size(580, 364)
        Me.pnlError.TabIndex = 5
        Me.pnlError.Visible = False
        '
        'lblErrorHeader
        '
        Me.lblErrorHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblErrorHeader.Location = New System.Drawing.Point(3, 3)
        Me.lblErrorHeader.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.lblErrorHeader.Name = "lblErrorHeader"
        Me.lblErrorHeader.Size = New System.Drawing.Size(574, 128)
        Me.lblErrorHeader.TabIndex = 0
        Me.lblErrorHeader.Text = "{Error}"
        '
        'pnlActivationChoices
        '
        Me.pnlActivationChoices.Controls.Add(Me.lblActivationInstructions)
        Me.pnlActivationChoices.Controls.Add(Me.lblActivationMethodClickNext)
        Me.pnlActivationChoices.Controls.Add(Me.llPrivacyStatement)
        Me.pnlActivationChoices.Controls.Add(Me.rdoTelephoneActivation)
        Me.pnlActivationChoices.Controls.Add(Me.rdoInternetActivation)
        Me.pnlActivationChoices.Controls.Add(Me.lblActivationChoicesHeader)
        Me.pnlActivationChoices.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlActivationChoices.Location = New System.Drawing.Point(27, 27)
        Me.pnlActivationChoices.Name = "pnlActivationChoices"
        Me.pnlActivationChoices.Size = New System.Drawing.Size(580, 364)
        Me.pnlActivationChoices.TabIndex = 1
        Me.pnlActivationChoices.Visible = False
        '
        'lblActivationInstructions
        '
        Me.lblActivationInstructions.Location = New System.Drawing.Point(3, 34)
        Me.lblActivationInstructions.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.lblActivationInstructions.Name = "lblActivationInstructions"
        Me.lblActivationInstructions.Size = New System.Drawing.Size(574, 64)
        Me.lblActivationInstructions.TabIndex = 1
        Me.lblActivationInstructions.Text = "You can choose to activate easily over the Internet or by contacting one of our f" & _
            "riendly technical representatives." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Please choose your act" & _
            "ivation method:"
        '
        'lblActivationMethodClickNext
        '
        Me.lblActivationMethodClickNext.AutoSize = True
        Me.lblActivationMethodClickNext.Location = New System.Drawing.Point(3, 218)
        Me.lblActivationMethodClickNext.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.lblActivationMethodClickNext.Name = "lblActivationMethodClickNext"
        Me.lblActivationMethodClickNext.Size = New System.Drawing.Size(151, 16)
        Me.lblActivationMethodClickNext.TabIndex = 5
        Me.lblActivationMethodClickNext.Text = "To continue, press Next."
        '
        'llPrivacyStatement
        '
        Me.llPrivacyStatement.LinkArea = New System.Windows.Forms.LinkArea(72, 34)
        Me.llPrivacyStatement.Location = New System.Drawing.Point(3, 174)
        Me.llPrivacyStatement.Margin = New System.Windows.Forms.Padding(3, 12, 3, 0)
        Me.llPrivacyStatement.Name = "llPrivacyStatement"
        Me.llPrivacyStatement.Size = New System.Drawing.Size(574, 32)
        Me.llPrivacyStatement.TabIndex = 4
        Me.llPrivacyStatement.TabStop = True
        Me.llPrivacyStatement.Text = "RALVELIX is committed to your privacy.  For more information please read the RALVELIX Inf" & _
            "ormation Disclosure Policy."
        Me.llPrivacyStatement.UseCompatibleTextRendering = True
        '
        'rdoTelephoneActivation
        '
        Me.rdoTelephoneActivation.AutoSize = True
        Me.rdoTelephoneActivation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoTelephoneActivation.Location = New System.Drawing.Point(24, 139)
        Me.rdoTelephoneActivation.Margin = New System.Windows.Forms.Padding(24, 3, 3, 3)
        Me.rdoTelephoneActivation.Name = "rdoTelephoneActivation"
        Me.rdoTelephoneActivation.Size = New System.Drawing.Size(435, 20)
        Me.rdoTelephoneActivation.TabIndex = 3
        Me.rdoTelephoneActivation.Text = "Activate over the telephone by speaking to a technical representative"
        Me.rdoTelephoneActivation.UseVisualStyleBackColor = True
        '
        'rdoInternetActivation
        '
        Me.rdoInternetActivation.AutoSize = True
        Me.rdoInternetActivation.Checked = True
        Me.rdoInternetActivation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoInternetActivation.Location = New System.Drawing.Point(24, 113)
        Me.rdoInternetActivation.Margin = New System.Windows.Forms.Padding(24, 12, 3, 3)
        Me.rdoInternetActivation.Name = "rdoInternetActivation"
        Me.rdoInternetActivation.Size = New System.Drawing.Size(371, 20)
        Me.rdoInternetActivation.TabIndex = 2
        Me.rdoInternetActivation.TabStop = True
        Me.rdoInternetActivation.Text = "Activate over the Internet using the RALVELIX Activation Service"
        Me.rdoInternetActivation.UseVisualStyleBackColor = True
        '
        'lblActivationChoicesHeader
        '
        Me.lblActivationChoicesHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActivationChoicesHeader.Location = New System.Drawing.Point(3, 3)
        Me.lblActivationChoicesHeader.Margin = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.lblActivationChoicesHeader.Name = "lblActivationChoicesHeader"
        Me.lblActivationChoicesHeader.Size = New System.Drawing.Size(574, 16)
        Me.lblActivationChoicesHeader.TabIndex = 0
        Me.lblActivationChoicesHeader.Text = "To help combat software piracy RALVELIX requires it's applications to first be activa" & _
        "ted."
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(421, 397)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(90, 30)
        Me.btnBack.TabIndex = 1
        Me.btnBack.Text = "< &Back"
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(517, 397)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(90, 30)
        Me.btnNext.TabIndex = 2
        Me.btnNext.Text = "&Next >"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'bwActivation
        '
        Me.bwActivation.WorkerReportsProgress = True
        '
        'ActivationWizardForm
        '
        Me.AcceptButton = Me.btnNext
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(634, 498)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.pnlFooter)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(640, 530)
        Me.MinimumSize = New System.Drawing.Size(640, 530)
        Me.Name = "ActivationWizardForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "RALVELIX Application Activation -"
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMain.ResumeLayout(False)
        Me.pnlPhoneActivation.ResumeLayout(False)
        Me.pnlPhoneActivation.PerformLayout()
        Me.pnlLicenseKey.ResumeLayout(False)
        Me.pnlLicenseKey.PerformLayout()
        Me.pnlInternetActivation.ResumeLayout(False)
        Me.pnlFinish.ResumeLayout(False)
        Me.pnlError.ResumeLayout(False)
        Me.pnlActivationChoices.ResumeLayout(False)
        Me.pnlActivationChoices.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents pbLogo As System.Windows.Forms.PictureBox
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents pnlActivationChoices As System.Windows.Forms.Panel
    Friend WithEvents lblActivationChoicesHeader As System.Windows.Forms.Label
    Friend WithEvents rdoInternetActivation As System.Windows.Forms.RadioButton
    Friend WithEvents rdoTelephoneActivation As System.Windows.Forms.RadioButton
    Friend WithEvents llPrivacyStatement As System.Windows.Forms.LinkLabel
    Friend WithEvents lblActivationMethodClickNext As System.Windows.Forms.Label
    Friend WithEvents pnlPhoneActivation As System.Windows.Forms.Panel
    Friend WithEvents lblStep1 As System.Windows.Forms.Label
    Friend WithEvents lblPhoneHeader As System.Windows.Forms.Label
    Friend WithEvents lblStep1Instructions As System.Windows.Forms.Label
    Friend WithEvents lblTollNumberLabel As System.Windows.Forms.Label
    Friend WithEvents lblTollFreeLabel As System.Windows.Forms.Label
    Friend WithEvents lblTollNumber As System.Windows.Forms.Label
    Friend WithEvents lblTollFree As System.Windows.Forms.Label
    Friend WithEvents lblStepInstructions As System.Windows.Forms.Label
    Friend WithEvents lblStep2 As System.Windows.Forms.Label
    Friend WithEvents lblLicenseKey As System.Windows.Forms.Label
    Friend WithEvents lblLicenseKeyLabel As System.Windows.Forms.Label
    Friend WithEvents lblStep3Instructions As System.Windows.Forms.Label
    Friend WithEvents lblStep3 As System.Windows.Forms.Label
    Friend WithEvents lblRegistrationID As System.Windows.Forms.Label
    Friend WithEvents lblRegisrationIDLabel As System.Windows.Forms.Label
    Friend WithEvents lblA As System.Windows.Forms.Label
    Friend WithEvents lblE As System.Windows.Forms.Label
    Friend WithEvents lblD As System.Windows.Forms.Label
    Friend WithEvents lblC As System.Windows.Forms.Label
    Friend WithEvents lblB As System.Windows.Forms.Label
    Friend WithEvents lblPhoneActivationNext As System.Windows.Forms.Label
    Friend WithEvents lblActivationInstructions As System.Windows.Forms.Label
    Friend WithEvents pnlLicenseKey As System.Windows.Forms.Panel
    Friend WithEvents lblLicenseKeyNext As System.Windows.Forms.Label
    Friend WithEvents lblLicenseKeyE As System.Windows.Forms.Label
    Friend WithEvents lblLicenseKeyD As System.Windows.Forms.Label
    Friend WithEvents lblLicenseKeyC As System.Windows.Forms.Label
    Friend WithEvents lblLicenseKeyB As System.Windows.Forms.Label
    Friend WithEvents lblLicenseKeyA As System.Windows.Forms.Label
    Friend WithEvents lblLicenseKeyInstructions As System.Windows.Forms.Label
    Friend WithEvents lblLicenseKeyHeader As System.Windows.Forms.Label
    Friend WithEvents pnlFinish As System.Windows.Forms.Panel
    Friend WithEvents lblFinishHeader As System.Windows.Forms.Label
    Friend WithEvents pnlError As System.Windows.Forms.Panel
    Friend WithEvents lblErrorHeader As System.Windows.Forms.Label
    Friend WithEvents pnlInternetActivation As System.Windows.Forms.Panel
    Friend WithEvents lblInternetStatus As System.Windows.Forms.Label
    Friend WithEvents pbInternetStatus As System.Windows.Forms.ProgressBar
    Friend WithEvents bwConnectivityCheck As System.ComponentModel.BackgroundWorker
    Friend WithEvents bwActivation As System.ComponentModel.BackgroundWorker
    Friend WithEvents lkcActivationCode As RALVELIX.Common.Forms.LicenseKeyControl
    Friend WithEvents lkcLicenseKey As RALVELIX.Common.Forms.LicenseKeyControl
End Class
