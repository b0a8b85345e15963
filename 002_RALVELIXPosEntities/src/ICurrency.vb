''' <summary>
''' A currency with its exchange rate.
''' </summary>
Public Interface ICurrency
    Inherits IEntity
    Property Code() As String
    Property Description() As String
    Property ExchangeRate() As Double?
    ReadOnly Property HQId() As Integer
    Property Locale() As LocaleCode
End Interface
