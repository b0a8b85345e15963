''' <summary>
''' Carries one batch's totals and counts as a serializable business object whose values are all
''' supplied at construction and only read afterwards: every property is ReadOnly, and nothing in
''' the class body writes a field outside the constructor. The only constructor is Protected Friend,
''' so instances come from code in the same assembly or from subclasses, which must pass all
''' thirty-three values by position. The base class gets its identity from GetIdValue, which uses
''' BatchNumber alone, and ToString shows the same number. Money figures are Decimal so sums stay
''' exact, counts are Integer, and the opening and closing times are nullable.
''' </summary>
<Serializable()> _
Public Class Batch
    Inherits RALVELIX.Data.BusinessObjectBase(Of Batch)

#Region " Fields "

    ''' <summary>
    ''' Filled from the constructor's abortedTransactionCount parameter and exposed as
    ''' AbortedTransCount; the names differ, so match them by position when editing.
    ''' </summary>
    Private m_AbortedTransCount As Integer
    Private m_BatchNumber As Integer
    Private m_CashBackSurcharge As Decimal
    ''' <summary>
    ''' Nullable, unlike LastUpdated, so a caller may pass Nothing. Check HasValue before reading
    ''' Value, which throws InvalidOperationException when empty.
    ''' </summary>
    Private m_ClosingTime As Nullable(Of Date)
    Private m_ClosingTotal As Decimal
    Private m_Commission As Decimal
    Private m_CostOfGoods As Decimal
    Private m_CustomerCount As Integer
    Private m_CustomerDepositMade As Decimal
    Private m_CustomerDepositRedeemed As Decimal
    Private m_DebitSurcharge As Decimal
    Private m_Discounts As Decimal
    Private m_Dropped As Decimal
    ''' <summary>
    ''' A plain DateTime, so it cannot be Nothing; passing Nothing for it stores DateTime.MinValue.
    ''' </summary>
    Private m_LastUpdated As DateTime
    Private m_LayawayClosed As Decimal
    Private m_LayawayPaid As Decimal
    Private m_NoSalesCount As Integer
    ''' <summary>
    ''' Nullable like m_ClosingTime. Either time can be set while the other is Nothing, and nothing
    ''' here requires OpeningTime to come before ClosingTime.
    ''' </summary>
    Private m_OpeningTime As Nullable(Of Date)
    Private m_OpeningTotal As Decimal
    Private m_PaidOnAccount As Decimal
    Private m_PaidOut As Decimal
    Private m_PaidToAccount As Decimal
    ''' <summary>
    ''' Store and register ids are stored here but take no part in GetIdValue.
    ''' </summary>
    Private m_RegisterID As Integer
    Private m_Returns As Decimal
    Private m_Sales As Decimal
    Private m_SalesPlusTax As Decimal
    Private m_Shipping As Decimal
    ''' <summary>
    ''' Holds the BatchStatus exactly as passed; the class does not check it against the times or
    ''' totals.
    ''' </summary>
    Private m_Status As BatchStatus
    Private m_StoreID As Integer
    Private m_Tax As Decimal
    Private m_TenderRoundingError As Decimal
    Private m_TotalChange As Decimal
    Private m_TotalTendered As Decimal

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Parameters follow the alphabetical field order, and neighbouring ones often share a type,
    ''' especially long runs of Decimal, so a swapped or inserted argument still compiles. Add any
    ''' new value at the matching position in both the signature and every caller. No argument is
    ''' validated, so negative totals or counts are stored unchanged.
    ''' </summary>
    Protected Friend Sub New(ByVal abortedTransactionCount As Integer, _
                             ByVal batchNumber As Integer, _
                             ByVal cashBackSurcharge As Decimal, _
                             ByVal closingTime As Nullable(Of Date), _
                             ByVal closingTotal As Decimal, _
                             ByVal commission As Decimal, _
                             ByVal costOfGoods As Decimal, _
                             ByVal customerCount As Integer, _
                             ByVal customerDepositMade As Decimal, _
                             ByVal customerDepositRedeemed As Decimal, _
                             ByVal debitSurcharge As Decimal, _
                             ByVal discounts As Decimal, _
                             ByVal dropped As Decimal, _
                             ByVal lastUpdated As DateTime, _
                             ByVal layawayClosed As Decimal, _
                             ByVal layawayPaid As Decimal, _
                             ByVal noSalesCount As Integer, _
                             ByVal openingTime As Nullable(Of Date), _
                             ByVal openingTotal As Decimal, _
                             ByVal paidOnAccount As Decimal, _
                             ByVal paidOut As Decimal, _
                             ByVal paidToAccount As Decimal, _
                             ByVal registerId As Integer, _
                             ByVal returns As Decimal, _
                             ByVal sales As Decimal, _
                             ByVal salesPlusTax As Decimal, _
                             ByVal shipping As Decimal, _
                             ByVal status As BatchStatus, _
                             ByVal storeId As Integer, _
                             ByVal tax As Decimal, _
                             ByVal tenderRoundingError As Decimal, _
                             ByVal totalChange As Decimal, _
                             ByVal totalTendered As Decimal)
        ' Each line copies one argument into its field; this is the only place any field of the
        ' class is written.
        m_AbortedTransCount = abortedTransactionCount
        m_BatchNumber = batchNumber
        m_CashBackSurcharge = cashBackSurcharge
        m_ClosingTime = closingTime
        m_ClosingTotal = closingTotal
        m_Commission = commission
        m_CostOfGoods = costOfGoods
        m_CustomerCount = customerCount
        m_CustomerDepositMade = customerDepositMade
        m_CustomerDepositRedeemed = customerDepositRedeemed
        m_DebitSurcharge = debitSurcharge
        m_Discounts = discounts
        m_Dropped = dropped
        m_LastUpdated = lastUpdated
        m_LayawayClosed = layawayClosed
        m_LayawayPaid = layawayPaid
        m_NoSalesCount = noSalesCount
        m_OpeningTime = openingTime
        m_OpeningTotal = openingTotal
        m_PaidOnAccount = paidOnAccount
        m_PaidOut = paidOut
        m_PaidToAccount = paidToAccount
        m_RegisterID = registerId
        m_Returns = returns
        m_Sales = sales
        m_SalesPlusTax = salesPlusTax
        m_Shipping = shipping
        m_Status = status
        m_StoreID = storeId
        m_Tax = tax
        m_TenderRoundingError = tenderRoundingError
        m_TotalChange = totalChange
        m_TotalTendered = totalTendered
    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' The batch number alone is the identity given to the base class, so two batches with equal
    ''' numbers but different StoreId or RegisterId yield the same value here.
    ''' </summary>
    Public Overrides Function GetIdValue() As Integer
        Return BatchNumber
    End Function

    ''' <summary>
    ''' Formats the batch number with Integer.ToString, so 1042 gives "1042".
    ''' </summary>
    Public Overrides Function ToString() As String
        Return BatchNumber.ToString()
    End Function

#End Region

#Region " Properties "

    ''' <summary>
    ''' Every property in this region is Overridable, so a subclass may return something other than
    ''' the stored field.
    ''' </summary>
    Public Overridable ReadOnly Property AbortedTransCount() As Integer
        Get
            Return m_AbortedTransCount
        End Get
    End Property

    Public Overridable ReadOnly Property BatchNumber() As Integer
        Get
            Return m_BatchNumber
        End Get
    End Property

    Public Overridable ReadOnly Property CashBackSurcharge() As Decimal
        Get
            Return m_CashBackSurcharge
        End Get
    End Property

    ''' <summary>
    ''' Returns the stored Nullable as it is; callers see Nothing when no time was supplied.
    ''' </summary>
    Public Overridable ReadOnly Property ClosingTime() As Nullable(Of Date)
        Get
            Return m_ClosingTime
        End Get
    End Property

    ''' <summary>
    ''' The totals are independent of the nullable times, so a total can be nonzero while its time
    ''' is Nothing.
    ''' </summary>
    Public Overridable ReadOnly Property ClosingTotal() As Decimal
        Get
            Return m_ClosingTotal
        End Get
    End Property

    Public Overridable ReadOnly Property Commission() As Decimal
        Get
            Return m_Commission
        End Get
    End Property

    Public Overridable ReadOnly Property CostOfGoods() As Decimal
        Get
            Return m_CostOfGoods
        End Get
    End Property

    Public Overridable ReadOnly Property CustomerCount() As Integer
        Get
            Return m_CustomerCount
        End Get
    End Property

    Public Overridable ReadOnly Property CustomerDepositMade() As Decimal
        Get
            Return m_CustomerDepositMade
        End Get
    End Property

    Public Overridable ReadOnly Property CustomerDepositRedeemed() As Decimal
        Get
            Return m_CustomerDepositRedeemed
        End Get
    End Property

    Public Overridable ReadOnly Property DebitSurcharge() As Decimal
        Get
            Return m_DebitSurcharge
        End Get
    End Property

    Public Overridable ReadOnly Property Discounts() As Decimal
        Get
            Return m_Discounts
        End Get
    End Property

    Public Overridable ReadOnly Property Dropped() As Decimal
        Get
            Return m_Dropped
        End Get
    End Property

    Public Overridable ReadOnly Property LastUpdated() As DateTime
        Get
            Return m_LastUpdated
        End Get
    End Property

    Public Overridable ReadOnly Property LayawayClosed() As Decimal
        Get
            Return m_LayawayClosed
        End Get
    End Property

    Public Overridable ReadOnly Property LayawayPaid() As Decimal
        Get
            Return m_LayawayPaid
        End Get
    End Property

    Public Overridable ReadOnly Property NoSalesCount() As Integer
        Get
            Return m_NoSalesCount
        End Get
    End Property

    Public Overridable ReadOnly Property OpeningTime() As Nullable(Of Date)
        Get
            Return m_OpeningTime
        End Get
    End Property

    Public Overridable ReadOnly Property OpeningTotal() As Decimal
        Get
            Return m_OpeningTotal
        End Get
    End Property

    Public Overridable ReadOnly Property PaidOnAccount() As Decimal
        Get
            Return m_PaidOnAccount
        End Get
    End Property

    Public Overridable ReadOnly Property PaidOut() As Decimal
        Get
            Return m_PaidOut
        End Get
    End Property

    Public Overridable ReadOnly Property PaidToAccount() As Decimal
        Get
            Return m_PaidToAccount
        End Get
    End Property

    Public Overridable ReadOnly Property RegisterId() As Integer
        Get
            Return m_RegisterID
        End Get
    End Property

    Public Overridable ReadOnly Property Returns() As Decimal
        Get
            Return m_Returns
        End Get
    End Property

    Public Overridable ReadOnly Property Sales() As Decimal
        Get
            Return m_Sales
        End Get
    End Property

    ''' <summary>
    ''' Stored as supplied, not computed from Sales and Tax; the class keeps no relation between
    ''' these figures.
    ''' </summary>
    Public Overridable ReadOnly Property SalesPlusTax() As Decimal
        Get
            Return m_SalesPlusTax
        End Get
    End Property

    Public Overridable ReadOnly Property Shipping() As Decimal
        Get
            Return m_Shipping
        End Get
    End Property

    Public Overridable ReadOnly Property Status() As BatchStatus
        Get
            Return m_Status
        End Get
    End Property

    Public Overridable ReadOnly Property StoreId() As Integer
        Get
            Return m_StoreID
        End Get
    End Property

    Public Overridable ReadOnly Property Tax() As Decimal
        Get
            Return m_Tax
        End Get
    End Property

    ''' <summary>
    ''' Stored as supplied; the class applies no rounding of its own to this or any other amount.
    ''' </summary>
    Public Overridable ReadOnly Property TenderRoundingError() As Decimal
        Get
            Return m_TenderRoundingError
        End Get
    End Property

    Public Overridable ReadOnly Property TotalChange() As Decimal
        Get
            Return m_TotalChange
        End Get
    End Property

    ''' <summary>
    ''' TotalTendered and TotalChange are independent stored values; nothing here derives one from
    ''' the other or checks them against SalesPlusTax.
    ''' </summary>
    Public Overridable ReadOnly Property TotalTendered() As Decimal
        Get
            Return m_TotalTendered
        End Get
    End Property

#End Region

End Class
