''' <summary>
''' Thrown when the host answers a call with a status other than Success or Warning.
''' </summary>
<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId:="Rms", Justification:="Correct spelling.")> _
Public Class RmsException
  Inherits Exception

  Private ReadOnly _Status As StatusCategory

  Public Sub New(ByVal message As String, ByVal status As StatusCategory)
    MyBase.New(message)
    _Status = status
  End Sub

  ''' <summary>
  ''' The status category the host returned.
  ''' </summary>
  Public ReadOnly Property Status() As StatusCategory
    Get
      Return _Status
    End Get
  End Property

End Class
