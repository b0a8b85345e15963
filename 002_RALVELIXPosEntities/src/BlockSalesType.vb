''' <summary>
''' Integer codes 0–2 for no sales block, a period block or a schedule block.
''' </summary>
Public Enum BlockSalesType
    None = 0
    Period = 1
    Schedule = 2
End Enum
