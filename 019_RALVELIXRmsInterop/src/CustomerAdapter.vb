''' <summary>
''' A customer of the store.
''' </summary>
Public NotInheritable Class CustomerAdapter
  Inherits RmsAdapterBase

  ''' <summary>
  ''' Pairs the host customer object with its session; the base class keeps both.
  ''' </summary>
  Friend Sub New(ByVal rawCustomerObject As Object, ByVal rawSessionObject As Object)
    MyBase.New(rawCustomerObject, rawSessionObject)
  End Sub

  Public ReadOnly Property AccountNumber() As String
    Get
      ' The names and the account number are read from the host on every call, so they follow any
      ' change the host makes to this customer.
      Return RawObject.AccountNumber
    End Get
  End Property

  Public ReadOnly Property FirstName() As String
    Get
      Return RawObject.FirstName
    End Get
  End Property

  Public ReadOnly Property Id() As Integer
    Get
      ' The host's ID value is converted to Integer on return.
      Return RawObject.ID
    End Get
  End Property

  Public ReadOnly Property LastName() As String
    Get
      Return RawObject.LastName
    End Get
  End Property

End Class
