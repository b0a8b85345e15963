''' <summary>
''' Kinds of receivables history entry, numbered implicitly from Sale (0) through RemotePayment (7)
''' in declaration order.
''' </summary>
Public Enum AccountReceivableHistoryType
    Sale
    [Return]
    Payment
    Transfer
    Refund
    Adjustment
    HqAdjustment
    RemotePayment
End Enum
