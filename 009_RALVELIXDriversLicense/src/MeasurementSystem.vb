''' <summary>
''' Represents the available measurement systems.
''' </summary>
Public Enum MeasurementSystem

	''' <summary>
	''' US System.
	''' </summary>
	US

	''' <summary>
	''' Metric system.
	''' </summary>
	Metric
End Enum
