' Keeps the ship-to addresses of one Customer, creating new entries with negative temporary ids
' and pointing every inserted or replaced item at the owner's customer id.
#Region " Imports "

Imports RALVELIX.Common
Imports RALVELIX.Data

#End Region
<Serializable()> _
Public Class ShipToAddressCollection : Inherits BusinessObjectChildListBase(Of ShipToAddressCollection, Customer, ShipToAddress)

#Region " Constructors "

Protected Friend Sub New(ByVal owner As Customer)
  MyBase.New(owner)
  ' AllowNew lets the list create items through AddNewCore.
  AllowNew = True
End Sub

#End Region

#Region " Methods "

Protected Overrides Function AddNewCore() As Object
  Return New ShipToAddress(Owner.Id, FindNextAutoId(), Owner.StoreId)
End Function

''' <summary>
''' Example: ids 12, -1 and -3 give a minimum of -3 and a result of -4; an empty list or one with
''' only positive ids gives -1, so the result is below every id present.
''' </summary>
Protected Overridable Function FindNextAutoId() As Integer
  Dim id As Integer
  Dim src As ShipToAddress
  For Each src In Me
    If src.Id < id Then id = src.Id
  Next
  Return id - 1
End Function

Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As ShipToAddress)
  If item Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("item", GetType(ShipToAddress))
  ' Duplicates, as judged by ShipToAddress.Equals, are skipped silently.
  If Contains(item) Then Return
  item.SetCustomerId(Owner.Id)
  MyBase.InsertItem(index, item)
End Sub

Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As ShipToAddress)
  If item Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("item", GetType(ShipToAddress))
  item.SetCustomerId(Owner.Id)
  MyBase.SetItem(index, item)
End Sub

Protected Overrides Sub RemoveItem(ByVal index As Integer)
  Dim item = Me(index)
  MyBase.RemoveItem(index)
End Sub

#End Region
End Class
