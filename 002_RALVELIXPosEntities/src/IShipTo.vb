''' <summary>
''' A ship-to address of a customer.
''' </summary>
Public Interface IShipTo
    Inherits IEntity, IAddress
    Property Customer() As ICustomer
    Property EmailAddress() As String
    Property HQId() As Integer
    Shadows ReadOnly Property Id() As Integer
    ReadOnly Property LastUpdated() As Date
    Shadows Property Name() As String
    Property StoreId() As Integer
End Interface
