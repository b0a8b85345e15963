''' <summary>
''' Receivable entry kinds with implicit values Sale 0, FinanceCharge 1 and Adjustment 2.
''' </summary>
Public Enum AccountReceivableType
    Sale
    FinanceCharge
    Adjustment

End Enum
