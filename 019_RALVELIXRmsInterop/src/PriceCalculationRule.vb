''' <summary>
''' Rules for choosing among prices, coded 0 to 2, with UseMinimum as the zero default.
''' </summary>
Public Enum PriceCalculationRule
    UseMinimum = 0
    LevelSupersedesMinimum = 1
    UsePrioritized = 2
End Enum
