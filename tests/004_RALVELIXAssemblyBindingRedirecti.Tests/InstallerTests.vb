Imports System.Collections
Imports System.Configuration.Install
Imports System.Windows.Forms
Imports RALVELIX.AssemblyBindingRedirection
Imports Xunit

''' <summary>
''' Every case here but the first is refused before the machine configuration is opened; the first
''' runs the installer on a copy of Mono's configuration folder made by stubs/MonoConfiguration, so
''' no test touches the machine's own.
''' </summary>
Public Class InstallerTests

    ''' <summary>
    ''' Each run is a separate process that edits the same copied folder, so the assertions follow
    ''' one configuration through four steps: the first install adds a redirect for each named
    ''' assembly, the second replaces those redirects with ones ending at the new version instead of
    ''' adding more, uninstall leaves none, and a fresh install works again. The last call wraps its
    ''' Assemblies argument in quotes because RunSetup joins its arguments with spaces into one
    ''' command line, so the value must still reach Program as a single Name=Value argument.
    ''' </summary>
    <Fact>
    Public Sub InstallAddsAndUpdatesRedirectsAndUninstallRemovesThemInACopyOfTheMachineConfiguration()
        ' Climbs from the test assembly's folder until an ancestor holds the make-copy script; if
        ' none does, GetDirectoryName eventually returns Nothing and Path.Combine throws, which
        ' fails the test.
        Dim root As String = IO.Path.GetDirectoryName(TestAssembly)
        Do Until IO.File.Exists(IO.Path.Combine(root, "stubs", "MonoConfiguration", "make-copy"))
            root = IO.Path.GetDirectoryName(root)
        Loop
        ' A GUID in "N" format (32 hex digits) gives each run its own temp folder, so a leftover
        ' folder from an earlier run is never reused.
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "ralvelix-004-" & Guid.NewGuid().ToString("N"))
        Try
            ' The script path is quoted so a checkout path containing spaces stays one bash
            ' argument.
            Using makeCopy As Process = Process.Start(New ProcessStartInfo("bash", """" & IO.Path.Combine(root, "stubs", "MonoConfiguration", "make-copy") & """ " & folder) With {.UseShellExecute = False})
                makeCopy.WaitForExit()
                ' A failed copy stops the test before any installer runs against an incomplete
                ' configuration.
                Assert.Equal(0, makeCopy.ExitCode)
            End Using
            Assert.Equal({"RALVELIX 0.9.0.0-1.0.0.0 1.0.0.0", "RALVELIX.Data 0.9.0.0-1.0.0.0 1.0.0.0"},
                         RunSetup(folder, "Install", "Version=1.0.0.0", "MinimumVersion=0.9.0.0", "Assemblies=RALVELIX,RALVELIX.Data"))
            Assert.Equal({"RALVELIX 0.9.0.0-1.1.0.0 1.1.0.0", "RALVELIX.Data 0.9.0.0-1.1.0.0 1.1.0.0"},
                         RunSetup(folder, "Install", "Version=1.1.0.0", "MinimumVersion=0.9.0.0", "Assemblies=RALVELIX,RALVELIX.Data"))
            ' Uninstall needs no Version, and the query covers every bindingRedirect in the file,
            ' so none remains afterwards.
            Assert.Empty(RunSetup(folder, "Uninstall", "MinimumVersion=0.9.0.0", "Assemblies=RALVELIX,RALVELIX.Data"))
            ' A space after each comma, the usual way to write a list, names the same assemblies.
            Assert.Equal({"RALVELIX 0.9.0.0-1.0.0.0 1.0.0.0", "RALVELIX.Data 0.9.0.0-1.0.0.0 1.0.0.0"},
                         RunSetup(folder, "Install", "Version=1.0.0.0", "MinimumVersion=0.9.0.0", """Assemblies=RALVELIX, RALVELIX.Data"""))
        Finally
            ' Runs even when an assertion fails; the delete is recursive because the copy has
            ' nested folders such as mono/4.5.
            If IO.Directory.Exists(folder) Then IO.Directory.Delete(folder, True)
        End Try
    End Sub

    ''' <summary>Where the runner found this assembly (it may run a shadow copy).</summary>
    Private Shared ReadOnly TestAssembly As String = New Uri(GetType(InstallerTests).Assembly.CodeBase).LocalPath

    ''' <summary>
    ''' Runs Program in a process whose machine configuration is the copy in folder, and returns the
    ''' copy's redirects as "name oldVersion newVersion".
    ''' </summary>
    Private Shared Function RunSetup(ByVal folder As String, ByVal ParamArray args As String()) As String()
        ' Runs this test assembly itself under mono, so Program.Main performs the installer call;
        ' standard error is captured so a failure shows its text.
        Dim start As New ProcessStartInfo("mono", """" & TestAssembly & """ " & String.Join(" ", args)) With {.UseShellExecute = False, .RedirectStandardError = True}
        ' MONO_CFG_DIR makes the child process read its machine.config from the copy rather than
        ' from the Mono installation.
        start.EnvironmentVariables("MONO_CFG_DIR") = folder
        ' MONO_PATH adds the copy folder to the directories mono searches for assemblies.
        start.EnvironmentVariables("MONO_PATH") = folder
        Using setup As Process = Process.Start(start)
            ' Standard error is read to the end before waiting, because a child that fills the
            ' pipe while the parent waits would block both processes.
            Dim errors As String = setup.StandardError.ReadToEnd()
            setup.WaitForExit()
            ' A non-zero exit, such as an unhandled exception from Install, fails the test with
            ' the child's error output as the message.
            Assert.True(setup.ExitCode = 0, errors)
        End Using
        Dim document As New Xml.XmlDocument()
        document.Load(IO.Path.Combine(folder, "mono", "4.5", "machine.config"))
        Dim manager As New Xml.XmlNamespaceManager(document.NameTable)
        ' The binding elements live in the asm.v1 namespace, so the XPath needs a prefix bound to
        ' it or the query matches nothing.
        manager.AddNamespace("asm", "urn:schemas-microsoft-com:asm.v1")
        ' Joins each redirect's assemblyIdentity name with its oldVersion and newVersion in
        ' document order, and Assert.Equal compares the resulting arrays position by position.
        Return document.SelectNodes("/configuration/runtime/asm:assemblyBinding/asm:dependentAssembly/asm:bindingRedirect", manager).Cast(Of Xml.XmlElement)().
            Select(Function(redirect) redirect.SelectSingleNode("../asm:assemblyIdentity/@name", manager).Value & " " & redirect.GetAttribute("oldVersion") & " " & redirect.GetAttribute("newVersion")).ToArray()
    End Function

    ''' <summary>
    ''' Arguments alternate name, value; an odd count makes index + 1 run past the end and throw.
    ''' </summary>
    Private Shared Function WithParameters(ByVal ParamArray namesAndValues As String()) As Installer
        Dim installer As New Installer()
        installer.Context = New InstallContext()
        For index As Integer = 0 To namesAndValues.Length - 1 Step 2
            installer.Context.Parameters(namesAndValues(index)) = namesAndValues(index + 1)
        Next
        Return installer
    End Function

    ''' <summary>
    ''' Each call leaves out exactly one of the three parameters, and the message names the one that
    ''' is missing.
    ''' </summary>
    <Fact>
    Public Sub InstallRefusesEachMissingParameterWithItsMessage()
        Assert.Equal("Version cannot be an empty string or null.",
                     Assert.Throws(Of InstallException)(Sub() WithParameters("MinimumVersion", "1.0.0.0", "Assemblies", "A").Install(New Hashtable())).Message)
        Assert.Equal("MinimumVersion cannot be an empty string or null.",
                     Assert.Throws(Of InstallException)(Sub() WithParameters("Version", "2.0.0.0", "Assemblies", "A").Install(New Hashtable())).Message)
        Assert.Equal("Assemblies cannot be an empty string or null.",
                     Assert.Throws(Of InstallException)(Sub() WithParameters("Version", "2.0.0.0", "MinimumVersion", "1.0.0.0").Install(New Hashtable())).Message)
    End Sub

    <Fact>
    Public Sub InstallRefusesAMalformedVersionWithItsMessage()
        ' "2.x" fails while a part is parsed as an integer; the message also names
        ' currentVersionNumber, so the caller can tell which parameter was bad.
        Dim unparsable As InstallException = Assert.Throws(Of InstallException)(Sub() WithParameters("Version", "2.x.0.0", "MinimumVersion", "1.0.0.0", "Assemblies", "A").Install(New Hashtable()))
        Assert.StartsWith("The version number has a section that could not be parsed as a Int32.", unparsable.Message)
        Assert.Contains("currentVersionNumber", unparsable.Message)

        ' "1" has a single part, fewer than Version accepts, so it is refused with the not-valid
        ' message, which names minimumVersionNumber.
        Dim tooShort As InstallException = Assert.Throws(Of InstallException)(Sub() WithParameters("Version", "2.0.0.0", "MinimumVersion", "1", "Assemblies", "A").Install(New Hashtable()))
        Assert.StartsWith("The value is not a valid version number.", tooShort.Message)
        Assert.Contains("minimumVersionNumber", tooShort.Message)
    End Sub

    <Fact>
    Public Sub UninstallWithoutParametersWarnsAndLeavesTheConfigurationAlone()
        ' These calls report the problem in a dialog instead of throwing, so their titles are
        ' collected here.
        Dim shown As New List(Of String)
        ' A Windows Forms timer ticks through the message loop that a modal dialog runs, so it can
        ' note and close each dialog and let the call return.
        Dim timer As New Timer() With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       shown.Add(form.Text)
                                       form.Close()
                                   Next
                               End Sub
        timer.Start()
        Try
            WithParameters("Assemblies", "A").Uninstall(New Hashtable())
            ' Rollback without Assemblies warns the same way as Uninstall without MinimumVersion.
            WithParameters("MinimumVersion", "1.0.0.0").Rollback(New Hashtable())
        Finally
            timer.Stop()
        End Try
        ' One "Setup Error" per call; closing each form on the tick where it is noted keeps it
        ' from being counted twice.
        Assert.Equal({"Setup Error", "Setup Error"}, shown.ToArray())
    End Sub

    <Fact>
    Public Sub RemovingRedirectsRefusesAnEmptyListAndABadVersion()
        ' An empty name array is refused with ParamName "assemblyNames", and a Nothing version
        ' fails the version parse.
        Assert.Equal("assemblyNames", Assert.Throws(Of ArgumentException)(Sub() AssemblyBindingManager.RemoveBindingRedirectionForAssemblies(New String() {}, "1.0.0.0")).ParamName)
        Dim ex As ArgumentException = Assert.Throws(Of ArgumentException)(Sub() AssemblyBindingManager.RemoveBindingRedirectionForAssemblies({"A"}, Nothing))
        Assert.StartsWith("The value is not a valid version number.", ex.Message)
        ' Adding with Nothing for the names throws ArgumentNullException instead of the
        ' ArgumentException above.
        Assert.Throws(Of ArgumentNullException)(Sub() AssemblyBindingManager.AddBindingRedirectsForAssemblies(Nothing, "1.0.0.0", "2.0.0.0"))
    End Sub

End Class
