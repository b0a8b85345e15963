Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports RALVELIX.Common

''' <summary>
''' Message box, trace log, error submission and application data folder jobs.
''' </summary>
<Collection("Machine state")>
Public Class MessageAndLogTests

    ''' <summary>
    ''' The handler is queued before Show because Show blocks in its own modal loop; the timer ticks
    ''' inside that loop, reads the label and the second and third buttons, then clicks the second
    ''' button, so Show must return No.
    ''' </summary>
    <Fact>
    Public Sub MessageBoxShowsTextAndReturnsThePressedButton()
        Dim shown As String = Nothing
        DialogDriver.WhenShown(
            Function(f) f.Text = "Question caption",
            Sub(box)
                ' The captions are compared with their ampersand mnemonics, so the expected string
                ' for YesNoCancel is the message, then "&No" and "&Cancel"; button1 is neither
                ' read nor clicked.
                shown = DialogDriver.Find(Of Label)(box, "lblMessageText").Text & "|" &
                        DialogDriver.Find(Of Button)(box, "button2").Text & "|" &
                        DialogDriver.Find(Of Button)(box, "button3").Text
                DialogDriver.Find(Of Button)(box, "button2").PerformClick()
            End Sub)

        Dim result As DialogResult = RalvelixMessageBox.Show("Proceed?", "Question caption", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

        Assert.Equal(DialogResult.No, result)
        Assert.Equal("Proceed?|&No|&Cancel", shown)
    End Sub

    <Fact>
    Public Sub MessageBoxWithAnOwnerIsATopLevelWindow()
        ' A manual start position at a fixed location puts the owner on screen where the test
        ' chose, not where the system would place it.
        Using owner As New Form With {.StartPosition = FormStartPosition.Manual, .Location = New Drawing.Point(400, 300), .Size = New Drawing.Size(200, 100)}
            owner.Show()
            Dim offset As Drawing.Point
            DialogDriver.WhenShown(
                Function(f) f.Text = "Owned caption",
                Sub(box)
                    ' PointToScreen of the client origin minus the window's own Left and Top gives
                    ' the width of the border and caption; for a top-level box this stays small.
                    Dim client As Drawing.Point = box.PointToScreen(Drawing.Point.Empty)
                    offset = New Drawing.Point(client.X - box.Left, client.Y - box.Top)
                    DialogDriver.Find(Of Button)(box, "button1").PerformClick()
                End Sub)

            ' This overload takes the owner and blocks until the timer clicks button1, the only
            ' button an OK box needs.
            RalvelixMessageBox.Show(owner, "Shown over its owner", "Owned caption", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            ' A child window of the owner would lie the owner's position further on, clipped by it.
            Assert.InRange(offset.X, 0, 50)
            Assert.InRange(offset.Y, 0, 50)
        End Using
    End Sub

    <Fact>
    Public Sub LoggedExceptionIsWrittenToTheApplicationLog()
        ' The log path comes from the running test assembly's application info, so the test reads
        ' the same file that TraceHelper writes.
        Dim application As RalvelixApplicationInfo = RalvelixApplicationInfo.ExecutingApplicationInfo
        ' A fresh GUID makes the message unique, so entries left in the log by earlier runs cannot
        ' satisfy the assertion.
        Dim marker As String = Guid.NewGuid().ToString()

        TraceHelper.LogException(New InvalidOperationException(marker), RalvelixLogLevel.Warning)

        Dim log As String = File.ReadAllText(application.LogFileLocation)
        ' The expected line shows the entry's layout: the level in brackets, then the exception's
        ' full type name, a colon and its message.
        Assert.Contains("[Warning] System.InvalidOperationException: " & marker, log)
    End Sub

    <Fact>
    Public Sub LoggingWhileTheLogFileIsInUseGivesUpAfterItsRetries()
        Dim application As RalvelixApplicationInfo = RalvelixApplicationInfo.ExecutingApplicationInfo
        Dim marker As String = Guid.NewGuid().ToString()
        ' Writing one entry first makes sure the log file exists, because opening it with
        ' FileMode.Open below throws if it is missing.
        TraceHelper.LogInformation("The log file exists.")

        ' FileShare.None holds the file exclusively, so every write attempt inside LogException
        ' fails; the test only goes on if the call returns rather than throwing or waiting
        ' forever.
        Using held As New FileStream(application.LogFileLocation, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
            TraceHelper.LogException(New InvalidOperationException(marker))
        End Using

        ' Once the lock is released, the marker's absence shows that the call dropped the entry
        ' and did not write it late.
        Assert.DoesNotContain(marker, File.ReadAllText(application.LogFileLocation))
    End Sub

    <Fact>
    Public Sub UnhandledExceptionIsReportedToThePortal()
        Dim port As Integer
        ' Binding to port 0 lets the system choose a free port; the listener is stopped at once so
        ' HttpListener can take the same port.
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        port = DirectCast(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        ' The portal address lives in the library's settings, so it is pointed at the local
        ' listener here and put back in the Finally block.
        Dim settings As System.Configuration.ApplicationSettingsBase = PortalSettings()
        Dim savedUrl As Object = settings("RALVELIX_RALVELIXApplicationServices_Portal")
        settings("RALVELIX_RALVELIXApplicationServices_Portal") = "http://127.0.0.1:" & port & "/ApplicationServices/Portal.asmx"
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/ApplicationServices/")
        listener.Start()
        Try
            Dim marker As String = Guid.NewGuid().ToString()
            ' Waiting for the request begins before the report is sent; the 60-second Wait below
            ' keeps the test from hanging if no report comes.
            Dim pending = listener.GetContextAsync()

            TraceHelper.LogUnhandledException(New ApplicationException(marker))

            Assert.True(pending.Wait(TimeSpan.FromSeconds(60)), "no report arrived")
            Dim context As HttpListenerContext = pending.Result
            Dim body As String
            Using reader As New StreamReader(context.Request.InputStream)
                body = reader.ReadToEnd()
            End Using
            ' A SOAP envelope holding an empty ReportErrorResponse lets the client's call end
            ' normally instead of failing on a missing or malformed reply.
            Dim reply As Byte() = Text.Encoding.UTF8.GetBytes(
                "<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/""><soap:Body>" &
                "<ReportErrorResponse xmlns=""http://ralvelix.example/ApplicationServices/"" /></soap:Body></soap:Envelope>")
            context.Response.ContentType = "text/xml; charset=utf-8"
            context.Response.OutputStream.Write(reply, 0, reply.Length)
            context.Response.Close()

            ' The SOAPAction header is compared with its surrounding quotes, as SOAP 1.1 sends it.
            Assert.Equal("""http://ralvelix.example/ApplicationServices/ReportError""", context.Request.Headers("SOAPAction"))
            Assert.Contains("<ExceptionMessage>" & marker & "</ExceptionMessage>", body)
            ' The report carries details of the machine; the processor count is checked against
            ' this process's own Environment.ProcessorCount.
            Assert.Contains("<NumberOfProcessors>" & Environment.ProcessorCount & "</NumberOfProcessors>", body)
        Finally
            ' Closing the listener and restoring the URL run even when an assertion fails, so
            ' later tests see the original portal settings.
            listener.Close()
            settings("RALVELIX_RALVELIXApplicationServices_Portal") = savedUrl
        End Try
    End Sub

    <Fact>
    Public Sub ApplicationFileIsWrittenAndReadUnderTheDataFolder()
        Dim application As RalvelixApplicationInfo = RalvelixApplicationInfo.ExecutingApplicationInfo
        Dim text As String = Guid.NewGuid().ToString()

        ' FileMode.Create truncates a notes.txt left by an earlier run, so the read below can only
        ' see this run's GUID.
        Using stream As FileStream = RalvelixApplicationDataDirectory.OpenApplicationFile(application, "notes.txt", FileMode.Create, FileAccess.Write, FileShare.None)
            Using writer As New StreamWriter(stream)
                writer.Write(text)
            End Using
        End Using
        Using stream As FileStream = RalvelixApplicationDataDirectory.OpenApplicationFile(application, "notes.txt", FileMode.Open, FileAccess.Read, FileShare.Read)
            Using reader As New StreamReader(stream)
                Assert.Equal(text, reader.ReadToEnd())
            End Using
        End Using

        ' The application's CommonFilesLocation is the data folder joined with the application
        ' name, so both paths must end at the same file.
        Assert.Equal(Path.Combine(RalvelixApplicationDataDirectory.Path, application.Name, "notes.txt"), Path.Combine(application.CommonFilesLocation, "notes.txt"))
        ' Without an application the call gives Nothing instead of opening or throwing.
        Assert.Null(RalvelixApplicationDataDirectory.OpenApplicationFile(Nothing, "notes.txt", FileMode.Open, FileAccess.Read, FileShare.Read))
    End Sub

    Private Shared Function PortalSettings() As System.Configuration.ApplicationSettingsBase
        ' My.MySettings is not public in the library, so it is looked up by name in
        ' ConnectionManager's assembly, and its shared Default property is read with a Nothing
        ' target.
        Dim settingsType As Type = GetType(ConnectionManager).Assembly.GetType("My.MySettings")
        Return DirectCast(settingsType.GetProperty("Default").GetValue(Nothing), System.Configuration.ApplicationSettingsBase)
    End Function

End Class
