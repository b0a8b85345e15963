' Represents one line of a transaction: the item sold, its cost and full price, the price actually
' charged, the quantity, tax, sales rep and reason-code links. Id, cost, full price and item are
' fixed at construction. StoreId and TransactionNumber change only through SetParentInformation,
' which the owning collection calls on each insert and replace so lines follow their transaction.
' The Price and Quantity setters also announce ExtendedPrice, the one derived value, so listeners
' see it change.
Imports RALVELIX.Common
Imports RALVELIX.Data

<Serializable()> Public Class TransactionEntry
  Inherits BusinessObjectBase(Of TransactionEntry)

#Region " Member Variables "

  Private m_Comment As String
  Private m_Commission As Decimal
  Private m_Cost As Decimal
  Private m_DetailID As Integer
  Private m_DiscountReasonCodeID As Integer
  Private m_ID As Integer
  Private m_ItemID As Integer
  Private m_Price As Decimal
  Private m_PriceSource As PriceSource
  ''' <summary>
  ''' A Double, unlike the Decimal money fields, so fractional quantities are allowed.
  ''' </summary>
  Private m_Quantity As Double
  Private m_QuantityDiscountID As Integer
  Private m_ReturnReasonCodeID As Integer
  Private m_SalesRepID As Integer
  Private m_SalesTax As Decimal
  Private m_StoreID As Integer
  Private m_Taxable As Boolean
  Private m_TaxChangeReasonCodeID As Integer
  ''' <summary>
  ''' The undiscounted price, fixed at construction; Price can later differ from it.
  ''' </summary>
  Private m_FullPrice As Decimal
  Private m_TransactionNumber As Integer

#End Region

#Region " Constructors "

  ''' <summary>
  ''' Sets every value that has no setter. Price, Quantity, Commission, SalesTax and Taxable keep
  ''' their type defaults, and Comment starts empty. It does not call MarkNew.
  ''' </summary>
  Protected Friend Sub New(ByVal cost As Decimal, ByVal discountReasonCodeId As Integer, ByVal fullPrice As Decimal, ByVal id As Integer, ByVal itemId As Integer, ByVal quantityDiscountId As Integer, ByVal returnReasonCodeId As Integer, ByVal salesRepId As Integer, ByVal storeId As Integer, ByVal taxChangeReasonCodeId As Integer, ByVal transactionNumber As Integer)
    m_Comment = String.Empty
    m_Cost = cost
    m_DiscountReasonCodeID = discountReasonCodeId
    m_FullPrice = fullPrice
    m_ID = id
    m_ItemID = itemId
    m_QuantityDiscountID = quantityDiscountId
    m_ReturnReasonCodeID = returnReasonCodeId
    m_SalesRepID = salesRepId
    m_StoreID = storeId
    m_TaxChangeReasonCodeID = taxChangeReasonCodeId
    m_TransactionNumber = transactionNumber
  End Sub

  ''' <summary>
  ''' Creates a new line with id, reason codes and sales rep all 0. Price starts equal to the full
  ''' price, assigned straight to the field rather than through SetProperty, before MarkNew.
  ''' Quantity stays 0 until a caller sets it.
  ''' </summary>
  Protected Friend Sub New(ByVal cost As Decimal, ByVal fullPrice As Decimal, ByVal itemId As Integer, ByVal storeId As Integer, ByVal transactionNumber As Integer)
    Me.New(cost, 0, fullPrice, 0, itemId, 0, 0, 0, storeId, 0, transactionNumber)
    m_Price = fullPrice
    MarkNew()
  End Sub

#End Region

#Region " Validation "

  Protected Overrides Sub AddBusinessRules()
    ' Comment is the only checked field, at most 255 characters.
    ValidationRules.AddRule(AddressOf Validation.CommonRules.StringMaxLength, New Validation.MaxLengthRuleArgs("Comment", 255))
  End Sub

#End Region

#Region " Business Rules "

  Public Overrides Function GetIdValue() As Int32
    ' Identity is Id, which is 0 for every entry made by the short constructor.
    Return Id
  End Function

  ''' <summary>
  ''' Called by TransactionEntryCollection on insert and replace. An entry placed into a list
  ''' therefore takes that transaction's store and number, overwriting what its constructor
  ''' received.
  ''' </summary>
  Protected Friend Sub SetParentInformation(ByVal storeId As Integer, ByVal transactionNumber As Integer)
    SetProperty(Of Integer)("TransactionNumber", m_TransactionNumber, transactionNumber)
    SetProperty(Of Integer)("StoreID", m_StoreID, storeId)
  End Sub

#End Region

#Region " Properties "

#Region " Public "

  Public Property Comment() As String
    Get
      Return m_Comment
    End Get
    Set(ByVal value As String)
      If value Is Nothing Then value = String.Empty
      SetProperty(Of String)("Comment", m_Comment, value)
    End Set
  End Property

  Public Property Commission() As Decimal
    Get
      Return m_Commission
    End Get
    Set(ByVal value As Decimal)
      ' The type argument is inferred as Decimal from m_Commission.
      SetProperty("Commission", m_Commission, value)
    End Set
  End Property

  Public ReadOnly Property Cost() As Decimal
    Get
      Return m_Cost
    End Get
  End Property

  Public Property DetailId() As Integer
    Get
      Return m_DetailID
    End Get
    Set(ByVal value As Integer)
      SetProperty(Of Integer)("DetailId", m_DetailID, value)
    End Set
  End Property

  Public Property DiscountReasonCodeId() As Integer
    Get
      Return m_DiscountReasonCodeID
    End Get
    Set(ByVal value As Integer)
      SetProperty(Of Integer)("DiscountReasonCodeId", m_DiscountReasonCodeID, value)

    End Set
  End Property

  ''' <summary>
  ''' Derived, not stored. Multiplying the Decimal Price by the Double Quantity yields a Double,
  ''' which is converted back to Decimal on return; Price 2.50 and Quantity 3 give 7.5.
  ''' </summary>
  Public ReadOnly Property ExtendedPrice() As Decimal
    Get
      Return Price * Quantity
    End Get
  End Property

  Public ReadOnly Property FullPrice() As Decimal
    Get
      Return m_FullPrice
    End Get
  End Property

  Public ReadOnly Property Id() As Integer
    Get
      Return m_ID
    End Get
  End Property

  Public ReadOnly Property ItemId() As Integer
    Get
      Return m_ItemID
    End Get
  End Property

  Public Property Price() As Decimal
    Get
      Return m_Price
    End Get
    Set(ByVal value As Decimal)
      SetProperty(Of Decimal)("Price", m_Price, value)
      ' ExtendedPrice has no setter of its own, so its change notice is raised here once the new
      ' price is stored. The Quantity setter does the same.
      OnPropertyChanged("ExtendedPrice")
    End Set
  End Property

  Public Property PriceSource() As PriceSource
    Get
      Return m_PriceSource
    End Get
    Set(ByVal value As PriceSource)
      SetProperty(Of PriceSource)("PriceSource", m_PriceSource, value)

    End Set
  End Property

  Public Property Quantity() As Double
    Get
      Return m_Quantity
    End Get
    Set(ByVal value As Double)
      SetProperty(Of Double)("Quantity", m_Quantity, value)
      OnPropertyChanged("ExtendedPrice")
    End Set
  End Property

  Public Property QuantityDiscountId() As Integer
    Get
      Return m_QuantityDiscountID
    End Get
    Set(ByVal value As Integer)
      SetProperty(Of Integer)("QuantityDiscountId", m_QuantityDiscountID, value)
    End Set
  End Property

  Public Property ReturnReasonCodeId() As Integer
    Get
      Return m_ReturnReasonCodeID
    End Get
    Set(ByVal value As Integer)
      SetProperty(Of Integer)("ReturnReasonCodeId", m_ReturnReasonCodeID, value)

    End Set
  End Property

  Public Property SalesRepId() As Integer
    Get
      Return m_SalesRepID
    End Get
    Set(ByVal value As Integer)
      SetProperty(Of Integer)("SalesRepId", m_SalesRepID, value)
    End Set
  End Property

  Public Property SalesTax() As Decimal
    Get
      Return m_SalesTax
    End Get
    Set(ByVal value As Decimal)
      SetProperty(Of Decimal)("SalesTax", m_SalesTax, value)
    End Set
  End Property

  Public ReadOnly Property StoreId() As Integer
    Get
      Return m_StoreID
    End Get
  End Property

  Public Property Taxable() As Boolean
    Get
      Return m_Taxable
    End Get
    Set(ByVal value As Boolean)
      SetProperty(Of Boolean)("Taxable", m_Taxable, value)
    End Set
  End Property

  Public Property TaxChangeReasonCodeId() As Integer
    Get
      Return m_TaxChangeReasonCodeID
    End Get
    Set(ByVal value As Integer)
      SetProperty(Of Integer)("TaxChangeReasonCodeId", m_TaxChangeReasonCodeID, value)
    End Set
  End Property

  Public ReadOnly Property TransactionNumber() As Integer
    Get
      Return m_TransactionNumber
    End Get
  End Property

#End Region

#End Region

End Class
