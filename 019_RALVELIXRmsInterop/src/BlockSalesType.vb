''' <summary>
''' Whether sales are blocked never, once or on a schedule, coded 0 to 2.
''' </summary>
Public Enum BlockSalesType
    None = 0
    Onetime = 1
    Schedule = 2
End Enum
