''' <summary>
''' The shipping record of a transaction.
''' </summary>
Public Interface IShipping
    Inherits IEntity
    ''' <summary>
    ''' These address fields resemble IAddress, but IShipping does not inherit it (and uses Company
    ''' rather than CompanyName), so it cannot be passed as an IAddress.
    ''' </summary>
    Property Address1() As String
    Property Address2() As String
    Property CarrierName() As String
    Property Charge() As Decimal
    Property City() As String
    Property CodReturnTrackingNumber() As String
    Property Company() As String
    Property Country() As String
    ''' <summary>
    ''' DateCreated is read-only. DateProcessed and PackagingDate are nullable, so each may be
    ''' unset.
    ''' </summary>
    ReadOnly Property DateCreated() As Date
    Property DateProcessed() As Date?
    Property DeclaredValue() As Decimal
    Property EmailAddress() As String
    Property FaxNumber() As String
    Property Name() As String
    Property NetShipCost() As Decimal
    Property Notes() As String
    ''' <summary>
    ''' OrderHistory references the IOrderHistory record that this shipping row belongs to.
    ''' </summary>
    Property OrderHistory() As IOrderHistory
    Property PackagingDate() As Date?
    Property PhoneNumber() As String
    ''' <summary>
    ''' ServiceName is a String kept separately from the ShippingService reference.
    ''' </summary>
    Property ServiceName() As String
    Property ShippingService() As IShippingService
    Property State() As String
    ''' <summary>
    ''' Status is a bare Integer with no enum in this interface.
    ''' </summary>
    Property Status() As Integer
    Property StoreId() As Integer
    Property TotalWeight() As Double
    Property TrackingNumber() As String
    Property TransactionNumber() As Integer
    Property ZipCode() As String
End Interface
