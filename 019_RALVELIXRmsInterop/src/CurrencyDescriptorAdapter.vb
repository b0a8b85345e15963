''' <summary>
''' A currency the register can show and take.
''' </summary>
Public NotInheritable Class CurrencyDescriptorAdapter
  Inherits RmsAdapterBase

  Friend Sub New(ByVal rawCurrencyDescriptorObject As Object, ByVal rawSessionObject As Object)
    MyBase.New(rawCurrencyDescriptorObject, rawSessionObject)
  End Sub

  Public ReadOnly Property Code() As String
    Get
      Return RawObject.Code
    End Get
  End Property

End Class
