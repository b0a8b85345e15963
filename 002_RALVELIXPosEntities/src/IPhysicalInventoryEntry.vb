''' <summary>
''' The count of one item in a physical inventory.
''' </summary>
Public Interface IPhysicalInventoryEntry
    Inherits IEntity
    ''' <summary>
    ''' An entry has no reference back to its IPhysicalInventory; only the inventory's Entries
    ''' collection links the two.
    ''' </summary>
    Property BinLocation() As String
    Property Cost() As Decimal
    ''' <summary>
    ''' CountTime is nullable, so an entry may have no count time.
    ''' </summary>
    Property CountTime() As Date?
    Property Item() As IItem
    Property Price() As Decimal
    ''' <summary>
    ''' Every quantity field is Double, so fractional counts fit.
    ''' </summary>
    Property QuantityAdjusted() As Double
    Property QuantityCounted() As Double
    Property QuantityFromOffline() As Double
    Property QuantityRefreshed() As Double
    Property QuantityReturned() As Double
    Property QuantitySold() As Double
    Property QuantityToOffline() As Double
    Property QuantityTransferredIn() As Double
    Property QuantityTransferredOut() As Double
    Property ReasonCode() As IReasonCode
    Property StoreId() As Integer
End Interface
