''' <summary>
''' Tender kinds with explicit, non-flag codes. No member takes 5, so Account at 4 is followed by
''' FoodStamp at 6, and DebitCard ends at 9.
''' </summary>
<System.Diagnostics.CodeAnalysis.SuppressMessageAttribute( _
"Microsoft.Design", _
"CA1027:MarkEnumsWithFlags", _
Justification:="This shoudl be a standard Enum.")> _
Public Enum TenderType
    Other = 0
    Cash = 1
    Check = 2
    CreditCard = 3
    Account = 4
    FoodStamp = 6
    ECCashCard = 7
    Voucher = 8
    DebitCard = 9
End Enum
