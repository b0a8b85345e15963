''' <summary>
''' Customer price levels: regular price is 0 and levels A to C are 1 to 3.
''' </summary>
Public Enum CustomerPriceLevel
    RegularPrice = 0
    PriceA = 1
    PriceB = 2
    PriceC = 3
End Enum
