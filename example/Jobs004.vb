Imports System.Collections
Imports System.Configuration.Install

Partial Public Class Jobs

    ''' <summary>
    ''' Does the setup package's part for the binding-redirect installer: Install with Version,
    ''' MinimumVersion and Assemblies, then Uninstall with the same parameters. The installer edits the
    ''' machine configuration of the running framework.
    ''' </summary>
    Public Shared Sub Job_AssemblyBindingRedirection()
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
        Console.WriteLine(report)
        MessageBox.Show(report, "Assembly binding redirection")
    End Sub

End Class
