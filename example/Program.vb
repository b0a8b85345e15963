' The start of the suite: a window with one button a job. Each job is a Shared Sub of Jobs named Job_<name>,
' written in the file of its part (JobsNNN.vb); a job's name on the command line opens that job at once.
Public Module Program

    <STAThread()>
    Public Sub Main(ByVal args As String())
        Application.EnableVisualStyles()
        ' As .NET's default does, an exception that escapes an event handler is shown and the program goes on.
        AddHandler Application.ThreadException, Sub(sender, e) MessageBox.Show(e.Exception.Message, "RALVELIX example")
        ' The host's setup part: its registry values (pictures and logo folders) that the editors read.
        Dim pictures = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Pictures")
        IO.Directory.CreateDirectory(pictures)
        StoreOperations.HostRegistry.Install(pictures, pictures)
        Dim jobs = GetType(Jobs).GetMethods(Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static).
            Where(Function(m) m.Name.StartsWith("Job_")).OrderBy(Function(m) m.Name).ToList()
        If args.Length > 0 Then
            ' A job run before any message loop still completes its background loads on this thread.
            Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
            Dim job = jobs.FirstOrDefault(Function(m) String.Equals(m.Name, "Job_" & args(0), StringComparison.OrdinalIgnoreCase))
            If job Is Nothing Then
                Console.Error.WriteLine("Unknown job: " & args(0))
                Environment.Exit(2)
            End If
            Run(job)
            Return
        End If
        Dim form As New Form With {.Text = "RALVELIX example", .Width = 420, .Height = 640}
        Dim panel As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .AutoScroll = True, .WrapContents = False}
        For Each job In jobs
            Dim method = job
            Dim button As New Button With {.Text = method.Name.Substring(4), .Width = 370}
            AddHandler button.Click, Sub() Run(method)
            panel.Controls.Add(button)
        Next
        form.Controls.Add(panel)
        Application.Run(form)
    End Sub

    Private Sub Run(ByVal job As Reflection.MethodInfo)
        Try
            job.Invoke(Nothing, Nothing)
        Catch ex As Reflection.TargetInvocationException
            MessageBox.Show(ex.InnerException.ToString(), job.Name.Substring(4))
        End Try
    End Sub

End Module

''' <summary>The jobs; each part's file adds its own Job_ subs to this class.</summary>
Partial Public Class Jobs
End Class
