Option Explicit On
Option Strict On

Imports RALVELIX.Common
Imports RALVELIX.Data

''' <summary>
''' The collection of <see cref="PurchaseOrderEntry" /> objects representing the
''' records on a <see cref="PurchaseOrder"/>.
''' </summary>
<Serializable()> _
Public Class PurchaseOrderEntryCollection
    Inherits BusinessObjectChildListBase(Of PurchaseOrderEntryCollection, PurchaseOrder, PurchaseOrderEntry)

#Region " Constructor "

    ''' <summary>
    ''' Initializes a new instance of the <see cref="PurchaseOrderEntryCollection" /> class.
    ''' </summary>
    ''' <param name="owner">The owner.</param>
    Protected Friend Sub New(ByVal owner As PurchaseOrder)
        ' Entries added through this list have their PurchaseOrderId set from this owner.
        MyBase.New(owner)
    End Sub

#End Region

#Region " Public Operations "

    ''' <summary>
    ''' Creates a new entry and adds it to the collection.
    ''' </summary>
    ''' <param name="item">The item.</param>
    ''' <returns>
    ''' The <see cref="PurchaseOrderEntry" /> that was created and added to the collection.
    ''' </returns>
    ''' <remarks>Assumes a default quantity of <c>1</c>.</remarks>
    Public Function Add(ByVal item As Item) As PurchaseOrderEntry

        ' A quantity of 1 is used when none is given.
        Return Me.Add(item, 1#)
    End Function

    ''' <summary>
    ''' Creates a new entry and adds it to the collection.
    ''' </summary>
    ''' <param name="item">The item.</param>
    ''' <param name="quantityOrdered">The quantity ordered.</param>
    ''' <returns>
    ''' The <see cref="PurchaseOrderEntry" /> that was created and added to the collection.
    ''' </returns>
    Public Function Add(ByVal item As Item, ByVal quantityOrdered As Double) As PurchaseOrderEntry

        ' The item's Id and Description are read once. Later changes to the Item do not reach the
        ' entry.
        Return Me.Add(item.Id, quantityOrdered, item.Description)
    End Function

    ''' <summary>
    ''' Creates a new entry and adds it to the collection.
    ''' </summary>
    ''' <param name="itemId">The ID of the <see cref="Item" />.</param>
    ''' <param name="itemDescription">The item description.</param>
    ''' <param name="quantityOrdered">The quantity ordered.</param>
    ''' <returns>
    ''' The <see cref="PurchaseOrderEntry" /> that was created and added to the collection.
    ''' </returns>
    ''' <exception cref="ArgumentOutOfRangeException">Thrown if <paramref name="itemID" /> is negative.</exception>
    Public Function Add(ByVal itemID As Integer, ByVal quantityOrdered As Double, ByVal itemDescription As String) As PurchaseOrderEntry

        ' Zero is accepted; only negative IDs are rejected.
        If itemID < 0 Then
            ExceptionHelper.ThrowCannotBeNegativeArgumentOutOfRangeException("itemID")
        End If

        If itemDescription Is Nothing Then
            itemDescription = String.Empty
        End If

        ' Create the entry.
        Dim entry As PurchaseOrderEntry = New PurchaseOrderEntry(itemID, Me.Owner.Id, Me.Owner.StoreId)

        ' Initialize it.
        entry.ItemDescription = itemDescription
        ' This is set before MyBase.Add, so it raises nothing on the order, which starts listening
        ' to the entry only once ItemAdded fires.
        entry.QuantityOrdered = quantityOrdered

        ' Add it to the collection.
        MyBase.Add(entry)

        ' Return it to the client.
        Return entry
    End Function

#End Region

#Region " Base Class Overrides "

    ''' <summary>
    ''' Unsupported for this collection. Will throw <see cref="NotSupportedException" />.
    ''' </summary>
    Protected Overrides Function AddNewCore() As Object

        ' Not supported.
        Throw New NotSupportedException()
    End Function

    ''' <summary>
    ''' Inserts an item into the collection at the specified index.
    ''' </summary>
    ''' <param name="index">The zero-based index at which <paramref name="item" /> should be inserted.</param>
    ''' <param name="item">The item to insert.</param>
    Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As PurchaseOrderEntry)

        ' Rejected here so SetPurchaseOrderId below is never called on Nothing.
        If item Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("item", GetType(PurchaseOrderEntry))
        End If

        ' Update ownership.
        item.SetPurchaseOrderId(Me.Owner.Id)
        ' The ID is stamped before insertion, so ItemAdded listeners already see the owner's
        ' PurchaseOrderId. For a new order that ID is 0.
        MyBase.InsertItem(index, item)
    End Sub

    ''' <summary>
    ''' Replaces the element at the specified index.
    ''' </summary>
    ''' <param name="index">The zero-based index of the element to replace.</param>
    ''' <param name="item">The new value for the element at the specified index.</param>
    Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As PurchaseOrderEntry)

        ' Same rule as InsertItem: no Nothing entries, and each one is restamped with the owner's
        ' Id.
        If item Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("item", GetType(PurchaseOrderEntry))
        End If

        ' Update ownership.
        item.SetPurchaseOrderId(Me.Owner.Id)
        ' The owner's Entries_ListChanged hooks only added items, so an entry placed through this
        ' path gets no property-change handler from it.
        MyBase.SetItem(index, item)
    End Sub

#End Region

End Class
