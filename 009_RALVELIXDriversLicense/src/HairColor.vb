''' <summary>
''' Represents all possible hair colors.
''' </summary>
Public Enum HairColor
	''' <summary>
	''' Unspecified.
	''' </summary>
	Unknown = 0

	''' <summary>
	''' Bald no hair.
	''' </summary>
	Bald

	''' <summary>
	''' Black hair.
	''' </summary>
	Black

	''' <summary>
	''' Blond hair.
	''' </summary>
	Blond

	''' <summary>
	''' Brown hair.
	''' </summary>
	Brown

	''' <summary>
	''' Grey hair.
	''' </summary>
	Grey

	''' <summary>
	''' Red hair.
	''' </summary>
	Red

	''' <summary>
	''' Sandy hair.
	''' </summary>
	Sandy

	''' <summary>
	''' White hair.
	''' </summary>
	White

	''' <summary>
	''' unknow hair.
	''' </summary>
	Other

End Enum
