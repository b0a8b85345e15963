Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO
Imports System.Security.Cryptography.Xml
Imports System.Security.Cryptography

Friend NotInheritable Class XmlHelper
#Region "Private Constructor"

    Private Sub New()
    End Sub

#End Region

    ''' <summary>
    ''' Returns the value attribute of the first ActivationCode element, not the element's text. A
    ''' missing element, a missing attribute or malformed XML all give an empty string.
    ''' </summary>
    Public Shared Function ExtractActivationCode(ByVal xml As String) As String
        Try

            Dim xmlDoc As New XmlDocument()
            ' External resources are not resolved while the document loads.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xml)

            ' get element by name - "ActivationCode"
            Dim nodeList As XmlNodeList = xmlDoc.GetElementsByTagName("ActivationCode")

            If nodeList.Count > 0 Then
                Dim node As XmlElement = CType(nodeList(0), XmlElement)

                Dim attr As XmlAttribute = node.Attributes("value")

                If attr IsNot Nothing Then
                    Return attr.Value
                Else
                    Return String.Empty
                End If
            Else
                Return String.Empty
            End If
        Catch exXml As XmlException
            Return String.Empty ' no valid activation code within this Xml file.
        End Try
    End Function

#Region "Private Static Functions "

    ''' <summary>
    ''' Builds the verification key from the XML key string stored in resources.
    ''' </summary>
    Private Shared Function GetPublicKey() As RSACryptoServiceProvider
        'Returns our Public Key for signature verification 
        Dim RSAProvider As New RSACryptoServiceProvider()
        RSAProvider.FromXmlString(My.Resources.RALVELIXActivationPublicKey)
        Return RSAProvider
    End Function

#End Region

    ''' <summary>
    ''' Returns True only when the XML-DSig Signature element verifies against the resource public
    ''' key. A document without a Signature element gives False. Malformed XML is not caught here
    ''' and throws.
    ''' </summary>
    Public Shared Function ValidateXml(ByVal xml As String) As Boolean
        Dim xmlDoc As New System.Xml.XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xml)

        'Create a new SignedXML object and pass it the XML document class.
        Dim sig As New SignedXml(xmlDoc)

        Dim nodeList As XmlNodeList

        'Retrieve the value of the "Signature" element in the XML document.
        Try
            nodeList = xmlDoc.GetElementsByTagName("Signature", "http://www.w3.org/2000/09/xmldsig#")
            sig.LoadXml(CType(nodeList(0), XmlElement))

        Catch exCrypt As CryptographicException
            ' catch errors, improperly formatted XML Document.
            Return False
        Catch exInvalidArg As ArgumentNullException
            ' invalid xml document.
            Return False
        End Try

        ' The key passed here is used, not any key the document carries.
        Return sig.CheckSignature(GetPublicKey())
    End Function

End Class
