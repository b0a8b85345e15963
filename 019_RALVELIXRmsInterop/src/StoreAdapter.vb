''' <summary>
''' The store the register belongs to.
''' </summary>
Public NotInheritable Class StoreAdapter
  Inherits RmsAdapterBase

  ''' <summary>
  ''' Wraps the session's store.
  ''' </summary>
  Friend Sub New(ByVal rawSessionObject As Object)
    MyBase.New(rawSessionObject.Store, rawSessionObject)
  End Sub

  Public ReadOnly Property Id() As Integer
    Get
      Return RawObject.ID
    End Get
  End Property

  Public ReadOnly Property Name() As String
    Get
      Return RawObject.Name
    End Get
  End Property

End Class
