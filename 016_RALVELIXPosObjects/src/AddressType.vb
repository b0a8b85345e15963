Imports System.ComponentModel

''' <summary>
''' Implicit values Standard 0 and Extended 1 match the obsolete global AddressType.
''' </summary>
Public Enum AddressType
    Standard
    Extended

End Enum

Namespace Global

    ''' <summary>
    ''' Values match RALVELIX.PosObjects.AddressType, so a cast between the two keeps meaning.
    ''' </summary>
    <Obsolete("Use RALVELIX.PosObjects.AddressType instead.")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Enum AddressType
        Standard = 0
        Extended = 1
    End Enum

End Namespace
