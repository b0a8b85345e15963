''' <summary>
''' How item cost is updated: not at all, by last cost, or by weighted average, coded 0 to 2.
''' </summary>
Public Enum CostUpdateMethod
    None = 0
    LastCost = 1
    WeightedAverage = 2
End Enum
