Imports System.Collections
Imports System.Configuration.Install

Partial Public Class Jobs

    ''' <summary>
    ''' Does the setup package's part for the binding-redirect installer: Install with Version,
    ''' MinimumVersion and Assemblies, then Uninstall with the same parameters. The installer edits the
    ''' machine configuration of the running framework: here a copy of Mono's configuration folder made
    ''' by the stand-in stubs/MonoConfiguration, never the machine's own. Mono reads MONO_CFG_DIR only at
    ''' start, so without it the job makes the copy and runs itself again in a process pointed at it.
    ''' </summary>
    Public Shared Sub Job_AssemblyBindingRedirection()
        If Environment.GetEnvironmentVariable("MONO_CFG_DIR") Is Nothing Then
            Dim root As String = AppDomain.CurrentDomain.BaseDirectory
            Do Until IO.File.Exists(IO.Path.Combine(root, "stubs", "MonoConfiguration", "make-copy"))
                root = IO.Path.GetDirectoryName(root)
            Loop
            Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "ralvelix-mono-configuration")
            Process.Start(New ProcessStartInfo("bash", """" & IO.Path.Combine(root, "stubs", "MonoConfiguration", "make-copy") & """ " & folder) With {.UseShellExecute = False}).WaitForExit()
            Dim job As New ProcessStartInfo("mono", """" & Reflection.Assembly.GetEntryAssembly().Location & """ AssemblyBindingRedirection") With {.UseShellExecute = False}
            job.EnvironmentVariables("MONO_CFG_DIR") = folder
            job.EnvironmentVariables("MONO_PATH") = folder
            Process.Start(job)
            Return
        End If
        Dim installer As New RALVELIX.AssemblyBindingRedirection.Installer()
        installer.Context = New InstallContext()
        installer.Context.Parameters("Version") = "1.0.0.0"
        installer.Context.Parameters("MinimumVersion") = "0.9.0.0"
        installer.Context.Parameters("Assemblies") = "RALVELIX,RALVELIX.Data"

        installer.Install(New Hashtable())
        Dim machineConfig As String = Configuration.ConfigurationManager.OpenMachineConfiguration().FilePath
        Dim report As String = "After Install, " & machineConfig & " holds:" & vbCrLf &
            Configuration.ConfigurationManager.OpenMachineConfiguration().Sections("runtime").SectionInformation.GetRawXml()
        installer.Uninstall(New Hashtable())
        report &= vbCrLf & "and after Uninstall:" & vbCrLf &
            Configuration.ConfigurationManager.OpenMachineConfiguration().Sections("runtime").SectionInformation.GetRawXml()
        Console.WriteLine(report)
        MessageBox.Show(report, "Assembly binding redirection")
    End Sub

End Class
