' Holds the line entries of one Transaction and builds new entries from the owner's data. The Add
' overloads all narrow down to one five-argument form, which creates an entry with the given cost,
' prices and quantity. The insert and replace overrides restamp store and transaction number so
' every line matches its owner.
Imports RALVELIX.Common
Imports RALVELIX.Data

<Serializable()> Public Class TransactionEntryCollection
  Inherits BusinessObjectChildListBase(Of TransactionEntryCollection, Transaction, TransactionEntry)

#Region " Constructors "

  Protected Friend Sub New(ByVal owner As Transaction)
    MyBase.New(owner)
  End Sub

#End Region

#Region " Public Methods "

  Public Sub Add(ByVal item As Item)
    If item Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("item", GetType(Item))
    ' Sells one unit at the item's own price. For an item priced 4.99, the entry gets FullPrice
    ' 4.99, Price 4.99 and Quantity 1.
    Add(item, item.Price, 1R)
  End Sub

  Public Sub Add(ByVal item As Item, ByVal priceSold As Decimal, ByVal quantity As Double)
    If item Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("item", GetType(Item))
    Add(item.Cost, item.Price, item.ID, priceSold, quantity)
  End Sub


  Public Sub Add(ByVal cost As Decimal, ByVal fullPrice As Decimal, ByVal itemID As Integer)
    Add(cost, fullPrice, itemID, fullPrice, 1)
  End Sub


  Public Sub Add(ByVal cost As Decimal, ByVal fullPrice As Decimal, ByVal itemID As Integer, ByVal priceSold As Decimal, ByVal quantity As Double)
    ' Zero is accepted; only negative ids throw.
    If itemID < 0 Then ExceptionHelper.ThrowCannotBeNegativeArgumentOutOfRangeException("itemID")
    'ensure appropriate data in new entry object
    Dim ent As New TransactionEntry(cost, fullPrice, itemID, Owner.StoreId, Owner.TransactionNumber)
    ent.Price = priceSold
    ent.Quantity = quantity
    ' The base Add goes through InsertItem below, which sets store and transaction number again
    ' from the owner.
    MyBase.Add(ent)
  End Sub

#End Region


#Region " Business Rules "

  Protected Overrides Function AddNewCore() As Object
    ' Blank entries through AddNew are refused because an entry needs cost, price and item id,
    ' which only the Add overloads supply.
    Throw New NotSupportedException()
  End Function

  Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As TransactionEntry)
    If item Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("item", GetType(TransactionEntry))
    item.SetParentInformation(Owner.StoreId, Owner.TransactionNumber)
    MyBase.InsertItem(index, item)
  End Sub

  Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As TransactionEntry)
    If item Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("item", GetType(TransactionEntry))
    item.SetParentInformation(Owner.StoreId, Owner.TransactionNumber)
    MyBase.SetItem(index, item)
  End Sub

#End Region

End Class
