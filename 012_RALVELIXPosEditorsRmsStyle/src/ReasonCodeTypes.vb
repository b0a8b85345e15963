''' <summary>
''' Bit flags for reason code kinds, each a separate power of two so they combine with Or; Any sets
''' all ten bits, giving 1023.
''' </summary>
<Flags()> _
Public Enum ReasonCodeTypes
    None = 0
    ReturnToMainInventory = 1
    ReturnToOfflineInventory = 2
    InventoryManualAdjustment = 4
    InventoryTransferFromMainToOffline = 8
    CustomerDiscount = 16
    NoSale = 32
    TaxChange = 64
    AccountAdjustment = 128
    Drop = 256
    Payout = 512
    Any = ReturnToMainInventory Or ReturnToOfflineInventory Or InventoryManualAdjustment Or _
            InventoryTransferFromMainToOffline Or CustomerDiscount Or NoSale Or TaxChange Or AccountAdjustment Or Drop Or _
            Payout
End Enum
