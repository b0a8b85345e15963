Namespace Common

  ''' <summary>
  ''' Base of the adapters over a host collection: wraps each host entry in an adapter of type T.
  ''' </summary>
  Public MustInherit Class RmsCollectionAdapterBase(Of T)
    Inherits RmsAdapterBase
    Implements IEnumerable(Of T)

    Protected Friend Sub New(ByVal rawCollectionObject As Object, ByVal rawSessionObject As Object)
      MyBase.New(rawCollectionObject, rawSessionObject)
    End Sub

    ''' <summary>
    ''' Wraps one host entry of the collection.
    ''' </summary>
    Protected MustOverride Function WrapEntryRawObject(ByVal rawObject As Object) As T

    Public Overridable ReadOnly Property Count() As Integer
      Get
        Return RawObject.Count
      End Get
    End Property

    ''' <summary>
    ''' The entry at a position or under a key, as the host collection takes it.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal indexOrKey As Object) As T
      Get
        Dim rawCollection As Object = RawObject
        Return WrapEntryRawObject(rawCollection(indexOrKey))
      End Get
    End Property

    Public Iterator Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
      For Each rawEntry As Object In RawObject
        Yield WrapEntryRawObject(rawEntry)
      Next
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
      Return Me.GetEnumerator()
    End Function

  End Class

End Namespace
