''' <summary>
''' A customer account type.
''' </summary>
Public Interface IAccountType
    Inherits IEntity
    Property Description() As String
End Interface
