Imports System.Security.Cryptography
Imports System.Text
Imports System.Xml
Imports RALVELIX.Common

''' <summary>
''' The codes that activate one application on this machine: the license key, the machine's
''' registration ID and the activation code the vendor issued for both. They are kept in
''' Activation.xml in the application's folder under the RALVELIX application data folder.
''' </summary>
Friend NotInheritable Class ActivationInformation

    Friend Const ActivationFileName As String = "Activation.xml"

    ' The codes start empty, not Nothing: the wizard shows them in its license key controls.
    Private m_ActivationCode As String = String.Empty
    Private m_ApplicationCode As String
    Private m_ApplicationInfo As RalvelixApplicationInfo
    Private m_LicenseKey As String = String.Empty
    Private m_LicensingMode As LicensingMode
    Private m_RegistrationID As RegistrationInformation

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Starts the activation of an application on the machine with the given registration ID.
    ''' </summary>
    Public Sub New(ByVal applicationInfo As RalvelixApplicationInfo, ByVal registrationID As RegistrationInformation)
        m_ApplicationInfo = applicationInfo
        m_ApplicationCode = applicationInfo.ApplicationCode
        m_RegistrationID = registrationID
    End Sub

#Region " Properties "

    Public Property ActivationCode() As String
        Get
            Return m_ActivationCode
        End Get
        Set(ByVal value As String)
            m_ActivationCode = value
        End Set
    End Property

    Public ReadOnly Property ApplicationCode() As String
        Get
            Return m_ApplicationCode
        End Get
    End Property

    ''' <summary>
    ''' The application being activated; Nothing for information read from a file alone.
    ''' </summary>
    Public ReadOnly Property ApplicationInfo() As RalvelixApplicationInfo
        Get
            Return m_ApplicationInfo
        End Get
    End Property

    ''' <summary>
    ''' The license key as text; a format containing "D" puts a dash after every fifth character.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal format As String) As String
        Get
            Dim key As String = m_LicenseKey
            If String.IsNullOrEmpty(format) OrElse Not format.Contains("D") Then Return key
            Dim builder As New StringBuilder(key)
            For index As Integer = ((key.Length - 1) \ 5) * 5 To 5 Step -5
                builder.Insert(index, "-"c)
            Next
            Return builder.ToString()
        End Get
    End Property

    Public Property LicenseKey() As String
        Get
            Return m_LicenseKey
        End Get
        Set(ByVal value As String)
            m_LicenseKey = value
        End Set
    End Property

    Public ReadOnly Property LicensingMode() As LicensingMode
        Get
            Return m_LicensingMode
        End Get
    End Property

    ''' <summary>
    ''' True while the license key, the activation code or the registration ID is missing.
    ''' </summary>
    Public ReadOnly Property MissingInformation() As Boolean
        Get
            Return String.IsNullOrEmpty(m_LicenseKey) OrElse String.IsNullOrEmpty(m_ActivationCode) OrElse m_RegistrationID Is Nothing
        End Get
    End Property

    Public ReadOnly Property RegistrationID() As RegistrationInformation
        Get
            Return m_RegistrationID
        End Get
    End Property

#End Region

#Region " Methods "

    Private Shared Function GetActivationFilePath(ByVal applicationInfo As RalvelixApplicationInfo) As String
        Return IO.Path.Combine(applicationInfo.CommonFilesLocation, ActivationFileName)
    End Function

    ''' <summary>
    ''' Reads an activation file; Nothing when the file does not exist.
    ''' </summary>
    Public Shared Function GetActivationInformation(ByVal activationFile As String) As ActivationInformation
        If Not IO.File.Exists(activationFile) Then Return Nothing
        Dim document As New XmlDocument()
        document.XmlResolver = Nothing
        document.Load(activationFile)
        Dim root As XmlElement = document.DocumentElement
        Dim info As New ActivationInformation()
        info.m_ActivationCode = If(root.Item("ActivationCode")?.InnerText, String.Empty)
        info.m_ApplicationCode = root.Item("ApplicationCode")?.InnerText
        info.m_LicenseKey = If(root.Item("LicenseKey")?.InnerText, String.Empty)
        If root.Item("LicensingMode") IsNot Nothing Then
            info.m_LicensingMode = CType([Enum].Parse(GetType(LicensingMode), root.Item("LicensingMode").InnerText), LicensingMode)
        End If
        Dim registrationID As String = root.Item("RegistrationID")?.InnerText
        If Not String.IsNullOrEmpty(registrationID) Then
            info.m_RegistrationID = RegistrationInformation.Parse(registrationID)
        End If
        Return info
    End Function

    ''' <summary>
    ''' The saved activation of the application, or a new one for this machine when none is saved.
    ''' </summary>
    Public Shared Function GetCurrentActivationInformation(ByVal applicationInfo As RalvelixApplicationInfo) As ActivationInformation
        Dim info As ActivationInformation = GetActivationInformation(GetActivationFilePath(applicationInfo))
        If info Is Nothing Then
            Return New ActivationInformation(applicationInfo, RegistrationInformation.GenerateCurrentRegistrationID())
        End If
        info.m_ApplicationInfo = applicationInfo
        Return info
    End Function

    ''' <summary>
    ''' True when the activation code is the vendor's signature, checked with the vendor's public
    ''' key, of the application code, the license key and the registration ID. A code that is no
    ''' signature, or no public key to check it with, gives False.
    ''' </summary>
    Public Function IsValid() As Boolean
        If Me.MissingInformation Then
            ExceptionHelper.ThrowInvalidOperationException(My.Resources.MissingOneOrMoreCodesMessage)
        End If
        Dim publicKey As String = My.Resources.RALVELIXActivationPublicKey
        If String.IsNullOrEmpty(publicKey) Then Return False
        Dim signature As Byte()
        Try
            signature = System.Convert.FromBase64String(m_ActivationCode)
        Catch ex As FormatException
            Return False
        End Try
        Using rsa As New RSACryptoServiceProvider()
            rsa.FromXmlString(publicKey)
            Dim data As Byte() = Encoding.UTF8.GetBytes(m_ApplicationCode & m_LicenseKey & m_RegistrationID.ToString())
            Return rsa.VerifyData(data, "SHA1", signature)
        End Using
    End Function

    ''' <summary>
    ''' Writes the activation file of the application.
    ''' </summary>
    Public Sub Save()
        Using stream As IO.FileStream = RalvelixApplicationDataDirectory.OpenApplicationFile(m_ApplicationInfo, ActivationFileName, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
            If stream Is Nothing Then
                Throw New IO.IOException(String.Format(My.Application.Culture, My.Resources.CannotOpenFileException, GetActivationFilePath(m_ApplicationInfo)))
            End If
            Using writer As New XmlTextWriter(stream, Encoding.UTF8)
                writer.Formatting = Formatting.Indented
                writer.WriteStartElement("ActivationInformation")
                writer.WriteElementString("ActivationCode", m_ActivationCode)
                writer.WriteElementString("ApplicationCode", m_ApplicationCode)
                writer.WriteElementString("LicenseKey", m_LicenseKey)
                writer.WriteElementString("LicensingMode", m_LicensingMode.ToString())
                writer.WriteElementString("RegistrationID", If(m_RegistrationID Is Nothing, String.Empty, m_RegistrationID.ToString()))
                writer.WriteEndElement()
            End Using
        End Using
    End Sub

#End Region

End Class
