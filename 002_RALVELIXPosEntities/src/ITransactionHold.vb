''' <summary>
''' Describes a held transaction as an IEntity, carrying header data such as customer, pricing,
''' discount, deposit, shipping, tax and reason-code settings. Its lines sit in Entries, and each
''' entry points back through its own read-only TransactionHold, so the header and its lines link
''' both ways.
''' </summary>
Public Interface ITransactionHold
    Inherits IEntity
    Property BatchNumber() As Integer
    Property ChannelType() As Integer
    Property Comment() As String
    Property Customer() As ICustomer
    Property DefaultDiscountReasonCode() As IReasonCode
    Property DefaultReturnReasonCode() As IReasonCode
    Property DefaultTaxChangeReasonCode() As IReasonCode
    Property DeltaDeposit() As Decimal
    Property DepositOverride() As Boolean
    Property DepositPrevious() As Decimal
    Property DiscountMethod() As DiscountType
    Property DiscountPercent() As Double
    ''' <summary>
    ''' Read-only, so the collection cannot be replaced; lines are added or removed through the
    ''' collection itself.
    ''' </summary>
    ReadOnly Property Entries() As ICollection(Of ITransactionHoldEntry)
    Property ExchangeId() As Integer
    Property ExpirationOrDueDate() As DateTime
    Property HoldComment() As String
    Property PaymentsPrevious() As Decimal
    Property PriceLevel() As PriceLevel
    Property ReasonCode() As IReasonCode
    Property RecallId() As Integer
    Property ReferenceNumber() As String
    Property ReturnMode() As Boolean
    Property SalesRep() As ISalesRep
    Property ShippingChargeOverride() As Boolean
    Property ShippingChargePurchased() As Decimal
    Property ShippingNotes() As String
    Property ShippingService() As IShippingService
    Property ShippingTrackingNumber() As String
    Property ShipTo() As IShipTo
    Property StoreId() As Integer
    Property Taxable() As Boolean
    Property TaxPrevious() As Decimal
    ReadOnly Property TransactionTime() As DateTime
    ''' <summary>
    ''' TransactionType values are not contiguous: Layaway is 5, then Drop jumps to 11.
    ''' </summary>
    Property TransactionType() As TransactionType
End Interface
