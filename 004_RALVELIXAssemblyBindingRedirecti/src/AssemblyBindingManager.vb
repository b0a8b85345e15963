' Adds or removes assembly binding redirects in the runtime section of machine.config, and in the
' matching file under the other Framework directory when that file exists. The public methods
' parse the version strings, open the configuration and pass it to AddBindingToConfig or
' DeleteBindingsFromConfig. Those load the section's raw XML into an XmlDocument, edit it with
' XPath queries bound to the msc prefix, write it back with SetRawXml and save. Adding first makes
' sure an assemblyBinding element exists, then updates or appends one redirect per name; removing
' deletes the matching dependentAssembly.
Imports RALVELIX.AssemblyBindingRedirection.My.Resources
Imports System.Configuration
Imports System.IO
Imports System.Text.RegularExpressions

Public NotInheritable Class AssemblyBindingManager
    ''' <summary>
    ''' Namespace of assemblyBinding and its children; CreateNamespaceManager maps it to the msc
    ''' prefix, which every XPath constant here depends on.
    ''' </summary>
    Const AssemblyBindingNamespace As String = "urn:schemas-microsoft-com:asm.v1"
    Const AssemblyBindingNode As String = "assemblyBinding"
    Const AssemblyBindingPath As String = "/runtime/msc:" &
        AssemblyBindingNode
    Const AssemlbyIdentityNode As String = "assemblyIdentity"
    Const BindingRedirectNode As String = "bindingRedirect"
    Const DependentAssemblyNode As String = "dependentAssembly"
    ''' <summary>
    ''' Selects a bindingRedirect whose sibling assemblyIdentity has name {0} and whose oldVersion
    ''' text begins with {1}. For name Foo and minimum 1.0 it matches a redirect with oldVersion
    ''' 1.0-2.0 under Foo.
    ''' </summary>
    Const FindBindingRedirectByNameAndVersionQuery As String = _
        "/runtime/msc:" &
        AssemblyBindingNode &
        "/msc:" &
        DependentAssemblyNode &
        "/msc:" &
        BindingRedirectNode &
        "[../msc:" &
        AssemlbyIdentityNode &
        "/@" &
        NameAttribute &
        "='{0}' and starts-with(@" &
        OldVersionAttribute &
        ", '{1}')]"
    ''' <summary>
    ''' Same test as the query above, but it selects the enclosing dependentAssembly, so removing
    ''' the result drops both its assemblyIdentity and its bindingRedirect.
    ''' </summary>
    Const FindDependentAssemblyByNameAndVersionQuery As String = _
        "/runtime/msc:" &
        AssemblyBindingNode &
        "/msc:" &
        DependentAssemblyNode &
        "[msc:" &
        AssemlbyIdentityNode &
        "/@" &
        NameAttribute &
        "='{0}' and starts-with(msc:" &
        BindingRedirectNode &
        "/@" &
        OldVersionAttribute &
        ", '{1}')]"
    Const Framework32Directory As String = "Framework"
    Const Framework64Directory As String = "Framework64"
    Const NameAttribute As String = "name"
    Const NamespaceAttribute As String = "xmlns"
    Const NewVersionAttribute As String = "newVersion"
    Const OldVersionAttribute As String = "oldVersion"
    Const PublicKeyTokenAttribute As String = "publicKeyToken"
    ''' <summary>
    ''' Written as the publicKeyToken of every assemblyIdentity created here, whatever the assembly
    ''' name.
    ''' </summary>
    Const PublicKeyTokenValue As String = "489ab6a11a601870"
    Const RuntimeSettingsNode As String = "runtime"

    ''' <summary>
    ''' Both patterns match case-insensitively, and Replace swaps every occurrence in the path.
    ''' Framework also matches inside Framework64, so callers must test _Framework64Regex first.
    ''' </summary>
    Shared ReadOnly _FrameworkRegex As New _
        Regex(Framework32Directory,
            RegexOptions.Compiled _
            Or RegexOptions.IgnoreCase)
    Shared ReadOnly _Framework64Regex As New _
        Regex(Framework64Directory,
            RegexOptions.Compiled _
            Or RegexOptions.IgnoreCase)

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Validates the inputs and parses both versions. It then redirects the range minimum-current
    ''' to current for every name, first in the machine.config returned by OpenMachineConfiguration,
    ''' then in the other Framework directory's copy when it exists.
    ''' </summary>
    Public Shared Sub AddBindingRedirectsForAssemblies(ByVal _
        assemblyNames As String(),
        ByVal minimumVersionNumber As String,
        ByVal currentVersionNumber As String)
        ' Null and empty arrays are told apart so that null raises ArgumentNullException; an empty
        ' version string is also reported as ArgumentNullException.
        If assemblyNames Is Nothing Then
            Throw New _
                ArgumentNullException(
                "assemblyNames",
                AssemblyNameMustBeAValidArrayOfStrings)
        ElseIf assemblyNames.Length = 0 Then
            Throw New _
                ArgumentException(AssemblyNameMustBeAValidArrayOfStrings,
                    "assemblyNames")
        ElseIf String.IsNullOrEmpty(minimumVersionNumber) Then
            Throw New _
                ArgumentNullException(
                "minimumVersionNumber",
                VersionNumberMustBeInFormat)
        ElseIf String.IsNullOrEmpty(currentVersionNumber) Then
            Throw New _
                ArgumentNullException(
                "currentVersionNumber",
                VersionNumberMustBeInFormat)
        End If
        Dim config As Configuration = Nothing
        Dim currentVersion As Version = Nothing
        Dim minimumVersion As Version = Nothing
        Dim path As String
        Dim path64 As String

        ' Version(String) raises ArgumentOutOfRangeException for a negative part,
        ' ArgumentException for fewer than two or more than four parts, and FormatException for a
        ' non-numeric part. ArgumentOutOfRangeException derives from ArgumentException, so its
        ' Catch must come first to be reached.
        Try
            minimumVersion = New Version(minimumVersionNumber)
        Catch ex As ArgumentOutOfRangeException
            Throw New _
                ArgumentException(
                VersionNumberIsNotAValidVersion,
                "minimumVersionNumber",
                ex)
        Catch ex As ArgumentException
            Throw New _
                ArgumentException(
                VersionNumberIsNotAValidVersion,
                "minimumVersionNumber",
                ex)
        Catch ex As FormatException
            Throw New _
                ArgumentException(
                VersionNumberHasAnUnparsableSection,
                "minimumVersionNumber",
                ex)
        End Try

        ' Same exception mapping as above, reported against currentVersionNumber.
        Try
            currentVersion = New Version(currentVersionNumber)
        Catch ex As ArgumentOutOfRangeException
            Throw New _
                ArgumentException(
                VersionNumberIsNotAValidVersion,
                "currentVersionNumber",
                ex)
        Catch ex As ArgumentException
            Throw New _
                ArgumentException(
                VersionNumberIsNotAValidVersion,
                "currentVersionNumber",
                ex)
        Catch ex As FormatException
            Throw New _
                ArgumentException(
                VersionNumberHasAnUnparsableSection,
                "currentVersionNumber",
                ex)
        End Try
        config = _
            ConfigurationManager _
            .OpenMachineConfiguration

        AddBindingToConfig(config,
            assemblyNames,
            minimumVersion,
            currentVersion)
        path = config.FilePath
        path64 = String.Empty

        ' Derives the other bitness's path from this one. For example,
        ' ...\Framework\...\machine.config becomes ...\Framework64\...\machine.config, and a
        ' Framework64 path maps back to Framework. If neither name appears, path64 stays empty and
        ' only the first file is edited.
        If _Framework64Regex.IsMatch(path) Then
            path64 = _Framework64Regex.Replace(path,
                Framework32Directory)
        ElseIf _FrameworkRegex.IsMatch(path) Then
            path64 = _FrameworkRegex.Replace(path,
                Framework64Directory)
        End If

        ' The second file is edited only when it exists on disk.
        If Not String.IsNullOrEmpty(path64) AndAlso _
                File.Exists(path64) Then
            Dim configFileMap As New _
                ConfigurationFileMap(path64)

            ' OpenMappedMachineConfiguration loads the file named in the map instead of the
            ' running process's machine.config.
            config = _
                ConfigurationManager _
                .OpenMappedMachineConfiguration(
                configFileMap)
            AddBindingToConfig(config,
                assemblyNames,
                minimumVersion,
                currentVersion)
            ' A fresh Configuration reads what the previous pass saved, so this pass finds those
            ' redirects and only rewrites their version attributes.
            config = _
                ConfigurationManager _
                .OpenMappedMachineConfiguration(
                configFileMap)
            AddBindingToConfig(config,
                assemblyNames,
                minimumVersion,
                currentVersion)
        End If
    End Sub

    ''' <summary>
    ''' Parses the runtime section's raw XML, makes sure assemblyBinding exists, adds or refreshes
    ''' each name's redirect and saves. The namespace manager is built on this document's NameTable,
    ''' so it must come from the same document.
    ''' </summary>
    Private Shared Sub AddBindingToConfig(ByVal config As _
        Configuration,
        ByVal assemblyNames As String(),
        ByVal minimumVersion As Version,
        ByVal currentVersion As Version)
        Dim document As New Xml.XmlDocument
        Dim manager As Xml.XmlNamespaceManager = _
            CreateNamespaceManager(document)

        document.LoadXml(config.Sections(RuntimeSettingsNode) _
            .SectionInformation.GetRawXml())
        ValidateAssemblyBindingNode(document,
            manager)

        For i As Integer = 0 To assemblyNames.Length - 1
            CheckBindingRedirectionForAssembly(document,
                manager,
                assemblyNames(i),
                currentVersion,
                minimumVersion)
        Next
        Dim xml As String = document.OuterXml

        ' Child elements are created with no namespace under the asm.v1 assemblyBinding, so
        ' OuterXml writes xmlns="" on them. Stripping that text lets them inherit asm.v1 when the
        ' section is reloaded, which the msc queries need in order to find them again.
        xml = xml.Replace(" xmlns=""""",
            String.Empty)
        document = Nothing
        config _
            .Sections(RuntimeSettingsNode) _
            .SectionInformation _
            .SetRawXml(xml)
        ' SetRawXml changes only the in-memory section; the file on disk changes here.
        config.Save()
    End Sub

    ''' <summary>
    ''' Builds a dependentAssembly holding an assemblyIdentity (name and fixed publicKeyToken) and a
    ''' bindingRedirect, then appends it to assemblyBinding. If assemblyBinding cannot be found it
    ''' returns with no change, so ValidateAssemblyBindingNode must run first.
    ''' </summary>
    Private Shared Sub AppendDependentAssemblyElement(ByVal parent _
        As Xml.XmlDocument,
        ByVal namespaceManager As Xml.XmlNamespaceManager,
        ByVal assemblyName As String,
        ByVal currentVersion As Version,
        ByVal minimumVersion As Version)
        Dim parentNode As Xml.XmlNode = parent.SelectSingleNode(AssemblyBindingPath,
            namespaceManager)

        If Nothing Is parentNode Then
            Return
        End If
        Dim nameAttr As Xml.XmlAttribute = parent.CreateAttribute(NameAttribute)

        nameAttr.Value = assemblyName
        Dim publicKeyTokenAttr As Xml.XmlAttribute = parent.CreateAttribute(PublicKeyTokenAttribute)

        publicKeyTokenAttr.Value = PublicKeyTokenValue
        Dim assemblyIdentityElement As Xml.XmlElement = parent.CreateElement(AssemlbyIdentityNode)

        assemblyIdentityElement.Attributes.Append(nameAttr)
        assemblyIdentityElement.Attributes.Append(publicKeyTokenAttr)
        Dim oldVersionAttr As Xml.XmlAttribute = parent.CreateAttribute(OldVersionAttribute)

        ' For minimum 1.0 and current 2.5.0 this gives oldVersion 1.0-2.5.0 and newVersion 2.5.0;
        ' Version.ToString keeps only the parts that were supplied.
        oldVersionAttr.Value = minimumVersion.ToString _
                   & "-" &
                   currentVersion.ToString
        Dim newVersionAttr As Xml.XmlAttribute = parent.CreateAttribute(NewVersionAttribute)

        newVersionAttr.Value = currentVersion.ToString
        Dim bindingRedirectElement As Xml.XmlElement = parent.CreateElement(BindingRedirectNode)

        bindingRedirectElement.Attributes.Append(oldVersionAttr)
        bindingRedirectElement.Attributes.Append(newVersionAttr)
        Dim dependentAssemblyElement = parent.CreateElement(DependentAssemblyNode)

        dependentAssemblyElement _
            .AppendChild(assemblyIdentityElement)
        dependentAssemblyElement _
            .AppendChild(bindingRedirectElement)
        parentNode _
            .AppendChild(dependentAssemblyElement)
    End Sub

    ''' <summary>
    ''' When a redirect for the name exists whose oldVersion starts with the minimum, both version
    ''' attributes are rewritten in place; otherwise a new dependentAssembly is appended. A redirect
    ''' for the same name with a different minimum does not match, so it gets a separate entry.
    ''' </summary>
    Private Shared Sub CheckBindingRedirectionForAssembly(ByVal parent As _
        Xml.XmlDocument,
        ByVal namespaceManager As Xml.XmlNamespaceManager,
        ByVal assemblyName As String,
        ByVal currentVersionNumber As Version,
        ByVal minimumVersion As Version)
        Dim queryParams = New Object() {assemblyName,
            minimumVersion}
        ' {1} is the text of minimumVersion, so a minimum of 1.0 matches any oldVersion that
        ' begins with 1.0.
        Dim query As String = _
            String.Format(My.Application.Culture,
            FindBindingRedirectByNameAndVersionQuery,
            queryParams)
        Dim node = parent.SelectSingleNode(query,
            namespaceManager)

        If node Is Nothing Then
            AppendDependentAssemblyElement(parent,
                namespaceManager,
                assemblyName,
                currentVersionNumber,
                minimumVersion)
        Else
            ' After an upgrade to 3.0 with minimum 1.0, this writes newVersion 3.0 and oldVersion
            ' 1.0-3.0, the same values AppendDependentAssemblyElement would create.
            node _
                .Attributes(NewVersionAttribute) _
                .Value = currentVersionNumber.ToString
            node _
                .Attributes(OldVersionAttribute) _
                .Value = _
                String.Concat(minimumVersion.ToString, "-"c,
                currentVersionNumber)
        End If
    End Sub

    ''' <summary>
    ''' Elements in a default namespace cannot be matched in XPath without a prefix, so msc is
    ''' registered for asm.v1 and used by every query.
    ''' </summary>
    Private Shared Function CreateNamespaceManager(ByVal document As _
        Xml.XmlDocument) As _
        Xml.XmlNamespaceManager
        Dim Namespace_manager As Xml.XmlNamespaceManager = _
            New Xml.XmlNamespaceManager(document.NameTable)

        Namespace_manager.AddNamespace("msc",
            AssemblyBindingNamespace)
        Return Namespace_manager
    End Function

    ''' <summary>
    ''' Removes at most one matching dependentAssembly per call and does nothing when there is no
    ''' match.
    ''' </summary>
    Private Shared Sub DeleteBindingRedirectionForAssembly(ByVal parent _
        As Xml.XmlDocument,
        ByVal namespaceManager As Xml.XmlNamespaceManager,
        ByVal assemblyName As String,
        ByVal minimumVersion As Version)
        Dim queryParams As Object() = {assemblyName,
            minimumVersion}
        Dim query As String = _
            String.Format(My.Application.Culture,
            FindDependentAssemblyByNameAndVersionQuery,
            queryParams)
        Dim node = parent.SelectSingleNode(query,
            namespaceManager)

        If node Is Nothing Then
            Return
        End If
        node.ParentNode.RemoveChild(node)
    End Sub

    ''' <summary>
    ''' Mirrors the add method for removal: it parses only the minimum version, which alone
    ''' identifies an entry, then deletes from machine.config and from the other Framework
    ''' directory's copy when it exists.
    ''' </summary>
    Public Shared Sub _
        RemoveBindingRedirectionForAssemblies(ByVal assemblyNames As _
        String(),
        ByVal minimumVersionNumber As String)
        ' Unlike the add method, a null array raises ArgumentException here rather than
        ' ArgumentNullException.
        If assemblyNames Is Nothing OrElse _
                assemblyNames.Length = 0 Then
            Throw New ArgumentException(AssemblyNameMustBeAValidArrayOfStrings,
                "assemblyNames")
        End If
        Dim config As System.Configuration.Configuration
        Dim minimumVersion As Version

        ' A null minimumVersionNumber is not checked beforehand; its ArgumentNullException from
        ' the Version constructor is caught by the ArgumentException clause.
        Try
            minimumVersion = _
                New Version(minimumVersionNumber)
        Catch ex As ArgumentOutOfRangeException
            Throw _
                New ArgumentException(VersionNumberIsNotAValidVersion,
                "minimumVersionNumber",
                ex)
        Catch ex As ArgumentException
            Throw _
                New ArgumentException(VersionNumberIsNotAValidVersion,
                "minimumVersionNumber",
                ex)
        Catch ex As FormatException
            Throw _
                New ArgumentException(VersionNumberHasAnUnparsableSection,
                "minimumVersionNumber",
                ex)
        End Try
        config = _
            ConfigurationManager _
            .OpenMachineConfiguration

        DeleteBindingsFromConfig(config,
            assemblyNames,
            minimumVersion)
        Dim path As String = config.FilePath
        Dim path64 As String = String.Empty

        ' Same Framework and Framework64 path swap as in AddBindingRedirectsForAssemblies.
        If _Framework64Regex.IsMatch(path) Then
            path64 = _Framework64Regex.Replace(path,
                Framework32Directory)
        ElseIf _FrameworkRegex.IsMatch(path) Then
            path64 = _FrameworkRegex.Replace(path,
                Framework64Directory)
        End If

        If Not String.IsNullOrEmpty(path64) AndAlso _
                File.Exists(path64) Then
            Dim configFileMap As ConfigurationFileMap = New _
                ConfigurationFileMap(path64)

            config = _
                ConfigurationManager _
                .OpenMappedMachineConfiguration(
                configFileMap)
            DeleteBindingsFromConfig(config,
                assemblyNames,
                minimumVersion)
        End If
    End Sub

    ''' <summary>
    ''' Loads the runtime section, removes each name's matching dependentAssembly and saves. No
    ''' xmlns cleanup is needed because no elements are created, and an emptied assemblyBinding
    ''' element is left in place.
    ''' </summary>
    Private Shared Sub DeleteBindingsFromConfig(ByVal config As _
        Configuration,
        ByVal assemblyNames As String(),
        ByVal minimumVersion As Version)
        Dim document As New Xml.XmlDocument
        Dim manager As Xml.XmlNamespaceManager = _
            CreateNamespaceManager(document)

        document.LoadXml(config.Sections(RuntimeSettingsNode) _
            .SectionInformation.GetRawXml())

        For Each assemblyName As String In assemblyNames
            DeleteBindingRedirectionForAssembly(document,
                manager,
                assemblyName,
                minimumVersion)
        Next
        config _
            .Sections(RuntimeSettingsNode) _
            .SectionInformation _
            .SetRawXml(document.OuterXml)
        config.Save()
    End Sub

    ''' <summary>
    ''' Adds an assemblyBinding element only when none exists, so repeated runs do not duplicate it.
    ''' </summary>
    Private Shared Sub ValidateAssemblyBindingNode(ByVal parent _
        As Xml.XmlDocument,
        ByVal namespaceManager As Xml.XmlNamespaceManager)
        Dim existingBindingNode As Xml.XmlNode = _
            parent _
            .SelectSingleNode(AssemblyBindingPath,
            namespaceManager)

        If existingBindingNode IsNot Nothing Then
            Return
        End If
        Dim namespaceAttr As Xml.XmlAttribute = _
            parent.CreateAttribute(NamespaceAttribute)

        ' Created in asm.v1, so the msc queries find it in this document; the attribute declares
        ' asm.v1 as its default namespace in the saved XML.
        namespaceAttr.Value = AssemblyBindingNamespace
        Dim assemblyBindingElement As Xml.XmlElement = _
            parent _
            .CreateElement(AssemblyBindingNode, AssemblyBindingNamespace)
        assemblyBindingElement.Attributes.Append(namespaceAttr)
        ' The loaded XML is the runtime section itself, so FirstChild is the runtime element.
        parent.FirstChild.AppendChild(assemblyBindingElement)
    End Sub
End Class
