Option Explicit On
Option Strict On

Imports RALVELIX.Common
Imports RALVELIX.Data

''' <summary>
''' Child list of PhysicalInventoryEntry rows owned by one PhysicalInventory. Every Add overload
''' ends in the five-argument one, which stamps each new entry with the owner's Id and StoreId.
''' </summary>
<Serializable()> _
Public Class PhysicalInventoryEntryCollection
    Inherits BusinessObjectChildListBase(Of PhysicalInventoryEntryCollection, PhysicalInventory, PhysicalInventoryEntry)

#Region " Constructor "

    ''' <summary>
    ''' Initializes a new instance of the <see cref="PhysicalInventoryEntryCollection" /> class.
    ''' </summary>
    ''' <param name="owner">The owner.</param>
    Public Sub New(ByVal owner As PhysicalInventory)
        MyBase.New(owner)
    End Sub

#End Region

#Region " Public Operations "

    ''' <summary>
    ''' Creates a new entry and adds it to the collection.
    ''' </summary>
    ''' <param name="item">The <see cref="Item" /> to add.</param>
    ''' <returns>
    ''' The <see cref="PhysicalInventoryEntry" /> that was created and added to the collection.
    ''' </returns>
    ''' <remarks>Assumes the current quantity in the store is <c>0</c>.</remarks>
    ''' <exception cref="ArgumentNullException">Thrown if <paramref name="item" /> is a null reference (Nothing in Visual Basic).</exception>
    ''' <exception cref="ArgumentOutOfRangeException">Thrown if <paramref name="itemID" /> is negative.</exception>
    Public Function Add(ByVal item As Item) As PhysicalInventoryEntry

        ' A count of 1 is used when none is given, so adding an item records one unit counted.
        Return Me.Add(item, 1#)
    End Function

    ''' <summary>
    ''' Creates a new entry and adds it to the collection.
    ''' </summary>
    ''' <param name="item">The <see cref="Item" /> to add.</param>
    ''' <param name="quantityCounted">The quantity item was counted.</param>
    ''' <returns>
    ''' The <see cref="PhysicalInventoryEntry" /> that was created and added to the collection.
    ''' </returns>
    ''' <remarks>Assumes the current quantity in the store is <c>0</c>.</remarks>
    ''' <exception cref="ArgumentNullException">Thrown if <paramref name="item" /> is a null reference (Nothing in Visual Basic).</exception>
    ''' <exception cref="ArgumentOutOfRangeException">Thrown if <paramref name="itemID" /> is negative.</exception>
    Public Function Add(ByVal item As Item, ByVal quantityCounted As Double) As PhysicalInventoryEntry

        If item Is Nothing Then
            ' Checked here because the next line reads item's members before any other validation
            ' runs.
            ExceptionHelper.ThrowNullObjectArgumentNullException("item", GetType(Item))
        End If

        ' Cost, Price and BinLocation are read from the item once, at this call. Later edits to
        ' the Item do not reach the entry.
        Return Me.Add(item.Id, quantityCounted, item.Cost, item.Price, item.BinLocation)
    End Function

    ''' <summary>
    ''' Creates a new entry and adds it to the collection.
    ''' </summary>
    ''' <param name="cost">The cost.</param>
    ''' <param name="itemID">The ID of the <see cref="Item" /> to add.</param>
    ''' <param name="price">The price.</param>
    ''' <returns>
    ''' The <see cref="PhysicalInventoryEntry" /> that was created and added to the collection.
    ''' </returns>
    ''' <remarks>Assumes the current quantity in the store is <c>0</c>.</remarks>
    ''' <exception cref="ArgumentOutOfRangeException">Thrown if <paramref name="itemID" /> is negative.</exception>
    Public Function Add(ByVal itemID As Integer, ByVal quantityCounted As Double, ByVal cost As Decimal, ByVal price As Decimal) As PhysicalInventoryEntry

        ' Entries added without a bin get an empty bin location rather than Nothing.
        Return Me.Add(itemID, quantityCounted, cost, price, String.Empty)
    End Function

    ''' <summary>
    ''' Creates a new entry and adds it to the collection.
    ''' </summary>
    ''' <param name="cost">The cost.</param>
    ''' <param name="itemID">The ID of the <see cref="Item" /> to add.</param>
    ''' <param name="price">The price.</param>
    ''' <returns>
    ''' The <see cref="PhysicalInventoryEntry" /> that was created and added to the collection.
    ''' </returns>
    ''' <remarks>Assumes the current quantity in the store is <c>0</c>.</remarks>
    ''' <exception cref="ArgumentOutOfRangeException">Thrown if <paramref name="itemID" /> is negative.</exception>
    Public Function Add(ByVal itemID As Integer, ByVal quantityCounted As Double, ByVal cost As Decimal, ByVal price As Decimal, ByVal binLocation As String) As PhysicalInventoryEntry

        ' Zero is accepted; only negative IDs are rejected.
        If itemID < 0 Then
            ExceptionHelper.ThrowCannotBeNegativeArgumentOutOfRangeException("itemID")
        End If

        ' Normalised so the entry never holds Nothing for its bin location.
        If binLocation Is Nothing Then
            binLocation = String.Empty
        End If

        ' Create the entry.
        Dim entry As PhysicalInventoryEntry = New PhysicalInventoryEntry(itemID, Me.Owner.Id, Me.Owner.StoreId)

        ' Initialize it.
        entry.BinLocation = binLocation
        ' These values are set before the entry joins the list, so listeners on the collection see
        ' a fully initialised entry when it is added.
        entry.Cost = cost
        entry.Price = price
        entry.QuantityCounted = quantityCounted

        ' Add it to the collection.
        MyBase.Add(entry)

        ' Return it to the client.
        Return entry
    End Function

#End Region

End Class
