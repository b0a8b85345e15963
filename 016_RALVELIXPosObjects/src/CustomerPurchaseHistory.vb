Imports RALVELIX.Data

''' <summary>
''' Represents the purchase history for a customer.
''' </summary>
<Serializable()> Public Class CustomerPurchaseHistory
  Inherits BusinessObjectBase(Of CustomerPurchaseHistory)

      ''' <summary>
      ''' Null strings are replaced with String.Empty, so the string properties never return
      ''' Nothing. The numeric arguments and the customer ID are stored without checks.
      ''' </summary>
      Protected Friend Sub New(ByVal customerID As Integer, ByVal [date] As DateTime, ByVal itemDescription As String, ByVal itemLookupCode As String, ByVal quantity As Double, ByVal referenceNumber As String, ByVal salePrice As Decimal, ByVal transactionEntryID As Integer, ByVal transactionNumber As Integer)
          If itemDescription Is Nothing Then itemDescription = String.Empty
          If itemLookupCode Is Nothing Then itemLookupCode = String.Empty
          If referenceNumber Is Nothing Then referenceNumber = String.Empty

          m_CustomerID = customerID
          m_Date = [date]
          m_ItemDescription = itemDescription
          m_ItemLookupCode = itemLookupCode
          m_Quantity = quantity
          m_ReferenceNumber = referenceNumber
          m_SalePrice = salePrice
          m_TransactionEntryID = transactionEntryID
          m_TransactionNumber = transactionNumber
      End Sub

#Region " Base Override Methods "

      ''' <summary>
      ''' Gets the ID of the class instance.
      ''' </summary>
      ''' <returns>The ID of the class instance.</returns>
      Public Overloads Overrides Function GetIdValue() As Integer
          ' The identity is the transaction entry ID, not TransactionNumber or CustomerId, so
          ' each entry is told apart rather than each transaction.
          Return TransactionEntryId
      End Function

#End Region

#Region " Properties "

      ''' <summary>
      ''' Gets the ID of the customer associated to the purchase history.
      ''' </summary>
      Public ReadOnly Property CustomerId() As Integer
          Get
              Return m_CustomerID
          End Get
      End Property
      <NotUndoable()> Private m_CustomerID As Integer

      ''' <summary>
      ''' Gets the date of the purchase.
      ''' </summary>
      Public ReadOnly Property [Date]() As DateTime
          Get
              Return m_Date
          End Get
      End Property
      <NotUndoable()> Private m_Date As DateTime

      ''' <summary>
      ''' Gets the full description of the product that was purchased.
      ''' </summary>
      Public ReadOnly Property ItemDescription() As String
          Get
              Return m_ItemDescription
          End Get
      End Property
      <NotUndoable()> Private m_ItemDescription As String

      ''' <summary>
      ''' Gets the lookup value of the item purchased.
      ''' </summary>
      Public ReadOnly Property ItemLookupCode() As String
          Get
              Return m_ItemLookupCode
          End Get
      End Property
      <NotUndoable()> Private m_ItemLookupCode As String

      ''' <summary>
      ''' Gets the quantity of the item purchased.
      ''' </summary>
      Public ReadOnly Property Quantity() As Double
          Get
              Return m_Quantity
          End Get
      End Property
      ''' <summary>
      ''' The quantity is a Double, so fractional quantities are kept as given.
      ''' </summary>
      <NotUndoable()> Private m_Quantity As Double

      ''' <summary>
      ''' Gets the reference number for the item purchased.
      ''' </summary>
      Public ReadOnly Property ReferenceNumber() As String
          Get
              Return m_ReferenceNumber
          End Get
      End Property
      <NotUndoable()> Private m_ReferenceNumber As String

      ''' <summary>
      ''' Gets the sale price for the item purchased.
      ''' </summary>
      Public ReadOnly Property SalePrice() As Decimal
          Get
              Return m_SalePrice
          End Get
      End Property
      <NotUndoable()> Private m_SalePrice As Decimal

      ''' <summary>
      ''' Gets the ID of the transaction in which the item was purchased.
      ''' </summary>
      Public ReadOnly Property TransactionEntryId() As Integer
          Get
              Return m_TransactionEntryID
          End Get
      End Property
      <NotUndoable()> Private m_TransactionEntryID As Integer

      ''' <summary>
      ''' Gets the number of the transaction in which the item was bought.
      ''' </summary>
      Public ReadOnly Property TransactionNumber() As Integer
          Get
              Return m_TransactionNumber
          End Get
      End Property
      <NotUndoable()> Private m_TransactionNumber As Integer

#End Region

  End Class
