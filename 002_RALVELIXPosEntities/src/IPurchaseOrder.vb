''' <summary>
''' A purchase order or transfer.
''' </summary>
Public Interface IPurchaseOrder
    Inherits IEntity
    Property BatchNumber() As Integer
    Property ConfirmingTo() As String
    ''' <summary>
    ''' ExchangeRate here is a plain Double, while ICurrency.ExchangeRate is nullable, so copying
    ''' from the currency requires handling Nothing.
    ''' </summary>
    Property Currency() As ICurrency
    ReadOnly Property DateCreated() As Date
    ''' <summary>
    ''' DatePlaced and IsPlaced are separate settable properties, and nothing in the interface ties
    ''' one to the other.
    ''' </summary>
    Property DatePlaced() As Date?
    ReadOnly Property Entries() As ICollection(Of IPurchaseOrderEntry)
    Property ExchangeRate() As Double
    Property FobPoint() As String
    Property Freight() As String
    Property InventoryLocation() As InventoryLocation
    Property IsPlaced() As Boolean
    ReadOnly Property LastUpdated() As Date
    ''' <summary>
    ''' OtherPo and OtherStoreId point to another purchase order and store.
    ''' </summary>
    Property OtherPo() As IPurchaseOrder
    Property OtherStoreId() As Integer
    Property PoNumber() As String
    Property PoTitle() As String
    Property PoType() As PurchaseOrderType
    Property Remarks() As String
    Property RequiredDate() As Date?
    Property Requisitioner() As String
    ''' <summary>
    ''' Shipping is Decimal but TaxRate is Single. ShipTo here is a String, unlike the IShipTo
    ''' references used elsewhere.
    ''' </summary>
    Property Shipping() As Decimal
    Property ShipTo() As String
    Property ShipVia() As String
    Property Status() As PurchaseOrderStatus
    Property StoreId() As Integer
    Property Supplier() As ISupplier
    Property TaxRate() As Single
    Property Terms() As String
    ''' <summary>
    ''' To is bracketed because it is a Visual Basic keyword.
    ''' </summary>
    Property [To]() As String
    Property WorksheetId() As Integer
End Interface
