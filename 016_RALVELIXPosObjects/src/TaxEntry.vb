' Records the amount of one tax applied to one transaction entry, keyed by store, tax, transaction
' number and entry ID. Both constructors are Friend-only and always mark the object as a child,
' and TaxEntryCollection uses this type as the item of its list owned by a TransactionEntry. After
' construction, only TaxAmount is publicly settable. The transaction keys can be changed only
' through the Friend method SetTransactionInformation.
Imports RALVELIX.Common
Imports RALVELIX.Data


''' <summary>
''' Represents a tax, between itself and <seealso cref="Tax" /> objects
''' </summary>
''' <remarks></remarks>
<Serializable()> _
Public Class TaxEntry : Inherits BusinessObjectBase(Of TaxEntry)

#Region "Fields"
    Dim m_ID As Integer
    Dim m_StoreID As Integer
    Dim m_TaxAmount As Decimal
    Dim m_TaxID As Integer
    Dim m_TransactionEntryID As Integer
    ''' <summary>
    ''' The transaction number and entry ID are read-only to callers. SetTransactionInformation is
    ''' the only other code that writes them.
    ''' </summary>
    Dim m_TransactionNumber As Integer
#End Region

#Region "Constructors"
    ''' <summary>
    ''' Full constructor used when every value, including the database Id and amount, is already
    ''' known. It ends with MarkAsChild, so each TaxEntry is a child object.
    ''' </summary>
    Protected Friend Sub New(ByVal id As Integer, _
                             ByVal storeId As Integer, _
                             ByVal taxAmount As Decimal, _
                             ByVal taxId As Integer, _
                             ByVal transactionEntryId As Integer, _
                             ByVal transactionNumber As Integer)
        m_ID = id
        m_StoreID = storeId
        m_TaxAmount = taxAmount
        m_TaxID = taxId
        m_TransactionEntryID = transactionEntryId
        m_TransactionNumber = transactionNumber
        MyBase.MarkAsChild()
    End Sub

    ''' <summary>
    ''' Shorter form for an entry that has not been stored yet. It chains with Id 0 and TaxAmount
    ''' Decimal.Zero, so the amount must be set afterwards through TaxAmount. It does not call
    ''' MarkNew.
    ''' </summary>
    Protected Friend Sub New(ByVal storeId As Integer, _
                             ByVal taxId As Integer, _
                             ByVal transactionEntryId As Integer, _
                             ByVal transactionNumber As Integer)
        MyClass.New(0, storeId, Decimal.Zero, taxId, transactionEntryId, transactionNumber)
    End Sub
#End Region

#Region "Instance Methods"
    Public Overrides Function GetIdValue() As Integer
        Return Id
    End Function

    ''' <summary>
    ''' Lets Friend code re-key the entry to a transaction after construction. The number is written
    ''' before the entry ID, and both writes go through SetProperty rather than being assigned
    ''' directly.
    ''' </summary>
    Protected Friend Sub SetTransactionInformation( _
                            ByVal transactionNumber As Integer, _
                            ByVal transactionEntryId As Integer)
        SetProperty(Of Integer)("TransactionNumber", m_TransactionNumber, transactionNumber)
        SetProperty(Of Integer)("TransactionEntryID", m_TransactionEntryID, transactionEntryId)
    End Sub
#End Region

#Region "Instance Properties"
    Public ReadOnly Property Id() As Integer
        Get
            Return m_ID
        End Get
    End Property

    Public ReadOnly Property StoreId() As Integer
        Get
            Return m_StoreID
        End Get
    End Property

    ''' <summary>
    ''' TaxAmount is the only publicly writable value, and it has no validation rule, so any Decimal
    ''' is accepted.
    ''' </summary>
    Public Property TaxAmount() As Decimal
        Get
            Return m_TaxAmount
        End Get
        Set(ByVal value As Decimal)
            SetProperty(Of Decimal)("TaxAmount", m_TaxAmount, value)
        End Set
    End Property

    Public ReadOnly Property TaxId() As Integer
        Get
            Return m_TaxID
        End Get
    End Property

    Public ReadOnly Property TransactionEntryId() As Integer
        Get
            Return m_TransactionEntryID
        End Get
    End Property

    Public ReadOnly Property TransactionNumber() As Integer
        Get
            Return m_TransactionNumber
        End Get
    End Property
#End Region

End Class
