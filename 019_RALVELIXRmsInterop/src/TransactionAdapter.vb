Option Explicit On
Option Infer Off

Imports System.ComponentModel
Imports System.Diagnostics.CodeAnalysis

''' <summary>
''' Provides un-managed access to a transaction.
''' </summary>
''' <remarks></remarks>
'''<threadsafety instance="false" static="false" />
Public NotInheritable Class TransactionAdapter
    Inherits RmsAdapterBase

    ''' <summary>
    ''' Only code in this assembly can construct the adapter, always from a host transaction
    ''' object and its session. Every member below forwards to that transaction object through
    ''' late-bound calls. The host's result is converted to the declared return type at run
    ''' time, so a value the host returns in another type fails with a cast error here rather
    ''' than at compile time. Instances are not thread-safe.
    ''' </summary>
    Friend Sub New(ByVal rawTransactionObject As Object, ByVal rawSessionObject As Object)
        MyBase.New(rawTransactionObject, rawSessionObject)
    End Sub

    ''' <summary>
    ''' Adds a new line of comment text to the transaction's <see cref="Comment" /> property.
    ''' </summary>
    ''' <param name="comment">The line of comment text to add to the transaction's comment text.</param>
    ''' <remarks></remarks>
    Public Sub AppendComment(ByVal comment As String)

        ' A Nothing argument is treated as an empty line, so the concatenation below never
        ' sees Nothing.
        If (comment Is Nothing) Then comment = String.Empty

        ' The line break is added only when a comment already exists, so the first line has no
        ' leading break. Example: with Comment "A", appending "B" gives "A" + NewLine + "B".
        ' Appending to an empty comment gives just "B".
        If String.IsNullOrEmpty(Me.Comment) = False Then
            ' Each append reads Comment and writes it back through the host up to twice: once
            ' for the break, once for the text.
            Me.Comment &= Environment.NewLine()
        End If
        ' Appending Nothing or "" to a non-empty comment still leaves a trailing line break
        ' from the step above.
        Me.Comment &= comment

    End Sub
    ''' <summary>
    ''' Balances the transaction using the default preferred tender, if any specified.
    ''' </summary>
    ''' <remarks></remarks>
    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Public Sub AutoBalance()
        ' The parameterless overload passes an empty preferred tender key; what the host does
        ' with an empty key is decided there.
        Me.AutoBalance(String.Empty)
    End Sub
    ''' <summary>
    ''' Balances the transaction using the preferred tender specified, if possible.
    ''' </summary>
    ''' <param name="preferredTenderKey">The tender key of the tender to use for balancing.</param>
    ''' <remarks></remarks>
    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Public Sub AutoBalance(ByVal preferredTenderKey As String)
        ' The host's return value is not inspected. Only an exception raised by the host call
        ' itself reaches the caller.
        Me.RawObject.AutoBalance(preferredTenderKey)
    End Sub
    ''' <summary>
    ''' Calculates the transaction sales totals.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CalculateTotals()

        Me.RawObject.CalculateTotals()

    End Sub
    ''' <summary>
    ''' Clears the transaction customer.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ClearCustomer()

        Me.RawObject.ClearCustomer()

    End Sub
    ''' <summary>
    ''' Clears the transaction sales representative.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ClearSalesRep()

        Me.RawObject.ClearSalesRep()

    End Sub
    ''' <summary>
    ''' Post-tender validates the transaction.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub PostTenderValidate()

        ' Warning is accepted as passing validation. Only other statuses throw, carrying the
        ' host's status text and the returned category.
        Dim returnStatus As StatusCategory = CType(Me.RawObject.PostTenderValidate(), StatusCategory)
        Select Case returnStatus
            Case StatusCategory.Success, StatusCategory.Warning
                ' OK
            Case Else
                ' The message comes from the host's current status text, so it must be read
                ' before any further host call changes that text.
                Throw New RmsException(Me.CurrentStatusText(), returnStatus)
        End Select

    End Sub
    ''' <summary>
    ''' Pre-tender validates the transaction.
    ''' </summary>
    ''' <remarks></remarks>
    <SuppressMessage("Microsoft.Naming", "CA1702:CompoundWordsShouldBeCasedCorrectly", MessageId:="PreTender", Justification:="Correct casing.")> _
    Public Sub PreTenderValidate()

        ' Same acceptance rule as PostTenderValidate: Success and Warning pass, and anything
        ' else throws RmsException.
        Dim returnStatus As StatusCategory = CType(Me.RawObject.PreTenderValidate(), StatusCategory)
        Select Case returnStatus
            Case StatusCategory.Success, StatusCategory.Warning
                ' OK
            Case Else
                Throw New RmsException(Me.CurrentStatusText(), returnStatus)
        End Select

    End Sub

    ''' <summary>
    ''' Reverts entry prices to the prices at the time of the last SaveEntryPrices call.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RevertToSavedPrices()

        ' Restores the prices captured by the most recent SavePrices. The host's result is not
        ' checked.
        Me.RawObject.RevertToSavedPrices()

    End Sub
    ''' <summary>
    ''' Saves entry prices for later reversion via RevertEntryPrices call.
    '''   NOTE: For some reason, we show prices with only the last 3 decimals only, but
    '''         saving an entry's price actually rounds the item price to the store currency decimals.
    '''         We should try and avoid que performing billing operations with item prices, in particular
    '''         between different currencies.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SavePrices()

        ' The host's result is ignored. RevertToSavedPrices restores the prices captured by
        ' the most recent call to this method.
        Me.RawObject.SavePrices()

    End Sub
    ''' <summary>
    ''' Sets the transaction customer.
    ''' </summary>
    ''' <param name="customerId">The ID of the loyalty customer to set to this transaction.</param>
    ''' <remarks></remarks>
    Public Sub SetCustomer(ByVal customerId As Integer)
        ' Defaults to replacing any existing transaction discount with the customer's
        ' discount, per the two-argument overload.
        Me.SetCustomer(customerId, True)
    End Sub
    ''' <summary>
    ''' Sets the transaction customer.
    ''' </summary>
    ''' <param name="customerId">The ID of the loyalty customer to set to this transaction.</param>
    ''' <param name="overrideExistingDiscount">If True, any existing transaction discount is overridden 
    ''' with the customer discount percentage - if any.</param>
    ''' <remarks></remarks>
    Public Sub SetCustomer(ByVal customerId As Integer, ByVal overrideExistingDiscount As Boolean)

        Dim returnStatus As StatusCategory = CType(Me.RawObject.SetCustomer(customerId, overrideExistingDiscount), StatusCategory)
        ' Stricter than the other setters: only Success passes, and a Warning from the host
        ' also throws. The status text is read immediately after the failing call so that it
        ' describes this call and not a later one.
        If (returnStatus <> StatusCategory.Success) Then Throw New RmsException(Me.CurrentStatusText(), returnStatus)

        ' Reached only when the customer was set with Success. A thrown exception skips the
        ' refresh, so the screen keeps showing the previous customer.
        Me.ForceScreenRefresh()

    End Sub
    ''' <summary>
    ''' Sets the transaction to the default tender.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetDefaultTender()

        ' The host's result is ignored; read DefaultTender afterwards to see the tender that
        ' was chosen.
        Me.RawObject.SetTenderDefault()

    End Sub
    ''' <summary>
    ''' Sets the totals to have a deposit.
    ''' </summary>
    ''' <param name="amount"></param>
    ''' <remarks></remarks>
    Public Sub SetDepositTotal(ByVal amount As Decimal)

        ' The host returns a status code rather than throwing. It is mapped onto
        ' StatusCategory so that only Success and Warning let the call return normally.
        Dim returnStatus As StatusCategory = CType(Me.RawObject.SetDepositTotal(amount), StatusCategory)
        Select Case returnStatus
            Case StatusCategory.Success, StatusCategory.Warning
                ' OK
            Case Else
                Throw New RmsException(Me.CurrentStatusText(), returnStatus)
        End Select

    End Sub
    ''' <summary>
    ''' Sets discount mode to transaction total and subtotal percentage off.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetDiscountPercentage(ByVal method As DiscountMethod, ByVal percent As Double)

        ' The percentage is passed through unchanged as a Double. Any range rules are applied
        ' by the host, and their failures surface here as a status exception.
        Dim returnStatus As StatusCategory = CType(Me.RawObject.SetDiscountPercentage(method, percent), StatusCategory)
        Select Case returnStatus
            Case StatusCategory.Success, StatusCategory.Warning
                ' OK
            Case Else
                Throw New RmsException(Me.CurrentStatusText(), returnStatus)
        End Select

    End Sub
    ''' <summary>
    ''' Sets the transaction transaction drop amount.
    ''' </summary>
    ''' <param name="amount">The new transaction ransaction drop amount.</param>
    ''' <param name="comment">Comment text for transaction.</param>
    ''' <remarks></remarks>
    Public Sub SetDrop(ByVal amount As Decimal)
        ' The single-argument overload sends an empty comment rather than Nothing.
        Me.SetDrop(amount, String.Empty)
    End Sub
    ''' <summary>
    ''' Sets the transaction transaction drop amount.
    ''' </summary>
    ''' <param name="amount">The new transaction ransaction drop amount.</param>
    ''' <param name="comment">Comment text for transaction.</param>
    ''' <remarks></remarks>
    Public Sub SetDrop(ByVal amount As Decimal, ByVal comment As String)

        ' Drop and comment are sent to the host together. Success and Warning pass, and any
        ' other status throws.
        Dim returnStatus As StatusCategory = CType(Me.RawObject.SetDrop(amount, comment), StatusCategory)
        Select Case returnStatus
            Case StatusCategory.Success, StatusCategory.Warning
                ' OK
            Case Else
                Throw New RmsException(Me.CurrentStatusText(), returnStatus)
        End Select

    End Sub
    ''' <summary>
    ''' Sets dummy post data for transactions without post data. Used for credit and testing.
    ''' </summary>
    ''' <param name="transactionNumber">Integer with the transaction file number assigned to this transaction.</param>
    ''' <param name="OrderId">Integer with the unique order ID assigned to this transaction.</param>
    ''' <remarks>
    ''' Sets dummy order information in creates a dummy display transaction to be used as order header set in the datatable when posting data does not exist
    ''' (TransactionNumber and orderID).  The creates a dummy transaction identical to the original details.
    ''' </remarks>
    Public Sub SetDummyPostData(ByVal transactionNumber As Integer, ByVal orderId As Integer)

        ' Both numbers are forwarded unchanged, and nothing is checked on return.
        Me.RawObject.SetDummyPostData(transactionNumber, orderId)

    End Sub
    ''' <summary>
    ''' Sets the transaction entry discount reason codes.
    ''' </summary>
    ''' <param name="reasonCode">The new reason code to set on the entry discount.</param>
    ''' <remarks>
    ''' This is the reason code that is associated with each entry discount that is manually
    ''' applied, either via a noun/verb or item/department manual discount button.
    ''' </remarks>
    <SuppressMessage("Microsoft.Design", "CA1011:ConsiderPassingBaseTypesAsParameters", Justification:="Proper type required.")> _
    Public Sub SetEntryDiscountReasonCodes(ByVal reasonCode As ReasonCodeAdapter)

        If (reasonCode Is Nothing) Then
            ' Nothing is passed through as Nothing. A wrapper is unwrapped to its raw host
            ' object, because the host cannot accept the adapter type.
            Me.RawObject.SetEntryDiscountReasonCodes(Nothing)
        Else
            Me.RawObject.SetEntryDiscountReasonCodes(reasonCode.RawObject)
        End If

    End Sub
    ''' <summary>
    ''' Sets the transaction entry return reason code.
    ''' </summary>
    ''' <param name="reasonCode">The new reason code to set on the entry return.</param>
    ''' <remarks>
    ''' This is the reason code that gets associated with each item that is bing returned.
    ''' </remarks>
    <SuppressMessage("Microsoft.Design", "CA1011:ConsiderPassingBaseTypesAsParameters", Justification:="Proper type required.")> _
    Public Sub SetEntryReturnReasonCodes(ByVal reasonCode As ReasonCodeAdapter)

        If (reasonCode Is Nothing) Then
            ' Nothing is forwarded unchanged. Otherwise the raw host reason code inside the
            ' adapter is passed.
            Me.RawObject.SetEntryReturnReasonCodes(Nothing)
        Else
            Me.RawObject.SetEntryReturnReasonCodes(reasonCode.RawObject)
        End If

    End Sub
    ''' <summary>
    ''' Sets the tax change reason code.
    ''' </summary>
    ''' <param name="reasonCode">The new reason code to set on the tax change.</param>
    ''' <remarks>
    ''' This is the reason code that gets associated with the transaction in the store's
    ''' system transaction file for entry void.  It is not associated with any particular
    ''' entry as in the case of discount and return reason codes.
    ''' </remarks>
    <SuppressMessage("Microsoft.Design", "CA1011:ConsiderPassingBaseTypesAsParameters", Justification:="Proper type required.")> _
    Public Sub SetEntryTaxChangeReasonCodes(ByVal reasonCode As ReasonCodeAdapter)

        If (reasonCode Is Nothing) Then
            ' Nothing is forwarded unchanged. Otherwise the raw host reason code inside the
            ' adapter is passed.
            Me.RawObject.SetEntryTaxChangeReasonCodes(Nothing)
        Else
            Me.RawObject.SetEntryTaxChangeReasonCodes(reasonCode.RawObject)
        End If

    End Sub
    ''' <summary>
    ''' Sets the transaction layaway payment amount.
    ''' </summary>
    ''' <param name="amount"></param>
    ''' <remarks></remarks>
    Public Sub SetLayawayPaymentCurrent(ByVal amount As Decimal)

        Dim returnStatus As StatusCategory = CType(Me.RawObject.SetLayawayPaymentCurrent(amount), StatusCategory)
        Select Case returnStatus
            Case StatusCategory.Success, StatusCategory.Warning
                ' OK
            Case Else
                Throw New RmsException(Me.CurrentStatusText(), returnStatus)
        End Select

    End Sub
    ''' <summary>
    ''' Sets the payout amount.
    ''' </summary>
    ''' <param name="amount">The new payout amount.</param>
    ''' <param name="comment">The new payout comment.</param>
    ''' <param name="recipient">The payout recipient.</param>
    ''' <remarks></remarks>
    Public Sub SetPayout(ByVal amount As Decimal, ByVal comment As String, ByVal recipient As String)

        ' Amount, comment and recipient go to the host in one call. A refused payout throws
        ' and leaves nothing to roll back on this side.
        Dim returnStatus As StatusCategory = CType(Me.RawObject.SetPayout(amount, comment, recipient), StatusCategory)
        Select Case returnStatus
            Case StatusCategory.Success, StatusCategory.Warning
                ' OK
            Case Else
                Throw New RmsException(Me.CurrentStatusText(), returnStatus)
        End Select

    End Sub
    ''' <summary>
    ''' Sets the price level of a transaction
    ''' </summary>
    ''' <param name="priceLevel">The new price level to be used with the transaction.</param>
    ''' <remarks></remarks>
    Public Sub SetPriceLevel(ByVal priceLevel As CustomerPriceLevel)

        Dim returnStatus As StatusCategory = CType(Me.RawObject.SetPriceLevel(priceLevel), StatusCategory)
        Select Case returnStatus
            Case StatusCategory.Success, StatusCategory.Warning
                ' OK
            Case Else
                Throw New RmsException(Me.CurrentStatusText(), returnStatus)
        End Select

    End Sub
    ''' <summary>
    ''' Loads a sales representative based on the specified ID.
    ''' </summary>
    ''' <param name="id">The ID of the sales representative.</param>
    ''' <remarks></remarks>
    Public Sub SetSalesRep(ByVal id As Integer)

        ' Zero is treated as "no sales representative" and clears the current one instead of
        ' asking the host to load ID 0. The clear call's result is not checked, so this path
        ' never throws a status exception.
        If (id = 0) Then
            Me.ClearSalesRep()
            Exit Sub
        End If

        ' LoadSalesRep accepts both Success and Warning. Any other status throws with the
        ' host's current status text.
        Dim returnStatus As StatusCategory = CType(Me.RawObject.LoadSalesRep(id), StatusCategory)
        Select Case returnStatus
            Case StatusCategory.Success, StatusCategory.Warning
                ' OK
            Case Else
                Throw New RmsException(Me.CurrentStatusText(), returnStatus)
        End Select

    End Sub
    ''' <summary>
    ''' Sets the transaction taxable to be taxable or not.
    ''' </summary>
    ''' <param name="newValue">New value for taxable.</param>
    ''' <remarks></remarks>
    Public Sub SetTaxable(ByVal newValue As Boolean)

        Dim returnStatus As StatusCategory = CType(Me.RawObject.SetTaxable(newValue), StatusCategory)
        Select Case returnStatus
            Case StatusCategory.Success, StatusCategory.Warning
                ' OK
            Case Else
                Throw New RmsException(Me.CurrentStatusText(), returnStatus)
        End Select

    End Sub
    ''' <summary>
    ''' Sets the transaction amount off once (dollar amount).
    ''' </summary>
    ''' <param name="amountOff">The new amount to override price by.</param>
    ''' <remarks></remarks>
    Public Sub SetTransactionAmountOffOnce(ByVal amountOff As Decimal)

        Dim returnStatus As StatusCategory = CType(Me.RawObject.SetTransactionAmountOffOnce(amountOff), StatusCategory)
        Select Case returnStatus
            Case StatusCategory.Success, StatusCategory.Warning
                ' OK
            Case Else
                Throw New RmsException(Me.CurrentStatusText(), returnStatus)
        End Select

    End Sub
    ''' <summary>
    ''' Sets the transaction amount once (dollar amount).
    ''' </summary>
    ''' <param name="newAmount">The new amount to set the transaction to.</param>
    ''' <remarks></remarks>
    Public Sub SetTransactionAmountOnce(ByVal newAmount As Decimal)

        Dim returnStatus As StatusCategory = CType(Me.RawObject.SetTransactionAmountOnce(newAmount), StatusCategory)
        Select Case returnStatus
            Case StatusCategory.Success, StatusCategory.Warning
                ' OK
            Case Else
                Throw New RmsException(Me.CurrentStatusText(), returnStatus)
        End Select

    End Sub
    ''' <summary>
    ''' Sets the transaction percentage off once.
    ''' </summary>
    ''' <param name="discountPercentage">The new percentage to override price by.</param>
    ''' <remarks></remarks>
    Public Sub SetTransactionPercentageOffOnce(ByVal discountPercentage As Double)

        Dim returnStatus As StatusCategory = CType(Me.RawObject.SetTransactionPercentageOffOnce(discountPercentage), StatusCategory)
        Select Case returnStatus
            Case StatusCategory.Success, StatusCategory.Warning
                ' OK
            Case Else
                Throw New RmsException(Me.CurrentStatusText(), returnStatus)
        End Select

    End Sub
    ''' <summary>
    ''' Sets the transaction type.
    ''' </summary>
    ''' <param name="transactionType">The new transaction type.</param>
    ''' <remarks></remarks>
    Public Sub SetTransactionType(ByVal transactionType As TransactionType)

        Dim returnStatus As StatusCategory = CType(Me.RawObject.SetTransactionType(transactionType), StatusCategory)
        Select Case returnStatus
            Case StatusCategory.Success, StatusCategory.Warning
                ' OK
            Case Else
                Throw New RmsException(Me.CurrentStatusText(), returnStatus)
        End Select

    End Sub
    ''' <summary>
    ''' Forces validation on all transaction tenders.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub TendersForceValidation()
        Me.RawObject.TendersForceValidation()
    End Sub
    ''' <summary>
    ''' Resets tender validation on all tender entries.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub TendersResetValidations()
        Me.RawObject.TendersResetValidations()
    End Sub

    ''' <summary>
    ''' Returns a value indicating if any order items have been ordered or not.
    ''' </summary>
    ''' <value>Boolean value indicating if there are any order items.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property AnyItemsOrdered() As Boolean
        Get
            ' The call is late-bound. The host's result is converted to
            ' Boolean on return.
            Return Me.RawObject.AnyItemsOrdered()
        End Get
    End Property
    ''' <summary>
    ''' Gets the transaction current balance or change due.
    ''' </summary>
    ''' <value>Decimal value with current balance or change due.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property Balance() As Decimal
        Get
            ' The host value is converted to Decimal on return. A value of another type raises
            ' a cast error here.
            Return Me.RawObject.Balance
        End Get
    End Property
    ''' <summary>
    ''' Gets the cash back surcharge.
    ''' </summary>
    ''' <value>Decimal with the cash back surcharge amount.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property CashBackSurcharge() As Decimal
        Get
            Return Me.RawObject.CashBackSurcharge
        End Get
    End Property
    ''' <summary>
    ''' Gets the change given in food stamps.
    ''' </summary>
    ''' <value>Decimal value with the amount of change given in food stamps.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property ChangeFoodStamp() As Decimal
        Get
            Return Me.RawObject.ChangeFoodStamp
        End Get
    End Property
    ''' <summary>
    ''' Gets or sets the comment text to be printed on the receipt.
    ''' </summary>
    ''' <value>String value containing the comment that will print on the receipt.</value>
    ''' <remarks>This value should be set after each adapter of the entry, otherwise substantial
    ''' lag may develop. In addition, to add a new line of text to the comment, the AppendComment
    ''' method should be used.</remarks>
    Public Property Comment() As String
        Get
            Return Me.RawObject.Comment
        End Get
        Set(ByVal value As String)
            ' Every assignment is a round trip to the host. AppendComment relies on this
            ' getter and setter pair.
            Me.RawObject.Comment() = value
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the current currency descriptor display.
    ''' </summary>
    ''' <value>Object reference that represents the current currency descriptor used to display the current entry price.</value>
    ''' <remarks></remarks>
    Public Property CurrencyDescriptorDisplay() As CurrencyDescriptorAdapter
        Get
            ' The host property is read twice, once for the null check and once to wrap it. A
            ' null descriptor yields Nothing rather than a wrapper around Nothing.
            If (Me.RawObject.CurrencyDescriptorDisplay() Is Nothing) Then Return Nothing
            Return New CurrencyDescriptorAdapter(Me.RawObject.CurrencyDescriptorDisplay(), Me.RawSessionObject())
        End Get
        Set(ByVal value As CurrencyDescriptorAdapter)
            ' A Nothing adapter clears the host value. Otherwise the wrapped raw object is
            ' stored, not the adapter.
            If (value Is Nothing) Then
                Me.RawObject.CurrencyDescriptorDisplay() = Nothing
            Else
                Me.RawObject.CurrencyDescriptorDisplay() = value.RawObject
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gets the current entry adapter.
    ''' </summary>
    ''' <value>TransactionEntryAdapter reference of the current entry.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property CurrentEntry() As TransactionEntryAdapter
        Get
            ' Nothing or an empty key means there is no current entry, and no lookup is made
            ' in the host's entry collection.
            If (String.IsNullOrEmpty(Me.CurrentEntryKey)) Then Return Nothing
            ' The entry is looked up by the host key on every read. Each read returns a new
            ' wrapper.
            Return New TransactionEntryAdapter(Me.RawObject.Entries(Me.CurrentEntryKey), Me.RawSessionObject())
        End Get
    End Property
    ''' <summary>
    ''' Gets or sets the tag key of the current current entry ID.
    ''' </summary>
    ''' <value>String reference that represents the tag key in the user control tag collection for the current entry ID.</value>
    ''' <remarks></remarks>
    Public Property CurrentEntryKey() As String
        Get
            Return Me.RawObject.CurrentEntryKey
        End Get
        Set(ByVal value As String)
            ' The key stored here is what CurrentEntry uses to index Entries. An empty key
            ' makes CurrentEntry return Nothing.
            Me.RawObject.CurrentEntryKey() = value
        End Set
    End Property

    ''' <summary>
    ''' Gets the transaction customer adapter, if any. You must first test for
    ''' customer assigned to the transaction using the IsCustomerSet property, or else
    ''' an exception will be raised since the C#.NET base application code will
    ''' also throw an exception.
    ''' </summary>
    ''' <value>CustomerAdapter with the transaction's customer adapter, or Nothing.</value>
    ''' <remarks></remarks>
    ''' <exception cref="InvalidOperationException">Exception thrown if invalid cast to CurrentAdapter occurs.</exception>
    Public ReadOnly Property Customer() As CustomerAdapter
        Get
            ' Returns Nothing, instead of letting the host throw, when there is no customer or
            ' the customer's ID is 0. A customer object with ID 0 therefore reads as no
            ' customer here.
            If (Me.IsCustomerSet = False) OrElse (Me.RawObject.Customer() Is Nothing) Then Return Nothing
            ' A new wrapper is created on every read, so two reads are never the same adapter
            ' reference even when they wrap the same host customer.
            Return New CustomerAdapter(Me.RawObject.Customer(), Me.RawSessionObject())
        End Get
    End Property
    ''' <summary>
    ''' Gets a value indicating if the transaction has the debit surcharge 
    ''' manually active (override).
    ''' </summary>
    ''' <value>Boolean value indicating if debit surcharge is active.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property DebitAllSurcharges() As Boolean
        Get
            Return Me.RawObject.DebitAllSurcharges
        End Get
    End Property
    ''' <summary>
    ''' Gets the debit surcharge amount from the store tax table, or zero if the tax 
    ''' table has no debit surcharge.
    ''' </summary>
    ''' <value>Decimal value with the transaction debit surcharge.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property DebitSurcharge() As Decimal
        Get
            Return Me.RawObject.DebitSurcharge
        End Get
    End Property
    ''' <summary>
    ''' Gets the transaction default discount reason code. This reason code is used
    ''' by this transaction for all entries with their reason code not set.
    ''' </summary>
    ''' <value>ReasonCode object reference representing the default transaction discount reason code.</value>
    ''' <remarks></remarks>
    Public Property DefaultDiscountReasonCode() As ReasonCodeAdapter
        Get
            ' Returns Nothing when the host has no default discount reason code, instead of
            ' wrapping a null object.
            If (Me.RawObject.DefaultDiscountReasonCode() Is Nothing) Then Return Nothing
            Return New ReasonCodeAdapter(Me.RawObject.DefaultDiscountReasonCode(), Me.RawSessionObject())
        End Get
        Set(ByVal value As ReasonCodeAdapter)
            ' Nothing clears the host's default. Otherwise the adapter's raw object is
            ' assigned.
            If (value Is Nothing) Then
                Me.RawObject.DefaultDiscountReasonCode() = Nothing
            Else
                Me.RawObject.DefaultDiscountReasonCode() = value.RawObject
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gets the transaction default sales return reason code. This reason code is used
    ''' by this transaction for all entries with their return reason code not set.
    ''' </summary>
    ''' <value>ReasonCode object reference representing the default transaction sales return reason code.</value>
    ''' <remarks></remarks>
    Public Property DefaultReturnReasonCode() As ReasonCodeAdapter
        Get
            ' Returns Nothing when the host has no default return reason code.
            If (Me.RawObject.DefaultReturnReasonCode() Is Nothing) Then Return Nothing
            Return New ReasonCodeAdapter(Me.RawObject.DefaultReturnReasonCode(), Me.RawSessionObject())
        End Get
        Set(ByVal value As ReasonCodeAdapter)
            ' Nothing clears the host's default. Otherwise the adapter's raw object is
            ' assigned.
            If (value Is Nothing) Then
                Me.RawObject.DefaultReturnReasonCode() = Nothing
            Else
                Me.RawObject.DefaultReturnReasonCode() = value.RawObject
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gets the transaction default tax change reason code.
    ''' </summary>
    ''' <value>ReasonCodeAdapter object reference representing the reason code to be set at the transaction level on tax adjustment.</value>
    ''' <remarks></remarks>
    Public Property DefaultTaxChangeReasonCode() As ReasonCodeAdapter
        Get
            ' Returns Nothing when the host has no default tax change reason code.
            If (Me.RawObject.DefaultTaxChangeReasonCode() Is Nothing) Then Return Nothing
            Return New ReasonCodeAdapter(Me.RawObject.DefaultTaxChangeReasonCode(), Me.RawSessionObject())
        End Get
        Set(ByVal value As ReasonCodeAdapter)
            ' Nothing clears the host's default. Otherwise the adapter's raw object is
            ' assigned.
            If (value Is Nothing) Then
                Me.RawObject.DefaultTaxChangeReasonCode() = Nothing
            Else
                Me.RawObject.DefaultTaxChangeReasonCode() = value.RawObject
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gets the transaction default tender adapter.
    ''' </summary>
    ''' <value>TenderEntryAdapter reference of the transaction default tender.</value>
    ''' <remarks>The transaction default tender is chosen based on several factors, not just tenders
    ''' accepting to be a default tender. This is also based on the parent transaction
    ''' (or order) being entered. Use this property instead of listing tender entries
    ''' to look for an default tender.</remarks>
    Public ReadOnly Property DefaultTender() As TenderEntryAdapter
        Get
            ' There is no null check here: this property always returns a wrapper, even if the
            ' host's default tender is Nothing.
            Return New TenderEntryAdapter(Me.RawObject.TenderDefault, Me.RawSessionObject())
        End Get
    End Property
    ''' <summary>
    ''' Gets the current deposit amount.
    ''' </summary>
    ''' <value>Decimal value with the current deposit amount.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property Deposit() As Decimal
        Get
            Return Me.RawObject.Deposit
        End Get
    End Property
    ''' <summary>
    ''' Gets or sets the indicator if the deposit has been overridden.
    ''' </summary>
    ''' <value>Boolean value with the current deposit override status.</value>
    ''' <remarks></remarks>
    Public Property DepositOverride() As Boolean
        Get
            Return Me.RawObject.DepositOverride()
        End Get
        Set(ByVal value As Boolean)
            ' Written straight to the host. This adapter does no status check or
            ' recalculation.
            Me.RawObject.DepositOverride() = value
        End Set
    End Property
    ''' <summary>
    ''' Gets the current deposit amount pending more to be paid.
    ''' </summary>
    ''' <value>Decimal value with the deposit amount pending to be paid.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property DepositPrevious() As Decimal
        Get
            Return Me.RawObject.DepositPrevious
        End Get
    End Property
    ''' <summary>
    ''' Gets the current deposit amount.
    ''' </summary>
    ''' <value>Decimal value with the current deposit amount.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property DepositTotal() As Decimal
        Get
            Return Me.RawObject.DepositTotal
        End Get
    End Property
    ''' <summary>
    ''' Gets the total transaction discount amount, taking into account item
    ''' discounts based on quantity.
    ''' Any discount prices will be displayed as negative.
    ''' </summary>
    ''' <value>Decimal value with the total discount amount.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property Discount() As Decimal
        Get
            Return Me.RawObject.Discount()
        End Get
    End Property
    ''' <summary>
    ''' Gets the transaction discount method in effect.
    ''' </summary>
    ''' <value>DiscountMethod object reference indicating what method discount is being currently processed.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property DiscountMethod() As DiscountMethod
        Get
            Return Me.RawObject.DiscountMethod()
        End Get
    End Property
    ''' <summary>
    ''' Gets the percentage currently being used for discount.
    ''' </summary>
    ''' <value>Double value with the percentage to use for discount calculations.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property DiscountPercent() As Double
        Get
            Return Me.RawObject.DiscountPercent()
        End Get
    End Property
    ''' <summary>
    ''' Gets the transaction purchase discount amount.
    ''' </summary>
    ''' <value>Decimal value with the transaction purchase discount amount.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property DiscountPurchased() As Decimal
        Get
            Return Me.RawObject.DiscountPurchased()
        End Get
    End Property
    ''' <summary>
    ''' Gets the current transaction drop amount.
    ''' </summary>
    ''' <value>Decimal value with the current transaction ransaction drop amount.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property DropAmount() As Decimal
        Get
            Return Me.RawObject.DropAmount
        End Get
    End Property
    ''' <summary>
    ''' Gets the current drop or payout ID.
    ''' </summary>
    ''' <value>Integer value with the current drop or payout ID.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property DropPayoutId() As Integer
        Get
            Return Me.RawObject.DropPayoutID()
        End Get
    End Property
    ''' <summary>
    ''' Gets the collection of entries.
    ''' </summary>
    ''' <value>TransactionEntriesAdapter reference containing the collection of transaction entries.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property Entries() As TransactionEntriesAdapter
        Get
            ' A new collection wrapper is created on every read, so keep the result in a local
            ' variable when iterating rather than reading the property repeatedly.
            Return New TransactionEntriesAdapter(Me.RawObject.Entries(), Me.RawSessionObject())
        End Get
    End Property
    ''' <summary>
    ''' Gets the transaction exchange id.
    ''' </summary>
    ''' <value>Integer value with the current exchange id.</value>
    ''' <remarks></remarks>
    Public Property ExchangeId() As Integer
        Get
            Return Me.RawObject.ExchangeId
        End Get
        Set(ByVal value As Integer)
            ' Stored straight on the host, with no validation in this adapter.
            Me.RawObject.ExchangeId() = value
        End Set
    End Property
    ''' <summary>
    ''' Gets the transaction exchange status.
    ''' </summary>
    ''' <value>Integer value with the current exchange status.</value>
    ''' <remarks></remarks>
    Public Property ExchangeStatus() As Integer
        Get
            Return Me.RawObject.ExchangeStatus
        End Get
        Set(ByVal value As Integer)
            ' Stored straight on the host, with no validation in this adapter.
            Me.RawObject.ExchangeStatus() = value
        End Set
    End Property
    ''' <summary>
    ''' Gets or sets the transaction expiration or due date.
    ''' </summary>
    ''' <value>Date value with the transaction expiration or due date.</value>
    ''' <remarks></remarks>
    Public Property ExpirationOrDueDate() As DateTime
        Get
            Return Me.RawObject.ExpirationOrDueDate
        End Get
        Set(ByVal value As DateTime)
            ' The DateTime is passed through unchanged, so any time-zone or date-only handling
            ' is up to the host.
            Me.RawObject.ExpirationOrDueDate() = value
        End Set
    End Property
    ''' <summary>
    ''' Gets the previous hold comment text.
    ''' </summary>
    ''' <value>String reference with the previous transaction hold comment.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property HoldComment() As String
        Get
            Return Me.RawObject.HoldComment
        End Get
    End Property
    ''' <summary>
    ''' Gets a value indicating if the transaction has been started, with date and worker assigned.
    ''' </summary>
    ''' <value>Boolean value indicating if the transaction has been started.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property InProgress() As Boolean
        Get
            Return Me.RawObject.InProgress()
        End Get
    End Property
    ''' <summary>
    ''' Returns a value indicating if the transaction customer is set.
    ''' </summary>
    ''' <value>Boolean value indicating if there is a customer set on the transaction.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property IsCustomerSet() As Boolean
        Get
            ' Both conditions must hold: the host must have a customer object, and its ID must
            ' be nonzero. AndAlso keeps the ID from being read when Customer is Nothing.
            Return (Me.RawObject.Customer IsNot Nothing) AndAlso (Me.RawObject.Customer.ID <> 0)
        End Get
    End Property
    ''' <summary>
    ''' Gets a value indicating if the transaction is an order or is pick-up/delivery order set.
    ''' </summary>
    ''' <value>Boolean value indicating if the transaction is an order or pick-up/delivery order set.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property IsOrder() As Boolean
        Get
            Return Me.RawObject.IsOrder()
        End Get
    End Property
    ''' <summary>
    ''' Gets the transaction item taxes for use to determine the tax status of an item in 
    ''' order to use the configured item tax to apply to each transaction item.
    ''' </summary>
    ''' <value>ItemTaxesAdapter reference containing the collection of item taxes to consider for a new entry.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property ItemTaxes() As ItemTaxesAdapter
        Get
            ' Always returns a new wrapper over the host's item tax collection, with no null
            ' check.
            Return New ItemTaxesAdapter(Me.RawObject.ItemTaxes(), Me.RawSessionObject())
        End Get
    End Property
    ''' <summary>
    ''' Gets the non-tender transaction ID of the current transaction, if any.
    ''' </summary>
    ''' <value>Integer value with the non-tender transaction id of the current transaction.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property NonTenderTransactionId() As Integer
        Get
            Return Me.RawObject.NonTenderTransactionID()
        End Get
    End Property
    ''' <summary>
    ''' Gets the amount of the balance left due on an order, layaway or layaway payment.
    ''' </summary>
    ''' <value>The balance left due on the order, layaway or payment.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property OrderBalance() As Decimal
        Get
            Return Me.RawObject.OrderBalance
        End Get
    End Property
    ''' <summary>
    ''' Gets a value indicating if the order is now closed (has been completed and delivered).
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property OrderClosed() As Boolean
        Get
            Return Me.RawObject.OrderClosed
        End Get
    End Property
    Public ReadOnly Property OrderHistoryId() As Integer
        Get
            ' Reads the host member OrderHistoryID.
            Return Me.RawObject.OrderHistoryID
        End Get
    End Property
    Public ReadOnly Property OrderNumber() As Integer
        Get
            ' The public name differs from the host member: OrderNumber reads OrderID.
            Return Me.RawObject.OrderID
        End Get
    End Property
    ''' <summary>
    ''' Gets the current payment ID.
    ''' </summary>
    ''' <value>Integer value with the current payment ID.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property PaymentId() As Integer
        Get
            Return Me.RawObject.PaymentID()
        End Get
    End Property
    ''' <summary>
    ''' Gets the payout amount.
    ''' </summary>
    ''' <value>Decimal value with the payout drop amount.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property PayoutAmount() As Decimal
        Get
            Return Me.RawObject.PayoutAmount()
        End Get
    End Property
    ''' <summary>
    ''' Gets the payout recipient.
    ''' </summary>
    ''' <value>String value with the payout recipient.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property PayoutRecipient() As String
        Get
            Return Me.RawObject.PayoutRecipient()
        End Get
    End Property
    ''' <summary>
    ''' Gets the Loyalty points for the customer
    ''' </summary>
    ''' <value>String value with the customer loyalty points.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property Points() As String
        Get
            Return Me.RawObject.Points()
        End Get
    End Property
    ''' <summary>
    ''' Gets the transaction customer price level, if any.
    ''' </summary>
    ''' <value>CustomerPriceLevel value with the current price level set on the transaction customer.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property PriceLevel() As CustomerPriceLevel
        Get
            Return Me.RawObject.PriceLevel()
        End Get
    End Property
    ''' <summary>
    ''' Gets the purchased amount. Positive for normal transactions, negative for returns. 
    ''' For layaway, if an initial payment is made, the Purchased value is an amount that includes 
    ''' layaway payments.
    ''' </summary>
    ''' <value>Decimal value with the current purchase amount for the transaction entry.</value>
    ''' <remarks>Use the Purchases property to display the purchases on a screen. Use Purchased for subtotals,
    ''' total and other calculations.  The goal is to eliminate PurchasesSaved from the database.</remarks>
    Public ReadOnly Property Purchases() As Decimal
        Get
            Return Me.RawObject.Purchases
        End Get
    End Property
    ''' <summary>
    ''' Gets or sets the transaction reason code, if any.
    ''' </summary>
    ''' <value>ReasonCodeAdapter with the reason code tied to the transaction.</value>
    ''' <remarks>
    ''' This reason code is used at the transaction level when a tax change occurs via a Tax Override.
    ''' </remarks>
    Public Property ReasonCode() As ReasonCodeAdapter
        Get
            If (Me.RawObject.ReasonCode() Is Nothing) Then Return Nothing
            Return New ReasonCodeAdapter(Me.RawObject.ReasonCode(), Me.RawSessionObject())
        End Get
        Set(ByVal value As ReasonCodeAdapter)
            ' Nothing clears the host's reason code. Otherwise the adapter's raw object is
            ' assigned.
            If (value Is Nothing) Then
                Me.RawObject.ReasonCode() = Nothing
            Else
                Me.RawObject.ReasonCode() = value.RawObject
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gets a value indicating if the transaction was recalled.
    ''' </summary>
    ''' <value>Boolean value indicating if the transaction was recalled.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property Recalled() As Boolean
        Get
            Return Me.RawObject.Recalled()
        End Get
    End Property
    ''' <summary>
    ''' Gets the transaction recall ID.
    ''' </summary>
    ''' <value>Integer value with the recall ID used to enter the transaction.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property RecallId() As Integer
        Get
            Return Me.RawObject.RecallID()
        End Get
    End Property
    ''' <summary>
    ''' Gets the transaction recall type.
    ''' </summary>
    ''' <value>RmsRecallType object reference with the type of recall being used on this transaction.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property RecallType() As RmsRecallType
        Get
            Return Me.RawObject.RecallType()
        End Get
    End Property
    ''' <summary>
    ''' Gets the transaction reference ID.
    ''' </summary>
    ''' <value>Integer value with the current reference transaction ID.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property ReferenceId() As Integer
        Get
            Return Me.RawObject.ReferenceID()
        End Get
    End Property
    ''' <summary>
    ''' Gets or sets the transaction reference number.
    ''' </summary>
    ''' <value>String value with the current transaction reference number.</value>
    ''' <remarks></remarks>
    Public Property ReferenceNumber() As String
        Get
            Return Me.RawObject.ReferenceNumber()
        End Get
        Set(ByVal value As String)
            ' The string is passed through unchanged, including Nothing.
            Me.RawObject.ReferenceNumber() = value
        End Set
    End Property
    ''' <summary>
    ''' Gets the new receipt reference number for the current transaction. This value is
    ''' usually the transaction number or sequence number for the transaction type listed.
    ''' </summary>
    ''' <value>Integer value with the current transaction reference number.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property ReceiptReferenceNumber() As Integer
        Get
            Return Me.RawObject.ReceiptReferenceNumber()
        End Get
    End Property
    ''' <summary>
    ''' Gets the receipt reference type, which is the transaction type for the receipt reference number.
    ''' </summary>
    ''' <value>TransactionType object reference with the transaction type for the receipt reference.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property ReceiptReferenceType() As TransactionType
        Get
            Return Me.RawObject.ReceiptReferenceType()
        End Get
    End Property
    ''' <summary>
    ''' Gets the receipt transaction number for the reference in a CREDIT transaction.
    ''' </summary>
    ''' <value>String value with the receipt transaction number for the reference in a CREDIT transaction.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property ReceiptTransactionNumber() As String
        Get
            Return Me.RawObject.ReceiptTransactionNumber()
        End Get
    End Property
    ''' <summary>
    ''' Gets the receipt transaction type for the reference in a CREDIT transaction.
    ''' </summary>
    ''' <value>TransactionType object reference with the receipt transaction type for the reference in a CREDIT transaction.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property ReceiptTransactionType() As TransactionType
        Get
            Return Me.RawObject.ReceiptTransactionType()
        End Get
    End Property
    ''' <summary>
    ''' Gets a value indicating if the transaction is for returning. Returning items means
    ''' any transaction mix including a return of sales, returns, even voids.
    ''' </summary>
    ''' <value>Boolean value indicating if the transaction has return entries, currently.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property ReturningItems() As Boolean
        Get
            Return Me.RawObject.ReturningItems()
        End Get
    End Property
    ''' <summary>
    ''' Gets a value indicating that the system is in return mode.
    ''' </summary>
    ''' <value>Boolean value indicating if the system is in return mode.</value>
    ''' <remarks></remarks>
    Public Property ReturnMode() As Boolean
        Get
            Return Me.RawObject.ReturnMode
        End Get
        Set(ByVal value As Boolean)
            ' Written straight to the host, with no status check.
            Me.RawObject.ReturnMode() = value
        End Set
    End Property

    ''' <summary>
    ''' Gets the transaction sales representative adapter, if any.
    ''' </summary>
    ''' <value>SalesRepAdapter with the current sales representative attached to the transaction.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property SalesRep() As SalesRepAdapter
        Get
            ' There is no null check: a wrapper is always returned, even when no sales
            ' representative is set.
            Return New SalesRepAdapter(Me.RawObject.SalesRep(), Me.RawSessionObject())
        End Get
    End Property
    ''' <summary>
    ''' Gets all the sales tax for all items in the transactions.
    ''' </summary>
    ''' <value>Decimal value with the sale tax amount.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property SalesTax() As Decimal
        Get
            Return Me.RawObject.SalesTax()
        End Get
    End Property
    ''' <summary>
    ''' Gets the transaction sales taxes for use with calulating the transaction entry taxes 
    ''' in turn based on configured sales taxes for the current transaction.
    ''' </summary>
    ''' <value>SalesTaxesAdapter reference containing the collection of sales taxes to consider for a new entry.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property SalesTaxes() As SalesTaxesAdapter
        Get
            ' Always returns a new wrapper over the host's sales tax collection, with no null
            ' check.
            Return New SalesTaxesAdapter(Me.RawObject.SalesTaxes(), Me.RawSessionObject())
        End Get
    End Property
    ''' <summary>
    ''' Gets the current sales tax.
    ''' </summary>
    ''' <value>Decimal value with the transaction sale tax amount.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property SalesTaxOnOrder() As Decimal
        Get
            Return Me.RawObject.SalesTaxOnOrder
        End Get
    End Property
    ''' <summary>
    ''' Gets the current sales tax charged.
    ''' </summary>
    ''' <value>Decimal value with the transaction sale tax charged amount.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property SalesTaxPurchased() As Decimal
        Get
            Return Me.RawObject.SalesTaxPurchased
        End Get
    End Property
    ''' <summary>
    ''' Gets the current sub reference ID for the transaction.
    ''' </summary>
    ''' <value>Integer reference ID of the current transaction.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property SubReferenceId() As Integer
        Get
            Return Me.RawObject.SubReferenceID()
        End Get
    End Property
    ''' <summary>
    ''' Gets the current subtotal.
    ''' </summary>
    ''' <value>Decimal value with the transaction subtotal.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property Subtotal() As Decimal
        Get
            Return Me.RawObject.Subtotal()
        End Get
    End Property
    ''' <summary>
    ''' Gets the current subtotal pending to be paid.
    ''' </summary>
    ''' <value>Decimal value with the transaction subtotal pending to be paid.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property SubtotalOnOrder() As Decimal
        Get
            Return Me.RawObject.SubTotalOnOrder()
        End Get
    End Property
    ''' <summary>
    ''' Gets the current subtotal paid.
    ''' </summary>
    ''' <value>Decimal value with the transaction subtotal paid.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property SubtotalPurchased() As Decimal
        Get
            Return Me.RawObject.SubTotalPurchased()
        End Get
    End Property
    ''' <summary>
    ''' Gets or sets a value indicating if the transaction is taxable or not.
    ''' </summary>
    ''' <value>Boolean value indicating if the transaction is taxable.</value>
    ''' <remarks></remarks>
    Public Property Taxable() As Boolean
        Get
            Return Me.RawObject.Taxable
        End Get
        Set(ByVal value As Boolean)
            ' Uses the same host call and acceptance rule as SetTaxable. Setting the property
            ' with a value the host refuses throws from the setter.
            Dim returnStatus As StatusCategory = CType(Me.RawObject.SetTaxable(value), StatusCategory)
            Select Case returnStatus
                Case StatusCategory.Success, StatusCategory.Warning
                    ' OK
                Case Else
                    Throw New RmsException(Me.CurrentStatusText(), returnStatus)
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Gets the tax couldn't be collected on a layaway payments.
    ''' </summary>
    ''' <value>The unpaid tax.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property TaxPrevious() As Decimal
        Get
            Return Me.RawObject.TaxPrevious
        End Get
    End Property
    ''' <summary>
    ''' Gets the available amount in food stamps that can be used to 
    ''' buy this item (if this item can be bought by food stamps).  
    ''' Food stamp changes are considered part of the cash back amount
    ''' in the given tender.  They are displayed first as a complete
    ''' food stamp post-tax item, and then for each additional 
    ''' tender that is part food stamp, the "food stamp change" tender
    ''' amount that paid for it should be in a separate tender entry
    ''' with different reporting.
    ''' </summary>
    ''' <value>Amount paid with food stamps as Decimal.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property TenderedFoodStamps() As Decimal
        Get
            Return Me.RawObject.TenderedFoodStamps()
        End Get
    End Property
    ''' <summary>
    ''' Gets the value of what we can that is change back as food stamps in the current tender.  
    ''' Food stamp changes are considered part of the cash back amount
    ''' in the given tender.  They are displayed first as a complete
    ''' food stamp post-tax item, and then for each additional 
    ''' tender that is part food stamp, the "food stamp change" tender
    ''' amount that paid for it should be in a separate tender entry
    ''' with different reporting.
    ''' </summary>
    ''' <value>Decimal.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property TenderedInFoodStamps() As Decimal
        Get
            Return Me.RawObject.TenderedInFoodStamps()
        End Get
    End Property
    ''' <summary>
    '''  Gets a value indicating if the cash drawer will pop an current tender.
    ''' </summary>
    ''' <value>Boolean value indicating if the cash drawer will pop for the current tender.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property TenderPopsCashDrawer() As Boolean
        Get
            Return Me.RawObject.TenderPopsCashDrawer()
        End Get
    End Property
    ''' <summary>
    ''' Gets the collection of tender entries.
    ''' </summary>
    ''' <value>TransactionTendersAdapter reference containing the collection of tender transaction entries.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property Tenders() As TenderEntriesAdapter
        Get
            ' A new wrapper over the host's tender collection is created on each read, and it
            ' is never Nothing.
            Return New TenderEntriesAdapter(Me.RawObject.Tenders(), Me.RawSessionObject())
        End Get
    End Property
    ''' <summary>
    ''' Gets the current transaction total.
    ''' </summary>
    ''' <value>Decimal value with the transaction total.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property Total() As Decimal
        Get
            Return Me.RawObject.Total()
        End Get
    End Property
    ''' <summary>
    ''' Gets the current total due.
    ''' </summary>
    ''' <value>Decimal value with the transaction total pending to be paid.</value>
    ''' <remarks>
    ''' Use this property only to determine the total due in a transaction that has currently been tendered. 
    ''' This retrieving calculates the (change) amount. Taxes on any food payments is not included (use TenderedInFoodStamps/FoodStampChange). 
    ''' I would like to see this restructured to return the total tender by tender due.
    ''' </remarks>
    Default Public ReadOnly Property TotalDue(ByVal tenderKey As String) As Decimal
        Get
            ' This is the class's default property, so callers can write adapter(tenderKey) to
            ' read the total due for a tender.
            Return Me.RawObject.TotalDue(tenderKey)
        End Get
    End Property
    ''' <summary>
    ''' Gets the current total on order.
    ''' </summary>
    ''' <value>Decimal value with the transaction total pending to be paid.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property TotalOnOrder() As Decimal
        Get
            Return Me.RawObject.TotalOnOrder()
        End Get
    End Property
    ''' <summary>
    ''' Gets the current total previously paid.
    ''' </summary>
    ''' <value>Decimal value with the transaction total already paid.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property TotalPreviousPaid() As Decimal
        Get
            Return Me.RawObject.TotalPreviousPaid()
        End Get
    End Property
    ''' <summary>
    ''' Gets the current total already paid, pending as receipt to give.
    ''' </summary>
    ''' <value>Decimal value with the transaction total of paid entries.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property TotalPurchased() As Decimal
        Get
            Return Me.RawObject.TotalPurchased()
        End Get
    End Property
    ''' <summary>
    ''' Gets the current quantity on order.
    ''' </summary>
    ''' <value>Decimal value with the transaction quantity pending to be paid.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property TotalQuantity() As Decimal
        Get
            Return Me.RawObject.TotalQuantity()
        End Get
    End Property
    ''' <summary>
    ''' Gets the current quantity on order.
    ''' </summary>
    ''' <value>Decimal value with the transaction quantity pending to be paid.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property TotalQuantityOnOrder() As Decimal
        Get
            Return Me.RawObject.TotalQuantityOnOrder()
        End Get
    End Property
    ''' <summary>
    ''' Gets the current quantity default tender.
    ''' </summary>
    ''' <value>Decimal value with the transaction quantity purchased.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property TotalQuantityPurchased() As Decimal
        Get
            Return Me.RawObject.TotalQuantityPurchased()
        End Get
    End Property
    ''' <summary>
    ''' Gets the current total tendered.
    ''' </summary>
    ''' <value>Decimal value with the transaction total tendered.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property TotalTendered() As Decimal
        Get
            ' Delegates with an empty tender key, so both overloads reach the same host
            ' member.
            Return Me.TotalTendered(String.Empty)
        End Get
    End Property
    ''' <summary>
    ''' Gets the current total tendered for the given tender.
    ''' </summary>
    ''' <param name="tenderKey">String with the tender record key to get the total for.</param>
    ''' <value>Decimal value with the transaction total tendered for the given tender record.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property TotalTendered(ByVal tenderKey As String) As Decimal
        Get
            Return Me.RawObject.TotalTendered(tenderKey)
        End Get
    End Property
    ''' <summary>
    ''' Gets the current total tendered in at this point. This takes into account the
    ''' change amount returned, if there is one.
    ''' </summary>
    ''' <value>Decimal value with the transaction total tendered in at this point.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property TotalTenderIn() As Decimal
        Get
            ' Delegates with an empty tender key to the keyed overload.
            Return Me.TotalTenderIn(String.Empty)
        End Get
    End Property
    ''' <summary>
    ''' Gets the current total tendered in at this point for the given tender. This takes
    ''' into account the change amount returned, if there is one.
    ''' </summary>
    ''' <param name="tenderKey">String with the tender record key to get the total for.</param>
    ''' <value>Decimal value with the transaction total tender in at this point.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property TotalTenderIn(ByVal tenderKey As String) As Decimal
        Get
            Return Me.RawObject.TotalTenderIn(tenderKey)
        End Get
    End Property
    ''' <summary>
    ''' Gets the current total tender out at this point. This shows the amoutn of change
    ''' out that is not part of other tender entries - always shows NEGATIVE values.
    ''' </summary>
    ''' <value>Decimal value with the transaction total tender out at this point.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property TotalTenderOut() As Decimal
        Get
            ' Delegates with an empty tender key to the keyed overload. Per the documented
            ' contract, values are zero or negative.
            Return Me.TotalTenderOut(String.Empty)
        End Get
    End Property
    ''' <summary>
    ''' Gets the current total tender out now for the given tender entry. This shows the amounts
    ''' of change out that are not part of other tender entries - always shows NEGATIVE values.
    ''' </summary>
    ''' <param name="tenderKey">String with the tender record key to get the total for.</param>
    ''' <value>Decimal value with the transaction total tender out at as of now.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property TotalTenderOut(ByVal tenderKey As String) As Decimal
        Get
            Return Me.RawObject.TotalTenderOut(tenderKey)
        End Get
    End Property
    ''' <summary>
    ''' Gets the current total weight.
    ''' </summary>
    ''' <value>Double value with the transaction total weight.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property TotalWeight() As Double
        Get
            Return Me.RawObject.TotalWeight()
        End Get
    End Property
    ''' <summary>
    ''' Gets the current total weight on order.
    ''' </summary>
    ''' <value>Double value with the transaction total on order weight.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property TotalWeightOnOrder() As Double
        Get
            Return Me.RawObject.TotalWeightOnOrder()
        End Get
    End Property
    ''' <summary>
    ''' Gets the current total weight purchased.
    ''' </summary>
    ''' <value>Double value with the transaction total weight purchased.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property TotalWeightPurchased() As Double
        Get
            Return Me.RawObject.TotalWeightPurchased()
        End Get
    End Property
    ''' <summary>
    ''' Gets transaction entry count.
    ''' </summary>
    ''' <value>Integer value with the total number of transaction entries in the transaction.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property TransactionEntryCount() As Integer
        Get
            ' Counts the host's entry collection directly, without creating a
            ' TransactionEntriesAdapter.
            Return CType(Me.RawObject.Entries(), Object).Count
        End Get
    End Property
    ''' <summary>
    ''' Gets the current transaction number.
    ''' </summary>
    ''' <value>Integer with the transaction number.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property TransactionNumber() As Integer
        Get
            Return Me.RawObject.TransactionNumber
        End Get
    End Property
    ''' <summary>
    ''' Gets the current transaction time. This is generally the time the first item was sold.
    ''' </summary>
    ''' <value>Date value with the transaction date/time of creation.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property TransactionTime() As DateTime
        Get
            Return Me.RawObject.TransactionTime
        End Get
    End Property
    ''' <summary>
    ''' Gets the transaction type.
    ''' </summary>
    ''' <value>TransactionType object reference with the current transaction type.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property TransactionType() As TransactionType
        Get
            Return Me.RawObject.TransactionType()
        End Get
    End Property

End Class
