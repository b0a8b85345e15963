''' <summary>
''' The cashier logged on to the register.
''' </summary>
Public NotInheritable Class CashierAdapter
  Inherits RmsAdapterBase

  ''' <summary>
  ''' Keeps the host cashier object together with its session, so that every adapter built from this
  ''' one stays tied to the same host session.
  ''' </summary>
  Friend Sub New(ByVal rawCashierObject As Object, ByVal rawSessionObject As Object)
    MyBase.New(rawCashierObject, rawSessionObject)
  End Sub

  Public ReadOnly Property Id() As Integer
    Get
      ' Each getter reads the host member late-bound at call time and converts the result to the
      ' declared return type, so nothing is cached.
      Return RawObject.ID
    End Get
  End Property

  Public ReadOnly Property Name() As String
    Get
      Return RawObject.Name
    End Get
  End Property

  Public ReadOnly Property Number() As String
    Get
      Return RawObject.Number
    End Get
  End Property

End Class
