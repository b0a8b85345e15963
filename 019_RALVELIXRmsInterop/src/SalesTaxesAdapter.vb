''' <summary>
''' The sales taxes of a transaction.
''' </summary>
<Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1710:IdentifiersShouldHaveCorrectSuffix", Justification:="Done to maintain overall design of this assembly.")> _
Public NotInheritable Class SalesTaxesAdapter
  Inherits RmsCollectionAdapterBase(Of SalesTaxAdapter)

  Friend Sub New(ByVal rawSalesTaxesObject As Object, ByVal rawSessionObject As Object)
    MyBase.New(rawSalesTaxesObject, rawSessionObject)
  End Sub

  Protected Overrides Function WrapEntryRawObject(ByVal rawObject As Object) As SalesTaxAdapter
    Return New SalesTaxAdapter(rawObject, RawSessionObject)
  End Function

End Class

''' <summary>
''' One sales tax of a transaction and the amount charged for it.
''' </summary>
Public NotInheritable Class SalesTaxAdapter
  Inherits RmsAdapterBase

  Friend Sub New(ByVal rawSalesTaxObject As Object, ByVal rawSessionObject As Object)
    MyBase.New(rawSalesTaxObject, rawSessionObject)
  End Sub

  Public ReadOnly Property Description() As String
    Get
      Return RawObject.Description
    End Get
  End Property

End Class
