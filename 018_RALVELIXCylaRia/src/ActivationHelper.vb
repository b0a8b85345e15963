Imports System.Windows.Forms
Imports System.Xml
Imports RALVELIX.Common

''' <summary>
''' Static entry points for checking this machine's activation and producing activation reports.
''' Every failure reaches the caller as an ActivationException.
''' </summary>
Public NotInheritable Class ActivationHelper

#Region "Private Constructor"

    Private Sub New()
        'Private constructor to make NotInheritable default effect only allow static access
    End Sub

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Runs the activation wizard when activation is missing, then saves the result. Abort throws
    ''' with PromptUser True, and Cancel or Ignore throws with PromptUser False. Any other dialog
    ''' result counts as success.
    ''' </summary>
    Private Shared Sub BeginActivationProcess(ByVal info As ActivationInformation)

        ' enable styles for the form
        Application.EnableVisualStyles()

        ' check to make sure the application is correct.
        Dim appName As String = info.ApplicationInfo.Name
        ' An application without a name cannot be activated, so the wizard is never shown for it.
        If String.IsNullOrEmpty(appName) Then
            Throw New ActivationException(My.Resources.InvalidApplicationMessage, True)
        End If
        Dim result As DialogResult
        Dim errorMessage As String

        ' The wizard starts on the license key page. Its error message is copied out before the
        ' form is disposed so it can go into the exception.
        Using wizardForm As New ActivationWizardForm
            wizardForm.ActivationInformation = info
            wizardForm.SetPage(ActivationWizardForm.Page.LicenseKey)

            ' display software activation dialog
            result = wizardForm.ShowDialog()

            ' save errorMessage for exception
            errorMessage = wizardForm.ErrorMessage
        End Using

        ' Only these three results are failures. The exception is thrown after the form has
        ' already been disposed.
        Select Case result
            Case DialogResult.Abort
                Throw New ActivationException(errorMessage, True)
            Case DialogResult.Cancel, DialogResult.Ignore
                Throw New ActivationException(errorMessage, False)
        End Select

        ' at this point we successfully have activated this application.
        info.Save()
    End Sub

    ''' <summary>
    ''' Returns one ActivationInformation element as text. Returns an empty string when no
    ''' activation information is found for the file.
    ''' </summary>
    Public Shared Function GenerateActivationReport(activationFile As String) As String
        Dim activationInfo As ActivationInformation = ActivationInformation.GetActivationInformation(activationFile)
        If activationInfo Is Nothing Then
            Return String.Empty
        End If

        Using ms As New IO.MemoryStream
            Using writer As New XmlTextWriter(New IO.StreamWriter(ms))
                writer.WriteStartElement("ActivationInformation")

                writer.WriteElementString("ActivationCode", activationInfo.ActivationCode)
                writer.WriteElementString("ApplicationCode", activationInfo.ApplicationCode)
                writer.WriteElementString("LicenseKey", activationInfo.LicenseKey)
                writer.WriteElementString("LicensingMode", activationInfo.LicensingMode.ToString)
                writer.WriteElementString("RegistrationID", activationInfo.RegistrationID.ToString)

                writer.WriteEndElement()
            End Using
            ' Disposing the writer also closes ms. ToArray still works on a closed MemoryStream,
            ' so the bytes are read back through a new stream.
            Using reader As New IO.StreamReader(New IO.MemoryStream(ms.ToArray()))
                Return reader.ReadToEnd()
            End Using
        End Using
    End Function

    Public Shared Sub VerifyActivation()
        VerifyActivation(False)
    End Sub

    ''' <summary>
    ''' Throws ActivationException when this machine's activation is absent or does not match. The
    ''' checks run in order: hardware ID first, then application code ignoring case, then the
    ''' activation code itself.
    ''' </summary>
    Public Shared Sub VerifyActivation(ByVal activateIfMissing As Boolean)
        Try
            Dim appInfo = RalvelixApplicationInfo.ExecutingApplicationInfo
            ' add check for Nothing in Design-Mode
            If appInfo Is Nothing Then
                ' no need to activate the program in a design-mode (when used as a base project)
                Return
            End If

            ' get the user's registration ID
            Dim registrationID As RegistrationInformation = RegistrationInformation.GenerateCurrentRegistrationID()

            ' get the ActivationInformation object
            Dim activationInfo As ActivationInformation = ActivationInformation.GetCurrentActivationInformation(appInfo)

            If Not activationInfo.MissingInformation Then
                ' check and make sure the registration ID matches.
                If Not RegistrationInformation.Equals(activationInfo.RegistrationID, registrationID) Then
                    ' The stored ID need not match exactly; two of the three serial parts are
                    ' enough.
                    Throw New ActivationException(My.Resources.RegistrationIDMismatchMessage, True)
                End If

                ' check to make sure the license key is for the correct application
                If Not String.Equals(appInfo.ApplicationCode, activationInfo.ApplicationCode, StringComparison.OrdinalIgnoreCase) Then
                    Throw New ActivationException(My.Resources.InvalidLicenseKeyMessage, True)
                End If

                ' check and make sure the activation code is correct.
                If Not activationInfo.IsValid() Then
                    Throw New ActivationException(My.Resources.InvalidActivationCodeMessage, True)
                End If
            Else
                ' check and see if we should activate from here
                If activateIfMissing Then
                    ' begin activation wizard
                    BeginActivationProcess(activationInfo)

                Else
                    ' show general exception
                    Throw New ActivationException(
                        String.Format(My.Application.Culture, My.Resources.ProgramNotActivatedMessage, appInfo.Name))
                End If

            End If
        Catch exFIleNotFound As IO.FileNotFoundException When exFIleNotFound.Message.Contains("0x8007007E")
            ' Could not load file or assembly 'System.Management' or one of its dependencies. The specified module could not be found. (Exception from HRESULT: 0x8007007E)

            TraceHelper.LogException(exFIleNotFound)
            ' Raised when System.Management or one of its dependencies cannot be loaded. It is
            ' reported as a WMI problem with PromptUser True.
            Throw New ActivationException(My.Resources.WmiErrorMessage, exFIleNotFound, True)

        Catch ex As ActivationException
            TraceHelper.LogException(ex)
            ' Rethrown unchanged, so exceptions from the checks and the wizard keep their
            ' PromptUser flag and are not wrapped by the handler below.
            Throw

        Catch ex As Exception
            TraceHelper.LogUnhandledException(ex)
            ' Any other failure becomes an ActivationException with PromptUser True, with the
            ' original kept as the inner exception.
            Throw New ActivationException(ex.Message, ex, True)
        End Try
    End Sub

#End Region

End Class
