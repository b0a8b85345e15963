' Models one point-of-sale transaction: header values such as batch, cashier, store, customer and
' totals, plus the line entries sold in it. The entries collection is created with this
' transaction as owner. It copies StoreId and TransactionNumber into each entry on insert or
' replace, and both values are read-only here. Dirty and valid checks are overridden to combine
' this object's own state with the entries list. As a result, a change or error in any line shows
' up on the transaction itself.
Imports RALVELIX.Common
Imports RALVELIX.Data
Imports System.ComponentModel

<Serializable()> Public Class Transaction
  Inherits BusinessObjectBase(Of Transaction)

#Region " Member Variables "

  Private m_BatchNumber As Integer
  Private m_CashierID As Integer
  Private m_ChannelType As Integer
  Private m_Comment As String
  Private m_CustomerID As Integer
  ''' <summary>
  ''' Created once in the constructor with a back-reference to this transaction and exposed
  ''' read-only.
  ''' </summary>
  Private m_Entries As TransactionEntryCollection
  Private m_ExchangeID As Integer
  Private m_RecallID As Integer
  Private m_RecallType As RecallType
  Private m_ReferenceNumber As String
  Private m_SalesTax As Decimal
  Private m_ShipToID As Integer
  Private m_Status As Integer
  Private m_StoreID As Integer
  ''' <summary>
  ''' Nullable, so a transaction built through the full constructor may have no time; the public
  ''' constructor always supplies the current local time.
  ''' </summary>
  Private m_Time As Nullable(Of DateTime)
  Private m_Total As Decimal
  Private m_TransactionNumber As Integer

#End Region

#Region " Constructors "

  ''' <summary>
  ''' Sets every header value that has no setter. Comment and ReferenceNumber start empty so they
  ''' never return Nothing. It does not call MarkNew.
  ''' </summary>
  Protected Friend Sub New(ByVal batchNumber As Integer, ByVal cashierId As Integer, ByVal customerId As Integer, ByVal shipToId As Integer, ByVal storeId As Integer, ByVal time As Nullable(Of DateTime), ByVal transactionNumber As Integer)
    m_BatchNumber = batchNumber
    m_CashierID = cashierId
    m_Comment = String.Empty
    m_CustomerID = customerId
    m_Entries = New TransactionEntryCollection(Me)
    m_ReferenceNumber = String.Empty
    m_ShipToID = shipToId
    m_StoreID = storeId
    m_Time = time
    m_TransactionNumber = transactionNumber
  End Sub

  Public Sub New(ByVal batchNumber As Integer, ByVal cashierId As Integer, ByVal storeId As Integer)
    ' Customer, ship-to and transaction number all start at 0, so entries added to a new
    ' transaction are stamped with TransactionNumber 0. For example, New Transaction(7, 3, 2)
    ' gives BatchNumber 7, CashierId 3 and StoreId 2.
    Me.New(batchNumber, cashierId, 0, 0, storeId, DateTime.Now, 0)
    MarkNew()
  End Sub

#End Region

#Region " Validation "

  Protected Overrides Sub AddBusinessRules()
    ' Comment is capped at 255 characters and ReferenceNumber at 50; numeric fields have no rules.
    ValidationRules.AddRule(AddressOf Validation.CommonRules.StringMaxLength, New Validation.MaxLengthRuleArgs("Comment", 255))
    ValidationRules.AddRule(AddressOf Validation.CommonRules.StringMaxLength, New Validation.MaxLengthRuleArgs("ReferenceNumber", 50))
  End Sub

#End Region

#Region " Business Rules "

  ''' <summary>
  ''' Identity is the transaction number, so every transaction made by the public constructor
  ''' reports 0.
  ''' </summary>
  Public Overrides Function GetIdValue() As Int32
    Return TransactionNumber
  End Function

#End Region

#Region " Properties "

#Region " Public "

  Public ReadOnly Property BatchNumber() As Integer
    Get
      Return m_BatchNumber
    End Get
  End Property

  Public ReadOnly Property CashierId() As Integer
    Get
      Return m_CashierID
    End Get
  End Property

  Public Property ChannelType() As Integer
    Get
      Return m_ChannelType
    End Get
    Set(ByVal value As Integer)
      SetProperty(Of Integer)("ChannelType", m_ChannelType, value)
    End Set
  End Property

  Public Property Comment() As String
    Get
      Return m_Comment
    End Get
    Set(ByVal value As String)
      If value Is Nothing Then value = String.Empty
      SetProperty(Of String)("Comment", m_Comment, value)
    End Set
  End Property

  Public Property CustomerId() As Integer
    Get
      Return m_CustomerID
    End Get
    Set(ByVal value As Integer)
      SetProperty(Of Integer)("CustomerId", m_CustomerID, value)
    End Set
  End Property

  Public ReadOnly Property Entries() As TransactionEntryCollection
    Get
      Return m_Entries
    End Get
  End Property

  Public Property ExchangeId() As Integer
    Get
      Return m_ExchangeID
    End Get
    Set(ByVal value As Integer)
      SetProperty(Of Integer)("ExchangeId", m_ExchangeID, value)
    End Set
  End Property

  Public Overrides ReadOnly Property IsDirty() As Boolean
    Get
      ' Modified covers only this object's own fields. A change to any entry makes the whole
      ' transaction dirty even when the header is untouched.
      If Not Modified AndAlso Not Entries.IsDirty Then Return False
      Return True
    End Get
  End Property

  Public Overrides ReadOnly Property IsValid() As Boolean
    Get
      ' Both the header rules and the entries list must be valid; one invalid entry makes the
      ' transaction invalid.
      If Not MyBase.IsValid OrElse Not Entries.IsValid Then Return False
      Return True
    End Get
  End Property

  Public Property RecallId() As Integer
    Get
      Return m_RecallID
    End Get
    Set(ByVal value As Integer)
      SetProperty(Of Integer)("RecallId", m_RecallID, value)
    End Set
  End Property

  Public Property RecallType() As RecallType
    Get
      Return m_RecallType
    End Get
    Set(ByVal value As RecallType)
      SetProperty(Of RecallType)("RecallType", m_RecallType, value)
    End Set
  End Property

  Public Property ReferenceNumber() As String
    Get
      Return m_ReferenceNumber
    End Get
    Set(ByVal value As String)
      If value Is Nothing Then value = String.Empty
      SetProperty(Of String)("ReferenceNumber", m_ReferenceNumber, value)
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

  Public Property ShipToId() As Integer
    Get
      Return m_ShipToID
    End Get
    Set(ByVal value As Integer)
      ' Negative values are clamped rather than rejected: setting -5 stores 0, the same value the
      ' public constructor starts with.
      If value < 0 Then value = 0
      SetProperty(Of Integer)("ShipToId", m_ShipToID, value)
    End Set
  End Property

  Public Property Status() As Integer
    Get
      Return m_Status
    End Get
    Set(ByVal value As Integer)
      SetProperty(Of Integer)("Status", m_Status, value)
    End Set
  End Property

  Public ReadOnly Property StoreId() As Integer
    Get
      Return m_StoreID
    End Get
  End Property

  ''' <summary>
  ''' Read-only and set only by the constructor.
  ''' </summary>
  Public ReadOnly Property Time() As Nullable(Of DateTime)
    Get
      Return m_Time
    End Get
  End Property

  ''' <summary>
  ''' Total and SalesTax are stored as given; nothing in this class derives them from Entries.
  ''' </summary>
  Public Property Total() As Decimal
    Get
      Return m_Total
    End Get
    Set(ByVal value As Decimal)
      SetProperty(Of Decimal)("Total", m_Total, value)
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
