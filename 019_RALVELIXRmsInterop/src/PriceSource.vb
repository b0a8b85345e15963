' Codes for where a price came from, explicitly numbered 0 to 18. The code-analysis attribute only
' silences a spelling warning on BuydownPrice.
Imports System.Diagnostics.CodeAnalysis
Public Enum PriceSource
    Unknown = 0
    RetailPrice = 1
    QuantityDiscount = 2
    <SuppressMessage( _
        "Microsoft.Naming", _
        "CA1704:IdentifiersShouldBeSpelledCorrectly", _
        MessageId:="Buydown", _
        Justification:="Correct spelling.")> _
    BuydownPrice = 3
    LevelPrice = 4
    SalePrice = 5
    CashierDiscountFromRetail = 6
    CashierDiscountFromCurrentPrice = 7
    CashierDiscountMarkupFromCost = 8
    CashierDiscountSetProfitMargin = 9
    ''' <summary>
    ''' Codes 15 to 18 below repeat the cashier methods 6 to 9 without the Cashier prefix. This
    ''' fixed-price code at 10 has no such counterpart.
    ''' </summary>
    CashierDiscountSetPrice = 10
    ComponentPrice = 11
    PriceLevelA = 12
    PriceLevelB = 13
    PriceLevelC = 14

    ' 2.81.4.0-ELO OneTouch integration
    DiscountFromRetail = 15
    DiscountFromCurrentPrice = 16
    MarkupFromCost = 17
    SetProfitMargin = 18
End Enum
