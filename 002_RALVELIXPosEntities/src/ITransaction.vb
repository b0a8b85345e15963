''' <summary>
''' A completed sale.
''' </summary>
Public Interface ITransaction
    Inherits IEntity
    Property BatchNumber() As Integer
    Property Cashier() As ICashier
    Property ChannelType() As Integer
    Property Comment() As String
    Property Customer() As ICustomer
    ''' <summary>
    ''' Entries can't be replaced, only changed through the collection it returns; each
    ''' ITransactionEntry names its owner through its Transaction property.
    ''' </summary>
    ReadOnly Property Entries() As ICollection(Of Entities.ITransactionEntry)
    Property ExchangeId() As Integer
    Property RecallId() As Integer
    Property RecallType() As RecallType
    Property ReferenceNumber() As String
    Property SalesTax() As Decimal
    Property ShipTo() As IShipTo
    Property Status() As Integer
    ''' <summary>
    ''' StoreId, Time and TransactionNumber have no setters here, so callers read them but never
    ''' assign them.
    ''' </summary>
    ReadOnly Property StoreId() As Integer
    ReadOnly Property Time() As Date
    Property Total() As Decimal
    ReadOnly Property TransactionNumber() As Integer
End Interface
