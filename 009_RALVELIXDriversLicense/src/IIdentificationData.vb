''' <summary>
''' Defines the contract of the ID scanning parsing.
''' </summary>
Public Interface IIdentificationData

#Region " Properties "

	ReadOnly Property FirstName() As String

	ReadOnly Property MiddleName() As String

	ReadOnly Property LastName() As String

	ReadOnly Property NamePrefix() As String

	ReadOnly Property NameSuffix() As String

	''' <summary>
	''' Gets the mailing address street.
	''' </summary>
	ReadOnly Property Address() As String

	ReadOnly Property Address2() As String

	ReadOnly Property City() As String

	ReadOnly Property State() As Data.State

	ReadOnly Property ZipCode() As String

	''' <summary>
	''' Gets the residence street, where the read holds one apart from the mailing address.
	''' </summary>
	ReadOnly Property ResidenceAddress() As String

	ReadOnly Property ResidenceAddress2() As String

	ReadOnly Property ResidenceCity() As String

	ReadOnly Property ResidenceZipCode() As String

	ReadOnly Property LicenseNumber() As String

	ReadOnly Property BirthDate() As Date

	ReadOnly Property ExpirationDate() As Date

	ReadOnly Property Gender() As Gender

	ReadOnly Property EyeColor() As EyeColor

	ReadOnly Property HairColor() As HairColor

	ReadOnly Property Restrictions() As Restrictions

	''' <summary>
	''' Gets the subject's height, in inches or centimeters depending on the measurement system.
	''' </summary>
	ReadOnly Property Height(ByVal system As MeasurementSystem) As Double

#End Region

#Region " Methods "

	''' <summary>
	''' Gets the subject's weight.
	''' </summary>
	''' <value>A <see cref="Double"/> that represents the subjects weight either in pounds or kilograms depending on the measurement system.</value>
	ReadOnly Property Weight(ByVal system As MeasurementSystem) As Double

#End Region

End Interface
