Imports RALVELIX.Common
Imports RALVELIX.CylaRia

Partial Public Class Jobs

    ''' <summary>An application whose license keys begin with its code "RXEXA".</summary>
    Private Shared ReadOnly ActivationExampleApplication As New RalvelixApplicationInfo("RALVELIX Example", "RXEXA", New Version(1, 0))

    ''' <summary>
    ''' A registration ID as WMI gives it on a Windows machine; WMI throws here, so it is typed in.
    ''' </summary>
    Private Const ActivationExampleRegistrationID As String = "QB7RN84V2CK73WM3768X45P61"

    ''' <summary>
    ''' An add-in checks at its start that this program is activated, opening the wizard if not,
    ''' and tells the user when the check refuses.
    ''' </summary>
    Public Shared Sub Job_VerifyActivation()
        Dim report As String
        Try
            ActivationHelper.VerifyActivation(True)
            report = "Activated."
        Catch ex As ActivationException
            report = String.Format("Refused: {0}{1}PromptUser: {2}{1}Cause: {3}", ex.Message, vbCrLf, ex.PromptUser,
                                   If(ex.InnerException Is Nothing, "-", ex.InnerException.GetType().Name))
        End Try
        Console.WriteLine(report)
        MessageBox.Show(report, "Verify activation")
    End Sub

    ''' <summary>
    ''' The activation wizard as the check opens it for a program that is not activated. Type a key
    ''' beginning RXEXA; the Internet activation asks the Portal stand-in (stubs/Portal/start).
    ''' </summary>
    Public Shared Sub Job_ActivationWizard()
        Dim report As String
        Using wizard As New ActivationWizardForm()
            wizard.ActivationInformation = New ActivationInformation(ActivationExampleApplication, RegistrationInformation.Parse(ActivationExampleRegistrationID))
            wizard.SetPage(ActivationWizardForm.Page.LicenseKey)
            report = String.Format("Wizard closed: {0}{1}{2}", wizard.ShowDialog(), vbCrLf, wizard.ErrorMessage)
        End Using
        Console.WriteLine(report)
        MessageBox.Show(report, "Activation wizard")
    End Sub

    ''' <summary>
    ''' Saves a pending activation (license key, no activation code) and reports its file.
    ''' </summary>
    Public Shared Sub Job_ActivationReport()
        Dim info As New ActivationInformation(ActivationExampleApplication, RegistrationInformation.Parse(ActivationExampleRegistrationID))
        info.LicenseKey = "RXEXA12345ABCDE67890FGHIJ"
        info.Save()
        Dim file As String = IO.Path.Combine(ActivationExampleApplication.CommonFilesLocation, ActivationInformation.ActivationFileName)
        Dim report As String = file & vbCrLf & ActivationHelper.GenerateActivationReport(file)
        Console.WriteLine(report)
        MessageBox.Show(report, "Activation report")
    End Sub

    ''' <summary>
    ''' This machine's registration ID (WMI throws here), then a typed ID parsed and formatted.
    ''' </summary>
    Public Shared Sub Job_RegistrationID()
        Dim report As String
        Try
            report = "This machine: " & RegistrationInformation.GenerateCurrentRegistrationID().ToString("D")
        Catch ex As NotImplementedException
            report = "This machine: WMI cannot be read (" & ex.Message & ")"
        End Try
        Dim id As RegistrationInformation = RegistrationInformation.Parse(ActivationExampleRegistrationID)
        report &= String.Format("{0}Typed ID: {1}{0}Generated on {2:d}; board {3}, processor {4}, Windows {5}", vbCrLf,
                                id.ToString("D"), id.GenerationDate, id.MotherBoardSerialNumber, id.ProcessorSerialNumber, id.WindowsSerialNumber)
        Console.WriteLine(report)
        MessageBox.Show(report, "Registration ID")
    End Sub

End Class
