''' <summary>
''' Reason code kinds, implicitly numbered from ReturnToMainInventory at 0 to Payout at 9.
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
