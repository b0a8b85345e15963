' Stand-in for the .NET Framework's handling of machine.config's runtime section, which Mono's
' System.Configuration lacks (it declares the section as an IgnoreSection, whose raw XML it neither
' returns nor saves). Declared for the runtime section in a copy of Mono's configuration folder made
' by make-copy: it keeps the section's raw XML, so SectionInformation.GetRawXml returns it and
' Configuration.Save writes back what SetRawXml stored.
Imports System.Configuration
Imports System.Xml

Namespace MonoConfiguration

  Public Class RawXmlSection
    Inherits ConfigurationSection

    ' Mono's Save writes a section only when a property of it was set after it was read, and
    ' SetRawXml sets none; this one is set as the section is read.
    Private Shared ReadOnly _xml As New ConfigurationProperty("xml", GetType(String))
    Private Shared ReadOnly _properties As New ConfigurationPropertyCollection From {_xml}

    Protected Overrides ReadOnly Property Properties As ConfigurationPropertyCollection
      Get
        Return _properties
      End Get
    End Property

    Protected Overrides Sub DeserializeSection(ByVal reader As XmlReader)
      reader.MoveToContent()
      SectionInformation.SetRawXml(reader.ReadOuterXml())
      Me(_xml) = SectionInformation.GetRawXml()
    End Sub

    Protected Overrides Function SerializeSection(ByVal parentElement As ConfigurationElement, ByVal name As String, ByVal saveMode As ConfigurationSaveMode) As String
      Return SectionInformation.GetRawXml()
    End Function

  End Class

End Namespace
