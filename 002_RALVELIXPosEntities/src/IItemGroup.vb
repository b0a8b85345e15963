''' <summary>
''' A group of items, such as a department or a category.
''' </summary>
Public Interface IItemGroup
    Inherits IEntity
    Property Code() As String
    ReadOnly Property HQId() As Integer
    Property Name() As String
End Interface
