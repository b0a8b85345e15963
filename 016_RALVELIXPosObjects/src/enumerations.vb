''' <summary>
''' Enumeration of Order Type
''' </summary>
Public Enum OrderType

    ''' <summary>
    ''' Numbering starts at 2, so a zero or unset OrderType matches no named member.
    ''' </summary>
    WorkOrder = 2
    Quote = 3
    Backorder = 4
    Layaway = 5

End Enum

Public Enum OverShortLimitType
    NoLimit = 0
    LimitAmount = 1
    LimitPercent = 2
End Enum

Public Enum PhysicalInventoryStatus

    Open
    Calculated
    Closed

End Enum

Public Enum PriceCalculationRule

    UseMinimumPrice
    UseLevelThenMinimum
    Prioritize

End Enum

Public Enum PriceLevel

    RegularPrice     'RegularPrice
    PriceA           'lngPriceLevelA
    PriceB           'lngPriceLevelB
    PriceC           'lngPriceLevelC

End Enum

Public Enum PriceSource

    ''' <summary>
    ''' Values start at 1, so zero is not a named source; the cashier discount members occupy 6 to
    ''' 10 and the plain discount and margin members 15 to 18.
    ''' </summary>
    RetailPrice = 1
    QuantityDiscount = 2
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId:="Buydown", Justification:="Correct spelling.")> _
    BuydownPrice = 3
    LevelPrice = 4
    SalePrice = 5    'Sale pricing

    CashierDiscountFromRetail = 6     '%
    CashierDiscountFromCurrentPrice = 7
    CashierDiscountMarkupFromCost = 8   '$ - %'
    CashierDiscountSetProfitMargin = 9   '%
    CashierDiscountSetPrice = 10

    ComponentPrice = 11

    PriceLevelA = 12
    PriceLevelB = 13
    PriceLevelC = 14

    DiscountFromRetail = 15
    DiscountFromCurrentPrice = 16
    MarkupFromCost = 17   '$ - %'
    SetProfitMargin = 18  '%

End Enum

Public Enum PurchaseOrderStatus
    Open
    BackOrdered
    Closed
End Enum

Public Enum PurchaseOrderType
    LocalPurchaseOrder
    HQPurchaseOrder
    LocalTransferIn
    LocalTransferOut
    HQTransferIn
    HQTransferOut
End Enum

Public Enum QuantityDiscountType

    ItemDefined
    MixAndMatchUnitPrice
    BuyXGetYUnitPrice
    MixAndMatchPercentOff
    BuyXGetYPercentOff

End Enum

''' <summary>
''' Members run 0 to 9 in the same order as the ReasonCodeStyles flags, so each flag equals 2 raised
''' to the matching value here; for example Drop is 8 here and 256 there.
''' </summary>
Public Enum ReasonCodeType

    ReturnToMainInventory
    ReturnToOfflineInventory
    InventoryManualAdjustment
    InventoryTransferFromMainToOffline
    CustomerDiscount
    NoSale
    TaxChange
    AccountAdjustment
    Drop
    Payout

End Enum

Public Enum RecallType

    None
    TransactionForReturn
    TransactionForRepost
    TransactionForVoid
    Order
    TransactionOnHold

End Enum

Public Enum RmsAccountingInterface

    None
    MicrosoftGPCompatible
    PeachTree2
    PeachTree3OrHigher
    QuickBooksFile
    Myob
    Blackbaud6
    Blackbaud7
    QuickBooks2003

    RmsXml

End Enum

Public Enum SaleType

    None
    SpecificPeriod
    Schedule

End Enum

Public Enum SerialNumberStatus

    Available
    Sold
    Offline
    TransferredOut

End Enum

Public Enum TaxComputationType

    ''' <summary>
    ''' PriceMinusCost is set to -1, which makes Price equal 0, the default value of the enum.
    ''' </summary>
    PriceMinusCost = -1
    Price

End Enum

Public Enum TaxScheduleBasis
    PerItem
    PerCustomer
End Enum

Public Enum TaxSystem

    ''' <summary>
    ''' Starting at 1 leaves ValueAddedTax at 2 and no member at 0.
    ''' </summary>
    TaxExclusive = 1
    ValueAddedTax

End Enum

Public Enum TenderType
    Other
    Cash
    Check
    CreditCard
    StoreAccount
    ''' <summary>
    ''' Value 5 is skipped, so the members after FoodStamp count on from 6: EcCashCard is 7, Voucher
    ''' 8 and DebitCard 9.
    ''' </summary>
    FoodStamp = 6
    EcCashCard
    Voucher '= Redeemer
    DebitCard
End Enum

''' <summary>
''' Each right is its own bit, so a user's rights combine with Or; ManagerRights is 512,
''' AdministratorRights 65536 and AbortTransactions 4194304, which still fits in a signed 32-bit
''' Integer.
''' </summary>
<Flags()> _
Public Enum UserRights
    None = 0

    ViewCostInformation = 2 ^ 0
    ReviewPrintedJournal = 2 ^ 1
    ExitPos = 2 ^ 2
    ViewSalesGraphs = 2 ^ 3
    GenerateXReports = 2 ^ 4
    EditTimeClockEntries = 2 ^ 5
    ViewOtherTimeClockEntries = 2 ^ 6
    EnterOpeningAmounts = 2 ^ 7
    EnterClosingAmounts = 2 ^ 8

    ManagerRights = 2 ^ 9
    AccessPricing = 2 ^ 10
    ChangeTaxStatus = 2 ^ 11
    PerformNoSales = 2 ^ 12
    PerformDropsAndPayouts = 2 ^ 13
    PutTransactionsOnHold = 2 ^ 14
    PerformCloseouts = 2 ^ 15

    AdministratorRights = 2 ^ 16
    GenerateZAndZZReports = 2 ^ 17
    DeleteEntriesFromTransactions = 2 ^ 18

    ViewAndEditAllCustomers = 2 ^ 19

    PostEmptyTransactions = 2 ^ 20
    SellToEmployeesWithDiscounts = 2 ^ 21

    AbortTransactions = (2 ^ 22)
End Enum
