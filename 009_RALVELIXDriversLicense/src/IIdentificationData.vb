''' <summary>
''' Defines the contract of the ID scanning parsing.
''' </summary>
Public Interface IIdentificationData

#Region " Methods "

	''' <summary>
	''' Gets the subject's weight.
	''' </summary>
	''' <value>A <see cref="Double"/> that represents the subjects weight either in pounds or kilograms depending on the measurement system.</value>
	ReadOnly Property Weight(ByVal system As MeasurementSystem) As Double

#End Region

End Interface
