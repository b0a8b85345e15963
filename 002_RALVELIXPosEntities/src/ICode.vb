''' <summary>
''' An entity known by a short code.
''' </summary>
Public Interface ICode
    Property Code() As String
End Interface
