Imports System.Globalization
Imports System.Text.RegularExpressions
Imports RALVELIX.Common.Extensions
Imports RALVELIX.Data

''' <summary>
''' Input that does not match leaves the fields unset rather than throwing. Invalid date parts can
''' still throw from ParseExpirationAndBirthDate.
''' </summary>
<Serializable()> _
    Friend Class MagneticStripeLicenseParser
    Inherits IdParserBase

    ''' <summary>
    ''' Text before the first dollar sign becomes Address1. The conditional adds Address2 only when
    ''' a dollar sign follows.
    ''' </summary>
    Private Const AddressPattern As String = "^(?<Address1>[\w\s\.\-#]+)(?(\$)\$(?<Address2>[\w\s\.\-#]*))$" 'AZ has one dollar sign always... not sure if that is universal or not

    ''' <summary>
    ''' Expiry YYMM comes first, then birth YYYYMMDD; any trailing digits are ignored.
    ''' </summary>
    Private Const DatePattern As String = "^(?<eYear>\d{2})(?<eMonth>\d{2})(?<bYear>\d{4})(?<bMonth>\d{2})(?<bDay>\d{2})\d*$"

    ''' <summary>
    ''' Only track 2 is required. A missing track 1 or 3 yields an empty string, which its own
    ''' parser rejects without setting any fields.
    ''' </summary>
    Private Const MagneticStripePattern As String = "^(?<Track1>%[\w\s\.\-\$\^#]*\?)?\s*(?<Track2>;[\d=]*\??)\s*(?<Track3>[%\+#].*\?)?\s*$"

    'Note that the regex below is a "1|2|3" regex, where for name parsing to succeed, one of the three sub-regexes must match (note that the logic is a bit backwards; parentheses usually denote things that are captured, but here we're operating differently)
    'So, the possible parsing orders for "first last $ first middle", "first last $ first $ middle", "first middle last", and "first last middle" are: firstName = (?<FirstName>[a-zA-Z\s\.\-]+) for the first case and firstName = (?<FirstName>[a-zA-Z\.\-]*) for the third case,
    'firstName could be in the middle (case 2) or the last possibility (case 3) as well, but the ordering is a common convention so there's no reason to try to parse any other possible orderings.
    'Note that it would be difficult to determine whether a middle or second last name is present after a dollar sign by regex only.
    'We'll assume that we're only seeing a middle name if there is no last name immediately after the first name. But, according to AZ's spec, this won't work for this case... "smith-jones $ john".
    'That case will be parsed incorrectly... but this is an edge case.
    Private Const NamePattern As String = "^(?<FirstName>[a-zA-Z\s\.\-]+)\$(?<MiddleName>[a-zA-Z]?)\$(?<LastName>[a-zA-Z\s\.\-]*)\$?$|^(?<LastName>[a-zA-Z\s\.\-]+)\$(?<FirstName>[a-zA-Z\s\.\-]+)(?(\$)\$(?<MiddleName>[a-zA-Z\s\.\-]*))\$?$|^(?<FirstName>[a-zA-Z\.\-]*)\s(?([a-zA-Z\.\-]+\s+[a-zA-Z\.\-]*)(?<MiddleName>[a-zA-Z\.\-]+)\s(?<LastName>[a-zA-Z\.\-]*)|(?<LastName>[a-zA-Z\.\-]*)$)"

    ''' <summary>
    ''' City and name are either caret-terminated (up to 12 and 34 characters) or fill their fixed
    ''' width exactly (13 and 35) with no caret.
    ''' </summary>
    Private Const Track1Pattern As String = "^%(?<State>[a-zA-Z]{2})(?([a-zA-Z\s\.\-]{0,12}\^)(?<City>[a-zA-Z\s\.\-]{0,12})\^|(?<City>[a-zA-Z\s\.\-]{13}))(?([a-zA-Z\s\.\-\$]{0,34}\^)(?<Name>[a-zA-Z\s\.\-\$]{0,34})\^|(?<Name>[a-zA-Z\s\.\-\$]{35}))(?<Address>[\w\s\.\-\$#]*)"
    ''' <summary>
    ''' Six leading digits, or one digit, "=" and four digits, come before the licence number; the
    ''' date block must be exactly 12 digits.
    ''' </summary>
    Private Const Track2Pattern As String = "^\s*;(?:\d{6}|\d=\d{4})(?<LicenseNumber>\d{0,13})=(?<BirthAndExpriationDates>\d{12})=?(?<ExtLicenseNumber>\d{0,5})=?\??$"
    ''' <summary>
    ''' Fixed-width fields: zip 11, class 2, restrictions 10, endorsements 4, gender 1, height 3,
    ''' weight 3, hair 3, eyes 3.
    ''' </summary>
    Private Const Track3Pattern As String = "^[%\+#](?<Version>[!0-2""])[\d\s!](?<ZipCode>[\w\s]{11})(?<Class>[\w\s]{2})(?<Restrictions>[\w\s]{10})(?<Endorsements>[\w\s]{4})(?<Gender>[mfMF\d]{1})(?<Height>[\d\s]{3})(?<Weight>[\d\s]{3})(?<HairColor>[\w\s]{3})(?<EyeColor>[\w\s]{3}).*\?$"

    Private Shared ReadOnly AddressParser As Regex = New Regex(AddressPattern, RegexOptions.IgnoreCase Or RegexOptions.Compiled Or RegexOptions.Singleline)

    Private Shared ReadOnly DateParser As Regex = New Regex(DatePattern, RegexOptions.IgnoreCase Or RegexOptions.Singleline Or RegexOptions.Compiled)

    Private Shared ReadOnly MagneticStripeParser As Regex = New Regex(MagneticStripePattern, RegexOptions.IgnoreCase Or RegexOptions.Singleline Or RegexOptions.Compiled)

    Private Shared ReadOnly NameParser As Regex = New Regex(NamePattern, RegexOptions.IgnoreCase Or RegexOptions.Compiled Or RegexOptions.Singleline)
    Private Shared ReadOnly Track1Parser As Regex = New Regex(Track1Pattern, RegexOptions.IgnoreCase Or RegexOptions.Singleline Or RegexOptions.Compiled)

    Private Shared ReadOnly Track2Parser As Regex = New Regex(Track2Pattern, RegexOptions.IgnoreCase Or RegexOptions.Singleline Or RegexOptions.Compiled)

    Private Shared ReadOnly Track3Parser As Regex = New Regex(Track3Pattern, RegexOptions.IgnoreCase Or RegexOptions.Singleline Or RegexOptions.Compiled)

    Protected Overrides Sub Parse(ByVal rawRead As String)
        Dim matches As Match = MagneticStripeParser.Match(rawRead)

        If matches Is Nothing OrElse Not matches.Success Then
            Return
        End If

        ' Track 1 must be parsed before track 2, because track 2 reads _State to decode Arizona
        ' and Indiana licence numbers and to pick the Illinois expiry rule.
        ParseTrack1(matches.Groups("Track1").Value.Trim())
        ParseTrack2(matches.Groups("Track2").Value.Trim())
        ParseTrack3(matches.Groups("Track3").Value.Trim())
    End Sub

    Private Sub ParseAddress(ByVal input As String)
        If input.IsNullOrEmpty() Then
            Return
        End If
        Dim matches As Match = AddressParser.Match(input)

        If matches Is Nothing OrElse Not matches.Success Then
            Return
        End If

        _Address = matches.Groups("Address1").Value.Trim()
        _Address2 = matches.Groups("Address2").Value.Trim()
    End Sub

    Private Sub ParseExpirationAndBirthDate(ByVal input As String)
        Dim matches As Match = DateParser.Match(input)

        If matches Is Nothing OrElse Not matches.Success Then
            Return
        End If

        ' A birth month of 99 means the birth month is taken from the expiry month field instead.
        If matches.Groups("bMonth").Value = "99" Then
            _BirthDate = New Date(CInt(matches.Groups("bYear").Value), CInt(matches.Groups("eMonth").Value), CInt(matches.Groups("bDay").Value)) 'this should throw, if the format is wrong, everything should blow
        Else
            Try
                _BirthDate = New Date(CInt(matches.Groups("bYear").Value), CInt(matches.Groups("bMonth").Value), CInt(matches.Groups("bDay").Value)) 'this should throw, if the format is wrong, everything should blow
            Catch ex As ArgumentOutOfRangeException
                _BirthDate = New Date(CInt(matches.Groups("bYear").Value), CInt(matches.Groups("bDay").Value), CInt(matches.Groups("bMonth").Value)) 'solves the month day reversed problem
            End Try
        End If

        Select Case matches.Groups("eMonth").Value
            Case "77"
                ' Expiry code 77 means the licence has no expiry date.
                _ExpirationDate = Date.MaxValue
            Case "88"
                ' Expiry code 88 means the year after eYear, in the birth month, on day 30, or on
                ' the last day of that month when it is shorter.
                Dim expYear As Integer = CInt(String.Concat(Date.Now.Year.ToString(My.Application.Culture).Substring(0, 2), matches.Groups("eYear").Value)) + 1
                Dim expMonth As Integer = _BirthDate.Month
                _ExpirationDate = New Date(expYear, expMonth, Math.Min(30, Date.DaysInMonth(expYear, expMonth))) 'Illinois style... expires on their 30 day
            Case "99"
                ' Expiry code 99 uses the birth month and day in the expiry year.
                _ExpirationDate = New Date(CInt(String.Concat(Date.Now.Year.ToString(My.Application.Culture).Substring(0, 2), matches.Groups("eYear").Value)), _BirthDate.Month, _BirthDate.Day) 'does not expire
            Case Else
                ' The first two digits of the current year are prefixed to the two-digit expiry
                ' year, so "27" becomes 2027 during the 2000s.
                Dim year As Integer = CInt(String.Concat(Date.Now.Year.ToString(My.Application.Culture).Substring(0, 2), matches.Groups("eYear").Value))
                Dim month As Integer = CInt(matches.Groups("eMonth").Value)
                Dim day As Integer

                ' Illinois licences expire on the last day of the month; GetDaysInMonth accounts
                ' for leap years, giving 29 for February in a leap year.
                If Me._State.StateCode = StateCode.IL Then
                    day = My.Application.Culture.Calendar.GetDaysInMonth(year, month)
                    _ExpirationDate = New Date(year, month, day)
                Else
                    ' Other states expire on the holder's birth day within the expiry month.
                    _ExpirationDate = New Date(year, month, _BirthDate.Day)
                End If

        End Select
    End Sub

    Private Shared Function ParseEyeColor(ByVal input As String) As EyeColor
        If String.IsNullOrEmpty(input) Then
            Return EyeColor.Unknown
        End If

        Select Case input.ToUpper(My.Application.Culture)
            Case "BLU"
                Return EyeColor.Blue
            Case "BRN", "BRO", "DBR"
                Return EyeColor.Brown
            Case "HZL"
                Return EyeColor.Hazel
            Case "GRN"
                Return EyeColor.Green
        End Select

        ' Codes other than the four listed return the enum's default value.
        Return Nothing
    End Function

    Private Shared Function ParseGender(ByVal input As String) As Gender
        If String.IsNullOrEmpty(input) Then
            Return Gender.Unknown
        End If

        If String.Equals(input, "f", StringComparison.OrdinalIgnoreCase) Then
            Return Gender.Female
        ElseIf String.Equals(input, "m", StringComparison.OrdinalIgnoreCase) Then
            Return Gender.Male
        End If

        ' Codes other than f or m, such as a digit allowed by the track 3 pattern, return the
        ' enum's default value.
        Return Nothing
    End Function

    Private Shared Function ParseHeight(ByVal input As String) As Double
        If String.IsNullOrEmpty(input) Then
            Return 0R
        End If

        ' A leading zero means the whole value is inches, so "070" gives 70. Otherwise the first
        ' digit is feet and the rest inches, so "510" gives 5 * 12 + 10 = 70.
        If input.Substring(0, 1) = "0" Then
            Return CInt(input)
        Else
            Return (CInt(input.Substring(0, 1)) * 12) + CInt(input.Substring(1))
        End If
    End Function

    ''' <summary>
    ''' Maps "01" through "26" to A through Z. Any other code, including a single digit, returns
    ''' Nothing (Char zero).
    ''' </summary>
    Private Shared Function ParseLetterFromNumber(ByVal alphaCode As String) As Char
        If String.IsNullOrEmpty(alphaCode) Then
            Return Nothing
        End If

        Select Case alphaCode
            Case "01"
                Return "A"c
            Case "02"
                Return "B"c
            Case "03"
                Return "C"c
            Case "04"
                Return "D"c
            Case "05"
                Return "E"c
            Case "06"
                Return "F"c
            Case "07"
                Return "G"c
            Case "08"
                Return "H"c
            Case "09"
                Return "I"c
            Case "10"
                Return "J"c
            Case "11"
                Return "K"c
            Case "12"
                Return "L"c
            Case "13"
                Return "M"c
            Case "14"
                Return "N"c
            Case "15"
                Return "O"c
            Case "16"
                Return "P"c
            Case "17"
                Return "Q"c
            Case "18"
                Return "R"c
            Case "19"
                Return "S"c
            Case "20"
                Return "T"c
            Case "21"
                Return "U"c
            Case "22"
                Return "V"c
            Case "23"
                Return "W"c
            Case "24"
                Return "X"c
            Case "25"
                Return "Y"c
            Case "26"
                Return "Z"c
        End Select

        Return Nothing
    End Function

    Private Sub ParseName(ByVal input As String)
        If input.IsNullOrEmpty() Then
            Return
        End If

        Dim matches As Match = NameParser.Match(input)

        If matches Is Nothing OrElse Not matches.Success Then
            Return
        End If

        _FirstName = matches.Groups("FirstName").Value.Trim()
        _LastName = matches.Groups("LastName").Value.Trim()
        _MiddleName = matches.Groups("MiddleName").Value.Trim()
    End Sub

    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA1806:DoNotIgnoreMethodResults", MessageId:="RALVELIX.Data.State.TryParse(System.String,RALVELIX.Data.State@)", Justification:="Default value is acceptable if parse fails.")> _
    Private Sub ParseTrack1(ByVal trackData As String)
        Dim matches As Match = Track1Parser.Match(trackData)

        If matches Is Nothing OrElse Not matches.Success Then
            Return
        End If

        _State = CType(matches.Groups("State").Value.Trim(), State)
        _City = matches.Groups("City").Value.Trim()
        ParseName(matches.Groups("Name").Value.Trim())
        ParseAddress(matches.Groups("Address").Value.Trim())
    End Sub

    Private Sub ParseTrack2(ByVal trackData As String)
        Dim matches As Match = Track2Parser.Match(trackData)

        If matches Is Nothing OrElse Not matches.Success Then
            Return
        End If

        'If we are in Arizona, then we need to parse the license number
        'Otherwise, we can just pick it up
        If _State = StateCode.AZ Then
            ' Arizona turns the first two digits into a letter and keeps the rest, so "01234567"
            ' becomes "A234567"; at least two digits are needed.
            Dim lic As String = matches.Groups("LicenseNumber").Value.Trim()
            Dim azResult As New Text.StringBuilder
            azResult.Append(ParseLetterFromNumber(lic.Substring(0, 2)))
            azResult.Append(lic.Substring(2))
            _LicenseNumber = azResult.ToString()
        ElseIf _State = StateCode.IN Then
            Dim lic As String = matches.Groups("LicenseNumber").Value.Trim()
            Dim inResult As New Text.StringBuilder
            inResult.Append(lic.Substring(0, 3))
            inResult.Append(ParseLetterFromNumber(lic.Substring(3, 2)))
            inResult.Append(ParseLetterFromNumber(lic.Substring(5, 2)))
            inResult.Append(lic.Substring(7, 4))
            _LicenseNumber = inResult.ToString()
        Else
            _LicenseNumber = matches.Groups("LicenseNumber").Value.Trim()
        End If

        ParseExpirationAndBirthDate(matches.Groups("BirthAndExpriationDates").Value.Trim())
        ' The group is also present when it is empty. An empty or out-of-range extension maps to
        ' Nothing and leaves the number unchanged; otherwise the letter is put in front of the
        ' already decoded number, so "03" and "1234" give "C1234".
        If matches.Groups("ExtLicenseNumber").Success Then
            Dim extLicenseNumber As Char = ParseLetterFromNumber(matches.Groups("ExtLicenseNumber").Value.Trim())
            If extLicenseNumber <> Nothing Then
                _LicenseNumber = extLicenseNumber & _LicenseNumber
            End If
        End If

    End Sub

    Private Sub ParseTrack3(ByVal trackData As String)
        Dim matches As Match = Track3Parser.Match(trackData)

        If matches Is Nothing OrElse Not matches.Success Then
            Return
        End If

        _ZipCode = matches.Groups("ZipCode").Value.Trim()
        _RestrictionCode = ParseRestrictions(matches.Groups("Restrictions").Value.Trim())
        _Gender = ParseGender(matches.Groups("Gender").Value.Trim())
        _Height = ParseHeight(matches.Groups("Height").Value.Trim())
        Dim weight As Double
        ' If the weight is not numeric, _Weight keeps its previous value.
        If Double.TryParse(matches.Groups("Weight").Value.Trim(), weight) Then
            _Weight = weight
        End If
        _HairColor = ParseHairColor(matches.Groups("HairColor").Value.Trim())
        _EyeColor = ParseEyeColor(matches.Groups("EyeColor").Value.Trim())
    End Sub
End Class
