''' <summary>
''' A reason code (discount, return, tax change...).
''' </summary>
Public NotInheritable Class ReasonCodeAdapter
  Inherits RmsAdapterBase

  ''' <summary>
  ''' Wraps one host reason code object together with its session.
  ''' </summary>
  Friend Sub New(ByVal rawReasonCodeObject As Object, ByVal rawSessionObject As Object)
    MyBase.New(rawReasonCodeObject, rawSessionObject)
  End Sub

  Public ReadOnly Property Code() As String
    Get
      ' Code and Id come from separate host members; Code is text, while Id is converted to
      ' Integer.
      Return RawObject.Code
    End Get
  End Property

  Public ReadOnly Property Description() As String
    Get
      Return RawObject.Description
    End Get
  End Property

  Public ReadOnly Property Id() As Integer
    Get
      Return RawObject.ID
    End Get
  End Property

End Class
