''' <summary>
''' An item department.
''' </summary>
Public Interface IDepartment
    Inherits IItemGroup
End Interface
