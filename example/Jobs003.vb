Imports System.Collections
Imports System.Configuration.Install
Imports RALVELIX.InstallationAssistant

Partial Public Class Jobs

    ''' <summary>
    ''' Does the setup package's part for InstallerAssistant: one Install call a step, each with the
    ''' step's parameters (copy a file into the shared RALVELIX folder, then set that folder's rights).
    ''' </summary>
    Public Shared Sub Job_InstallationAssistant()
        Dim source As String = IO.Path.Combine(IO.Path.GetTempPath(), "ralvelix-setup-readme.txt")
        IO.File.WriteAllText(source, "Copied by the setup package at " & DateTime.Now.ToString())
        Dim target As String = InstallerAssistant.RalvelixCommonFolderPattern & "/Example/readme.txt"

        Dim log As String = RunSetupStep(New InstallerAssistant(), "CopyFrom", source, "CopyTo", target, "Overwrite", "True") &
            RunSetupStep(New InstallerAssistant(), "ValidateSecurity", "True")
        Dim copied As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "RALVELIX", "Common", "Example", "readme.txt")
        Dim report As String = log & vbCrLf & copied & ": " & If(IO.File.Exists(copied), IO.File.ReadAllText(copied), "missing")
        Console.WriteLine(report)
        MessageBox.Show(report, "Installation assistant")
    End Sub

    ''' <summary>
    ''' Runs one Install phase with a context holding the given name/value pairs, and returns what the
    ''' installer logged.
    ''' </summary>
    Private Shared Function RunSetupStep(ByVal installer As Installer, ByVal ParamArray namesAndValues As String()) As String
        installer.Context = New InstallContext(Nothing, {"LogToConsole=true"})
        For index As Integer = 0 To namesAndValues.Length - 1 Step 2
            installer.Context.Parameters(namesAndValues(index)) = namesAndValues(index + 1)
        Next
        Dim console As IO.TextWriter = System.Console.Out
        Dim writer As New IO.StringWriter()
        System.Console.SetOut(writer)
        Try
            installer.Install(New Hashtable())
        Finally
            System.Console.SetOut(console)
        End Try
        Return writer.ToString()
    End Function

End Class
