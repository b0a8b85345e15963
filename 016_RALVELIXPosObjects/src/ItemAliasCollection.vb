Imports RALVELIX.Data
Imports RALVELIX.Common
Imports RALVELIX.Common.ExceptionHelper

''' <summary>
''' Represents a collection of ItemAlias objects.
''' </summary>
<Serializable()> _
Public Class ItemAliasCollection
    Inherits BusinessObjectChildListBase(Of ItemAliasCollection, Item, ItemAlias)

#Region " Constructors "
    ''' <summary>
    ''' Initializes an ItemAliasCollection object.
    ''' </summary>
    ''' <param name="owner">The Item that owns this collection.</param>
    Protected Friend Sub New(ByVal owner As Item)
        MyBase.New(owner)
    End Sub
#End Region

#Region " Public Methods "
    ''' <summary>
    ''' Converts the parameters provided into an ItemAlias and adds it to the collection.
    ''' </summary>
    Public Overloads Sub Add(ByVal [alias] As String)
        ' This rejects Nothing and empty before construction, because ItemAlias itself accepts
        ' both and leaves them to validation.
        If String.IsNullOrEmpty([alias]) Then ThrowCannotBeNullOrEmptyStringArgumentException("alias")

        Dim newAlias As New ItemAlias(Owner.ID, [alias])
        MyBase.Add(newAlias)
    End Sub

    ''' <summary>
    ''' Indicates if an alias of the specfied value exists in this collection.
    ''' </summary>
    Public Overridable Function ContainsAlias(ByVal [alias] As String) As Boolean
        For Each existingAlias As ItemAlias In Me
            ' The comparison ignores case under the current culture, so "abc" and "ABC" count
            ' as the same alias.
            If String.Equals(existingAlias.Alias, [alias], StringComparison.CurrentCultureIgnoreCase) Then
                Return True
            End If
        Next
        Return False
    End Function
#End Region

#Region " Base Method Overrides "
    ''' <summary>
    ''' Ensures that duplicate items with the same name cannot be added.
    ''' </summary>
    Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As ItemAlias)
        If item Is Nothing Then ThrowNullObjectArgumentNullException("item", GetType(ItemAlias))

        ' Add above also ends up here, so every insertion gets this case-insensitive duplicate
        ' check.
        If ContainsAlias(item.Alias) Then ThrowDuplicateKeyInvalidOperationException()

        ' The owner's ID overwrites whatever item ID the alias carried before insertion.
        item.SetItemId(Owner.ID)
        MyBase.InsertItem(index, item)
    End Sub
#End Region
End Class
