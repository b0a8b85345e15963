''' <summary>
''' One line of an order.
''' </summary>
Public Interface IOrderEntry
    Inherits IEntity
    Property Comment() As String
    Property Cost() As Decimal
    Property Description() As String
    Property DetailId() As Integer
    ''' <summary>
    ''' Each line carries its own discount, return and tax-change reason codes, parallel to the
    ''' Default codes on IOrder.
    ''' </summary>
    Property DiscountReasonCode() As IReasonCode
    ''' <summary>
    ''' FullPrice and Price are separate Decimal values on each line.
    ''' </summary>
    Property FullPrice() As Decimal
    Property Item() As IItem
    ReadOnly Property LastUpdated() As Date
    Property Price() As Decimal
    Property PriceSource() As PriceSource
    ''' <summary>
    ''' Quantities are Double, so fractional amounts fit.
    ''' </summary>
    Property QuantityOnOrder() As Double
    Property QuantityReceivedToDate() As Double
    Property ReturnReasonCode() As IReasonCode
    Property SalesRep() As ISalesRep
    Property StoreId() As Integer
    Property Taxable() As Boolean
    Property TaxChangeReasonCode() As IReasonCode
End Interface
