''' <summary>
''' Discount calculation methods with explicit codes, from None at 0 to ProfitMargin at 4.
''' </summary>
Public Enum DiscountMethod
    None = 0
    FromRetail = 1
    FromCurrentPrice = 2
    MarkupFromCost = 3
    ProfitMargin = 4
End Enum
