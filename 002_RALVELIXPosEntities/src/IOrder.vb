''' <summary>
''' A work order, quote, back order or layaway.
''' </summary>
Public Interface IOrder
    Inherits IEntity
    ''' <summary>
    ''' ChannelType is a bare Integer, not an enum, so its values are not named in this interface.
    ''' </summary>
    Property ChannelType() As Integer
    Property Closed() As Boolean
    Property Comment() As String
    Property Customer() As ICustomer
    ''' <summary>
    ''' DateCreated and LastUpdated have no setters, so callers cannot change an order's timestamps.
    ''' </summary>
    ReadOnly Property DateCreated() As Date
    ''' <summary>
    ''' These default reason codes sit on the order, while IOrderEntry holds its own discount,
    ''' return and tax-change codes for each line.
    ''' </summary>
    Property DefaultDiscountReasonCode() As IReasonCode
    Property DefaultReturnReasonCode() As IReasonCode
    Property DefaultTaxChangeReasonCode() As IReasonCode
    ''' <summary>
    ''' Deposit sits beside the DepositOverride flag, just as ShippingChargeOnOrder sits beside
    ''' ShippingChargeOverride.
    ''' </summary>
    Property Deposit() As Decimal
    Property DepositOverride() As Boolean
    ''' <summary>
    ''' Entries cannot be replaced, but lines can be added or removed through ICollection.
    ''' </summary>
    ReadOnly Property Entries() As ICollection(Of IOrderEntry)
    Property ExchangeId() As Integer
    ''' <summary>
    ''' A single non-nullable Date serves as either expiration or due date, so it always holds a
    ''' value.
    ''' </summary>
    Property ExpirationOrDueDate() As Date
    ReadOnly Property LastUpdated() As Date
    Property ReasonCode() As IReasonCode
    Property ReferenceNumber() As String
    Property SalesRep() As ISalesRep
    Property ShippingChargeOnOrder() As Decimal
    Property ShippingChargeOverride() As Boolean
    Property ShippingNotes() As String
    Property ShippingService() As IShippingService
    Property ShippingTrackingNumber() As String
    Property ShipTo() As IShipTo
    Property StoreId() As Integer
    Property Tax() As Decimal
    Property Taxable() As Boolean
    Property Total() As Decimal
    ''' <summary>
    ''' Type is bracketed because it is a Visual Basic keyword.
    ''' </summary>
    Property [Type]() As OrderType
End Interface
