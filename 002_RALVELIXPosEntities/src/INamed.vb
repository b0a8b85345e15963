''' <summary>
''' An entity with a description.
''' </summary>
Public Interface INamed
    Property Description() As String
End Interface
