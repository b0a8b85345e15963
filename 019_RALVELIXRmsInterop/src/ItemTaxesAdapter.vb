''' <summary>
''' Wraps a raw item-tax collection object as a typed collection of ItemTaxAdapter entries. Lookups
''' go through the raw object's Find, and any hit is wrapped by WrapEntryRawObject with the session
''' passed to the constructor. Count is computed by enumerating the raw collection.
''' </summary>
<Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1710:IdentifiersShouldHaveCorrectSuffix", Justification:="Done to maintain overall design of this assembly.")> _
Public NotInheritable Class ItemTaxesAdapter
    Inherits RmsCollectionAdapterBase(Of ItemTaxAdapter)

#Region "Constructors"

    Friend Sub New(ByVal rawItemTaxesObject As Object, ByVal rawSessionObject As Object)
        MyBase.New(rawItemTaxesObject, rawSessionObject)
    End Sub

#End Region

#Region "Methods"

    Public Overloads Function Find(ByVal itemTaxId As Integer) As ItemTaxAdapter
        Dim rawResult As Object = RawObject.Find(itemTaxId)
        ' An unmatched id returns Nothing rather than an adapter around Nothing, so callers must
        ' check the result before use.
        If rawResult Is Nothing Then
            Return Nothing
        Else
            Return WrapEntryRawObject(rawResult)
        End If
    End Function

#End Region

#Region "Overrides"

    Protected Overrides Function WrapEntryRawObject(ByVal rawObject As Object) As ItemTaxAdapter
        ' Each wrapped entry receives this collection's session object, so entries and collection
        ' share one session.
        Return New ItemTaxAdapter(rawObject, RawSessionObject)
    End Function

    Public Overrides ReadOnly Property Count() As Integer
        Get
            Dim entryCount As Integer
            ' Count walks every raw entry, so each read costs time proportional to the collection
            ' size; an empty collection gives 0.
            For Each entry As Object In RawObject
                entryCount = entryCount + 1
            Next
            Return entryCount
        End Get
    End Property

#End Region

End Class
