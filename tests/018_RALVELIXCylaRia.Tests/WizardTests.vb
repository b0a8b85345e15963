Imports Texts = RALVELIX.CylaRia.My.Resources.Resources
Imports RALVELIX.Common.Forms

''' <summary>
''' The activation wizard as BeginActivationProcess opens it, for an application whose machine ID
''' is given (WMI cannot make one here). Every way through it ends refused.
''' </summary>
Public Class WizardTests

    Private Const Key As String = "RXTST12345ABCDE67890FGHIJ"

    ''' <summary>
    ''' Clear runs first so that a shorter value keeps nothing from the previous key; an empty value
    ''' leaves the control cleared and never sets Value.
    ''' </summary>
    Private Shared Sub EnterKey(ByVal wizard As ActivationWizardForm, ByVal value As String)
        Dim control As LicenseKeyControl = WizardDriver.Find(Of LicenseKeyControl)(wizard, "lkcLicenseKey")
        control.Clear()
        If value.Length > 0 Then control.Value = value
    End Sub

    <Fact>
    Public Sub LicenseKeyMustBeCompleteAndForThisApplication()
        Using wizard As ActivationWizardForm = WizardDriver.NewWizard()
            Dim btnNext As Button = WizardDriver.Find(Of Button)(wizard, "btnNext")
            ' A key with two of its five groups, and a full key with another application's code,
            ' both get the same warning; the wizard stays on the key page and stores no key.
            EnterKey(wizard, "RXTST12345")
            Assert.Equal(Texts.InvaldLicenseKeyWarning, WizardDriver.Click(btnNext))
            EnterKey(wizard, "OTHER12345ABCDE67890FGHIJ")
            Assert.Equal(Texts.InvaldLicenseKeyWarning, WizardDriver.Click(btnNext))
            Assert.True(WizardDriver.Find(Of Panel)(wizard, "pnlLicenseKey").Visible)
            Assert.Equal(String.Empty, wizard.ActivationInformation.LicenseKey)

            ' A lowercase key for RXTST passes without any message box (Click returns Nothing) and
            ' is stored exactly as typed.
            EnterKey(wizard, Key.ToLowerInvariant())
            Assert.Null(WizardDriver.Click(btnNext))
            Assert.True(WizardDriver.Find(Of Panel)(wizard, "pnlActivationChoices").Visible)
            Assert.Equal(Key.ToLowerInvariant(), wizard.ActivationInformation.LicenseKey)
        End Using
    End Sub

    <Fact>
    Public Sub InternetActivationIsRefusedByThePortal()
        WizardDriver.EnsurePortal()
        Using wizard As ActivationWizardForm = WizardDriver.NewWizard()
            Dim btnNext As Button = WizardDriver.Find(Of Button)(wizard, "btnNext")
            EnterKey(wizard, Key)
            WizardDriver.Click(btnNext)
            WizardDriver.Click(btnNext) ' Internet activation is the default choice
            WizardDriver.PumpUntil(Function() WizardDriver.Find(Of Panel)(wizard, "pnlError").Visible, 30)

            Assert.True(WizardDriver.Find(Of Panel)(wizard, "pnlError").Visible)
            ' The refusal names both the key and the registration ID, is also the error page
            ' header, and leaves the activation code empty.
            Assert.Contains("The license key " & Key & " cannot be activated", wizard.ErrorMessage)
            Assert.Contains(WizardDriver.RegistrationID, wizard.ErrorMessage)
            Assert.Equal(wizard.ErrorMessage, WizardDriver.Find(Of Label)(wizard, "lblErrorHeader").Text)
            Assert.Equal(String.Empty, wizard.ActivationInformation.ActivationCode)

            ' Next on the error page ends the wizard with DialogResult.Cancel.
            WizardDriver.Click(btnNext)
            Assert.Equal(DialogResult.Cancel, wizard.DialogResult)
        End Using
    End Sub

    <Fact>
    Public Sub InternetActivationWithoutTheServiceEndsOnNoConnection()
        Dim saved As Object = Settings.Default("RasLocation")
        ' The listener takes a free loopback port and is stopped at once, so RasLocation then
        ' points at a port with nothing listening and the connection attempt fails.
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = DirectCast(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        Settings.Default("RasLocation") = "http://127.0.0.1:" & port & "/ApplicationServices/Portal.asmx"
        Try
            Using wizard As ActivationWizardForm = WizardDriver.NewWizard()
                Dim btnNext As Button = WizardDriver.Find(Of Button)(wizard, "btnNext")
                EnterKey(wizard, Key)
                WizardDriver.Click(btnNext)
                WizardDriver.Click(btnNext)
                WizardDriver.PumpUntil(Function() WizardDriver.Find(Of Panel)(wizard, "pnlError").Visible, 30)

                Assert.Equal(Texts.NoConnectionMessage, wizard.ErrorMessage)
            End Using
        Finally
            ' This is restored even when an assertion fails, because Settings.Default is shared
            ' with the other tests in the process.
            Settings.Default("RasLocation") = saved
        End Try
    End Sub

    <Fact>
    Public Sub PhoneActivationCodeIsRefusedByIsValid()
        Using wizard As ActivationWizardForm = WizardDriver.NewWizard()
            Dim btnNext As Button = WizardDriver.Find(Of Button)(wizard, "btnNext")
            EnterKey(wizard, Key)
            WizardDriver.Click(btnNext)
            ' After telephone activation is chosen, the page shows the key and this machine's
            ' registration ID in dashed groups of five.
            WizardDriver.Find(Of RadioButton)(wizard, "rdoTelephoneActivation").Checked = True
            WizardDriver.Click(btnNext)
            Assert.Equal("RXTST-12345-ABCDE-67890-FGHIJ", WizardDriver.Find(Of Label)(wizard, "lblLicenseKey").Text)
            Assert.Equal("QB7RN-84V2C-K73WM-3768X-45P61", WizardDriver.Find(Of Label)(wizard, "lblRegistrationID").Text)

            ' A code that doesn't fit the key and ID is refused with a warning. The wizard stays
            ' on the phone page and the stored information still isn't valid.
            WizardDriver.Find(Of LicenseKeyControl)(wizard, "lkcActivationCode").Value = "ZZZZZ99999YYYYY88888XXXXX"
            Assert.Equal(Texts.InvalidActivationCodeForProductWarning, WizardDriver.Click(btnNext))
            Assert.True(WizardDriver.Find(Of Panel)(wizard, "pnlPhoneActivation").Visible)
            Assert.False(wizard.ActivationInformation.IsValid())
        End Using
    End Sub

    <Fact>
    Public Sub ClosingAsksForConfirmation()
        Using wizard As ActivationWizardForm = WizardDriver.NewWizard()
            ' This button is never placed on a form. It only gives Click something to press, so
            ' the close request runs while Click's timer answers the confirmation box.
            Dim closer As New Button()
            AddHandler closer.Click, Sub() wizard.Close()
            ' Answering No (button2) keeps the wizard open with no error. Answering Yes (button1)
            ' hides it, sets Cancel and records the user-cancelled message.
            Assert.Equal(Texts.ExitActivationWizardConfirmation, WizardDriver.Click(closer, "button2"))
            Assert.True(wizard.Visible)
            Assert.Equal(String.Empty, wizard.ErrorMessage)

            Assert.Equal(Texts.ExitActivationWizardConfirmation, WizardDriver.Click(closer, "button1"))
            Assert.False(wizard.Visible)
            Assert.Equal(DialogResult.Cancel, wizard.DialogResult)
            Assert.Equal(Texts.UserCancelledActivationMessage, wizard.ErrorMessage)
        End Using
    End Sub

End Class
