''' <summary>
''' One line of a purchase order.
''' </summary>
Public Interface IPurchaseOrderEntry
    Inherits IEntity
    Property InventoryOfflineId() As Integer
    Property Item() As IItem
    Property ItemDescription() As String
    ReadOnly Property LastUpdated() As Date
    Property OrderNumber() As String
    Property Price() As Decimal
    ''' <summary>
    ''' PurchaseOrder is a read-only back-reference to the order that owns this line.
    ''' </summary>
    ReadOnly Property PurchaseOrder() As IPurchaseOrder
    ''' <summary>
    ''' QuantityOrdered, QuantityReceived and QuantityReceivedToDate are Double, so fractional
    ''' quantities fit.
    ''' </summary>
    Property QuantityOrdered() As Double
    Property QuantityReceived() As Double
    Property QuantityReceivedToDate() As Double
    Property StoreId() As Integer
    ''' <summary>
    ''' TaxRate here is Double, while IPurchaseOrder.TaxRate is Single.
    ''' </summary>
    Property TaxRate() As Double
End Interface
