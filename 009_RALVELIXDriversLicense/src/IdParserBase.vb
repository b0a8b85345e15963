''' <summary>
''' Base of the parsers of one kind of ID read. A parser instance parses one read: Parse fills the
''' protected fields, and the parser itself is then the parsed identification data.
''' </summary>
<Serializable()> _
Friend MustInherit Class IdParserBase
	Implements IIdentificationData, IDriversLicense

#Region " Constants "

	''' <summary>
	''' Height multiplies the stored inches by this when Metric is asked for, so 70 inches gives
	''' 177.8 centimetres.
	''' </summary>
	Protected Const CentimetersPerInch As Double = 2.54

	''' <summary>
	''' Weight divides the stored pounds by this for Metric, so 154 pounds gives about 69.85
	''' kilograms.
	''' </summary>
	Protected Const PoundsPerKilogram As Double = 2.20462262

#End Region

#Region " Fields "

	''' <summary>
	''' Text fields start as empty strings rather than Nothing, so ParseLicense's checks and the
	''' properties give "" for anything the read did not carry.
	''' </summary>
	Protected _FirstName As String = String.Empty
	Protected _MiddleName As String = String.Empty
	Protected _LastName As String = String.Empty
	Protected _NamePrefix As String = String.Empty
	Protected _NameSuffix As String = String.Empty
	Protected _Address As String = String.Empty
	Protected _Address2 As String = String.Empty
	Protected _City As String = String.Empty
	''' <summary>
	''' Enum fields left unset by Parse keep the enum's zero value.
	''' </summary>
	Protected _State As Data.State
	Protected _ZipCode As String = String.Empty
	Protected _ResidenceAddress As String = String.Empty
	Protected _ResidenceAddress2 As String = String.Empty
	Protected _ResidenceCity As String = String.Empty
	Protected _ResidenceState As Data.State
	Protected _ResidenceZipCode As String = String.Empty
	Protected _LicenseNumber As String = String.Empty
	''' <summary>
	''' A date the read does not carry stays at the Date default of 1 January 0001.
	''' </summary>
	Protected _BirthDate As Date
	Protected _ExpirationDate As Date
	Protected _Gender As Gender
	Protected _EyeColor As EyeColor
	Protected _HairColor As HairColor
	Protected _RestrictionCode As Restrictions
	''' <summary>Height in inches.</summary>
	Protected _Height As Double
	''' <summary>Weight in pounds.</summary>
	Protected _Weight As Double
	Protected _revisionNumber As String = String.Empty

#End Region

#Region " Methods "

	''' <summary>
	''' Fills the fields from the read. A read the parser does not recognise leaves them unset.
	''' </summary>
	Protected MustOverride Sub Parse(ByVal rawRead As String)

	''' <summary>
	''' Parses the read and returns the parsed data, or Nothing when the read gave neither a licence
	''' number nor a name.
	''' </summary>
	Friend Function ParseLicense(ByVal rawRead As String) As IdParserBase
		' Parse writes into this instance's fields and the instance itself is returned, so one
		' parser serves one read only.
		Parse(rawRead)
		' A read passes if any one of the three is found; a Code 128 read carries no name, so it
		' passes only when a licence number was parsed.
		If String.IsNullOrEmpty(_LicenseNumber) AndAlso String.IsNullOrEmpty(_LastName) AndAlso String.IsNullOrEmpty(_FirstName) Then Return Nothing
		Return Me
	End Function

	''' <summary>
	''' Reads the jurisdiction restriction codes (B corrective lenses through P farm waiver, in the
	''' order of <see cref="Restrictions"/>); spaces, commas and unknown codes are skipped.
	''' </summary>
	Protected Shared Function ParseRestrictions(ByVal input As String) As Restrictions
		Dim result As Restrictions = Restrictions.None
		' An empty input and "NONE" in any letter case both give None before any code is looked
		' at.
		If String.IsNullOrEmpty(input) OrElse String.Equals(input, "NONE", StringComparison.OrdinalIgnoreCase) Then Return result

		' Upper-casing first lets "b" and "B" set the same flag.
		For Each code As Char In input.ToUpperInvariant()
			' The offset counts from B: B gives 0, C gives 1 and P gives 14; space, comma, digits
			' and A fall below zero, and Q onward fall above 14.
			Dim position As Integer = AscW(code) - AscW("B"c)
			' Each code in range sets bit 1 << position, so "B,C" gives 1 Or 2 = 3, and a repeated
			' code sets the same bit again without effect.
			If position >= 0 AndAlso position <= 14 Then result = result Or CType(1 << position, Restrictions)
		Next
		Return result
	End Function

	Protected Shared Function ParseHairColor(ByVal input As String) As HairColor
		' Both a missing value and the code "UNK" give Unknown.
		If String.IsNullOrEmpty(input) Then Return HairColor.Unknown

		' Upper-casing lets "blk" and "Blk" match "BLK"; several cases accept two spellings of one
		' colour.
		Select Case input.ToUpperInvariant()
			Case "BAL"
				Return HairColor.Bald
			Case "BLK"
				Return HairColor.Black
			Case "BLN", "BLD"
				Return HairColor.Blond
			Case "BRO", "BRN"
				Return HairColor.Brown
			Case "GRY", "GRA"
				Return HairColor.Grey
			Case "RED"
				Return HairColor.Red
			Case "SDY"
				Return HairColor.Sandy
			Case "WHI", "WHT"
				Return HairColor.White
			Case "UNK"
				Return HairColor.Unknown
		End Select

		' A code not listed above, such as "PNK", gives Other, which keeps it apart from Unknown.
		Return HairColor.Other
	End Function

#End Region

#Region " Properties "

	''' <summary>
	''' One field backs the same-named member of both interfaces, so the two views always agree.
	''' </summary>
	Public ReadOnly Property FirstName() As String Implements IIdentificationData.FirstName, IDriversLicense.FirstName
		Get
			Return _FirstName
		End Get
	End Property

	Public ReadOnly Property MiddleName() As String Implements IIdentificationData.MiddleName, IDriversLicense.MiddleName
		Get
			Return _MiddleName
		End Get
	End Property

	Public ReadOnly Property LastName() As String Implements IIdentificationData.LastName, IDriversLicense.LastName
		Get
			Return _LastName
		End Get
	End Property

	Public ReadOnly Property NamePrefix() As String Implements IIdentificationData.NamePrefix
		Get
			Return _NamePrefix
		End Get
	End Property

	Public ReadOnly Property NameSuffix() As String Implements IIdentificationData.NameSuffix
		Get
			Return _NameSuffix
		End Get
	End Property

	''' <summary>
	''' The primary street, also the licence's ResidenceAddress.
	''' </summary>
	Public ReadOnly Property Address() As String Implements IIdentificationData.Address, IDriversLicense.ResidenceAddress
		Get
			Return _Address
		End Get
	End Property

	''' <summary>
	''' Address2, City and ZipCode also serve as the licence's residence members, like Address.
	''' </summary>
	Public ReadOnly Property Address2() As String Implements IIdentificationData.Address2, IDriversLicense.ResidenceAddress2
		Get
			Return _Address2
		End Get
	End Property

	Public ReadOnly Property City() As String Implements IIdentificationData.City, IDriversLicense.ResidenceCity
		Get
			Return _City
		End Get
	End Property

	Public ReadOnly Property State() As Data.State Implements IIdentificationData.State, IDriversLicense.State
		Get
			Return _State
		End Get
	End Property

	Public ReadOnly Property ZipCode() As String Implements IIdentificationData.ZipCode, IDriversLicense.ResidenceZipCode
		Get
			Return _ZipCode
		End Get
	End Property

	''' <summary>
	''' Only IIdentificationData's residence members read the separate _Residence fields;
	''' IDriversLicense's residence members return the primary address fields instead.
	''' </summary>
	Public ReadOnly Property ResidenceAddress() As String Implements IIdentificationData.ResidenceAddress
		Get
			Return _ResidenceAddress
		End Get
	End Property

	Public ReadOnly Property ResidenceAddress2() As String Implements IIdentificationData.ResidenceAddress2
		Get
			Return _ResidenceAddress2
		End Get
	End Property

	Public ReadOnly Property ResidenceCity() As String Implements IIdentificationData.ResidenceCity
		Get
			Return _ResidenceCity
		End Get
	End Property

	Public ReadOnly Property ResidenceZipCode() As String Implements IIdentificationData.ResidenceZipCode
		Get
			Return _ResidenceZipCode
		End Get
	End Property

	Public ReadOnly Property LicenseNumber() As String Implements IIdentificationData.LicenseNumber, IDriversLicense.LicenseNumber
		Get
			Return _LicenseNumber
		End Get
	End Property

	Public ReadOnly Property BirthDate() As Date Implements IIdentificationData.BirthDate, IDriversLicense.BirthDate
		Get
			Return _BirthDate
		End Get
	End Property

	Public ReadOnly Property ExpirationDate() As Date Implements IIdentificationData.ExpirationDate, IDriversLicense.ExpirationDate
		Get
			Return _ExpirationDate
		End Get
	End Property

	Public ReadOnly Property Gender() As Gender Implements IIdentificationData.Gender
		Get
			Return _Gender
		End Get
	End Property

	Public ReadOnly Property EyeColor() As EyeColor Implements IIdentificationData.EyeColor
		Get
			Return _EyeColor
		End Get
	End Property

	Public ReadOnly Property HairColor() As HairColor Implements IIdentificationData.HairColor
		Get
			Return _HairColor
		End Get
	End Property

	''' <summary>
	''' The property reads _RestrictionCode, which ParseRestrictions is used to fill.
	''' </summary>
	Public ReadOnly Property Restrictions() As Restrictions Implements IIdentificationData.Restrictions
		Get
			Return _RestrictionCode
		End Get
	End Property

	Public ReadOnly Property Height(ByVal system As MeasurementSystem) As Double Implements IIdentificationData.Height
		Get
			' Only Metric converts; any other MeasurementSystem value returns the stored inches
			' unchanged.
			If system = MeasurementSystem.Metric Then Return _Height * CentimetersPerInch
			Return _Height
		End Get
	End Property

	Public ReadOnly Property Weight(ByVal system As MeasurementSystem) As Double Implements IIdentificationData.Weight, IDriversLicense.Weight
		Get
			' Pounds are divided rather than multiplied because the constant is pounds per
			' kilogram, so 220.462262 pounds gives 100 kilograms.
			If system = MeasurementSystem.Metric Then Return _Weight / PoundsPerKilogram
			Return _Weight
		End Get
	End Property

#End Region

End Class
