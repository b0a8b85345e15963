Namespace ComWrapper

  ''' <summary>
  ''' Thrown by the wrapper classes when the work they hand on fails.
  ''' </summary>
  Public Class ComWrapperException
    Inherits Exception

    Public Sub New(ByVal message As String, ByVal innerException As Exception)
      MyBase.New(message, innerException)
    End Sub

  End Class

End Namespace
