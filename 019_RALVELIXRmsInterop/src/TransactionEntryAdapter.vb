' Wraps a point-of-sale transaction entry object and its session object, and passes each property
' read and write and each method call straight through to the wrapped entry via RawObject. Calls
' that return a StatusCategory count Success and Warning as done, and throw RmsException built
' from CurrentStatusText and the status for anything else. Related objects such as the item, sales
' rep, reason codes and tag-behind entry come back as new adapters that share this entry's raw
' session object, so each read builds a fresh wrapper instead of returning a cached one. The
' price, discount, tax, quantity, sales-rep and scale methods compile only when CRIND_INTERFACE is
' not defined.
Imports System.Diagnostics.CodeAnalysis
Imports System.ComponentModel
Imports RALVELIX.Common

''' <summary>
''' Sealed wrapper that keeps no state of its own beyond the two raw objects held by RmsAdapterBase,
''' so every value it reports is read live from the wrapped entry.
''' </summary>
Public NotInheritable Class TransactionEntryAdapter
  Inherits RmsAdapterBase

#Region "Constructors"

  ''' <summary>
  ''' Friend, so only code in this assembly can wrap an entry; both raw objects go to the base,
  ''' which exposes them as RawObject and RawSessionObject.
  ''' </summary>
  Friend Sub New(ByVal rawTransactionEntryObject As Object, ByVal rawSessionObject As Object)
    MyBase.New(rawTransactionEntryObject, rawSessionObject)
  End Sub

#End Region

#Region " Public Members "

#Region " Methods "

  ''' <summary>
  ''' Builds the new text by reading and writing Comment, so the setter's Truncate step applies to
  ''' the combined result. For example, a current comment of "A" plus "B" becomes "A", a newline,
  ''' then "B".
  ''' </summary>
  Public Sub AppendComment(ByVal commentText As String)
    ' Null is treated as empty text, so the concatenation below never works with Nothing.
    If commentText Is Nothing Then commentText = String.Empty

    ' The separator is added only when there is existing text, so a first comment has no leading
    ' newline; appending an empty string to existing text still adds a trailing newline.
    If Not String.IsNullOrEmpty(Me.Comment) Then
      Me.Comment &= Environment.NewLine
    End If

    Me.Comment &= commentText
  End Sub

  Public Sub ClearSalesRep()
    Me.RawObject.ClearSalesRep()
  End Sub

  ''' <summary>
  ''' The three serial parts and the create flag are passed through unchanged; a Warning status is
  ''' swallowed, so callers never see it.
  ''' </summary>
  Public Sub LoadSerial(ByVal serialNumber As String, ByVal serialNumber2 As String, ByVal serialNumber3 As String, ByVal create As Boolean)
    Dim status As StatusCategory = Me.RawObject.LoadSerial(serialNumber, serialNumber2, serialNumber3, create)

    ' Shared status rule: Success and Warning return quietly, and every other category becomes an
    ' RmsException carrying the current status text and the category; the methods below repeat it.
    Select Case status
      Case StatusCategory.Success, StatusCategory.Warning
        Return
      Case Else
        Throw New RALVELIX.RmsInterop.RmsException(Me.CurrentStatusText, status)
    End Select
  End Sub

#If Not CRIND_INTERFACE Then
  ''' <summary>
  ''' Forwarded directly; the raw call's result is not examined, so this method raises no
  ''' RmsException of its own.
  ''' </summary>
  Public Sub ResetPriceSource()
    Me.RawObject.ResetPriceSource()
  End Sub

  Public Sub RevertToSavedPrice()
    Me.RawObject.RevertToSavedPrice()
  End Sub

  Public Sub SavePrice()
    Me.RawObject.SavePrice()
  End Sub

  ''' <summary>
  ''' The discount method and percent reach the raw entry unchanged; no range check on percent is
  ''' made here.
  ''' </summary>
  Public Sub SetDiscount(ByVal discountMethod As DiscountMethod, ByVal percent As Double)
    Dim status As StatusCategory = Me.RawObject.SetDiscount(discountMethod, percent)

    Select Case status
      Case StatusCategory.Success, StatusCategory.Warning
        Return
      Case Else
        Throw New RALVELIX.RmsInterop.RmsException(Me.CurrentStatusText, status)
    End Select
  End Sub

  Public Sub SetExtendedPrice(ByVal price As Decimal)
    Dim status As StatusCategory = Me.RawObject.SetExtendedPrice(price)

    Select Case status
      Case StatusCategory.Success, StatusCategory.Warning
        Return
      Case Else
        Throw New RALVELIX.RmsInterop.RmsException(Me.CurrentStatusText, status)
    End Select
  End Sub

  ''' <summary>
  ''' Defaults setByCashier to True and then, through the next overload, updateEntryPrice to True.
  ''' </summary>
  <SuppressMessage("Microsoft.Design", "CA1011:ConsiderPassingBaseTypesAsParameters", Justification:="Proper type required.")> _
  Public Sub SetItemTax(ByVal newTax As ItemTaxAdapter)
    Me.SetItemTax(newTax, True)
  End Sub

  <SuppressMessage("Microsoft.Design", "CA1011:ConsiderPassingBaseTypesAsParameters", Justification:="Proper type required.")> _
  Public Sub SetItemTax(ByVal newTax As ItemTaxAdapter, ByVal setByCashier As Boolean)
    Me.SetItemTax(newTax, setByCashier, True)
  End Sub

  ''' <summary>
  ''' Both the wrapper and its RawObject are checked before the raw tax object is unwrapped and
  ''' handed to the entry; the result of the raw SetItemTax call is not examined.
  ''' </summary>
  <SuppressMessage("Microsoft.Design", "CA1011:ConsiderPassingBaseTypesAsParameters", Justification:="Proper type required.")> _
  Public Sub SetItemTax(ByVal newTax As ItemTaxAdapter, ByVal setByCashier As Boolean, ByVal updateEntryPrice As Boolean)
    If newTax Is Nothing Then
      ExceptionHelper.ThrowNullObjectInvalidOperationException("newTax", GetType(ItemTaxAdapter))
    End If

    If newTax.RawObject Is Nothing Then
      ExceptionHelper.ThrowInvalidOperationException("ItemTaxAdapter.RawObject is not set.")
    End If

    Me.RawObject.SetItemTax(newTax.RawObject, setByCashier, updateEntryPrice)
  End Sub

  ''' <summary>
  ''' Defaults applyRounding to True; the next overload then defaults isPriceMustBeEntered to False.
  ''' </summary>
  Public Sub SetPrice(ByVal price As Decimal)
    Me.SetPrice(price, True)
  End Sub

  Public Sub SetPrice(ByVal price As Decimal, ByVal applyRounding As Boolean)
    Me.SetPrice(price, applyRounding, False)
  End Sub

  ''' <summary>
  ''' All three SetPrice overloads end here, so the status check runs once for every price change
  ''' made through this class.
  ''' </summary>
  Public Sub SetPrice(ByVal price As Decimal, ByVal applyRounding As Boolean, ByVal isPriceMustBeEntered As Boolean)
    Dim status As StatusCategory = Me.RawObject.SetPrice(price, applyRounding, isPriceMustBeEntered)

    Select Case status
      Case StatusCategory.Success, StatusCategory.Warning
        Return
      Case Else
        Throw New RALVELIX.RmsInterop.RmsException(Me.CurrentStatusText, status)
    End Select
  End Sub

  ''' <summary>
  ''' Quantity on order and quantity purchased are set by separate raw calls; neither method changes
  ''' the other value here.
  ''' </summary>
  Public Sub SetQuantityOnOrder(ByVal quantity As Double)
    Dim status As StatusCategory = Me.RawObject.SetQuantityOnOrder(quantity)

    Select Case status
      Case StatusCategory.Success, StatusCategory.Warning
        Return
      Case Else
        Throw New RALVELIX.RmsInterop.RmsException(Me.CurrentStatusText, status)
    End Select
  End Sub

  Public Sub SetQuantityPurchased(ByVal quantity As Double)
    Dim status As StatusCategory = Me.RawObject.SetQuantityPurchased(quantity)

    Select Case status
      Case StatusCategory.Success, StatusCategory.Warning
        Return
      Case Else
        Throw New RALVELIX.RmsInterop.RmsException(Me.CurrentStatusText, status)
    End Select
  End Sub

  ''' <summary>
  ''' Passes id 0 so that the number alone picks the rep; SetSalesRep("") or SetSalesRep(Nothing)
  ''' clears the rep.
  ''' </summary>
  Public Sub SetSalesRep(ByVal number As String)
    Me.SetSalesRep(0, number)
  End Sub

  ''' <summary>
  ''' Passes an empty number so that the id alone picks the rep; SetSalesRep(0) clears the rep.
  ''' </summary>
  Public Sub SetSalesRep(ByVal id As Integer)
    Me.SetSalesRep(id, String.Empty)
  End Sub

  ''' <summary>
  ''' Id 0 together with a null or empty number means "no rep" and calls ClearSalesRep without
  ''' checking any status. Any other pair goes to LoadSalesRep; for example (0, "12") loads by
  ''' number and (5, "") loads by id.
  ''' </summary>
  Private Sub SetSalesRep(ByVal id As Integer, ByVal number As String)
    If id = 0 AndAlso String.IsNullOrEmpty(number) Then
      Me.ClearSalesRep()
    Else
      Dim status As StatusCategory = Me.RawObject.LoadSalesRep(id, number)

      Select Case status
        Case StatusCategory.Success, StatusCategory.Warning
          Return
        Case Else
          Throw New RALVELIX.RmsInterop.RmsException(Me.CurrentStatusText, status)
      End Select
    End If
  End Sub

  Public Sub SetTaxable(ByVal taxable As Boolean)
    Dim status As StatusCategory = Me.RawObject.SetTaxable(taxable)

    Select Case status
      Case StatusCategory.Success, StatusCategory.Warning
        Return
      Case Else
        Throw New RALVELIX.RmsInterop.RmsException(Me.CurrentStatusText, status)
    End Select
  End Sub

  ''' <summary>
  ''' Passes only the flag; the weight value itself is not given here.
  ''' </summary>
  Public Sub SetWeightFromScale(ByVal isWeighed As Boolean)
    Dim status As StatusCategory = Me.RawObject.SetWeightFromScale(isWeighed)

    Select Case status
      Case StatusCategory.Success, StatusCategory.Warning
        Return
      Case Else
        Throw New RALVELIX.RmsInterop.RmsException(Me.CurrentStatusText, status)
    End Select
  End Sub
#End If

#End Region

#Region " Properties "

  ''' <summary>
  ''' Reads come back exactly as the raw entry holds them, while writes first go through Truncate
  ''' from RALVELIX.Common.
  ''' </summary>
  Public Property Comment() As String
    Get
      Return Me.RawObject.Comment
    End Get
    Set(ByVal value As String)
      Me.RawObject.Comment = value.Truncate
    End Set
  End Property

  Public ReadOnly Property CostOfGoods() As Decimal
    Get
      Return Me.RawObject.CostOfGoods
    End Get
  End Property

  Public ReadOnly Property CostOfGoodsPurchased() As Decimal
    Get
      Return Me.RawObject.CostOfGoodsPurchased
    End Get
  End Property

  Public Property Description() As String
    Get
      Return Me.RawObject.Description
    End Get
    Set(ByVal value As String)
      Me.RawObject.Description = value
    End Set
  End Property

  Public ReadOnly Property Discount() As Decimal
    Get
      Return Me.RawObject.Discount
    End Get
  End Property

  Public ReadOnly Property DiscountOccurred() As Boolean
    Get
      Return Me.RawObject.DiscountOccurred
    End Get
  End Property

  Public ReadOnly Property DiscountPercentage() As Double
    Get
      Return Me.RawObject.DiscountPercentage
    End Get
  End Property

  ''' <summary>
  ''' The getter maps a missing raw code to Nothing and otherwise wraps it in a new adapter, so two
  ''' reads never return the same instance. The setter clears the raw code on Nothing and otherwise
  ''' stores the wrapper's RawObject.
  ''' </summary>
  Public Property DiscountReasonCode() As ReasonCodeAdapter
    Get
      If Me.RawObject.DiscountReasonCode Is Nothing Then
        Return Nothing
      Else
        Return New ReasonCodeAdapter(Me.RawObject.DiscountReasonCode, Me.RawSessionObject)
      End If
    End Get
    Set(ByVal value As ReasonCodeAdapter)
      If value Is Nothing Then
        Me.RawObject.DiscountReasonCode = Nothing
      Else
        Me.RawObject.DiscountReasonCode = value.RawObject
      End If
    End Set
  End Property

  ''' <summary>
  ''' Hidden from editor member lists but still public and callable.
  ''' </summary>
  <EditorBrowsable(EditorBrowsableState.Never)> _
  Public ReadOnly Property ExtendedBasePrice() As Decimal
    Get
      Return Me.RawObject.ExtendedBasePrice
    End Get
  End Property

  Public ReadOnly Property ExtendedDiscount() As Decimal
    Get
      Return Me.RawObject.ExtendedDiscount
    End Get
  End Property

  Public ReadOnly Property ExtendedDiscountOnOrder() As Decimal
    Get
      Return Me.RawObject.ExtendedDiscountOnOrder
    End Get
  End Property

  Public ReadOnly Property ExtendedDiscountPurchased() As Decimal
    Get
      Return Me.RawObject.ExtendedDiscountPurchased
    End Get
  End Property

  Public ReadOnly Property ExtendedFullPrice() As Decimal
    Get
      Return Me.RawObject.ExtendedFullPrice
    End Get
  End Property

  Public ReadOnly Property ExtendedFullPriceOnOrder() As Decimal
    Get
      Return Me.RawObject.ExtendedFullPriceOnOrder
    End Get
  End Property

  Public ReadOnly Property ExtendedFullPricePurchased() As Decimal
    Get
      Return Me.RawObject.ExtendedFullPricePurchased
    End Get
  End Property

  Public ReadOnly Property ExtendedPrice() As Decimal
    Get
      Return Me.RawObject.ExtendedPrice
    End Get
  End Property

  Public ReadOnly Property ExtendedPriceOnOrder() As Decimal
    Get
      Return Me.RawObject.ExtendedPriceOnOrder
    End Get
  End Property

  Public ReadOnly Property ExtendedPricePurchased() As Decimal
    Get
      Return Me.RawObject.ExtendedPricePurchased
    End Get
  End Property

  Public ReadOnly Property FullPrice() As Decimal
    Get
      Return Me.RawObject.FullPrice
    End Get
  End Property

  Public ReadOnly Property IsDirty() As Boolean
    Get
      Return Me.RawObject.IsDirty
    End Get
  End Property

  Public ReadOnly Property IsPriceOverride() As Boolean
    Get
      Return Me.RawObject.IsPriceOverride
    End Get
  End Property

  ''' <summary>
  ''' Wraps whatever the raw Item returns in a new adapter on every read, without the Nothing check
  ''' the reason-code properties make.
  ''' </summary>
  Public ReadOnly Property Item() As ItemAdapter
    Get
      Return New ItemAdapter(Me.RawObject.Item, Me.RawSessionObject)
    End Get
  End Property

  Public ReadOnly Property Key() As String
    Get
      Return Me.RawObject.Key
    End Get
  End Property

  Public ReadOnly Property Price() As Decimal
    Get
      Return Me.RawObject.Price
    End Get
  End Property

  Public ReadOnly Property PriceSetByCashier() As Boolean
    Get
      Return Me.RawObject.PriceSetByCashier
    End Get
  End Property

  Public Property PriceSource() As PriceSource
    Get
      Return Me.RawObject.PriceSource
    End Get
    Set(ByVal value As PriceSource)
      Me.RawObject.PriceSource = value
    End Set
  End Property

  Public ReadOnly Property Quantity() As Double
    Get
      Return Me.RawObject.Quantity
    End Get
  End Property

  Public ReadOnly Property QuantityOnOrder() As Double
    Get
      Return Me.RawObject.QuantityOnOrder
    End Get
  End Property

  Public ReadOnly Property QuantityPurchased() As Double
    Get
      Return Me.RawObject.QuantityPurchased
    End Get
  End Property

  <EditorBrowsable(EditorBrowsableState.Never)> _
  Public ReadOnly Property QuantityPurchasedLastRequested() As Double
    Get
      Return Me.RawObject.QuantityPurchasedLastRequested
    End Get
  End Property

  Public ReadOnly Property QuantityReserved() As Double
    Get
      Return Me.RawObject.QuantityReserved
    End Get
  End Property

  ''' <summary>
  ''' Exposes the raw QuantityRTD member under the casing used in this class.
  ''' </summary>
  <SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId:="Rtd", Justification:="Done to match RMS methods.")> _
  Public ReadOnly Property QuantityRtd() As Double
    Get
      Return Me.RawObject.QuantityRTD()
    End Get
  End Property

  Public ReadOnly Property RequiresRandomWeightPriceEntry() As Boolean
    Get
      Return Me.RawObject.RequiresRandomWeightPriceEntry
    End Get
  End Property

  Public ReadOnly Property RequiresSerialNumber() As Boolean
    Get
      Return Me.RawObject.RequiresSerialNumber
    End Get
  End Property

  ''' <summary>
  ''' Follows the same mapping as DiscountReasonCode: Nothing on either side means no code, and
  ''' anything else is wrapped or unwrapped.
  ''' </summary>
  Public Property ReturnReasonCode() As ReasonCodeAdapter
    Get
      If Me.RawObject.ReturnReasonCode Is Nothing Then
        Return Nothing
      Else
        Return New ReasonCodeAdapter(Me.RawObject.ReturnReasonCode, Me.RawSessionObject)
      End If
    End Get
    Set(ByVal value As ReasonCodeAdapter)
      If value Is Nothing Then
        Me.RawObject.ReturnReasonCode = Nothing
      Else
        Me.RawObject.ReturnReasonCode = value.RawObject
      End If
    End Set
  End Property

  ''' <summary>
  ''' Always returns a new SalesRepAdapter, even after ClearSalesRep, because the raw SalesRep is
  ''' wrapped without a Nothing check.
  ''' </summary>
  Public ReadOnly Property SalesRep() As SalesRepAdapter
    Get
      Return New SalesRepAdapter(Me.RawObject.SalesRep, Me.RawSessionObject)
    End Get
  End Property

  <SuppressMessage("Microsoft.Naming", "CA1702:CompoundWordsShouldBeCasedCorrectly", MessageId:="TagAlong", Justification:="Correct casing.")> _
  Public ReadOnly Property TagAlongKey() As String
    Get
      Return Me.RawObject.TagAlongKey
    End Get
  End Property

  ''' <summary>
  ''' Returns Nothing when the raw entry has no tag-behind entry; otherwise it returns another
  ''' adapter of this class that shares the same session object.
  ''' </summary>
  Public ReadOnly Property TagBehindEntry() As TransactionEntryAdapter
    Get
      If Me.RawObject.TagBehindEntry Is Nothing Then
        Return Nothing
      Else
        Return New TransactionEntryAdapter(Me.RawObject.TagBehindEntry, Me.RawSessionObject)
      End If
    End Get
  End Property

  Public ReadOnly Property Tax() As Decimal
    Get
      Return Me.RawObject.Tax
    End Get
  End Property

  Public ReadOnly Property Taxable() As Boolean
    Get
      Return Me.RawObject.Taxable
    End Get
  End Property

  Public ReadOnly Property TaxChangeOccurred() As Boolean
    Get
      Return Me.RawObject.TaxChangeOccurred
    End Get
  End Property

  ''' <summary>
  ''' Uses the same Nothing and wrapping rules as the other reason-code properties.
  ''' </summary>
  Public Property TaxChangeReasonCode() As ReasonCodeAdapter
    Get
      If Me.RawObject.TaxChangeReasonCode Is Nothing Then
        Return Nothing
      Else
        Return New ReasonCodeAdapter(Me.RawObject.TaxChangeReasonCode, Me.RawSessionObject)
      End If
    End Get
    Set(ByVal value As ReasonCodeAdapter)
      If value Is Nothing Then
        Me.RawObject.TaxChangeReasonCode = Nothing
      Else
        Me.RawObject.TaxChangeReasonCode = value.RawObject
      End If
    End Set
  End Property

  Public ReadOnly Property TaxFixedAmount() As Decimal
    Get
      Return Me.RawObject.TaxFixedAmount
    End Get
  End Property

  Public ReadOnly Property TaxRate() As Double
    Get
      Return Me.RawObject.TaxRate
    End Get
  End Property

  ''' <summary>
  ''' The public name differs from the raw member: the value comes from the entry's PostID.
  ''' </summary>
  Public ReadOnly Property TransactionEntryId() As Integer
    Get
      Return Me.RawObject.PostID
    End Get
  End Property

  ''' <summary>
  ''' Passed through in both directions with no conversion or validation.
  ''' </summary>
  Public Property VoucherExpirationDate() As Date
    Get
      Return Me.RawObject.VoucherExpirationDate
    End Get
    Set(ByVal value As Date)
      Me.RawObject.VoucherExpirationDate = value
    End Set
  End Property

  Public ReadOnly Property WeightFromScale() As Boolean
    Get
      Return Me.RawObject.WeightFromScale
    End Get
  End Property

#End Region

#End Region

End Class
