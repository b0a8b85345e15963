Imports System.Collections
Imports System.Configuration.Install
Imports System.Windows.Forms
Imports RALVELIX.AssemblyBindingRedirection
Imports Xunit

''' <summary>
''' Every case here is refused before the machine configuration is opened, so no test touches it.
''' </summary>
Public Class InstallerTests

    Private Shared Function WithParameters(ByVal ParamArray namesAndValues As String()) As Installer
        Dim installer As New Installer()
        installer.Context = New InstallContext()
        For index As Integer = 0 To namesAndValues.Length - 1 Step 2
            installer.Context.Parameters(namesAndValues(index)) = namesAndValues(index + 1)
        Next
        Return installer
    End Function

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
        Dim unparsable As InstallException = Assert.Throws(Of InstallException)(Sub() WithParameters("Version", "2.x.0.0", "MinimumVersion", "1.0.0.0", "Assemblies", "A").Install(New Hashtable()))
        Assert.StartsWith("The version number has a section that could not be parsed as a Int32.", unparsable.Message)
        Assert.Contains("currentVersionNumber", unparsable.Message)

        Dim tooShort As InstallException = Assert.Throws(Of InstallException)(Sub() WithParameters("Version", "2.0.0.0", "MinimumVersion", "1", "Assemblies", "A").Install(New Hashtable()))
        Assert.StartsWith("The value is not a valid version number.", tooShort.Message)
        Assert.Contains("minimumVersionNumber", tooShort.Message)
    End Sub

    <Fact>
    Public Sub UninstallWithoutParametersWarnsAndLeavesTheConfigurationAlone()
        Dim shown As New List(Of String)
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
            WithParameters("MinimumVersion", "1.0.0.0").Rollback(New Hashtable())
        Finally
            timer.Stop()
        End Try
        Assert.Equal({"Setup Error", "Setup Error"}, shown.ToArray())
    End Sub

    <Fact>
    Public Sub RemovingRedirectsRefusesAnEmptyListAndABadVersion()
        Assert.Equal("assemblyNames", Assert.Throws(Of ArgumentException)(Sub() AssemblyBindingManager.RemoveBindingRedirectionForAssemblies(New String() {}, "1.0.0.0")).ParamName)
        Dim ex As ArgumentException = Assert.Throws(Of ArgumentException)(Sub() AssemblyBindingManager.RemoveBindingRedirectionForAssemblies({"A"}, Nothing))
        Assert.StartsWith("The value is not a valid version number.", ex.Message)
        Assert.Throws(Of ArgumentNullException)(Sub() AssemblyBindingManager.AddBindingRedirectsForAssemblies(Nothing, "1.0.0.0", "2.0.0.0"))
    End Sub

End Class
