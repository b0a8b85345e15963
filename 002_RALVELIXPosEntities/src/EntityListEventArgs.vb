''' <summary>
''' Event data of a request for a list of entities.
''' </summary>
Public Class EntityListEventArgs(Of T)
    Inherits EventArgs
End Class
