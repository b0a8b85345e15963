''' <summary>
''' An item category, grouped under one department.
''' </summary>
Public Interface ICategory
    Inherits IItemGroup
    Property Department() As IDepartment
End Interface
