''' <summary>
''' An item of the store.
''' </summary>
Public NotInheritable Class ItemAdapter
  Inherits RmsAdapterBase

  ''' <summary>
  ''' Wraps one host item object together with its session.
  ''' </summary>
  Friend Sub New(ByVal rawItemObject As Object, ByVal rawSessionObject As Object)
    MyBase.New(rawItemObject, rawSessionObject)
  End Sub

  Public ReadOnly Property Description() As String
    Get
      ' Every property reads the host item at the moment it is called, so the values match the
      ' host's current state.
      Return RawObject.Description
    End Get
  End Property

  Public ReadOnly Property Id() As Integer
    Get
      Return RawObject.ID
    End Get
  End Property

  Public ReadOnly Property ItemLookupCode() As String
    Get
      Return RawObject.ItemLookupCode
    End Get
  End Property

  Public ReadOnly Property ItemType() As ItemType
    Get
      ' The late-bound value is converted to the ItemType enum through its underlying number.
      Return RawObject.ItemType
    End Get
  End Property

  Public ReadOnly Property Price() As Decimal
    Get
      ' The host price is converted to Decimal on return.
      Return RawObject.Price
    End Get
  End Property

End Class
