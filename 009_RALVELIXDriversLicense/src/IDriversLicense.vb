''' <summary>
''' Defines the contract of the driver's license parsing.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
Public Interface IDriversLicense

#Region " Properties "

	ReadOnly Property FirstName() As String

	ReadOnly Property MiddleName() As String

	ReadOnly Property LastName() As String

	ReadOnly Property LicenseNumber() As String

	''' <summary>
	''' Gets the subject's birth date.
	''' </summary>
	''' <value>A <see cref="System.DateTime"/> representing the subject's birth date.</value>
	ReadOnly Property BirthDate() As Date

	''' <summary>
	''' Gets the expiration date.
	''' </summary>
	''' <value>A <see cref="System.DateTime"/> representing the expiration date.</value>
	ReadOnly Property ExpirationDate() As Date

	''' <summary>
	''' Gets the primary address street.
	''' </summary>
	''' <value>A <see cref="String"/> that contains the primary address street.</value>
	ReadOnly Property ResidenceAddress() As String

	''' <summary>
	''' Gets the secondary address street.
	''' </summary>
	''' <value>A <see cref="String"/> that contains the secondary address street.</value>
	ReadOnly Property ResidenceAddress2() As String

	''' <summary>
	''' Gets the city of residence.
	''' </summary>
	''' <value>A <see cref="String"/> that contains the city of residence.</value>
	ReadOnly Property ResidenceCity() As String

	''' <summary>
	''' Gets the zip code.
	''' </summary>
	''' <value>A <see cref="String"/> that contains the zip code.</value>
	ReadOnly Property ResidenceZipCode() As String

	''' <summary>
	''' Gets the state/province code.
	''' </summary>
	''' <value>A <see cref="RALVELIX.Data.State"/> value that represents the <see cref="RALVELIX.Data.State">state</see>/<see cref="RALVELIX.Data.Province">province</see> code.</value>
	ReadOnly Property State() As Data.State

#End Region

#Region " Methods "

	''' <summary>
	''' Gets the subject's weight.
	''' </summary>
	''' <value>A <see cref="System.Double"/> that represents the subjects weight in pounds.</value>
	ReadOnly Property Weight(ByVal system As MeasurementSystem) As Double

#End Region

End Interface
