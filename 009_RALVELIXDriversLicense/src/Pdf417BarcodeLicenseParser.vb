' Fills driver-license fields from a read that starts with "@", followed by a header and lines of
' three-letter codes with values. Parse returns without setting anything unless the header regex
' matches; it then stores the version number and walks each code/value match, sending each code to
' a helper for names, dates, height, weight, eye color or gender. The shared helpers return 0,
' DateTime.MinValue or Unknown when input can't be used, while the name helpers write the name
' fields directly. Regexes are built once when the type loads, or built on first use and cached in
' shared fields.
Imports System.Text.RegularExpressions
Imports System.Diagnostics.CodeAnalysis
Imports RALVELIX.Common

<Serializable()> _
Friend Class Pdf417BarcodeLicenseParser
  Inherits IdParserBase

#Region " Constants "

  ''' <summary>
  ''' Three alternatives accept different header layouts: a six-digit jurisdiction with a two-digit
  ''' version and entry count, or a five-digit jurisdiction with a three-digit version. Conditional
  ''' groups skip optional "DL" or "Z?" subfile markers, and everything after them is captured as
  ''' Data.
  ''' </summary>
  Protected Const AamvaLicensePattern As String = "^@\W{2,5}(?<ANSI>[\w\s]{5})(?<Jurisdiction>\d{6})(?<VersionNumber>\d{2})(?<NumberOfEntries>\d{2})(?(\d{2})\d{2})(?(DL)DL\d{8})(?(Z[A-Z])Z[A-Z]\d{8})(?(DL)DL)(?<Data>.*)$|^@\W{2,5}(?<ANSI>[\w\s]{5})(?<Jurisdiction>\d{5})(?<VersionNumber>\d{3})(?(\wDL)\wDL.{5})(?(DL)DL)(?<Data>.*)$|^@\W{2,5}(?<ANSI>[\w\s]{5})(?<Jurisdiction>\d{5})(?<VersionNumber>\d{3})(?(DL)DL[\d\s]{8})(?(Z[A-Z])Z[A-Z]\d{8})(?(DL)DL)(?<Data>.*)$"

  ' A common separator for pieces of data inside the Business data
  Protected Const AamvaPropertyPattern As String = "(?<Code>D[ABC]\p{Lu})(?<Value>[\w\p{P}\p{Sm}\p{Sk}\p{Zs}]+?)(?m:\r?$)"

  ''' <summary>
  ''' Accepts "70 in", "178 cm" or a bare three-digit value such as "510"; any other text, including
  ''' extra spaces, fails the match.
  ''' </summary>
  Protected Const HeightPattern As String = "^(?<Inches>\d{1,3}) in$|^(?<Centimeters>\d{1,3}) cm$|^(?<Format2000>\d{3})$"

  Protected Const WeightPattern As String = "^(?<Weight>\d*)|(?<Weight>\d*}) kg"

  ''' <summary>
  ''' The first alternative reads "LAST,FIRST,MIDDLE" with commas or "@" as separators and an
  ''' optional trailing comma. The second reads three space-separated parts as first, middle and
  ''' last.
  ''' </summary>
  Protected Const Aamva2000NamesPattern As String = "^(?<LastName>[\w\s-]*)[,@](?<FirstName>[\w\s-]*)(?:[,@](?<MiddleName>[\w\s-]*))?,?$|^(?<FirstName>[\w\s-]*)\s(?<MiddleName>[\w\s-]*)\s(?<LastName>[\w\s-]*)$"

  ''' <summary>
  ''' Collapses commas and the whitespace around them, so "A , B" becomes "A B".
  ''' </summary>
  Protected Const MiddleNameReplacementPattern As String = "\s*,\s*"

  Protected Const GivenNamesSplitPattern As String = "\s"


#End Region

#Region " Methods "

  ''' <summary>
  ''' Fields are set in the order their codes appear, and a repeated code overwrites the earlier
  ''' value.
  ''' </summary>
  Protected Overrides Sub Parse(ByVal rawRead As String)
    If rawRead.IsNullOrEmpty() Then
      Exit Sub
    End If

    ' Only checks that the header is well formed; the properties are later matched against the
    ' whole raw read, not just the Data group.
    Dim match As Match = _AamvaLicenseParser.Match(rawRead)

    ' Some mag stripes  have different beginning formats, cannot assure correctness,
    ' so have to check if there is no match here.
    If match Is Nothing OrElse Not match.Success Then
      Exit Sub
    End If

    ' VersionNumber holds two or three digits, depending on which header alternative matched.
    _revisionNumber = match.Groups("VersionNumber").Value.Trim()

    ' Each match is a code such as "DAQ" and the shortest value up to the end of its line, with an
    ' optional "\r" before the line break.
    match = _AamvaPropertyParser.Match(rawRead)
    While match.Success
      Dim code As String = match.Groups("Code").Value.Trim().ToUpper
      Dim value As String = match.Groups("Value").Value.Trim()

      ' A code with an empty value after trimming is skipped, so it cannot clear a field set
      ' earlier.
      If Not code.IsNullOrEmpty() AndAlso Not value.IsNullOrEmpty() Then
        Select Case code
          Case "DAA"
            Parse2000StandardFullName(value)
          Case "DAB"
            _LastName = value
          Case "DAC"
            _FirstName = value
          Case "DAD"
            _MiddleName = ParseMiddleName(value)
          Case "DAE"
            _NameSuffix = value
          Case "DAF"
            _NamePrefix = value
          Case "DAG"
            _Address = value
          Case "DAH"
            _Address2 = value
          Case "DAI"
            _City = value
          Case "DAJ"
            _State = value
          Case "DAK"
            _ZipCode = value
          Case "DAL"
            _ResidenceAddress = value
          Case "DAM"
            _ResidenceAddress2 = value
          Case "DAN"
            _ResidenceCity = value
          Case "DAO"
            _ResidenceState = value
          Case "DAP"
            _ResidenceZipCode = value
          Case "DAQ"
            _LicenseNumber = value
          Case "DAS"
            _RestrictionCode = ParseRestrictions(value)
          Case "DAU"
            ' Both height codes ask for inches; see ParseHeight for the unit conversion.
            _Height = ParseHeight(value, False)
          Case "DAV"
            _Height = ParseHeight(value, False)
          Case "DAW"
            Dim weight As Double
            ' If the value isn't a number, _Weight keeps its earlier value rather than being
            ' reset.
            If Double.TryParse(value, weight) Then
              _Weight = weight
            End If
          Case "DAX"
            ' Converts a kilogram value into pounds, so _Weight always holds pounds.
            _Weight = ParseMetricWeight(value)
          Case "DAY"
            _EyeColor = ParseEyeColor(value)
          Case "DAZ"
            _HairColor = ParseHairColor(value)
          Case "DBA"
            _ExpirationDate = ParseDate(value)
          Case "DBB"
            _BirthDate = ParseDate(value)
          Case "DBC"
            _Gender = ParseGender(value)
          Case "DCS"
            ' Fills the last name only when DAB or DAA hasn't already set it, so those codes win
            ' whenever they are present.
            If String.IsNullOrEmpty(_LastName) Then
              _LastName = value
            End If
          Case "DCT"
            ' Skipped if either the first or the middle name is already set, for example by DAA,
            ' DAC or DAD.
            If String.IsNullOrEmpty(_FirstName) AndAlso String.IsNullOrEmpty(_MiddleName) Then
              ParseGivenNames(value)
            End If
          Case "DCU"
            ' The literal value "none", in any case, means there is no suffix and leaves
            ' _NameSuffix as it was.
            If Not "none".Equals(value, StringComparison.OrdinalIgnoreCase) Then
              _NameSuffix = value
            End If

        End Select
      End If
      match = match.NextMatch()
    End While

  End Sub

  Private Sub Parse2000StandardFullName(ByVal input As String)
    If String.IsNullOrEmpty(input) Then
      Return
    End If

    ' If neither name layout matches, all three name fields keep their earlier values. A group
    ' that didn't take part in the match yields "", so "LAST,FIRST" clears _MiddleName.
    Dim match As Match = Aamva2000NamesParser.Match(input)
    If match Is Nothing OrElse Not match.Success Then
      Return
    End If

    _FirstName = match.Groups("FirstName").Value.Trim()
    _LastName = match.Groups("LastName").Value.Trim()
    _MiddleName = match.Groups("MiddleName").Value.Trim()

  End Sub

  Private Shared Function ParseDate(ByVal input As String) As DateTime
    ' At least 8 characters are required so that the Substring calls below stay in range; shorter
    ' input falls back to MinValue.
    If String.IsNullOrEmpty(input) OrElse input.Length < 8 Then
      Return DateTime.MinValue
    End If

    Dim result As DateTime
    ' Text the culture already understands as a date is returned as is. Plain digit strings fall
    ' through to the two fixed layouts below.
    If DateTime.TryParse(input, result) Then
      Return result
    End If
    Dim dateFormat As String = "{0}-{1}-{2}"
    ' Treats the input as year, month, day: "19800215" becomes "02-15-1980".
    Dim truncatedDateValue As String = String.Format(My.Application.Culture, dateFormat, _
                                                     input.Substring(4, 2), _
                                                     input.Substring(6, 2), _
                                                     input.Substring(0, 4))
    If DateTime.TryParse(truncatedDateValue, result) Then
      Return result
    End If
    ' Treats the input as month, day, year: "02151980" becomes "02-15-1980". Only reached when the
    ' year-first reading didn't parse.
    truncatedDateValue = String.Format(My.Application.Culture, dateFormat, _
                                       input.Substring(0, 2), _
                                       input.Substring(2, 2), _
                                       input.Substring(4, 4))
    If DateTime.TryParse(truncatedDateValue, result) Then
      Return result
    End If

    Return DateTime.MinValue
  End Function

  Private Shared Function ParseEyeColor(ByVal input As String) As EyeColor
    If String.IsNullOrEmpty(input) Then
      Return EyeColor.Unknown
    End If

    ' Matching is on the upper-cased code, so "blu" and "BLU" both give Blue. An unlisted code
    ' falls through to Unknown.
    Select Case input.ToUpper(My.Application.Culture)
      Case "BLK"
        Return EyeColor.Black
      Case "BL", "BLU"
        Return EyeColor.Blue
      Case "BR", "BRO", "BROWN"
        Return EyeColor.Brown
      Case "GRY"
        Return EyeColor.Gray
      Case "GRN"
        Return EyeColor.Green
      Case "HAZ"
        Return EyeColor.Hazel
      Case "MAR"
        Return EyeColor.Maroon
      Case "PNK"
        Return EyeColor.Pink
      Case "DIC"
        Return EyeColor.Dichromatic
    End Select

    Return EyeColor.Unknown
  End Function

  Private Shared Function ParseGender(ByVal input As String) As Gender
    If String.IsNullOrEmpty(input) Then
      Return Gender.Unknown
    End If

    ' Accepts either a digit code or a letter, in any case: "1" or "M" for male, "2" or "F" for
    ' female, "8" for not specified.
    Select Case input.ToLower(My.Application.Culture)
      Case "1", "m"
        Return Gender.Male
      Case "2", "f"
        Return Gender.Female
      Case "8"
        Return Gender.NotSpecified
    End Select

    Return Gender.Unknown
  End Function

  Private Sub ParseGivenNames(ByVal input As String)
    If String.IsNullOrEmpty(input) Then
      Exit Sub
    End If

    ' Splits on each single whitespace character. The first piece is the first name, the second is
    ' the middle name, and any further pieces are dropped.
    Dim names() As String = GivenNamesParser.Split(input)

    _FirstName = names(0).Trim()
    If names.Length > 1 Then
      _MiddleName = names(1).Trim()
    End If
  End Sub

  <SuppressMessage("Microsoft.Usage", "CA1806:DoNotIgnoreMethodResults", MessageId:="System.Double.TryParse(System.String,System.Double@)", Justification:="Default value is acceptable if parse fails.")> _
  <SuppressMessage("Microsoft.Usage", "CA1806:DoNotIgnoreMethodResults", MessageId:="System.Int32.TryParse(System.String,System.Int32@)", Justification:="Default value is acceptable if parse fails.")> _
  Private Shared Function ParseHeight(ByVal input As String, ByVal returnMetric As Boolean) As Double
    If String.IsNullOrEmpty(input) Then
      Return 0D
    End If

    Dim match As Match = HeightParser.Match(input)
    If match Is Nothing OrElse Not match.Success Then
      Return 0D
    End If

    ' A three-digit value is read as one digit of feet and two of inches: "510" gives 5 * 12 + 10
    ' = 70. When metric is requested, the whole number is returned unchanged.
    If match.Groups("Format2000").Success Then
      If returnMetric Then
        Dim temp As Double
        Double.TryParse(input, temp)
        Return temp
      Else
        Dim temp As Double
        Dim feet As Integer
        ' A failed TryParse leaves the value at 0, so a bad part adds nothing to the total.
        Double.TryParse(input.Substring(1, 2).Trim(), temp)
        Int32.TryParse(input.Substring(0, 1).Trim(), feet)
        Return (feet * 12) + temp
      End If
    ElseIf match.Groups("Inches").Success Then
      If returnMetric Then
        Dim temp As Double
        Double.TryParse(match.Groups("Inches").Value.Trim(), temp)
        ' Inches are turned into centimeters with the shared CentimetersPerInch factor; the
        ' Centimeters branch below divides by the same factor.
        Return temp * CentimetersPerInch
      Else
        Dim temp As Double
        Double.TryParse(match.Groups("Inches").Value.Trim(), temp)
        Return temp
      End If
    ElseIf match.Groups("Centimeters").Success Then
      If returnMetric Then
        Dim temp As Double
        Double.TryParse(match.Groups("Centimeters").Value.Trim(), temp)
        Return temp
      Else
        Dim temp As Double
        Double.TryParse(match.Groups("Centimeters").Value.Trim(), temp)
        Return temp / CentimetersPerInch
      End If
    End If

    Return 0D
  End Function

  <SuppressMessage("Microsoft.Usage", "CA1806:DoNotIgnoreMethodResults", MessageId:="System.Double.TryParse(System.String,System.Double@)", Justification:="Default value is acceptable if parse fails.")> _
  Private Shared Function ParseMetricWeight(ByVal input As String) As Double
    If String.IsNullOrEmpty(input) Then
      Return 0D
    End If

    Dim match As Match = WeightParser.Match(input)
    If match Is Nothing OrElse Not match.Success Then
      Return 0D
    End If

    Dim kgs As Double
    ' If the Weight group is empty, TryParse fails and kgs stays 0, so the result is 0.
    Double.TryParse(match.Groups("Weight").Value, kgs)
    Return kgs * PoundsPerKilogram
  End Function

  Private Shared Function ParseMiddleName(ByVal input As String) As String
    ' Used for DAD, so middle names given as a comma list are stored separated by spaces.
    Return MiddleNameParser.Replace(input, " ")
  End Function

#End Region

#Region " Properties "

  ''' <summary>
  ''' Built on the first call and cached in a shared field; later calls reuse the same Regex. The
  ''' four properties below work the same way.
  ''' </summary>
  Private Shared ReadOnly Property Aamva2000NamesParser() As Regex
    Get
      If _Aamva2000NamesParser Is Nothing Then
        _Aamva2000NamesParser = New Regex(Aamva2000NamesPattern, RegexOptions.IgnoreCase Or RegexOptions.Compiled)
      End If
      Return _Aamva2000NamesParser
    End Get
  End Property
  Private Shared _Aamva2000NamesParser As Regex

  Private Shared ReadOnly Property GivenNamesParser() As Regex
    Get
      If _GivenNamesParser Is Nothing Then
        _GivenNamesParser = New Regex(GivenNamesSplitPattern, RegexOptions.IgnoreCase Or RegexOptions.Compiled)
      End If
      Return _GivenNamesParser
    End Get
  End Property
  Private Shared _GivenNamesParser As Regex

  Private Shared ReadOnly Property HeightParser() As Regex
    Get
      If _HeightParser Is Nothing Then
        _HeightParser = New Regex(HeightPattern, RegexOptions.IgnoreCase Or RegexOptions.Compiled)
      End If
      Return _HeightParser
    End Get
  End Property
  Private Shared _HeightParser As Regex

  Private Shared ReadOnly Property MiddleNameParser() As Regex
    Get
      If _MiddleNameReplacer Is Nothing Then
        _MiddleNameReplacer = New Regex(MiddleNameReplacementPattern, RegexOptions.IgnoreCase Or RegexOptions.Compiled)
      End If
      Return _MiddleNameReplacer
    End Get
  End Property
  Private Shared _MiddleNameReplacer As Regex

  Private Shared ReadOnly Property WeightParser() As Regex
    Get
      If _WeightParser Is Nothing Then
        _WeightParser = New Regex(WeightPattern, RegexOptions.IgnoreCase Or RegexOptions.Compiled)
      End If
      Return _WeightParser
    End Get
  End Property
  Private Shared _WeightParser As Regex

#End Region

#Region " Fields "

  ''' <summary>
  ''' Singleline lets the Data group's ".*" run across line breaks to the end of the read.
  ''' </summary>
  Private Shared ReadOnly _AamvaLicenseParser As New Regex(AamvaLicensePattern, RegexOptions.IgnoreCase Or RegexOptions.Compiled Or RegexOptions.Singleline)

  ''' <summary>
  ''' Multiline makes the "$" in the value pattern match at each line end, not only at the end of
  ''' the read.
  ''' </summary>
  Private Shared ReadOnly _AamvaPropertyParser As New Regex(AamvaPropertyPattern, RegexOptions.IgnoreCase Or RegexOptions.Compiled Or RegexOptions.Multiline)

#End Region

End Class
