''' <summary>
''' Implicit values Standard 0 and Extended 1 match the obsolete global AddressType.
''' </summary>
Public Enum AddressType
    Standard
    Extended

End Enum
