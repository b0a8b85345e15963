''' <summary>
''' Transaction kinds with explicit codes: None through Layaway use 0 to 5, and no member takes 6 to
''' 10. Drop at 11 through FinanceCharge at 21 then run without gaps.
''' </summary>
Public Enum TransactionType
    None = 0
    Sale = 1
    WorkOrder = 2
    Quote = 3
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute( _
        "Microsoft.Naming", _
        "CA1702:CompoundWordsShouldBeCasedCorrectly", _
        MessageId:="BackOrder", _
        Justification:="Correct casing.")> _
    BackOrder = 4
    Layaway = 5
    Drop = 11
    Payout = 12
    NoSale = 13
    AbortedTransaction = 14
    AccountPayment = 15
    XReport = 16
    ZReport = 17
    ZZReport = 18
    BlindClose = 19
    AccountAdjustment = 20
    FinanceCharge = 21
End Enum
