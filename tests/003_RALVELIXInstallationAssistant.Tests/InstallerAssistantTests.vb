Imports System.Configuration.Install
Imports System.IO
Imports RALVELIX.InstallationAssistant
Imports Xunit

Public Class InstallerAssistantTests

    ''' <summary>
    ''' The folder the common-path token is expected to resolve to: RALVELIX\Common under the common
    ''' application data folder.
    ''' </summary>
    Private Shared ReadOnly CommonFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "RALVELIX", "Common")

    Private Shared Function TempFolder() As String
        ' A GUID in "N" form (32 hex digits, no dashes) keeps each call's folder unique; these
        ' tests do not delete these folders.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "ia-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    <Fact>
    Public Sub CopyResolvesTheCommonPathTokenAndKeepsAnExistingFileUnlessOverwrite()
        Dim source As String = Path.Combine(TempFolder(), "settings.xml")
        Dim subFolder As String = "Tests-" & Guid.NewGuid().ToString("N")
        ' The token is followed by forward slashes, and the file is expected at
        ' CommonFolder\subFolder\settings.xml.
        Dim copyTo As String = "CopyTo=" & InstallerAssistant.RalvelixCommonFolderPattern & "/" & subFolder & "/settings.xml"
        Dim target As String = Path.Combine(CommonFolder, subFolder, "settings.xml")
        Try
            File.WriteAllText(source, "first")
            ' The first argument answers the continue prompt ("No" or "Yes") and the rest are
            ' name=value parameters; an Error of Nothing means the install completed.
            Assert.Null(SetupRun.Install(New InstallerAssistant(), "No", "CopyFrom=" & source, copyTo).Error)
            Assert.Equal("first", File.ReadAllText(target))

            File.WriteAllText(source, "second")
            ' With Overwrite=False the existing file is kept and only a warning is logged, so the
            ' install still completes.
            Dim kept As SetupRun = SetupRun.Install(New InstallerAssistant(), "No", "CopyFrom=" & source, copyTo, "Overwrite=False")
            Assert.Null(kept.Error)
            Assert.Contains("Warning - Cannot copy the file " & source & " to " & target & ": The destination file already exists.", kept.Log)
            Assert.Equal("first", File.ReadAllText(target))

            Assert.Null(SetupRun.Install(New InstallerAssistant(), "No", "CopyFrom=" & source, copyTo, "Overwrite=True").Error)
            Assert.Equal("second", File.ReadAllText(target))
        Finally
            ' Only the test's unique subfolder is removed; the common folder itself stays.
            If Directory.Exists(Path.Combine(CommonFolder, subFolder)) Then Directory.Delete(Path.Combine(CommonFolder, subFolder), True)
        End Try
    End Sub

    <Fact>
    Public Sub ApplicationStartsTheProgram()
        Dim folder As String = TempFolder()
        ' The script's name holds a space, and the marker path is single-quoted inside the script.
        Dim script As String = Path.Combine(folder, "setup step.sh")
        Dim marker As String = Path.Combine(folder, "ran")
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "touch '" & marker & "'" & vbLf)
        ' Needs chmod and /bin/sh, so this test runs only on a Unix-like system.
        Process.Start("chmod", "+x """ & script & """").WaitForExit()

        Dim run As SetupRun = SetupRun.Install(New InstallerAssistant(), "No", "Application=" & script)

        Assert.Null(run.Error)
        Assert.Contains("Executing: " & script, run.Log)
        ' The marker may appear after Install returns, so it polls every 100 ms for up to 10000 ms
        ' (10 s) before the final check.
        Dim waited As Integer = 0
        While Not File.Exists(marker) AndAlso waited < 10000
            Threading.Thread.Sleep(100)
            waited += 100
        End While
        Assert.True(File.Exists(marker))
    End Sub

    <Fact>
    Public Sub ValidateSecurityNamesTheUsersGroupAndOnlyWarnsWhenRightsCannotBeSet()
        Dim run As SetupRun = SetupRun.Install(New InstallerAssistant(), "No", "ValidateSecurity=True")

        Assert.Null(run.Error)
        Assert.False(run.PromptAnswered)
        ' S-1-5-32-545 is the well-known SID of the built-in Users group; a null Error with no
        ' prompt answered shows that failing to set the rights only warns.
        Assert.Contains("Granting modify rights on the RALVELIX application data folder to S-1-5-32-545", run.Log)
    End Sub

    <Fact>
    Public Sub RegisterAndUnregisterLoadTheAssemblyFromItsPath()
        ' Registers the test assembly itself, a file that exists and loads.
        Dim assemblyPath As String = GetType(InstallerAssistantTests).Assembly.Location

        Dim register As SetupRun = SetupRun.Install(New InstallerAssistant(), "No", "RegisterAssembly=" & assemblyPath)
        Assert.Contains("Registering " & Path.GetFileName(assemblyPath), register.Log)
        Assert.DoesNotContain("Cannot load", register.Log)

        Dim unregister As SetupRun = SetupRun.Install(New InstallerAssistant(), "No", "UnregisterAssembly=" & assemblyPath)
        Assert.Contains("Unregistering " & Path.GetFileName(assemblyPath), unregister.Log)
    End Sub

    <Fact>
    Public Sub AMissingAssemblyGivesItsMessageAndNoToTheContinuePromptFailsTheInstall()
        ' The file is never created in the fresh temp folder, so the path does not exist.
        Dim missing As String = Path.Combine(TempFolder(), "Missing.dll")

        Dim run As SetupRun = SetupRun.Install(New InstallerAssistant(), "No", "RegisterAssembly=" & missing)

        ' Answering "No" to the continue prompt turns the load failure into an InstallException.
        Assert.IsType(Of InstallException)(run.Error)
        Assert.Contains("Error - Cannot load the assembly " & missing & ": The file was not found.", run.Log)
    End Sub

    <Fact>
    Public Sub YesToTheContinuePromptSkipsTheStepAndCompletesTheInstall()
        ' The file exists but is not an assembly, which gives a different message from a missing
        ' file.
        Dim notAnAssembly As String = Path.Combine(TempFolder(), "readme.txt")
        File.WriteAllText(notAnAssembly, "not an assembly")

        ' "Yes" skips the failed step: no error, the prompt is answered, and "Unregistering" is
        ' never logged.
        Dim run As SetupRun = SetupRun.Install(New InstallerAssistant(), "Yes", "UnregisterAssembly=" & notAnAssembly)

        Assert.Null(run.Error)
        Assert.True(run.PromptAnswered)
        Assert.Contains("The file is not a valid assembly.", run.Log)
        Assert.DoesNotContain("Unregistering", run.Log)
    End Sub

    <Fact>
    Public Sub ADestinationFolderThatCannotBeMadeGivesItsMessage()
        Dim folder As String = TempFolder()
        Dim source As String = Path.Combine(folder, "a.txt")
        Dim blocker As String = Path.Combine(folder, "blocker")
        File.WriteAllText(source, "a")
        ' A file named blocker stands where a folder is needed, so the destination folder
        ' blocker\sub cannot be created.
        File.WriteAllText(blocker, "a file where a folder should be")

        Dim run As SetupRun = SetupRun.Install(New InstallerAssistant(), "No", "CopyFrom=" & source, "CopyTo=" & Path.Combine(blocker, "sub", "a.txt"))

        Assert.IsType(Of InstallException)(run.Error)
        Assert.Contains("The destination folder cannot be created.", run.Log)
    End Sub

End Class
