Imports RALVELIX.Common
Imports RALVELIX.Common.Extensions

''' <summary>
''' Exposes a list of derived items as a list of their base type, without copying. Reads always
''' succeed, because TSource inherits from TTarget. Writes and lookups downcast, which throws
''' InvalidCastException for a TTarget that is not a TSource.
''' </summary>
<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1710:IdentifiersShouldHaveCorrectSuffix", _
    Justification:="This class does not inherit from Collection.")> _
Public Class ListCastWrapper(Of TSource As {Class, TTarget}, _
                                 TTarget As Class)
    Implements IList(Of TTarget)

    ''' <summary>
    ''' A live view: changes made through either the wrapper or the source show up in both.
    ''' </summary>
    Private ReadOnly _Source As IList(Of TSource)

#Region " Constructors "

    ''' <summary>
    ''' Creates a new instance of <see cref="ListCastWrapper(Of TS, TT)">ListCastWrapper</see>.
    ''' </summary>
    ''' <param name="source">The source list to wrap.</param>
    Public Sub New(ByVal source As IList(Of TSource))
        MyBase.New()

        If (source Is Nothing) Then ExceptionHelper.ThrowNullObjectArgumentNullException("source", GetType(IList(Of TSource)))

        Me._Source = source

    End Sub

#End Region

#Region "IList(Of TTarget) Members"

    ''' <summary>
    ''' Adds a value type to type a reference type.
    ''' </summary>
    ''' <param name="item">The value to convert and add.</param>
    Public Sub Add(ByVal item As TTarget) Implements System.Collections.Generic.ICollection(Of TTarget).Add
        ' The cast through Object is checked at run time. Nothing passes through as Nothing, and
        ' any other non-TSource item throws before the source is changed.
        Me._Source.Add(DirectCast(DirectCast(item, Object), TSource))

    End Sub

    ''' <summary>
    ''' Clears all items from the collection.
    ''' </summary>
    Public Sub Clear() Implements System.Collections.Generic.ICollection(Of TTarget).Clear
        Me._Source.Clear()

    End Sub

    ''' <summary>
    ''' Returns a value representing whether the source list
    ''' contains a value when cast to a reference type.
    ''' </summary>
    ''' <param name="item">The value to search for.</param>
    ''' <returns><see langword="True"/> if the value is found; otherwise, <see langword="False"/>.</returns>
    Public Function Contains(ByVal item As TTarget) As Boolean Implements System.Collections.Generic.ICollection(Of TTarget).Contains
        ' Contains, IndexOf and Remove throw on a TTarget that is not a TSource instead of
        ' returning False or -1.
        Return Me._Source.Contains(DirectCast(DirectCast(item, Object), TSource))

    End Function

    ''' <summary>
    ''' Copies the builtin Generic list into the specified array.
    ''' </summary>
    ''' <param name="array">The array to copy to.</param>
    ''' <param name="arrayIndex">The index at which to begin.</param>
    Public Sub CopyTo(ByVal array() As TTarget, ByVal arrayIndex As Integer) Implements System.Collections.Generic.ICollection(Of TTarget).CopyTo
        ' Do this instead of copying to an array of type TS.
        Me._Source.Cast(Of TTarget).ToList().CopyTo(array, arrayIndex)

    End Sub

    ''' <summary>
    ''' Gets the enumerator for the casted collection.
    ''' </summary>
    ''' <returns>The new enumerator.</returns>
    Public Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of TTarget) Implements System.Collections.Generic.IEnumerable(Of TTarget).GetEnumerator
        ' Cast is lazy, so enumeration reads the source as it currently is. Changing the source
        ' during enumeration follows the source list's own rules.
        Return Me._Source.Cast(Of TTarget).GetEnumerator()

    End Function

    ''' <summary>
    ''' Gets the enumerator for the casted collection.
    ''' </summary>
    ''' <returns>The new enumerator.</returns>
    Private Function IEnumerable_GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return Me.GetEnumerator()

    End Function

    ''' <summary>
    ''' Gets the index of the item.
    ''' </summary>
    ''' <param name="item">The item to search for.</param>
    ''' <returns>The index.</returns>
    Public Function IndexOf(ByVal item As TTarget) As Integer Implements System.Collections.Generic.IList(Of TTarget).IndexOf
        Return Me._Source.IndexOf(DirectCast(DirectCast(item, Object), TSource))

    End Function

    ''' <summary>
    ''' Inserts an item into the collection.
    ''' </summary>
    ''' <param name="index">The index at which to insert the item.</param>
    ''' <param name="item">The item to insert.</param>
    Public Sub Insert(ByVal index As Integer, ByVal item As TTarget) Implements System.Collections.Generic.IList(Of TTarget).Insert
        Me._Source.Insert(index, DirectCast(DirectCast(item, Object), TSource))

    End Sub

    ''' <summary>
    ''' Removes an item from the collection.
    ''' </summary>
    ''' <param name="item">The item to remove.</param>
    ''' <returns><see langword="True"/> if the item was successfully removed; otherwise, <see langword="False"/>.</returns>
    Public Function Remove(ByVal item As TTarget) As Boolean Implements System.Collections.Generic.ICollection(Of TTarget).Remove
        ' Returns the source's own result, so False means the item was not in the source.
        Return Me._Source.Remove(DirectCast(DirectCast(item, Object), TSource))

    End Function

    ''' <summary>
    ''' Removees a given item from the collection at a specified index.
    ''' </summary>
    ''' <param name="index">The index at which to remove the item.</param>
    Public Sub RemoveAt(ByVal index As Integer) Implements System.Collections.Generic.IList(Of TTarget).RemoveAt
        ' No cast is needed here. Index bounds are checked by the source list.
        Me._Source.RemoveAt(index)

    End Sub

#End Region

#Region "ICollection(Of TTarget) Members"

    ''' <summary>
    ''' The number of items in the collection.
    ''' </summary>
    Public ReadOnly Property Count() As Integer Implements System.Collections.Generic.ICollection(Of TTarget).Count
        Get
            Return Me._Source.Count
        End Get
    End Property

    ''' <summary>
    ''' Whether the collection is read-only.
    ''' </summary>
    Public ReadOnly Property IsReadOnly() As Boolean Implements System.Collections.Generic.ICollection(Of TTarget).IsReadOnly
        Get
            ' Writes are not guarded here; a read-only source decides what each write does.
            Return Me._Source.IsReadOnly
        End Get
    End Property

#End Region

#Region " Public Properties "

    ''' <summary>
    ''' Gets or sets the item at a specified index.
    ''' </summary>
    ''' <param name="index">The index.</param>
    Public Property Item(ByVal index As Integer) As TTarget Implements IList(Of TTarget).Item
        Get
            ' This upcast always succeeds, because TSource inherits from TTarget.
            Return DirectCast(DirectCast(Me._Source.Item(index), Object), TTarget)
        End Get
        Set(ByVal value As TTarget)
            ' A value that is not a TSource throws before the source is touched.
            Me._Source.Item(index) = DirectCast(DirectCast(value, Object), TSource)
        End Set
    End Property

#End Region

End Class
