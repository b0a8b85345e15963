' Holds the entries of one Order and creates them through five Add overloads. Each overload
' narrows down to the one taking an item ID, quantity, cost, full price, sold price and
' description. The overloads taking an Item fill missing values from it, with a default quantity
' of 1.
Option Strict On
Option Explicit On

Imports RALVELIX.Data
Imports RALVELIX.Common

<Serializable()> _
Public Class OrderEntryCollection
  Inherits BusinessObjectChildListBase(Of OrderEntryCollection, Order, OrderEntry)

#Region " Constructors "

  Protected Friend Sub New(ByVal owner As Order)
    MyBase.New(owner)
  End Sub

#End Region '  Constructors 

#Region " Methods "

  Public Function Add(ByVal item As Item) As OrderEntry
    Return Add(item, 1)
  End Function

  ''' <summary>
  ''' Checks item for Nothing before reading item.Price and item.Description, since it reads those
  ''' itself instead of passing item on unchanged.
  ''' </summary>
  Public Function Add(ByVal item As Item, ByVal quantityOnOrder As Double) As OrderEntry
    If item Is Nothing Then
      ExceptionHelper.ThrowNullObjectArgumentNullException("item", GetType(Item))
    End If

    Return Add(item, quantityOnOrder, item.Price, item.Description)
  End Function

  Public Function Add(ByVal item As Item, ByVal quantityOnOrder As Double, ByVal priceSold As Decimal, ByVal description As String) As OrderEntry
    If item Is Nothing Then
      ExceptionHelper.ThrowNullObjectArgumentNullException("item", GetType(Item))
    End If

    Return Add(item.ID, quantityOnOrder, item.Cost, item.Price, priceSold, description)
  End Function

  Public Function Add(ByVal itemID As Integer, ByVal quantityOnOrder As Double, ByVal cost As Decimal, ByVal fullPrice As Decimal, ByVal priceSold As Decimal) As OrderEntry
    Return Add(itemID, quantityOnOrder, cost, fullPrice, priceSold, String.Empty)
  End Function

  ''' <summary>
  ''' An itemID of 0 is accepted and only negative values are rejected; quantity and prices are not
  ''' checked. The entry copies the owner's OrderNumber and StoreId at this moment, so entries added
  ''' to an order made with the public constructor carry order id 0.
  ''' </summary>
  Public Function Add(ByVal itemID As Integer, ByVal quantityOnOrder As Double, ByVal cost As Decimal, ByVal fullPrice As Decimal, ByVal priceSold As Decimal, ByVal description As String) As OrderEntry
    If itemID < 0 Then
      ExceptionHelper.ThrowCannotBeNegativeArgumentOutOfRangeException("itemID")
    End If

    If description Is Nothing Then
      description = String.Empty
    End If

    Dim entry As New OrderEntry(itemID, Owner.OrderNumber, Owner.StoreId)
    entry.Cost = cost
    entry.Description = description
    entry.FullPrice = fullPrice
    entry.PriceSold = priceSold
    entry.QuantityOnOrder = quantityOnOrder

    MyBase.Add(entry)
    Return entry
  End Function

  ''' <summary>
  ''' Throws NotSupportedException, blocking the base class's add-new path, so an entry cannot be
  ''' created without the values the Add overloads supply.
  ''' </summary>
  Protected Overrides Function AddNewCore() As Object
    Throw New NotSupportedException()
  End Function

#End Region '  Methods 

End Class
