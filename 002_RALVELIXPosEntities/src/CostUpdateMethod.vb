''' <summary>
''' Codes 0–2 selecting no cost update, last-cost update or weighted-average update.
''' </summary>
Public Enum CostUpdateMethod
    None = 0
    LastCost = 1
    WeightedAverage = 2
End Enum
