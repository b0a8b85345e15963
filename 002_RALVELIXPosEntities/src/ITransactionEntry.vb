''' <summary>
''' One line of a completed sale.
''' </summary>
Public Interface ITransactionEntry
    Inherits IEntity
    Property Comment() As String
    Property Commission() As Decimal
    Property Cost() As Decimal
    Property DetailId() As Integer
    ''' <summary>
    ''' Discount, return and tax-change reasons are three separate IReasonCode properties.
    ''' </summary>
    Property DiscountReasonCode() As IReasonCode
    Property FullPrice() As Decimal
    Property Item() As IItem
    Property Price() As Decimal
    Property PriceSource() As PriceSource
    ''' <summary>
    ''' Quantity is a Double while every money value here is a Decimal; multiplying them needs a
    ''' conversion to keep Decimal precision.
    ''' </summary>
    Property Quantity() As Double
    Property ReturnReasonCode() As IReasonCode
    Property SalesRep() As ISalesRep
    Property SalesTax() As Decimal
    Property Taxable() As Boolean
    Property TaxChangeReasonCode() As IReasonCode
    Property Transaction() As ITransaction
End Interface
