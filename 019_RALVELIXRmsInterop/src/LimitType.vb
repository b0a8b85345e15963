''' <summary>
''' What a limit counts: nothing, purchases, units or points, coded 0 to 3.
''' </summary>
Public Enum LimitType
    None = 0
    Purchases = 1
    Units = 2
    Points = 3
End Enum
