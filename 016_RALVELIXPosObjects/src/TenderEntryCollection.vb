' Keeps the tender entries of one Transaction as a child list, with that transaction passed to the
' base constructor as owner. Insertion rejects Nothing before reaching the base list, while
' replacement passes the item straight through.
Imports RALVELIX.Common
Imports RALVELIX.Data

<Serializable()> Public Class TenderEntryCollection
  Inherits BusinessObjectChildListBase(Of TenderEntryCollection, Transaction, TenderEntry)

#Region " Constructors "

  Protected Friend Sub New(ByVal owner As Transaction)
    MyBase.New(owner)
  End Sub

#End Region

#Region " Business Rules "

  Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As TenderEntry)
    If item Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("item", GetType(TenderEntry))
    MyBase.InsertItem(index, item)
  End Sub

  Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As TenderEntry)
    MyBase.SetItem(index, item)
  End Sub

#End Region

End Class
