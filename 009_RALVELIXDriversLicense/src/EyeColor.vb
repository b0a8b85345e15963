''' <summary>
''' Represents a traffic citations eye color.
''' </summary>
Public Enum EyeColor

    ''' <summary>
    ''' Unspecified
    ''' </summary>
    Unknown = 0

    ''' <summary>
    ''' Amber
    ''' </summary>
    Amber

    ''' <summary>
    ''' Brown
    ''' </summary>
    Brown

    ''' <summary>
    ''' Blue
    ''' </summary>
    Blue

    ''' <summary>
    ''' Gray
    ''' </summary>
    Gray

    ''' <summary>
    ''' Green
    ''' </summary>
    Green

    ''' <summary>
    ''' Hazel
    ''' </summary>
    Hazel

    ''' <summary>
    ''' Other
    ''' </summary>
    Other

    ''' <summary>
    ''' Black
    ''' </summary>
    Black = 8

    ''' <summary>
    ''' Maroon
    ''' </summary>
    Maroon

    ''' <summary>
    ''' Pink
    ''' </summary>
    Pink

    ''' <summary>
    ''' Dichromatic
    ''' </summary>
    Dichromatic

End Enum
