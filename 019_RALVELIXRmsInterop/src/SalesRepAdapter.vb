''' <summary>
''' A sales representative; the ID is 0 when none is set.
''' </summary>
Public NotInheritable Class SalesRepAdapter
  Inherits RmsAdapterBase

  Friend Sub New(ByVal rawSalesRepObject As Object, ByVal rawSessionObject As Object)
    MyBase.New(rawSalesRepObject, rawSessionObject)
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

  Public ReadOnly Property Number() As String
    Get
      Return RawObject.Number
    End Get
  End Property

End Class
