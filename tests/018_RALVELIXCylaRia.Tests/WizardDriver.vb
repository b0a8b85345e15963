Imports System.Net.Sockets
Imports RALVELIX.Common

''' <summary>
''' Drives the activation wizard as a user would: waits for its message boxes and answers them,
''' and lets its background work finish. Also makes sure the Portal stand-in is listening.
''' </summary>
Friend NotInheritable Class WizardDriver

    ''' <summary>An application whose license keys begin with its code "RXTST".</summary>
    Friend Shared ReadOnly TestApplication As New RalvelixApplicationInfo("RALVELIX CylaRia Tests", "RXTST", New Version(1, 0))

    ''' <summary>A registration ID as WMI would give it on another machine (it throws here).</summary>
    Friend Const RegistrationID As String = "QB7RN84V2CK73WM3768X45P61"

    Private Sub New()
    End Sub

    Friend Shared Function NewWizard() As ActivationWizardForm
        Dim wizard As New ActivationWizardForm()
        wizard.ActivationInformation = New ActivationInformation(TestApplication, RegistrationInformation.Parse(RegistrationID))
        wizard.SetPage(ActivationWizardForm.Page.LicenseKey)
        wizard.Show()
        Return wizard
    End Function

    Friend Shared Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return DirectCast(parent.Controls.Find(name, True).Single(), T)
    End Function

    ''' <summary>
    ''' Clicks Next; when a message box comes up, returns its text after pressing its first (OK or
    ''' Yes) or second (No) button.
    ''' </summary>
    Friend Shared Function Click(ByVal button As Button, Optional ByVal answer As String = "button1") As String
        Dim shown As String = Nothing
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim box As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.GetType().Name = "InternalRalvelixMessageBox")
                                   If box Is Nothing Then Return
                                   timer.Stop()
                                   shown = Find(Of Label)(box, "lblMessageText").Text
                                   Find(Of Button)(box, answer).PerformClick()
                               End Sub
        timer.Start()
        button.PerformClick()
        Application.DoEvents()
        timer.Stop()
        timer.Dispose()
        Return shown
    End Function

    Friend Shared Sub PumpUntil(ByVal done As Func(Of Boolean), ByVal seconds As Integer)
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Do Until done() OrElse watch.Elapsed.TotalSeconds > seconds
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>Starts stubs/Portal (its start script) unless something listens at RasLocation.</summary>
    Friend Shared Sub EnsurePortal()
        Dim url As New Uri(Settings.Default.RasLocation)
        Try
            Using client As New TcpClient(url.Host, url.Port)
            End Using
            Return
        Catch ex As SocketException
        End Try
        Dim folder As String = IO.Path.GetDirectoryName(GetType(WizardDriver).Assembly.Location)
        Do Until IO.File.Exists(IO.Path.Combine(folder, "stubs", "Portal", "start"))
            folder = IO.Path.GetDirectoryName(folder)
        Loop
        Using start As Process = Process.Start(New ProcessStartInfo("bash", IO.Path.Combine(folder, "stubs", "Portal", "start")) With {.UseShellExecute = False})
            start.WaitForExit()
        End Using
    End Sub

End Class
