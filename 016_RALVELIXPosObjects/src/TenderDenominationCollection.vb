' Holds the denominations of one tender as a child list and keeps every item's TenderId matching
' that tender. Both insertion and replacement at an index reject Nothing. Both stamp the owner's
' Id on the item before handing it to the base list.
Imports RALVELIX.Common
Imports RALVELIX.Data

<Serializable()> Public Class TenderDenominationCollection
  Inherits BusinessObjectListBase(Of TenderDenominationCollection, TenderDenomination)

#Region " Member Variables "

  ''' <summary>
  ''' Excluded from undo by NotUndoable; set once in the constructor and never Nothing after it
  ''' returns.
  ''' </summary>
  <NotUndoable()> Private m_OwningTender As Tender

#End Region

#Region " Constructors "

  Protected Friend Sub New(ByVal owningTender As Tender)
    If owningTender Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("owningTender", GetType(Tender))
    m_OwningTender = owningTender
    MarkAsChild()
  End Sub

#End Region

#Region " Business Rules "

  Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As TenderDenomination)
    If item Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("item", GetType(TenderDenomination))
    ' The id is stamped before the base insert, so the item already carries the tender id when the
    ' base list stores it.
    item.SetOwningTender(OwningTender)
    MyBase.InsertItem(index, item)
  End Sub

  Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As TenderDenomination)
    If item Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("item", GetType(TenderDenomination))
    item.SetOwningTender(OwningTender)
    MyBase.SetItem(index, item)
  End Sub

#End Region

#Region " Properties "

  Protected ReadOnly Property OwningTender() As Tender
    Get
      Return m_OwningTender
    End Get
  End Property

#End Region

End Class
