''' <summary>
''' A <see cref="POSItemTransactionDetail"/> that makes sense for a given customer.
''' </summary>
Public Class CustomerPurchaseHistory

    ''' <summary>
    ''' Constructs a new item.
    ''' </summary>
    Public Sub New(ByVal customerId As Integer, ByVal [date] As Date, ByVal itemDescription As String, _
    ByVal itemLookupCode As String, ByVal quantity As Double, ByVal referenceNumber As String, _
    ByVal salePrice As Decimal, ByVal transactionNumber As Integer)

        ' make sure strings are strings, and not null
        If itemDescription Is Nothing Then
            ' Null strings become empty so the three string properties never return Nothing.
            itemDescription = String.Empty
        End If
        If itemLookupCode Is Nothing Then
            itemLookupCode = String.Empty
        End If
        If referenceNumber Is Nothing Then
            referenceNumber = String.Empty
        End If

        ' copy in values
        m_CustomerID = customerId
        ' Date, quantity, price and numbers are stored as given with no range check, so a zero
        ' or negative quantity is kept as is.
        m_Date = [date]
        m_ItemDescription = itemDescription
        m_ItemLookupCode = itemLookupCode
        m_Quantity = quantity
        m_ReferenceNumber = referenceNumber
        m_SalePrice = salePrice
        m_TransactionNumber = transactionNumber
    End Sub

    ''' <summary>
    ''' Each field is written only in the constructor, so an instance does not change after
    ''' construction. The properties are Overridable, though, so a subclass may return other
    ''' values.
    ''' </summary>
    Private m_CustomerID As Integer
    ''' <summary>
    ''' The customer's id.
    ''' </summary>
    Public Overridable ReadOnly Property CustomerId() As Integer
        Get
            Return m_CustomerID
        End Get
    End Property

    Private m_Date As Date
    ''' <summary>
    ''' The sale date.
    ''' </summary>
    Public Overridable ReadOnly Property [Date]() As Date
        Get
            Return m_Date
        End Get
    End Property

    Private m_ItemDescription As String
    ''' <summary>
    ''' The item's description.
    ''' </summary>
    Public Overridable ReadOnly Property ItemDescription() As String
        Get
            Return m_ItemDescription
        End Get
    End Property

    Private m_ItemLookupCode As String
    ''' <summary>
    ''' The item's lookup code.
    ''' </summary>
    Public Overridable ReadOnly Property ItemLookupCode() As String
        Get
            Return m_ItemLookupCode
        End Get
    End Property

    Private m_Quantity As Double
    ''' <summary>
    ''' The item's quantity.
    ''' </summary>
    Public Overridable ReadOnly Property Quantity() As Double
        Get
            ' Quantity is a Double, so fractional amounts such as 0.25 can be held.
            Return m_Quantity
        End Get
    End Property

    Private m_ReferenceNumber As String
    ''' <summary>
    ''' The transaction's reference number.
    ''' </summary>
    Public Overridable ReadOnly Property ReferenceNumber() As String
        Get
            Return m_ReferenceNumber
        End Get
    End Property

    Private m_SalePrice As Decimal
    ''' <summary>
    ''' The item's sale price.
    ''' </summary>
    Public Overridable ReadOnly Property SalePrice() As Decimal
        Get
            Return m_SalePrice
        End Get
    End Property

    Private m_TransactionNumber As Integer
    ''' <summary>
    ''' The transaction number.
    ''' </summary>
    Public Overridable ReadOnly Property TransactionNumber() As Integer
        Get
            Return m_TransactionNumber
        End Get
    End Property


End Class
