''' <summary>
''' One payment or change recorded against an order.
''' </summary>
Public Interface IOrderHistory
    Inherits IEntity
    Property BatchNumber() As Integer
    Property Cashier() As ICashier
    Property Comment() As String
    ReadOnly Property DateCreated() As Date
    Property DeltaDeposit() As Decimal
    Property Order() As IOrder
    Property StoreId() As Integer
    Property TransactionNumber() As Integer
End Interface
