''' <summary>
''' An item tax (tax group) that entries can be charged with.
''' </summary>
Public NotInheritable Class ItemTaxAdapter
  Inherits RmsAdapterBase

  Friend Sub New(ByVal rawItemTaxObject As Object, ByVal rawSessionObject As Object)
    MyBase.New(rawItemTaxObject, rawSessionObject)
  End Sub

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
