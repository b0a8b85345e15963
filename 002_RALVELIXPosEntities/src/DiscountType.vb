''' <summary>
''' Codes 0–4 for deriving a price: a discount or offset from the regular price, a markup or offset
''' from cost, or a set profit margin.
''' </summary>
Public Enum DiscountType
    DiscountFromRegularPrice = 0
    MarkupFromCost = 1
    SetProfitMargin = 2
    OffsetFromRegularPrice = 3
    OffsetFromCost = 4
End Enum
