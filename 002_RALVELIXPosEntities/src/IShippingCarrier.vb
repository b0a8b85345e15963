''' <summary>
''' A shipping carrier and its services.
''' </summary>
Public Interface IShippingCarrier
    Inherits IEntity
    Property Code() As String
    ReadOnly Property HQId() As Integer
    ''' <summary>
    ''' LastUpdated is nullable here, unlike the non-nullable LastUpdated on most entities.
    ''' </summary>
    ReadOnly Property LastUpdated() As Date?
    Property Name() As String
    ''' <summary>
    ''' Services cannot be replaced, but it can be changed through ICollection. Each
    ''' IShippingService points back through Carrier.
    ''' </summary>
    ReadOnly Property Services() As ICollection(Of IShippingService)
    Property ShippingUrl() As String
    Property TrackingUrl() As String
    Property Url() As String
End Interface
