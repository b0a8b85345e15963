' Holds one order in memory: its header values, the collection of line entries that belongs to it,
' and money figures derived from those entries. Keys, timestamps, the store and the deposit as
' loaded are fixed at construction. Other values change through SetProperty under their property
' names. Subtotal sums the entries on every read, but Total is stored and changes only when
' CalculateTotal runs or Total is set directly. So Balance picks up changes to entries, tax or
' shipping only after CalculateTotal has been called. Validity and the modified flag take in the
' entries as well as the order's own fields.
Option Strict On
Option Explicit On

Imports RALVELIX.Data
Imports RALVELIX.Data.Validation
Imports RALVELIX.Common

<Serializable()> _
Public Class Order
  Inherits BusinessObjectBase(Of Order)

#Region " Constructors "

#Region " Private "

  ''' <summary>
  ''' Loads an existing order. Every key and timestamp and the stored deposit come from the caller,
  ''' so read-only values such as OrderNumber, DateCreated, OriginalDeposit and StoreId can only be
  ''' set here.
  ''' </summary>
  Protected Friend Sub New(ByVal customerId As Integer, ByVal dateCreated As DateTime, ByVal defaultDiscountReasonCodeId As Integer, ByVal defaultReturnReasonCodeId As Integer, ByVal defaultTaxChangeReasonCodeId As Integer, ByVal id As Integer, ByVal lastUpdated As DateTime, ByVal originalDeposit As Decimal, ByVal reasonCodeId As Integer, ByVal salesRepId As Integer, ByVal shippingServiceId As Integer, ByVal shipToAddressId As Integer, ByVal storeId As Integer)
    m_CustomerId = customerId
    m_DateCreated = dateCreated
    m_DefaultDiscountReasonCodeId = defaultDiscountReasonCodeId
    m_DefaultReturnReasonCodeId = defaultReturnReasonCodeId
    m_DefaultTaxChangeReasonCodeId = defaultTaxChangeReasonCodeId
    ' The collection is built with Me as its owner. OrderEntryCollection.Add reads
    ' Owner.OrderNumber and Owner.StoreId only when an entry is added, not here, so assigning m_Id
    ' and m_StoreId after this line still gives entries the right keys.
    m_Entries = New OrderEntryCollection(Me)
    m_Id = id
    m_LastUpdated = lastUpdated
    ' The constructor does not copy this into m_Deposit, so Deposit stays 0 until it is set. A
    ' loaded order with an original deposit of 50 therefore reports DepositChanged as True until
    ' Deposit is set to 50.
    m_OriginalDeposit = originalDeposit
    m_ReasonCodeId = reasonCodeId
    m_SalesRepId = salesRepId
    m_ShippingServiceId = shippingServiceId
    m_ShipToAddressId = shipToAddressId
    m_StoreId = storeId
  End Sub

#End Region '  Private 

#Region " Public "

  ''' <summary>
  ''' Starts a new order for the given store. Every key is 0, both dates are Date.MinValue and
  ''' OriginalDeposit is 0, so any nonzero Deposit later counts as changed. Unlike the loading
  ''' constructor, it calls MarkNew.
  ''' </summary>
  Public Sub New(ByVal storeId As Integer)
    Me.New(0, Date.MinValue, 0, 0, 0, 0, Date.MinValue, 0, 0, 0, 0, 0, storeId)
    MarkNew()
  End Sub

#End Region '  Public 

#End Region '  Constructors 

#Region " Business Rules "

  ''' <summary>
  ''' Only string lengths are checked: Comment up to 255 characters, ReferenceNumber 50,
  ''' ShippingTrackingNumber 255, and ShippingNotes with a far larger limit. Money and key fields
  ''' have no rules here.
  ''' </summary>
  Protected Overrides Sub AddBusinessRules()
    ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Comment", 255))
    ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("ReferenceNumber", 50))
    ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("ShippingNotes", 1073741823))
    ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("ShippingTrackingNumber", 255))
  End Sub

#End Region 'Business Rules 

#Region " Methods "

  ''' <summary>
  ''' Must be called after entries, Tax or ShippingCharge change, because Total is a stored field
  ''' and is not recomputed on read. Example: entries summing to 100.00, Tax 8.25 and ShippingCharge
  ''' 5.00 give 113.25. It writes m_Total directly instead of going through the Total setter's
  ''' SetProperty call.
  ''' </summary>
  Public Sub CalculateTotal()
    m_Total = Subtotal + Tax + ShippingCharge
  End Sub

  ''' <summary>
  ''' Returns OrderNumber, that is m_Id. For an order made with the public constructor this is 0,
  ''' since m_Id is ReadOnly and only the constructors set it.
  ''' </summary>
  Public Overrides Function GetIdValue() As Integer
    Return OrderNumber
  End Function

  ''' <summary>
  ''' Gives String.Empty rather than Nothing when no reference number was set, because the field
  ''' starts empty and the setter turns Nothing into String.Empty.
  ''' </summary>
  Public Overrides Function ToString() As String
    Return ReferenceNumber
  End Function

#End Region '  Methods 

#Region " Properties "

  ''' <summary>
  ''' Works from the stored Total, not from Subtotal. With Total 113.25 and Deposit 20.00 the
  ''' balance is 93.25, and it keeps that figure after entries change until CalculateTotal runs
  ''' again. It goes negative when Deposit exceeds Total.
  ''' </summary>
  Public Overridable ReadOnly Property Balance() As Decimal
    Get
      Return Total - Deposit
    End Get
  End Property

  Private m_ChannelType As Integer
  Public Overridable Property ChannelType() As Integer
    Get
      Return m_ChannelType
    End Get
    Set(ByVal value As Integer)
      SetProperty(Of Integer)("ChannelType", m_ChannelType, value)
    End Set
  End Property

  Private m_Closed As Boolean
  Public Overridable Property Closed() As Boolean
    Get
      Return m_Closed
    End Get
    Set(ByVal value As Boolean)
      SetProperty(Of Boolean)("Closed", m_Closed, value)
    End Set
  End Property

  Private m_Comment As String = String.Empty
  Public Overridable Property Comment() As String
    Get
      Return m_Comment
    End Get
    Set(ByVal value As String)
      ' Nothing is replaced by String.Empty, so the field never receives Nothing and the
      ' StringMaxLength rule always has a string to measure. The other string setters in this
      ' class follow the same pattern.
      If value Is Nothing Then
        value = String.Empty
      End If

      SetProperty(Of String)("Comment", m_Comment, value)
    End Set
  End Property

  Private m_CustomerId As Integer
  Public Overridable Property CustomerId() As Integer
    Get
      Return m_CustomerId
    End Get
    Set(ByVal value As Integer)
      SetProperty(Of Integer)("CustomerId", m_CustomerId, value)
    End Set
  End Property

  Private ReadOnly m_DateCreated As DateTime
  Public Overridable ReadOnly Property DateCreated() As Date
    Get
      Return m_DateCreated
    End Get
  End Property

  Private m_DefaultDiscountReasonCodeId As Integer
  Public Overridable Property DefaultDiscountReasonCodeId() As Integer
    Get
      Return m_DefaultDiscountReasonCodeId
    End Get
    Set(ByVal value As Integer)
      SetProperty(Of Integer)("DefaultDiscountReasonCodeId", m_DefaultDiscountReasonCodeId, value)
    End Set
  End Property

  Private m_DefaultReturnReasonCodeId As Integer
  Public Overridable Property DefaultReturnReasonCodeId() As Integer
    Get
      Return m_DefaultReturnReasonCodeId
    End Get
    Set(ByVal value As Integer)
      SetProperty(Of Integer)("DefaultReturnReasonCodeId", m_DefaultReturnReasonCodeId, value)
    End Set
  End Property

  Private m_DefaultTaxChangeReasonCodeId As Integer
  Public Overridable Property DefaultTaxChangeReasonCodeId() As Integer
    Get
      Return m_DefaultTaxChangeReasonCodeId
    End Get
    Set(ByVal value As Integer)
      SetProperty(Of Integer)("DefaultTaxChangeReasonCodeId", m_DefaultTaxChangeReasonCodeId, value)
    End Set
  End Property

  Private m_Deposit As Decimal
  Public Overridable Property Deposit() As Decimal
    Get
      Return m_Deposit
    End Get
    Set(ByVal value As Decimal)
      SetProperty(Of Decimal)("Deposit", m_Deposit, value)
    End Set
  End Property

  ''' <summary>
  ''' Compares against the deposit passed to the constructor, which is 0 for a new order, so any
  ''' nonzero deposit on a new order counts as a change.
  ''' </summary>
  Public Overridable ReadOnly Property DepositChanged() As Boolean
    Get
      Return Deposit <> OriginalDeposit
    End Get
  End Property

  Private m_DepositOverride As Boolean
  Public Overridable Property DepositOverride() As Boolean
    Get
      Return m_DepositOverride
    End Get
    Set(ByVal value As Boolean)
      SetProperty(Of Boolean)("DepositOverride", m_DepositOverride, value)
    End Set
  End Property

  ''' <summary>
  ''' ReadOnly, so the order keeps one collection for its whole life; callers change its contents,
  ''' never the reference.
  ''' </summary>
  Private ReadOnly m_Entries As OrderEntryCollection
  Public Overridable ReadOnly Property Entries() As OrderEntryCollection
    Get
      Return m_Entries
    End Get
  End Property

  Private m_ExchangeId As Integer
  Public Overridable Property ExchangeId() As Integer
    Get
      Return m_ExchangeId
    End Get
    Set(ByVal value As Integer)
      SetProperty(Of Integer)("ExchangeId", m_ExchangeId, value)
    End Set
  End Property

  Private m_ExpirationOrDueDate As DateTime
  Public Overridable Property ExpirationOrDueDate() As Date
    Get
      Return m_ExpirationOrDueDate
    End Get
    Set(ByVal value As Date)
      SetProperty(Of Date)("ExpirationOrDueDate", m_ExpirationOrDueDate, value)
    End Set
  End Property

  ''' <summary>
  ''' Returns False if either the order's own rules or the entry collection fail; both must pass.
  ''' </summary>
  Public Overrides ReadOnly Property IsValid() As Boolean
    Get
      If Not MyBase.IsValid Then
        Return False
      End If

      If Not Entries.IsValid Then
        Return False
      End If

      Return True
    End Get
  End Property

  Private ReadOnly m_LastUpdated As DateTime
  Public Overridable ReadOnly Property LastUpdated() As Date
    Get
      Return m_LastUpdated
    End Get
  End Property

  ''' <summary>
  ''' Reports True when either the order's own fields or the entry collection are dirty, so a change
  ''' made only in the entries still counts as a change to the order.
  ''' </summary>
  Public Overrides ReadOnly Property Modified() As Boolean
    Get
      If Not MyBase.Modified AndAlso Not Entries.IsDirty Then
        Return False
      End If

      Return True
    End Get
  End Property

  Private ReadOnly m_Id As Integer
  Public Overridable ReadOnly Property OrderNumber() As Integer
    Get
      Return m_Id
    End Get
  End Property

  Private m_Type As OrderType
  Public Overridable Property OrderType() As OrderType
    Get
      Return m_Type
    End Get
    Set(ByVal value As OrderType)
      SetProperty(Of OrderType)("OrderType", m_Type, value)
    End Set
  End Property

  Private ReadOnly m_OriginalDeposit As Decimal
  Public Overridable ReadOnly Property OriginalDeposit() As Decimal
    Get
      Return m_OriginalDeposit
    End Get
  End Property

  Private m_ReasonCodeId As Integer
  Public Overridable Property ReasonCodeId() As Integer
    Get
      Return m_ReasonCodeId
    End Get
    Set(ByVal value As Integer)
      SetProperty(Of Integer)("ReasonCodeId", m_ReasonCodeId, value)
    End Set
  End Property

  Private m_ReferenceNumber As String = String.Empty
  Public Overridable Property ReferenceNumber() As String
    Get
      Return m_ReferenceNumber
    End Get
    Set(ByVal value As String)
      If value Is Nothing Then
        value = String.Empty
      End If

      SetProperty(Of String)("ReferenceNumber", m_ReferenceNumber, value)
    End Set
  End Property

  Private m_SalesRepId As Integer
  Public Overridable Property SalesRepId() As Integer
    Get
      Return m_SalesRepId
    End Get
    Set(ByVal value As Integer)
      SetProperty(Of Integer)("SalesRepId", m_SalesRepId, value)
    End Set
  End Property

  Private m_ShippingCharge As Decimal
  Public Overridable Property ShippingCharge() As Decimal
    Get
      Return m_ShippingCharge
    End Get
    Set(ByVal value As Decimal)
      SetProperty(Of Decimal)("ShippingCharge", m_ShippingCharge, value)
    End Set
  End Property

  Private m_ShippingChargeOverride As Boolean
  Public Overridable Property ShippingChargeOverride() As Boolean
    Get
      Return m_ShippingChargeOverride
    End Get
    Set(ByVal value As Boolean)
      SetProperty(Of Boolean)("ShippingChargeOverride", m_ShippingChargeOverride, value)
    End Set
  End Property

  Private m_ShippingNotes As String = String.Empty
  Public Overridable Property ShippingNotes() As String
    Get
      Return m_ShippingNotes
    End Get
    Set(ByVal value As String)
      If value Is Nothing Then
        value = String.Empty
      End If

      SetProperty(Of String)("ShippingNotes", m_ShippingNotes, value)
    End Set
  End Property

  Private m_ShippingServiceId As Integer
  Public Overridable Property ShippingServiceId() As Integer
    Get
      Return m_ShippingServiceId
    End Get
    Set(ByVal value As Integer)
      SetProperty(Of Integer)("ShippingServiceId", m_ShippingServiceId, value)
    End Set
  End Property

  Private m_ShippingTrackingNumber As String = String.Empty
  Public Overridable Property ShippingTrackingNumber() As String
    Get
      Return m_ShippingTrackingNumber
    End Get
    Set(ByVal value As String)
      If value Is Nothing Then
        value = String.Empty
      End If

      SetProperty(Of String)("ShippingTrackingNumber", m_ShippingTrackingNumber, value)
    End Set
  End Property

  Private m_ShipToAddressId As Integer
  ''' <summary>
  ''' The property and the name given to SetProperty are ShipToId. The value itself lives in
  ''' m_ShipToAddressId, which the loading constructor fills from shipToAddressId.
  ''' </summary>
  Public Overridable Property ShipToId() As Integer
    Get
      Return m_ShipToAddressId
    End Get
    Set(ByVal value As Integer)
      SetProperty(Of Integer)("ShipToId", m_ShipToAddressId, value)
    End Set
  End Property

  Private ReadOnly m_StoreId As Integer
  Public Overridable ReadOnly Property StoreId() As Integer
    Get
      Return m_StoreId
    End Get
  End Property

  ''' <summary>
  ''' Recomputed on every read by adding up ExtendedPriceSold over the entries; an empty collection
  ''' gives 0. Example: entries of 2 x 10.00 and 1 x 4.50 give 24.50.
  ''' </summary>
  Public Overridable ReadOnly Property Subtotal() As Decimal
    Get
      Dim result As Decimal

      For Each entry As OrderEntry In m_Entries
        result += entry.ExtendedPriceSold
      Next

      Return result
    End Get
  End Property

  Private m_Tax As Decimal
  Public Overridable Property Tax() As Decimal
    Get
      Return m_Tax
    End Get
    Set(ByVal value As Decimal)
      SetProperty(Of Decimal)("Tax", m_Tax, value)
    End Set
  End Property

  Private m_Taxable As Boolean
  Public Overridable Property Taxable() As Boolean
    Get
      Return m_Taxable
    End Get
    Set(ByVal value As Boolean)
      SetProperty(Of Boolean)("Taxable", m_Taxable, value)
    End Set
  End Property

  Private m_Total As Decimal
  ''' <summary>
  ''' Can be set directly, bypassing CalculateTotal; whichever of the two wrote last decides what
  ''' Balance returns.
  ''' </summary>
  Public Overridable Property Total() As Decimal
    Get
      Return m_Total
    End Get
    Set(ByVal value As Decimal)
      SetProperty(Of Decimal)("Total", m_Total, value)
    End Set
  End Property

#End Region '  Properties 

End Class
