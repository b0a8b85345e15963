''' <summary>
''' A sales representative and the commission rates.
''' </summary>
Public Interface ISalesRep
    Inherits IEntity
    Property EmailAddress() As String
    ''' <summary>
    ''' FixedRate is Decimal, while PercentOfProfit and PercentOfSale are Single.
    ''' </summary>
    Property FixedRate() As Decimal
    ReadOnly Property HQId() As Integer
    ReadOnly Property LastUpdated() As Date
    Property Name() As String
    Property Number() As String
    Property PercentOfProfit() As Single
    Property PercentOfSale() As Single
    Property PhoneNumber() As String
    ''' <summary>
    ''' StoreId has no setter here, unlike the settable StoreId on IOrder.
    ''' </summary>
    ReadOnly Property StoreId() As Integer
End Interface
