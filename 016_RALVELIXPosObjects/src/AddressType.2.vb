Imports System.ComponentModel

''' <summary>
''' Values match RALVELIX.PosObjects.AddressType, so a cast between the two keeps meaning.
''' </summary>
<Obsolete("Use RALVELIX.PosObjects.AddressType instead.")> _
<EditorBrowsable(EditorBrowsableState.Never)> _
Public Enum AddressType
    Standard = 0
    Extended = 1
End Enum
