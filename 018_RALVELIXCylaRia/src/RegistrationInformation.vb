' Builds a machine registration ID from several parts: the last four alphanumeric characters of
' the baseboard, Windows and processor serial numbers, one sampled character from each source,
' four random characters and the UTC generation date. The public constructor gathers these through
' WMI and the processor lookup, while Parse rebuilds an instance from a 25-character string
' through the private constructor. ToString scatters the blocks over 25 positions and Parse reads
' the same positions back, so the two must be changed together. Equality needs only two of the
' three hardware blocks to match, which lets VerifyActivation accept a stored ID after one
' component's serial changes.
Imports Microsoft.Win32
Imports System.Management
Imports System.Text
Imports System.Text.RegularExpressions
Imports RALVELIX.Common

''' <summary>
''' Provides information about registration or activation ID.
''' </summary>
<Serializable()> _
Friend Class RegistrationInformation
    ''' <summary>
    ''' Fill values for missing sources: every hardware block starts as "0000" and every sampled
    ''' character as '0', so ToString can index positions 0 to 3 of each block even when a lookup
    ''' finds nothing.
    ''' </summary>
    Private Const EmptyChar As Char = "0"c
    Private Const EmptyIdentifier As String = "0000"

#Region "Private Functions"

#Region "Convert Date"

    ''' <summary>
    ''' Encodes the date as six characters from its MMddyy digits: month digits get +5, day digits
    ''' +3 and year digits +1. Example: 15 March 2024 gives "031524", then 5,8,4,8,3,5, so "584835".
    ''' Results run from 1 to 14 ('E'), so each digit becomes one character.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA1806:DoNotIgnoreMethodResults", MessageId:="System.Int32.TryParse(System.String,System.Int32@)", Justification:="Default value is fine for this operation.")> _
    Private Shared Function ConvertDate(ByVal inDate As DateTime) As String
        Dim temp As Integer
        Dim converted As Integer
        Dim builder As New StringBuilder
        Dim Date1 As String = inDate.ToString("MMddyy", My.Application.Culture)
        temp = 0
        ' shift number 5
        For Each c As Char In Date1.ToCharArray
            ' Every character of an MMddyy string is a digit, so the parse succeeds and converted
            ' is 0 to 9 before the shift.
            Int32.TryParse(CStr(c), converted)
            If temp < 2 Then
                converted = converted + 5
            ElseIf temp >= 2 And temp < 4 Then
                converted = converted + 3
            ElseIf temp >= 2 Then
                converted = converted + 1
            End If
            builder.Append(GetHexCharacter(converted))
            temp = temp + 1
        Next
        Return builder.ToString()
    End Function

    ''' <summary>
    ''' Reverses ConvertDate by subtracting 5, 3 and 1 from the pairs and adding a dash after the
    ''' second and fourth values, so "584835" becomes "03-15-24", which Date.TryParse reads with the
    ''' current culture. If parsing fails, the default DateTime is returned rather than an
    ''' exception.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA1806:DoNotIgnoreMethodResults", MessageId:="System.DateTime.TryParse(System.String,System.DateTime@)", Justification:="Default value is fine for this operation.")> _
    Private Shared Function RevertDate(ByVal text As String) As DateTime
        Dim temp, converted As Integer
        Dim builder As New StringBuilder
        Dim Date1 As DateTime
        temp = 0
        ' shift minus 5
        For Each c As Char In text.ToCharArray
            ' A character outside '0'-'9' and upper-case 'A'-'F' makes GetHexValue throw, so a
            ' malformed ID fails here rather than in TryParse.
            converted = GetHexValue(c)
            If temp < 2 Then
                converted = converted - 5
            ElseIf temp >= 2 And temp < 4 Then
                converted = converted - 3
            ElseIf temp >= 4 Then
                converted = converted - 1
            End If
            ' The integer is appended in decimal, so a shifted value of 0 to 9 adds exactly one
            ' digit.
            builder.Append(converted)
            If temp = 1 Or temp = 3 Then
                builder.Append("-"c)
            End If
            temp = temp + 1
        Next
        Date.TryParse(builder.ToString(), Date1)
        Return Date1
    End Function

#End Region

    ''' <summary>
    ''' Maps 10-15 to 'A'-'F' and otherwise takes the first character of the decimal text, which is
    ''' the digit itself for 0-9.
    ''' </summary>
    Private Shared Function GetHexCharacter(ByVal input As Integer) As Char
        Select Case input
            Case 10
                Return "A"c
            Case 11
                Return "B"c
            Case 12
                Return "C"c
            Case 13
                Return "D"c
            Case 14
                Return "E"c
            Case 15
                Return "F"c
            Case Else
                Return input.ToString(My.Application.Culture).Chars(0)
        End Select
    End Function

    ''' <summary>
    ''' Inverse of GetHexCharacter for '0'-'9' and upper-case 'A'-'F'. Any other character,
    ''' lower-case hex included, goes to Integer.Parse, which throws a FormatException.
    ''' </summary>
    Private Shared Function GetHexValue(ByVal input As Char) As Integer
        Select Case input
            Case "A"c
                Return 10
            Case "B"c
                Return 11
            Case "C"c
                Return 12
            Case "D"c
                Return 13
            Case "E"c
                Return 14
            Case "F"c
                Return 15
            Case Else
                Return Integer.Parse(input, My.Application.Culture)
        End Select
    End Function

    ''' <summary>
    ''' Normalizes text to exactly four characters: "ABCDEF" gives "CDEF", "AB" is left-padded to
    ''' "00AB", and an empty string becomes "0000".
    ''' </summary>
    Private Shared Function GetLast4Characters(ByVal text As String) As String
        Dim len As Int32 = text.Length
        If len = 4 Then Return text
        If len > 4 Then
            Return text.Substring(text.Length - 4, 4) 'get the last 4 characters.
        Else
            Return text.PadLeft(4, EmptyChar) 'if it's less than 4 characters, add the correct amount of Character.
        End If
    End Function

    ''' <summary>
    ''' Returns the character at index 1, or '0' when the text is shorter than two characters; for
    ''' example, "X" gives '0'.
    ''' </summary>
    Private Shared Function GetSecondCharacter(ByVal text As String) As Char
        If text.Length >= 2 Then
            Return text(1)
        Else
            Return EmptyChar
        End If
    End Function

    ''' <summary>
    ''' Reads SerialNumber from the first Win32_BaseBoard instance that has a non-null value and
    ''' then stops. If no instance qualifies, both motherboard fields keep their defaults.
    ''' </summary>
    Private Sub LoadMotherboardSerialNumber()
        Dim managementObj As New ManagementObjectSearcher
        Dim query As New WqlObjectQuery("SELECT SerialNumber FROM Win32_BaseBoard")
        managementObj.Query = query
        For Each managementObject As ManagementObject In managementObj.Get()
            Dim propertyData As PropertyData = managementObject.Properties("SerialNumber")
            If propertyData Is Nothing Then Continue For
            Dim value As Object = propertyData.Value
            If value Is Nothing Then Continue For
            Dim sourceValue As String = value.ToString
            ' Removes punctuation, spaces and underscores before sampling, so "A1-B2_C3D4" becomes
            ' "A1B2C3D4", which gives block "C3D4" and character '1'.
            sourceValue = System.Text.RegularExpressions.Regex.Replace(sourceValue, "[\W_]", "")
            m_MotherBoardSerialNumber = GetLast4Characters(sourceValue)
            m_MotherBoardRandomCharacter = GetSecondCharacter(sourceValue)
            Exit For
        Next
    End Sub

    ''' <summary>
    ''' Unlike the two WMI loaders, this one samples the processor serial as returned, without
    ''' removing non-alphanumeric characters.
    ''' </summary>
    Private Sub LoadProcessorInformation()
        Dim processorSerial As String = ProcessorInfo.CurrentProcessorInformation(0).SerialNumber
        ' if were unable to retrieve the sub-information about the processor, ignore this information
        If String.IsNullOrEmpty(processorSerial) Then Return
        m_ProcessorRandomCharacter = GetSecondCharacter(processorSerial)
        m_ProcessorSerialNumber = GetLast4Characters(processorSerial)
    End Sub

    ''' <summary>
    ''' Follows the same pattern as the baseboard loader, but against Win32_OperatingSystem: it
    ''' selects every column and reads only SerialNumber from the first instance that has one.
    ''' </summary>
    Private Sub LoadWindowsInformation()
        Dim managementObj As New ManagementObjectSearcher
        Dim valueData As String = String.Empty
        Dim query As New WqlObjectQuery("SELECT * FROM Win32_OperatingSystem")
        managementObj.Query = query
        For Each managementObject As ManagementObject In managementObj.Get()
            Dim propertyData As PropertyData = managementObject.Properties("SerialNumber")
            If propertyData Is Nothing Then Continue For
            Dim value As Object = propertyData.Value
            If value Is Nothing Then Continue For
            valueData = value.ToString
            valueData = System.Text.RegularExpressions.Regex.Replace(valueData, "[\W_]", "")
            m_WindowsRandomCharacter = GetSecondCharacter(valueData)
            m_WindowsSerialNumber = GetLast4Characters(valueData)
            Exit For
        Next
    End Sub

    ''' <summary>
    ''' Removes non-word characters but keeps underscores, unlike the [\W_] pattern the loaders use.
    ''' </summary>
    Private Shared Function StripCharacters(ByVal text As String) As String
        Return Regex.Replace(text, "\W", String.Empty)
    End Function

    ''' <summary>
    ''' The loaders overwrite these defaults only when their source returns a value; Parse sets all
    ''' of them from the ID.
    ''' </summary>
    Private m_MotherBoardRandomCharacter As Char = "0"c
    Private m_MotherBoardSerialNumber As String = EmptyIdentifier
    Private m_ProcessorRandomCharacter As Char = "0"c
    Private m_ProcessorSerialNumber As String = EmptyIdentifier
    Private m_RandomCharacters As String = EmptyIdentifier
    Private m_WindowsRandomCharacter As Char = "0"c
    Private m_WindowsSerialNumber As String = EmptyIdentifier

#End Region

#Region "Properties"

    ''' <summary>
    ''' Gets the date the key was generated.
    ''' </summary>
    ''' <value>UniversalTime (UTC)</value>
    Public ReadOnly Property GenerationDate() As DateTime
        Get
            ' Keeps only the date part, so ToString encodes the UTC calendar day and no time.
            Return m_GenerationDate.Date
        End Get
    End Property

    Public ReadOnly Property MotherBoardSerialNumber() As String
        Get
            ' Serial blocks are exposed in upper case, so Equals compares them without regard to
            ' case and ToString writes upper-case block characters.
            Return m_MotherBoardSerialNumber.ToUpper(My.Application.Culture)
        End Get
    End Property

    Public ReadOnly Property ProcessorSerialNumber() As String
        Get
            Return m_ProcessorSerialNumber.ToUpper(My.Application.Culture)
        End Get
    End Property

    Public ReadOnly Property RandomCharacters() As String
        Get
            ' Returned as stored: upper-cased at generation, but taken verbatim from the string by
            ' Parse.
            Return m_RandomCharacters
        End Get
    End Property

    Public ReadOnly Property WindowsSerialNumber() As String
        Get
            Return m_WindowsSerialNumber.ToUpper(My.Application.Culture)
        End Get
    End Property

    Public ReadOnly Property MotherBoardRandomCharacter As Char
        Get
            Return m_MotherBoardRandomCharacter
        End Get
    End Property

    Public ReadOnly Property ProcessorRandomCharacter As Char
        Get
            Return m_ProcessorRandomCharacter
        End Get
    End Property

    Public ReadOnly Property WindowsRandomCharacter As Char
        Get
            Return m_WindowsRandomCharacter
        End Get
    End Property

#End Region

#Region "NEW"
    ''' <summary>
    ''' Stamps the UTC time first, then queries the baseboard, processor and Windows sources in
    ''' turn. An exception from any loader propagates to the caller, and VerifyActivation wraps it
    ''' in an ActivationException.
    ''' </summary>
    Public Sub New()
        m_GenerationDate = Date.UtcNow
        LoadMotherboardSerialNumber()
        LoadProcessorInformation()
        LoadWindowsInformation()
        GenerateRandomCharacters()
    End Sub

    ''' <summary>
    ''' Called only by Parse; stores the decoded parts as given, without padding or upper-casing,
    ''' and Parse always supplies four-character blocks.
    ''' </summary>
    Private Sub New(ByVal generationDate As DateTime, ByVal mbSerialNumber As String, ByVal mbCharacter As Char, _
                    ByVal processorID As String, ByVal processorCharacter As Char, ByVal windowsID As String, _
                    ByVal windowsCharacter As Char, ByVal randomCharacters As String)
        m_GenerationDate = generationDate
        m_MotherBoardRandomCharacter = mbCharacter
        m_MotherBoardSerialNumber = mbSerialNumber
        m_ProcessorRandomCharacter = processorCharacter
        m_ProcessorSerialNumber = processorID
        m_RandomCharacters = randomCharacters
        m_WindowsRandomCharacter = windowsCharacter
        m_WindowsSerialNumber = windowsID
    End Sub

#End Region

#Region "Equals"

    ''' <summary>
    ''' A null argument is passed to ExceptionHelper before the shared two-of-three comparison runs.
    ''' </summary>
    Public Overloads Function Equals(ByVal registrationID As RegistrationInformation) As Boolean
        If registrationID Is Nothing Then
            RALVELIX.Common.ExceptionHelper.ThrowNullObjectArgumentNullException("registrationID", GetType(RegistrationInformation))
        End If
        ' With two RegistrationInformation arguments, this call binds to the shared overload, not
        ' to Object.Equals.
        Return Equals(Me, registrationID)
    End Function

    ''' <summary>
    ''' Accepts only RegistrationInformation; null and other types are passed to ExceptionHelper
    ''' instead of producing False.
    ''' </summary>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        If obj Is Nothing Then
            RALVELIX.Common.ExceptionHelper.ThrowNullObjectArgumentNullException("obj", GetType(Object))
        End If
        Dim registrationID As RegistrationInformation = TryCast(obj, RegistrationInformation)
        If registrationID Is Nothing Then
            Common.ExceptionHelper.ThrowExpectingTypeArgumentException("registrationID", GetType(RegistrationInformation))
        End If
        Return Equals(Me, registrationID)
    End Function

    ''' <summary>
    ''' Counts matches among the upper-cased Windows, motherboard and processor blocks and needs at
    ''' least two. Example: matching Windows and motherboard blocks with a different processor gives
    ''' 2, so True; a match on the Windows block alone gives 1, so False. Dates, random characters
    ''' and sampled characters are not compared, and two IDs whose lookups all failed share "0000"
    ''' blocks and compare equal.
    ''' </summary>
    Public Overloads Shared Function Equals(ByVal reg1 As RegistrationInformation, ByVal reg2 As RegistrationInformation) As Boolean
        If reg1 Is Nothing Then
            Common.ExceptionHelper.ThrowNullObjectArgumentNullException("reg1", GetType(RegistrationInformation))
        End If

        If reg2 Is Nothing Then
            Common.ExceptionHelper.ThrowNullObjectArgumentNullException("reg2", GetType(RegistrationInformation))
        End If

        Dim matchCount As Integer = 0
        If String.Equals(reg1.WindowsSerialNumber, reg2.WindowsSerialNumber) Then matchCount = matchCount + 1
        If String.Equals(reg1.MotherBoardSerialNumber, reg2.MotherBoardSerialNumber) Then matchCount = matchCount + 1
        If String.Equals(reg1.ProcessorSerialNumber, reg2.ProcessorSerialNumber) Then matchCount = matchCount + 1

        ' made it simplier, will examine two registration ID's and see if 2 out of 3 properties match.
        Return matchCount >= 2
    End Function

#End Region

#Region "Public Generate"

    ''' <summary>
    ''' Each call queries the hardware again and draws new random characters, so two results can
    ''' differ in RandomCharacters and GenerationDate yet still compare equal.
    ''' </summary>
    Public Shared Function GenerateCurrentRegistrationID() As RegistrationInformation
        Return New RegistrationInformation()
    End Function

#End Region

#Region "Generate Random Characters"
    Private Sub GenerateRandomCharacters()
        ' The VB array bound 10 gives indices 0 to 10, so eleven random bytes are drawn.
        Dim bytes(10) As Byte
        ' Seeded from Environment.TickCount, so instances created within the same tick get the
        ' same characters.
        Dim random As New Random(Environment.TickCount)
        Dim text As String

        ' take the last 4 characters of the string.
        random.NextBytes(bytes)
        ' Base64 of 11 bytes is 16 characters ending in one '='. Removing '+', '/' and '=' leaves
        ' at most 15, of which the last four are kept and padded with '0' if fewer remain.
        text = System.Convert.ToBase64String(bytes)
        text = Regex.Replace(text, "[\W_]", "")
        m_RandomCharacters = GetLast4Characters(text).ToUpper(My.Application.Culture)
    End Sub

#End Region

    Private m_GenerationDate As DateTime

#Region "GetHashCode"

    Public Overrides Function GetHashCode() As Int32
        Return MyBase.GetHashCode()
    End Function

#End Region

#Region "Parse"

    ''' <summary>
    ''' Inverse of ToString without a format: it accepts only the 25-character form without dashes,
    ''' so the dashed 29-character form has a different length and does not pass this check.
    ''' </summary>
    Public Shared Function Parse(ByVal registrationID As String) As RegistrationInformation
        If String.IsNullOrEmpty(registrationID) Then
            Common.ExceptionHelper.ThrowNullObjectArgumentNullException("registrationID", GetType(RegistrationInformation))
        End If
        If registrationID.Length <> 25 Then
            Common.ExceptionHelper.ThrowStringMustBeXCharactersArgumentException("registrationID", 25)
        End If

        Dim generationDate As DateTime
        Dim motherboardSerialNumber As String
        Dim processorSerialNumber As String
        Dim randomCharacters As String
        Dim windowsSerialNumber As String
        Dim text As StringBuilder

        'ConvertedTime
        text = New StringBuilder()
        ' Each block is read from the positions ToString wrote it to; date characters 0 to 5 sit
        ' at positions 23, 11, 6, 18, 12 and 2.
        text.Append(registrationID.Chars(23))
        text.Append(registrationID.Chars(11))
        text.Append(registrationID.Chars(6))
        text.Append(registrationID.Chars(18))
        text.Append(registrationID.Chars(12))
        text.Append(registrationID.Chars(2))
        Dim convertedTime As String = text.ToString()

        'Generation Date
        generationDate = RevertDate(convertedTime)

        'Motherboard Serial Number
        text = New StringBuilder()
        ' Motherboard characters 0 to 3 sit at positions 14, 24, 1 and 8; the processor, random
        ' and Windows blocks below follow the same scheme.
        text.Append(registrationID.Chars(14))
        text.Append(registrationID.Chars(24))
        text.Append(registrationID.Chars(1))
        text.Append(registrationID.Chars(8))
        motherboardSerialNumber = text.ToString()

        'Processor Serial Number
        text = New StringBuilder()
        text.Append(registrationID.Chars(22))
        text.Append(registrationID.Chars(15))
        text.Append(registrationID.Chars(9))
        text.Append(registrationID.Chars(20))
        processorSerialNumber = text.ToString()

        'Random Characters
        text = New StringBuilder()
        text.Append(registrationID.Chars(3))
        text.Append(registrationID.Chars(16))
        text.Append(registrationID.Chars(19))
        text.Append(registrationID.Chars(5))
        randomCharacters = text.ToString

        'Windows Serial Number
        text = New StringBuilder()
        text.Append(registrationID.Chars(13))
        text.Append(registrationID.Chars(21))
        text.Append(registrationID.Chars(4))
        text.Append(registrationID.Chars(17))
        windowsSerialNumber = text.ToString()

        'Generate Registration ID.
        Return New RegistrationInformation(generationDate, motherboardSerialNumber, _
                                           registrationID.Chars(10), processorSerialNumber, _
                                           registrationID.Chars(0), windowsSerialNumber, _
                                           registrationID.Chars(7), randomCharacters)
    End Function

#End Region

#Region "ToString"

    Public Overrides Function ToString() As String
        ' An empty format means no dashes, which gives the 25-character form that Parse accepts.
        Return ToString(String.Empty)
    End Function

    Public Overloads Function ToString(ByVal format As String) As String
        ' Dashes are added only when the format contains an upper-case "D", which gives five
        ' groups of five characters, such as "XXXXX-XXXXX-XXXXX-XXXXX-XXXXX" (29 characters).
        Dim includeDash As Boolean = (Not String.IsNullOrEmpty(format) AndAlso format.Contains("D"))
        Dim sb As New StringBuilder
        ' The six date characters are spread through the ID, and indexes 0 to 3 on each block rely
        ' on every block being four characters long.
        Dim convertedTime As String = ConvertDate(GenerationDate)
        sb.Append(ProcessorRandomCharacter)
        sb.Append(MotherBoardSerialNumber(2))
        sb.Append(convertedTime(5))
        sb.Append(RandomCharacters(0))
        sb.Append(WindowsSerialNumber(2))
        If includeDash Then sb.Append("-"c)
        sb.Append(RandomCharacters(3))
        sb.Append(convertedTime(2))
        sb.Append(WindowsRandomCharacter)
        sb.Append(MotherBoardSerialNumber(3))
        sb.Append(ProcessorSerialNumber(2))
        If includeDash Then sb.Append("-"c)
        sb.Append(MotherBoardRandomCharacter)
        sb.Append(convertedTime(1))
        sb.Append(convertedTime(4))
        sb.Append(WindowsSerialNumber(0))
        sb.Append(MotherBoardSerialNumber(0))
        If includeDash Then sb.Append("-"c)
        sb.Append(ProcessorSerialNumber(1))
        sb.Append(RandomCharacters(1))
        sb.Append(WindowsSerialNumber(3))
        sb.Append(convertedTime(3))
        sb.Append(RandomCharacters(2))
        If includeDash Then sb.Append("-"c)
        sb.Append(ProcessorSerialNumber(3))
        sb.Append(WindowsSerialNumber(1))
        sb.Append(ProcessorSerialNumber(0))
        sb.Append(convertedTime(0))
        sb.Append(MotherBoardSerialNumber(1))
        Return sb.ToString()
    End Function
#End Region

End Class
