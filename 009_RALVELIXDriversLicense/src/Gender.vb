''' <summary>
''' Represent the different types of subjects gender.
''' </summary>
Public Enum Gender
	''' <summary>
	''' Unspecified Gender.
	''' </summary>
	Unknown = 0

	''' <summary>
	''' Indicates a male subject.
	''' </summary>
	Male

	''' <summary>
	''' Indicates a female subject.
	''' </summary>
	Female

	''' <summary>
	''' Sex was not specified.
	''' </summary>
	NotSpecified

End Enum
