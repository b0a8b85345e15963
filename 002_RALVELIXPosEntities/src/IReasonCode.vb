''' <summary>
''' A reason code of one ReasonCodeType.
''' </summary>
Public Interface IReasonCode
    Inherits IEntity
    Property Code() As String
    Property Description() As String
    Property EndDate() As Date?
    ReadOnly Property HQId() As Integer
    Property StartDate() As Date?
    Property [Type]() As ReasonCodeType
    ReadOnly Property TypeString() As String
End Interface
