''' <summary>
''' An item that may be sold in place of another.
''' </summary>
Public Interface IItemSubstitution
    Inherits IEntity
    ReadOnly Property Item() As IItem
    Property SubstituteItem() As IItem
End Interface
