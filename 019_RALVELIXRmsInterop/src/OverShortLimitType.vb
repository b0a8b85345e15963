''' <summary>
''' How an over/short limit is expressed: none, a fixed amount, or a percent.
''' </summary>
Public Enum OverShortLimitType
    None = 0
    Amount = 1
    Percent = 2
End Enum
