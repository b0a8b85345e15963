''' <summary>
''' An entity that headquarters also keeps; HQId is its id there.
''' </summary>
Public Interface IHQEntity
    Inherits IEntity
    ReadOnly Property HQId() As Integer
End Interface
