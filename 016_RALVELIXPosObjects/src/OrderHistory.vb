' Records one history row for an order, tied to a batch, cashier, order and store. The public
' constructor takes those four keys and leaves the date at Date.MinValue and both id and
' transaction number at 0. The Protected Friend constructor sets all of them from stored values.
Option Strict On
Option Explicit On

Imports RALVELIX.Data
Imports RALVELIX.Data.Validation
Imports RALVELIX.Common

<Serializable()> _
Public Class OrderHistory
  Inherits BusinessObjectBase(Of OrderHistory)

#Region " Constructors "

#Region " Private "

  ''' <summary>
  ''' BatchNumber, Date, Id, OrderId and StoreId have no setters, so these arguments are the only
  ''' source of their values.
  ''' </summary>
  Protected Friend Sub New(ByVal batchNumber As Integer, ByVal cashierId As Integer, ByVal [date] As Date, ByVal id As Integer, ByVal orderId As Integer, ByVal storeId As Integer, ByVal transactionNumber As Integer)
    m_BatchNumber = batchNumber
    m_CashierID = cashierId
    m_Date = [date]
    m_ID = id
    m_OrderID = orderId
    m_StoreID = storeId
    m_TransactionNumber = transactionNumber
  End Sub

#End Region '  Private 

#Region " Public "

  ''' <summary>
  ''' Calls MarkNew after the chain. Comment and DeltaDeposit start at String.Empty and 0 and change
  ''' only through their setters.
  ''' </summary>
  Public Sub New(ByVal batchNumber As Integer, ByVal cashierId As Integer, ByVal orderId As Integer, ByVal storeId As Integer)
    Me.New(batchNumber, cashierId, Date.MinValue, 0, orderId, storeId, 0)
    MarkNew()
  End Sub

#End Region '  Public 

#End Region '  Constructors 

#Region " Business Rules "

  Protected Overrides Sub AddBusinessRules()
    ' The comment is limited to 30 characters, far shorter than the 255 allowed on Order and
    ' OrderEntry comments.
    ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Comment", 30))
  End Sub

#End Region 'Business Rules 

#Region " Methods "

  ''' <summary>
  ''' Returns 0 for any row made with the public constructor.
  ''' </summary>
  Public Overrides Function GetIdValue() As Integer
    Return Id
  End Function

#End Region '  Methods 

#Region " Properties "

  Private m_BatchNumber As Integer
  Public Overridable ReadOnly Property BatchNumber() As Integer
    Get
      Return m_BatchNumber
    End Get
  End Property

  Private m_CashierID As Integer
  Public Overridable Property CashierId() As Integer
    Get
      Return m_CashierID
    End Get
    Set(ByVal value As Integer)
      SetProperty(Of Integer)("CashierId", m_CashierID, value)
    End Set
  End Property

  Private m_Comment As String = String.Empty
  Public Overridable Property Comment() As String
    Get
      Return m_Comment
    End Get
    Set(ByVal value As String)
      If value Is Nothing Then
        value = String.Empty
      End If

      SetProperty(Of String)("Comment", m_Comment, value)
    End Set
  End Property

  Private m_Date As Date
  ''' <summary>
  ''' Bracketed because Date is a Visual Basic keyword and type name.
  ''' </summary>
  Public Overridable ReadOnly Property [Date]() As Date
    Get
      Return m_Date
    End Get
  End Property

  Private m_DeltaDeposit As Decimal
  Public Overridable Property DeltaDeposit() As Decimal
    Get
      Return m_DeltaDeposit
    End Get
    Set(ByVal value As Decimal)
      SetProperty(Of Decimal)("DeltaDeposit", m_DeltaDeposit, value)
    End Set
  End Property

  Private m_ID As Integer
  Public Overridable ReadOnly Property Id() As Integer
    Get
      Return m_ID
    End Get
  End Property

  Private m_OrderID As Integer
  Public Overridable ReadOnly Property OrderId() As Integer
    Get
      Return m_OrderID
    End Get
  End Property

  Private m_StoreID As Integer
  Public Overridable ReadOnly Property StoreId() As Integer
    Get
      Return m_StoreID
    End Get
  End Property

  Private m_TransactionNumber As Integer
  Public Overridable Property TransactionNumber() As Integer
    Get
      Return m_TransactionNumber
    End Get
    Set(ByVal value As Integer)
      SetProperty(Of Integer)("TransactionNumber", m_TransactionNumber, value)
    End Set
  End Property

#End Region '  Properties 

End Class
