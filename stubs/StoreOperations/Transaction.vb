' Stand-in for the host's business rules (QSRules): the POS transaction, its entries and its
' tenders. Totals are computed from the entries; tax is each taxable entry's extended price times
' its item's tax percentage.
Namespace QSRules

  ''' <summary>
  ''' The transaction being rung up on the register.
  ''' </summary>
  Public Class Transaction

    Private ReadOnly _Session As SessionClass

    Friend Sub New(ByVal session As SessionClass, ByVal transactionNumber As Integer)
      _Session = session
      Me.TransactionNumber = transactionNumber
      Me.TransactionType = 1 ' Sale
      Me.Entries = New TransactionEntries(session)
      Me.Tenders = New TenderEntries(session)
      Me.SalesRep = New SalesRep()
      Me.Comment = String.Empty
      Me.CurrentEntryKey = String.Empty
      Me.HoldComment = String.Empty
      Me.TransactionTime = Date.Now
    End Sub

    Public ReadOnly Property TransactionNumber As Integer
    Public ReadOnly Property TransactionTime As Date
    Public Property TransactionType As Integer
    Public ReadOnly Property Entries As TransactionEntries
    Public ReadOnly Property Tenders As TenderEntries
    Public Property Customer As Customer
    Public Property SalesRep As SalesRep
    Public Property DefaultDiscountReasonCode As ReasonCode
    Public Property Comment As String
    Public Property CurrentEntryKey As String
    Public Property HoldComment As String
    Public Property Recalled As Boolean
    Public Property RecallID As Integer
    Public Property RecallType As Integer

    Friend Sub Recall(ByVal type As Integer, ByVal id As Integer)
      Me.Recalled = True
      Me.RecallType = type
      Me.RecallID = id
    End Sub

    Public Function SetTransactionType(ByVal type As Integer) As StatusCategory
      Me.TransactionType = type
      Return StatusCategory.Success
    End Function

    Public Function SetCustomer(ByVal customerId As Integer, ByVal overrideExistingDiscount As Boolean) As StatusCategory
      Dim found As Customer = _Session.Customers.Find(Function(c) c.ID = customerId)
      If found Is Nothing Then Return _Session.Fail(StatusCategory.NotFound, "Customer " & customerId & " was not found.")
      Me.Customer = found
      Return StatusCategory.Success
    End Function

    Public Sub ClearCustomer()
      Me.Customer = Nothing
    End Sub

    Public Function LoadSalesRep(ByVal salesRepId As Integer) As StatusCategory
      Dim found As SalesRep = _Session.SalesReps.Find(Function(r) r.ID = salesRepId)
      If found Is Nothing Then Return _Session.Fail(StatusCategory.NotFound, "Sales rep " & salesRepId & " was not found.")
      Me.SalesRep = found
      Return StatusCategory.Success
    End Function

    Public Sub ClearSalesRep()
      Me.SalesRep = New SalesRep()
    End Sub

    Public Sub CalculateTotals()
      For Each entry As TransactionEntry In Me.Entries
        entry.Calculate()
      Next
    End Sub

    Public ReadOnly Property Subtotal As Decimal
      Get
        Return Me.Entries.Sum(Function(e) e.ExtendedPrice)
      End Get
    End Property

    Public ReadOnly Property SalesTax As Decimal
      Get
        Return Me.Entries.Sum(Function(e) e.Tax)
      End Get
    End Property

    Public ReadOnly Property Total As Decimal
      Get
        Return Me.Subtotal + Me.SalesTax
      End Get
    End Property

    ''' <summary>
    ''' Amount tendered, for one tender (by its description) or for all when the key is empty.
    ''' </summary>
    Public ReadOnly Property TotalTendered(ByVal tenderKey As String) As Decimal
      Get
        Return Me.Tenders.Where(Function(t) String.IsNullOrEmpty(tenderKey) OrElse t.Descriptor.Description = tenderKey).Sum(Function(t) t.AmountIn - t.AmountOut)
      End Get
    End Property

    Public ReadOnly Property Balance As Decimal
      Get
        Return Me.Total - Me.TotalTendered(String.Empty)
      End Get
    End Property

    ''' <summary>
    ''' Posts the transaction. A sale must be fully tendered; an aborted transaction posts as is.
    ''' </summary>
    Public Function Post() As StatusCategory
      Const Sale As Integer = 1
      If Me.TransactionType = Sale AndAlso Me.Balance <> 0D Then
        Return _Session.Fail(StatusCategory.Validation, "The transaction has a balance due of " & Me.Balance & ".")
      End If
      Return StatusCategory.Success
    End Function

  End Class

  ''' <summary>
  ''' The entries of a transaction, by position (0-based) or by key.
  ''' </summary>
  Public Class TransactionEntries
    Implements IEnumerable(Of TransactionEntry)

    Private ReadOnly _Session As SessionClass
    Private ReadOnly _Entries As New List(Of TransactionEntry)
    Private _NextKey As Integer = 1

    Friend Sub New(ByVal session As SessionClass)
      _Session = session
    End Sub

    Public ReadOnly Property Count As Integer
      Get
        Return _Entries.Count
      End Get
    End Property

    Default Public ReadOnly Property Item(ByVal indexOrKey As Object) As TransactionEntry
      Get
        If TypeOf indexOrKey Is String Then Return _Entries.Find(Function(e) e.Key = CStr(indexOrKey))
        Return _Entries(CInt(indexOrKey))
      End Get
    End Property

    ''' <summary>
    ''' Adds an item, found by its ID or else by its lookup code, after afterKey or before
    ''' beforeKey when one is given, else at the end. Returns Nothing when the item isn't found.
    ''' </summary>
    Public Function Add(ByVal itemId As Integer, ByVal itemLookupCode As String, ByVal quantityPurchased As Double, ByVal quantityOnOrder As Double, ByVal useComponentPrice As Boolean, ByVal componentPrice As Decimal, ByVal beforeKey As String, ByVal afterKey As String, ByVal overrideBuyXGetY As Boolean) As TransactionEntry
      Dim found As Item = _Session.Items.Find(Function(i) i.ID = itemId OrElse (itemId = 0 AndAlso i.ItemLookupCode = itemLookupCode))
      If found Is Nothing Then
        _Session.Fail(StatusCategory.NotFound, "Item " & If(itemId <> 0, CStr(itemId), itemLookupCode) & " was not found.")
        Return Nothing
      End If

      Dim entry As New TransactionEntry(CStr(_NextKey), found, quantityPurchased, quantityOnOrder, If(useComponentPrice, componentPrice, found.Price))
      _NextKey += 1

      Dim position As Integer = _Entries.Count
      Dim afterIndex As Integer = _Entries.FindIndex(Function(e) e.Key = afterKey)
      Dim beforeIndex As Integer = _Entries.FindIndex(Function(e) e.Key = beforeKey)
      If afterIndex >= 0 Then
        position = afterIndex + 1
      ElseIf beforeIndex >= 0 Then
        position = beforeIndex
      End If
      _Entries.Insert(position, entry)
      _Session.Transaction.CurrentEntryKey = entry.Key
      Return entry
    End Function

    Public Function Remove(ByVal entry As TransactionEntry, ByVal cashierOverride As Boolean) As StatusCategory
      If Not _Entries.Remove(entry) Then Return _Session.Fail(StatusCategory.NotFound, "The entry is not in the transaction.")
      If _Session.Transaction.CurrentEntryKey = entry.Key Then _Session.Transaction.CurrentEntryKey = String.Empty
      Return StatusCategory.Success
    End Function

    Public Function GetEnumerator() As IEnumerator(Of TransactionEntry) Implements IEnumerable(Of TransactionEntry).GetEnumerator
      Return _Entries.GetEnumerator()
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
      Return _Entries.GetEnumerator()
    End Function

  End Class

  ''' <summary>
  ''' One line of a transaction.
  ''' </summary>
  Public Class TransactionEntry

    Friend Sub New(ByVal key As String, ByVal item As Item, ByVal quantityPurchased As Double, ByVal quantityOnOrder As Double, ByVal price As Decimal)
      Me.Key = key
      Me.Item = item
      Me.Description = item.Description
      Me.QuantityPurchased = quantityPurchased
      Me.QuantityOnOrder = quantityOnOrder
      Me.Price = price
      Me.Taxable = item.Taxable
      Me.Comment = String.Empty
      Me.Calculate()
    End Sub

    Public ReadOnly Property Key As String
    Public ReadOnly Property Item As Item
    Public Property Description As String
    Public Property Comment As String
    Public ReadOnly Property Price As Decimal
    Public ReadOnly Property QuantityPurchased As Double
    Public ReadOnly Property QuantityOnOrder As Double
    Public ReadOnly Property Taxable As Boolean
    Public ReadOnly Property ExtendedPrice As Decimal
    Public ReadOnly Property Tax As Decimal

    Public ReadOnly Property Quantity As Double
      Get
        Return Me.QuantityPurchased + Me.QuantityOnOrder
      End Get
    End Property

    Friend Sub Calculate()
      _ExtendedPrice = Math.Round(Me.Price * CDec(Me.Quantity), 2)
      _Tax = If(Me.Taxable, Math.Round(_ExtendedPrice * CDec(Me.Item.TaxPercentage) / 100D, 2), 0D)
    End Sub

  End Class

  ''' <summary>
  ''' The tenders of a transaction: one blank entry for each tender the store takes.
  ''' </summary>
  Public Class TenderEntries
    Implements IEnumerable(Of TenderEntry)

    Private ReadOnly _Entries As New List(Of TenderEntry)

    Friend Sub New(ByVal session As SessionClass)
      For Each descriptor As TenderDescriptor In session.TenderDescriptors
        _Entries.Add(New TenderEntry(descriptor))
      Next
    End Sub

    Public ReadOnly Property Count As Integer
      Get
        Return _Entries.Count
      End Get
    End Property

    Default Public ReadOnly Property Item(ByVal index As Integer) As TenderEntry
      Get
        Return _Entries(index)
      End Get
    End Property

    ''' <summary>
    ''' The entry of the tender with this ID, or Nothing.
    ''' </summary>
    Public Function Find(ByVal tenderId As Integer) As TenderEntry
      Return _Entries.Find(Function(t) t.Descriptor.ID = tenderId)
    End Function

    Public Function GetEnumerator() As IEnumerator(Of TenderEntry) Implements IEnumerable(Of TenderEntry).GetEnumerator
      Return _Entries.GetEnumerator()
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
      Return _Entries.GetEnumerator()
    End Function

  End Class

  ''' <summary>
  ''' The amount given (in) and returned (out) in one tender.
  ''' </summary>
  Public Class TenderEntry

    Friend Sub New(ByVal descriptor As TenderDescriptor)
      Me.Descriptor = descriptor
    End Sub

    Public ReadOnly Property Descriptor As TenderDescriptor
    Public Property AmountIn As Decimal
    Public Property AmountOut As Decimal

  End Class

End Namespace
