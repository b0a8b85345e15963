    ''' <summary>
    ''' OrderType of RecallType.Order.
    ''' </summary>
Public Enum OrderType
        ''' <summary>
        ''' Unknown is 0 and WorkOrder is 2, so no member takes 1. Quote through Layaway take 3 to
        ''' 5, the same numbers these names have in TransactionType.
        ''' </summary>
        Unknown
        WorkOrder = 2
        Quote
        Backorder
        Layaway
    End Enum

    ''' <summary>
    ''' Why a transaction is being recalled. 
    ''' </summary>
Public Enum RecallType
        None
        TransactionForReturn
        TransactionForRepost
        TransactionForVoid
        Order
        TransactionOnHold
    End Enum

    ''' <summary>
    ''' Type of sale.
    ''' </summary>
Public Enum SaleType
        None
        SpecificPeriod
        Schedule
    End Enum

    ''' <summary>
    ''' Status of PurchaseOrder.
    ''' </summary>
Public Enum PurchaseOrderStatus
        Open
        Backordered
        Closed
    End Enum

    ''' <summary>
    ''' Tax computation type.
    ''' </summary>
Public Enum TaxComputationType
        ''' <summary>
        ''' Price follows -1 and so is 0, the default value of the enum.
        ''' </summary>
        PriceMinusCost = -1
        Price
    End Enum

    ''' <summary>
    ''' Basis of TaxSchedule.
    ''' </summary>
Public Enum TaxScheduleBasis
        PerItem
        PerCustomer
    End Enum

    ''' <summary>
    ''' Type of ActivityHeader.
    ''' </summary>
    Public Enum TransactionType
        ''' <summary>
        ''' Members without a set value count on from the one before. Inserting or moving a name
        ''' shifts the number of every later name.
        ''' </summary>
        None
        Sale
        WorkOrder
        Quote
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1702:CompoundWordsShouldBeCasedCorrectly", MessageId:="BackOrder", Justification:="This is an appropriate ussage.")> BackOrder
        Layaway
        ''' <summary>
        ''' Layaway is 5 and Drop is set to 11, so 6 to 10 are unused. Payout through FinanceCharge
        ''' count on from 12 to 21.
        ''' </summary>
        Drop = 11
        Payout
        NoSale
        AbortedTransaction
        AccountPayment
        XReport
        ZReport
        ZZReport
        BlindClose
        AccountAdjustment
        FinanceCharge
    End Enum

    ''' <summary>
    ''' Status of SerialNumber.
    ''' </summary>
Public Enum SerialNumberStatus
        Available
        Sold
        Offline
        TransferredOut
    End Enum

    ''' <summary>
    ''' Quantity Discount Type.
    ''' </summary>
Public Enum QuantityDiscountType
        ItemDefined
        MixAndMatchUnitPrice
        BuyXGetYUnitPrice
        MixAndMatchPercentOff
        BuyXGetYPercentOff
    End Enum

    ''' <summary>
    ''' Status of Physical Inventory.
    ''' </summary>
Public Enum PhysicalInventoryStatus
        Open
        Calculated
        Closed
    End Enum

    ''' <summary>
    ''' The type of TenderType.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1027:MarkEnumsWithFlags", Justification:="This shoudl be a standard Enum.")> _
        Public Enum TenderType
        Other
        Cash
        Check
        CreditCard
        Account
        ''' <summary>
        ''' Account is 4 and FoodStamp is set to 6, so no tender has the value 5. ECCashCard,
        ''' Voucher and DebitCard are 7 to 9.
        ''' </summary>
        FoodStamp = 6
        ECCashCard
        Voucher
        DebitCard
    End Enum

    ''' <summary>
    ''' Tax System of the Counrty.
    ''' </summary>
    ''' <remarks>
    ''' Tax System used to identify Tax-Inclusive and Tax-Exclusive systems.
    ''' </remarks>
Public Enum TaxSystem
        Unknown
        TaxExclusive
        ValueAddedTax
    End Enum

    ''' <summary>
    ''' Over/Short method of ReasonCodeType.
    ''' </summary>
Public Enum OverShortLimitType
        None
        LimitAmount
        LimitPercent
    End Enum

    ''' <summary>
    ''' Inventory location of Item.
    ''' </summary>
Public Enum InventoryLocation
        Main
        Offline
        Unknown
    End Enum

    ''' <summary>
    ''' Type of reason code.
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

    ''' <summary>
    ''' Type of PurchaseOrder.
    ''' </summary>
Public Enum PurchaseOrderType
        LocalPurchaseOrder
        HQPurchaseOrder
        LocalTransferIn
        LocalTransferOut
        HQTransferIn
        HQTransferOut
    End Enum

    ''' <summary>
    ''' Price level of Item.
    ''' </summary>
Public Enum PriceLevel
        ''' <summary>
        ''' RegularPrice is 0, so an unset PriceLevel reads as the regular price.
        ''' </summary>
        RegularPrice
        PriceA
        PriceB
        PriceC
    End Enum

    ''' <summary>
    ''' Price calculation rule for item.
    ''' </summary>
Public Enum PriceCalculationRule
        UseMinimumPrice
        UseLevelThenMinimum
        Prioritize
    End Enum

    ''' <summary>
    ''' Item type.
    ''' </summary>
Public Enum ItemType
        Standard
        Serialized
        Matrix
        Kit
        LotMatrix
        Gasoline
        Weighed
        NonInventory
        Assembly
        Voucher
    End Enum

    ''' <summary>
    ''' Represents the source (registry) of the price for an Item.
    ''' </summary>
    ''' <remarks>
    ''' <example>
    '''   <para><c>PriceSource = Enumerations.PriceSource.RetailPrice</c>.</para>
    ''' </example>
    ''' </remarks>
Public Enum PriceSource
        Unknown
        RetailPrice
        QuantityDiscount
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId:="Buydown", Justification:="Correct spelling.")> BuydownPrice
        LevelPrice
        SalePrice
        CashierDiscountFromRetail
        CashierDiscountFromCurrentPrice
        CashierDiscountMarkupFromCost
        CashierDiscountSetProfitMargin
        CashierDiscountSetPrice
        ComponentPrice
        ''' <summary>
        ''' PriceLevelA to PriceLevelC are 12 to 14 here, not the 1 to 3 of PriceLevel.PriceA to
        ''' PriceC.
        ''' </summary>
        PriceLevelA
        PriceLevelB
        PriceLevelC
        DiscountFromRetail
        DiscountFromCurrentPrice
        MarkupFromCost
        SetProfitMargin
    End Enum
