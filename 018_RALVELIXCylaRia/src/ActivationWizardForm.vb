' Runs a multi-page activation wizard: the user enters a license key, picks Internet or phone
' activation, and ends on a Finished or Error page. The Back and Next handlers branch on the page
' recorded by SetPage. SetPage shows one panel, sets the buttons and stores the new page in
' m_CurrentPage. Internet activation runs two background workers in sequence: a ping check, then a
' web service request whose response or caught exception comes back through e.Result and becomes
' an activation code or an error message. The host must assign ActivationInformation before the
' form loads, and can read ErrorMessage and PromptUser after it closes.
Imports RALVELIX.Common
Imports System.Net
Imports System.ComponentModel
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports System.Web.Services.Protocols
Imports RALVELIX.Common.Forms

'A form used to activate an application.
''' <summary>
''' A wizard that takes a license key, then activates over the Internet or by phone. It closes with
''' OK only from the Finished page.
''' </summary>
Friend Class ActivationWizardForm
#Region " Constants "

    ''' <summary>
    ''' This is the hostname of the server we will use to either request and activate the current application.
    ''' </summary>
    Private Shared ReadOnly Property ActivationServiceAddress() As String
        Get
            ' Only the host part of the configured RasLocation URI is kept, because the ping in
            ' bwConnectivityCheck_DoWork needs a host name rather than a full address; a setting
            ' that is not an absolute URI makes the Uri constructor throw here.
            Return New Uri(My.Settings.RasLocation).Host
        End Get
    End Property

#End Region
#Region " Private Types "

    ''' <summary>
    ''' Defines the available activation methods.
    ''' </summary>
    Private Enum ActivationType
        ''' <summary>Activate via the internet.</summary>
        Internet
        ''' <summary>Activate via a phone call.</summary>
        Phone
    End Enum
    ''' <summary>
    ''' Defines the Pages which can be displayed.
    ''' </summary>
    Friend Enum Page
        ''' <summary>Ask the user for the license key.</summary>
        LicenseKey
        ''' <summary>Present the user with a choice of activation methods.</summary>
        ActivationMethod
        ''' <summary>Activate via the internet.</summary>
        InternetActivation
        ''' <summary>Activate via a phone call.</summary>
        PhoneActivation
        ''' <summary>Finished displays a thank you and confirms that the application has been activated.</summary>
        Finished
        ''' <summary>Error report an error to the user and provide an option to try again</summary>
        [Error]
    End Enum

#End Region
#Region " Private Fields "

    ''' <summary>
    ''' Stores the preferred activation method
    ''' </summary>
    Dim m_ActivationMethod As ActivationType
    ''' <summary>Holds onto the information required to activate this application.</summary>
    Dim m_Codes As ActivationInformation
    ''' <summary>Holds a value that tracks which page we are currently on.</summary>
    Dim m_CurrentPage As Page
    ''' <summary>Stores the error message received during activation.</summary>
    Dim m_ErrorMessage As String
    ''' <summary>
    ''' Set only just before the wizard closes itself from Next on the Error or Finished page, so
    ''' that OnFormClosing skips its exit confirmation for those two closes.
    ''' </summary>
    Dim m_OkToClose As Boolean
    ''' <summary>Holds a value which indicates if we should prompt the user when attempting to try again on error.</summary>
    Dim m_PromptUser As Boolean

#End Region
#Region " Component Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#End Region
#Region " Event Handlers "

    ''' <summary>
    ''' Back steps one page earlier. From Error it returns to where the chosen method can be
    ''' retried: the method choice for Internet, where choosing again restarts the ping, or the
    ''' phone page. LicenseKey, InternetActivation and Finished need no case because SetPage hides
    ''' Back on those pages.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            Select Case Me.CurrentPage
                Case Page.ActivationMethod
                    Me.SetPage(Page.LicenseKey)
                Case Page.PhoneActivation
                    Me.SetPage(Page.ActivationMethod)
                Case Page.Error
                    Select Case Me.ActivationMethod
                        Case ActivationType.Internet
                            Me.SetPage(Page.ActivationMethod)
                        Case ActivationType.Phone
                            Me.SetPage(Page.PhoneActivation)
                    End Select
            End Select
        Finally
            ' Restored in Finally so the wait cursor cannot stick if SetPage throws.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Next acts on CurrentPage: it validates input and advances, or closes the form from Error
    ''' (Cancel) or Finished (OK); only the phone activation check is wrapped in a general catch.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1031:DoNotCatchGeneralExceptionTypes", Justification:="Intentionally used to trap errors.")> _
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            Select Case Me.CurrentPage
                Case Page.ActivationMethod
                    ' The method is stored before SetPage so that Back on the Error page can
                    ' return to the same method; SetPage(InternetActivation) starts the ping
                    ' immediately.
                    If Me.rdoInternetActivation.Checked Then
                        Me.ActivationMethod = ActivationType.Internet
                        Me.SetPage(Page.InternetActivation)
                    ElseIf Me.rdoTelephoneActivation.Checked Then
                        Me.ActivationMethod = ActivationType.Phone
                        Me.SetPage(Page.PhoneActivation)
                    Else
                        ' With neither option checked the page stays as it is; this branch is
                        ' expected to be unreachable.
                        Debug.Assert(False)
                    End If
                Case Page.Error
                    ' The flag is raised before Close so OnFormClosing lets the close through
                    ' without asking.
                    m_OkToClose = True
                    DialogResult = Windows.Forms.DialogResult.Cancel
                    Me.Close()
                Case Page.Finished
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    m_OkToClose = True
                    Me.Close()
                Case Page.LicenseKey
                    Dim IsValid As Boolean = Me.lkcLicenseKey.IsValid
                    Dim LicKey As String = Me.lkcLicenseKey.Value
                    Dim IsAppMatch As Boolean
                    ' An empty key leaves IsAppMatch False, so StartsWith is never called on
                    ' Nothing. Otherwise the key must begin with the application code, ignoring
                    ' case; for instance, a code of "XY" accepts a key starting "xy".
                    If Not String.IsNullOrEmpty(LicKey) Then
                        IsAppMatch = LicKey.StartsWith(Me.ActivationInformation.ApplicationCode, StringComparison.OrdinalIgnoreCase)
                    End If
                    If IsValid AndAlso IsAppMatch Then
                        Me.ActivationInformation.LicenseKey = Me.lkcLicenseKey.Value
                        Me.SetPage(Page.ActivationMethod)
                    Else
                        ' A rejected key keeps the user on this page with focus back in the first
                        ' box of the key control.
                        RalvelixMessageBox.Show(My.Resources.InvaldLicenseKeyWarning, _
                                            My.Resources.ActivationWizardMessageBoxTitle, _
                                            MessageBoxButtons.OK, _
                                            MessageBoxIcon.Warning)
                        Me.lkcLicenseKey.SelectFirstTextBox()
                    End If
                Case Page.PhoneActivation
                    ' Phone activation is checked in two stages: first the format of the typed
                    ' code through the control, then ActivationInformation.IsValid on the stored
                    ' codes. A False result keeps the user here to retype, while an exception goes
                    ' to the Error page.
                    Dim IsValid As Boolean
                    IsValid = Me.lkcActivationCode.IsValid
                    If Not IsValid Then
                        RalvelixMessageBox.Show(My.Resources.InvalidActivationCodeForProductWarning, _
                                            My.Resources.ActivationWizardMessageBoxTitle, _
                                            MessageBoxButtons.OK, _
                                            MessageBoxIcon.Warning)
                        Me.lkcActivationCode.SelectFirstTextBox()
                        ' Leaving early means a code with a bad format is never stored in
                        ' ActivationInformation.
                        Exit Select
                    End If
                    ' The code is stored before IsValid is called because IsValid takes no
                    ' arguments and works on the object's own state.
                    Me.ActivationInformation.ActivationCode = Me.lkcActivationCode.Value
                    Try
                        IsValid = Me.ActivationInformation.IsValid()
                        If IsValid Then
                            Me.SetPage(Page.Finished)
                        Else
                            RalvelixMessageBox.Show(My.Resources.InvalidActivationCodeForProductWarning, _
                                                My.Resources.ActivationWizardMessageBoxTitle, _
                                                MessageBoxButtons.OK, _
                                                MessageBoxIcon.Warning)
                            Me.lkcActivationCode.SelectFirstTextBox()
                        End If
                    Catch ex As Exception
                        TraceHelper.LogException(ex)
                        Me.ErrorMessage = ex.Message
                        ' PromptUser is set False so the host does not offer a retry after a
                        ' validation exception.
                        Me.PromptUser = False
                        Me.SetPage(Page.Error)
                    End Try
            End Select
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Runs on a worker thread, so it touches no controls and reports progress only as the markers
    ''' 50 and 100, which ProgressChanged turns into status text. The three expected failure types
    ''' are returned in e.Result instead of being thrown, so RunWorkerCompleted can tell them apart
    ''' by type.
    ''' </summary>
    Private Sub bwActivation_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwActivation.DoWork
        Dim worker As BackgroundWorker = DirectCast(sender, BackgroundWorker)
        worker.ReportProgress(50)
        Try
            ' The callback is set process-wide on ServicePointManager, so it also applies to any
            ' later HTTPS request made by the process, not only this one.
            ServicePointManager.ServerCertificateValidationCallback = AddressOf SslHandler.ValidateCertificate
            Dim ActivationResponse As String
            ActivationResponse = My.WebServices.Portal.RequestActivationCode(Me.ActivationInformation.LicenseKey, Me.ActivationInformation.RegistrationID.ToString())
            worker.ReportProgress(100)
            e.Result = ActivationResponse
        Catch ex As SoapException
            e.Result = ex
        Catch ex As WebException
            e.Result = ex
        Catch ex As InvalidOperationException
            e.Result = ex
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. Only 50 and 100 are reported by DoWork; any other value leaves the
    ''' label unchanged.
    ''' </summary>
    Private Sub bwActivation_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bwActivation.ProgressChanged
        If e.ProgressPercentage = 50 Then
            Me.lblInternetStatus.Text = My.Resources.SubmittingActivationRequestText
        ElseIf e.ProgressPercentage = 100 Then
            Me.lblInternetStatus.Text = My.Resources.ResponseReceivedText
        End If
    End Sub

    ''' <summary>
    ''' Runs on the UI thread once the request ends. A non-empty string result is treated as the XML
    ''' response; anything else is one of the exceptions that DoWork stored in e.Result.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1031:DoNotCatchGeneralExceptionTypes", Justification:="Intentionally used to trap errors.")> _
    Private Sub bwActivation_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwActivation.RunWorkerCompleted
        Dim Response As String = TryCast(e.Result, String)
        If Not String.IsNullOrEmpty(Response) Then
            ' The response must pass XmlHelper.ValidateXml before a code is extracted. Otherwise
            ' the InvalidActivationCodeMessage resource becomes the error. PromptUser is not
            ' assigned on this path or on the IsValid exception path, so it keeps its previous
            ' value.
            Dim IsValid As Boolean = XmlHelper.ValidateXml(Response)
            If IsValid Then
                Me.ActivationInformation.ActivationCode = XmlHelper.ExtractActivationCode(Response)
                Try
                    Me.ActivationInformation.IsValid()
                    Me.SetPage(Page.Finished)
                Catch ex As Exception
                    TraceHelper.LogException(ex)
                    Me.ErrorMessage = ex.Message
                    Me.SetPage(Page.Error)
                End Try
            Else
                Response = My.Resources.InvalidActivationCodeMessage
                TraceHelper.LogInformation(Response)
                Me.ErrorMessage = Response
                Me.SetPage(Page.Error)
            End If
        Else

            'Handle errors that may have occured.
            Dim ex As SoapException = TryCast(e.Result, SoapException)
            ' Stored exceptions are tested in turn as SoapException, WebException and
            ' InvalidOperationException. A result that is none of these, such as an empty response
            ' string, falls through to the unexpected-response message.
            If ex Is Nothing Then
                Dim WebEx As WebException = TryCast(e.Result, System.Net.WebException)
                If WebEx Is Nothing Then
                    Dim InvalidOpException As InvalidOperationException = TryCast(e.Result, System.InvalidOperationException)
                    If InvalidOpException Is Nothing Then
                        TraceHelper.LogException(WebEx)
                        Me.ErrorMessage = My.Resources.UnexpectedActivationResponseMessage
                        Me.PromptUser = False
                        Me.SetPage(Page.Error)
                    Else
                        Me.ErrorMessage = My.Resources.UnexpectedActivationResponseMessage
                        ' The InvalidOperationException case is the only one in this handler that
                        ' sets PromptUser to True.
                        Me.PromptUser = True
                        Me.SetPage(Page.Error)
                    End If
                Else
                    TraceHelper.LogException(WebEx)
                    ' A network failure during the request reports the same no-connection message
                    ' as a failed ping.
                    Me.ErrorMessage = My.Resources.NoConnectionMessage
                    Me.PromptUser = False
                    Me.SetPage(Page.Error)
                End If
            Else
                TraceHelper.LogException(ex)
                ' For a SOAP fault, the message shown is the inner text of the third child node
                ' (index 2) of the fault's Detail element.
                Me.ErrorMessage = ex.Detail.ChildNodes(2).InnerText
                Me.PromptUser = False
                Me.SetPage(Page.Error)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both paths store a Boolean in e.Result, which the CBool in the completed handler depends on.
    ''' </summary>
    Private Sub bwConnectivityCheck_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwConnectivityCheck.DoWork
        'Ping the service, but don't wait more than 1500 miliseconds for a reply (One and a half seconds).
        Try
            e.Result = My.Computer.Network.Ping(ActivationServiceAddress, 1500)
        Catch ex As InvalidOperationException
            'The call to Ping() can throw an InvalidOperationException if the URL cannot be resolved.
            e.Result = False
        End Try
    End Sub

    Private Sub bwConnectivityCheck_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwConnectivityCheck.RunWorkerCompleted
        ' A successful ping is the only place that starts bwActivation, so every Internet
        ' activation passes a connectivity check first.
        Dim IsConateable As Boolean = CBool(e.Result)
        If IsConateable Then
            Me.lblInternetStatus.Text = My.Resources.PreparingActivationRequestText
            ' The progress bar appears only once the request is about to be sent.
            Me.pbInternetStatus.Visible = True
            Me.bwActivation.RunWorkerAsync()
        Else
            'Postion the wizard page to display the No Connection issue.
            Me.ErrorMessage = My.Resources.NoConnectionMessage
            Me.PromptUser = False
            Me.SetPage(Page.Error)
        End If
    End Sub


    ''' <summary>
    ''' Opens the privacy statement with Process.Start, which hands the address to the system's
    ''' default handler.
    ''' </summary>
    Private Sub llPrivacyStatement_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llPrivacyStatement.LinkClicked
        Diagnostics.Process.Start("http://www.vendor.example/privacy.htm")
    End Sub
#End Region
#Region " Private Methods "

    ''' <summary>
    ''' Copies the stored key back into the control, so returning to the LicenseKey page shows the
    ''' last key that was accepted.
    ''' </summary>
    Private Sub LoadLicenseKey()
        Me.lkcLicenseKey.Value = Me.ActivationInformation.LicenseKey
    End Sub

    ''' <summary>
    ''' Only a close started by the user, before m_OkToClose is set, asks for confirmation, with No
    ''' as the default button. Yes records the cancellation message for the host and returns Cancel.
    ''' No cancels the close and clears ErrorMessage. Closes for any other reason pass straight
    ''' through.
    ''' </summary>
    Protected Overrides Sub OnFormClosing(ByVal e As System.Windows.Forms.FormClosingEventArgs)
        If (e.CloseReason = CloseReason.UserClosing) AndAlso Not m_OkToClose Then
            Dim PromptResult As DialogResult = RalvelixMessageBox.Show(My.Resources.ExitActivationWizardConfirmation, _
                                                      My.Resources.ActivationWizardMessageBoxTitle, _
                                                      MessageBoxButtons.YesNo, _
                                                      MessageBoxIcon.Question, _
                                                      MessageBoxDefaultButton.Button2)
            If PromptResult = Windows.Forms.DialogResult.Yes Then
                Me.ErrorMessage = My.Resources.UserCancelledActivationMessage
                Me.PromptUser = False
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Else
                e.Cancel = True
                Me.ErrorMessage = String.Empty
            End If
        End If
        MyBase.OnFormClosing(e)
    End Sub

    ''' <summary>
    ''' The title and the finish text are built here from ApplicationInfo.Name, so
    ''' ActivationInformation must be set before the form is shown. The application name and
    ''' Environment.NewLine are passed as format arguments to the resource string.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Me.Cursor = Cursors.WaitCursor
        Try
            MyBase.OnLoad(e)
            'Set the title for the form.
            Me.Text = My.Resources.ActivationWizardTitle & Me.ActivationInformation.ApplicationInfo.Name
            Me.lblFinishHeader.Text = String.Format(My.Application.Culture, My.Resources.SuccessfulActivationMessage, _
                   Me.ActivationInformation.ApplicationInfo.Name, _
                   Environment.NewLine)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Each case sets every panel's visibility, so exactly one panel shows whatever page came
    ''' before. m_CurrentPage is assigned only after the Select, so work started inside a case still
    ''' sees the previous page in CurrentPage.
    ''' </summary>
    Public Sub SetPage(ByVal page As Page)
        Me.SuspendLayout() 'Prevent the appearance of glitchy screen redraws.
        Select Case page
            Case Page.ActivationMethod
                Me.btnBack.Visible = True
                Me.btnNext.Text = My.Resources.NextButtonText
                Me.btnNext.Visible = True
                Me.lblHeader.Text = My.Resources.ChooseActivationMethodText
                Me.pnlActivationChoices.Visible = True
                Me.pnlError.Visible = False
                Me.pnlFinish.Visible = False
                Me.pnlInternetActivation.Visible = False
                Me.pnlLicenseKey.Visible = False
                Me.pnlPhoneActivation.Visible = False
            ' The error label reads ErrorMessage at this moment, so callers set ErrorMessage
            ' before switching to this page, as every path in this form does. Next is relabelled
            ' Close, and Back stays visible for a retry.
            Case Page.Error
                Me.btnBack.Visible = True
                Me.btnNext.Text = My.Resources.CloseButtonText
                Me.btnNext.Visible = True
                Me.lblErrorHeader.Text = Me.ErrorMessage
                Me.lblHeader.Text = My.Resources.ActivationWizardMessageBoxTitle
                Me.pnlActivationChoices.Visible = False
                Me.pnlError.Visible = True
                Me.pnlFinish.Visible = False
                Me.pnlInternetActivation.Visible = False
                Me.pnlLicenseKey.Visible = False
                Me.pnlPhoneActivation.Visible = False
            ' Back is hidden, so Next, relabelled Close, is the only way forward; it closes with
            ' OK.
            Case Page.Finished
                Me.btnBack.Visible = False
                Me.btnNext.Text = My.Resources.CloseButtonText
                Me.btnNext.Visible = True
                Me.lblHeader.Text = My.Resources.ThankYou
                Me.pnlActivationChoices.Visible = False
                Me.pnlError.Visible = False
                Me.pnlFinish.Visible = True
                Me.pnlInternetActivation.Visible = False
                Me.pnlLicenseKey.Visible = False
                Me.pnlPhoneActivation.Visible = False
            ' Both buttons are hidden while the workers run, so the user cannot navigate until the
            ' outcome switches to Finished or Error. Each entry to this page starts a new
            ' connectivity check.
            Case Page.InternetActivation
                Me.btnBack.Visible = False
                Me.btnNext.Text = My.Resources.NextButtonText
                Me.btnNext.Visible = False
                Me.lblHeader.Text = My.Resources.InternetActivationText
                Me.pnlActivationChoices.Visible = False
                Me.pnlError.Visible = False
                Me.pnlFinish.Visible = False
                Me.pnlInternetActivation.Visible = True
                Me.pnlLicenseKey.Visible = False
                Me.pnlPhoneActivation.Visible = False
                Me.bwConnectivityCheck.RunWorkerAsync()
            ' The stored key is reloaded and focus set on each visit, including the first.
            Case Page.LicenseKey
                Me.btnBack.Visible = False
                Me.btnNext.Text = My.Resources.NextButtonText
                Me.btnNext.Visible = True
                Me.lblHeader.Text = My.Resources.ActivationWizardMessageBoxTitle
                Me.pnlActivationChoices.Visible = False
                Me.pnlError.Visible = False
                Me.pnlFinish.Visible = False
                Me.pnlInternetActivation.Visible = False
                Me.pnlLicenseKey.Visible = True
                Me.pnlPhoneActivation.Visible = False
                LoadLicenseKey()
                Me.lkcLicenseKey.SelectFirstTextBox()
            Case Page.PhoneActivation
                Me.btnBack.Visible = True
                Me.btnNext.Text = My.Resources.NextButtonText
                Me.btnNext.Visible = True
                Me.lblHeader.Text = My.Resources.PhoneActivationText
                Me.lblLicenseKey.Text = Me.ActivationInformation("D")
                ' The "D" format writes the registration ID for the user to read out by phone.
                Me.lblRegistrationID.Text = Me.ActivationInformation.RegistrationID.ToString("D")
                Me.pnlActivationChoices.Visible = False
                Me.pnlError.Visible = False
                Me.pnlFinish.Visible = False
                Me.pnlInternetActivation.Visible = False
                Me.pnlLicenseKey.Visible = False
                Me.pnlPhoneActivation.Visible = True
                Me.lkcActivationCode.SelectFirstTextBox()
        End Select
        m_CurrentPage = page
        Me.ResumeLayout()
    End Sub

#End Region
#Region " Public Properties "

    ''' <summary>
    ''' Written by Next on the method choice and read only by Back on the Error page.
    ''' </summary>
    Private Property ActivationMethod() As ActivationType
        Get
            Return m_ActivationMethod
        End Get
        Set(ByVal value As ActivationType)
            m_ActivationMethod = value
        End Set
    End Property

    ''' <summary>
    ''' Provides access to the codes used to activate this copy of the application.
    ''' </summary>
    Public Property ActivationInformation() As ActivationInformation
        Get
            Return m_Codes
        End Get
        Set(ByVal value As ActivationInformation)
            If value Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("value", GetType(ActivationInformation))
            End If
            If value Is Me.ActivationInformation Then Return
            m_Codes = value
        End Set
    End Property

    ''' <summary>
    ''' Provides access to the page that is to be displayed.
    ''' </summary>
    Private ReadOnly Property CurrentPage() As Page
        Get
            Return m_CurrentPage
        End Get
    End Property

    ''' <summary>
    ''' Allows setting a message to display to the user when hosting the form.
    ''' </summary>
    Public Property ErrorMessage() As String
        Get
            Return m_ErrorMessage
        End Get
        Set(ByVal value As String)
            m_ErrorMessage = value
        End Set
    End Property

    ''' <summary>
    ''' Allows retrieving the state of if the user has attempted to retry or not.
    ''' </summary>
    Public Property PromptUser() As Boolean
        Get
            Return m_PromptUser
        End Get
        Set(ByVal value As Boolean)
            m_PromptUser = value
        End Set
    End Property

#End Region

End Class
