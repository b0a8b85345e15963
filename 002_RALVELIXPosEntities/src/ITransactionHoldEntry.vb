''' <summary>
''' Describes one line of a held transaction as an IEntity, holding the item, its prices and price
''' source, quantities, serial numbers, voucher data, reason codes and sales rep. The read-only
''' TransactionHold ties the line to the header that lists it in Entries.
''' </summary>
Public Interface ITransactionHoldEntry
    Inherits IEntity
#Region "Public Properties"
    Property Comment() As String
    Property ComponentQuantityReserved() As Double
    Property Description() As String
    Property DetailId() As Integer
    Property DiscountReasonCode() As IReasonCode
    Property EntryKey() As String
    Property FullPrice() As Decimal
    Property Item() As IItem
    Property ItemTax() As IItemTax
    Property Price() As Decimal
    ''' <summary>
    ''' Names where Price came from, for example RetailPrice, SalePrice or one of the cashier
    ''' discount kinds.
    ''' </summary>
    Property PriceSource() As PriceSource
    Property QuantityOnOrder() As Double
    Property QuantityPurchased() As Double
    Property QuantityReserved() As Double
    Property QuantityReceivedToDate() As Double
    Property RecallId() As Integer
    Property ReturnReasonCode() As IReasonCode
    Property SalesRep() As ISalesRep
    Property SerialNumber1() As String
    Property SerialNumber2() As String
    Property SerialNumber3() As String
    Property StoreId() As Integer
    Property Taxable() As Boolean
    Property TaxChangeReasonCode() As IReasonCode
    ReadOnly Property TransactionHold() As ITransactionHold
    ''' <summary>
    ''' Nullable, so a line may have no voucher expiration at all; check HasValue before reading
    ''' Value.
    ''' </summary>
    Property VoucherExpirationDate() As Nullable(Of DateTime)
    Property VoucherNumber() As String
#End Region
End Interface
