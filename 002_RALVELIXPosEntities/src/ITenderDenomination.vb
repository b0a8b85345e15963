''' <summary>
''' A denomination of a tender.
''' </summary>
Public Interface ITenderDenomination
    Inherits IEntity
    Property Description() As String
    Property Tender() As ITender
    Property Value() As Decimal
End Interface
