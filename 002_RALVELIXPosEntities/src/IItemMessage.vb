''' <summary>
''' A message shown when an item is sold.
''' </summary>
Public Interface IItemMessage
    Inherits IEntity
    Property AgeLimit() As Short
    ReadOnly Property HQId() As Integer
    Property Message() As String
    Property Title() As String
End Interface
