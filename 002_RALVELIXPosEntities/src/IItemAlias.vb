''' <summary>
''' An alternative lookup code of an item.
''' </summary>
Public Interface IItemAlias
    Inherits IEntity
    Property [Alias]() As String
    Property Item() As IItem
End Interface
