''' <summary>
''' Unknown (0), or a due date counted from the closing date (1) or from the invoice date (2).
''' </summary>
Public Enum DateDueType
    Unknown = 0
    DueAfterClosingDatePlus = 1
    DueAfterInvoiceDatePlus = 2
End Enum
