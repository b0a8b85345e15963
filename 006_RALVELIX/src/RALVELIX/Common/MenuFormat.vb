Namespace RALVELIX.Common
    ''' <summary>
    ''' Flags of the Win32 EnableMenuItem function.
    ''' </summary>
    <Flags()> _
    Friend Enum MenuFormat As UInteger
        BYCOMMAND = &H0UI
        ENABLED = &H0UI
        GRAYED = &H1UI
        DISABLED = &H2UI
        BYPOSITION = &H400UI
    End Enum
End Namespace
