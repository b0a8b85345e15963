Option Explicit On
Option Strict On

Imports RALVELIX.Data
Imports RALVELIX.Data.Validation
Imports System.ComponentModel
Imports System.Diagnostics.CodeAnalysis

''' <summary>
''' The object representing a <see cref="PurchaseOrder" /> record in the database.
''' </summary>
<Serializable()> _
Public Class PurchaseOrder
    Inherits BusinessObjectBase(Of PurchaseOrder)

#Region " Member Variables "

    Private m_BatchNumber As Integer
    Private m_ConfirmingTo As String
    Private m_CurrencyID As Integer
    Private m_DateCreated As DateTime
    Private m_DatePlaced As Nullable(Of DateTime)
    Private m_Entries As PurchaseOrderEntryCollection
    Private m_ExchangeRate As Double
    Private m_FobPoint As String
    Private m_Freight As String
    Private m_ID As Integer
    Private m_InventoryLocation As InventoryLocation
    Private m_IsPlaced As Boolean
    Private m_LastUpdated As DateTime
    Private m_OtherPOID As Integer
    Private m_OtherStoreID As Integer
    Private m_PONumber As String
    Private m_POTitle As String
    Private m_POType As PurchaseOrderType
    Private m_Remarks As String
    Private m_RequiredDate As DateTime
    Private m_Requisitioner As String
    Private m_Shipping As Decimal
    Private m_ShipTo As String
    Private m_ShipVia As String
    Private m_Status As PurchaseOrderStatus
    Private m_StoreID As Integer
    Private m_SupplierID As Integer
    Private m_TaxRate As Single
    Private m_Terms As String
    Private m_To As String
    Private m_WorksheetID As Integer

#End Region

#Region " Constructor "

    ''' <summary>
    ''' Initializes a new instance of the <see cref="PurchaseOrder" /> class.
    ''' </summary>
    ''' <remarks>Used in data retrieval.</remarks>
    Protected Friend Sub New(ByVal batchNumber As Integer, ByVal currencyId As Integer, ByVal dateCreated As DateTime, _
        ByVal exchangeRate As Double, ByVal id As Integer, ByVal lastUpdated As DateTime, _
        ByVal otherPoId As Integer, ByVal otherStoreId As Integer, ByVal status As PurchaseOrderStatus, _
        ByVal storeId As Integer, ByVal supplierId As Integer, ByVal taxRate As Single, ByVal worksheetId As Integer)
        ' Entries are created and hooked in this constructor, so every entry added afterwards
        ' passes through Entries_ListChanged and gets its property-change handler.
        MyBase.New()

        ' Initialize member variables.
        Me.m_BatchNumber = batchNumber
        ' Every string field starts empty rather than Nothing. The setters keep that rule, so
        ' string getters never return Nothing.
        Me.m_ConfirmingTo = String.Empty
        Me.m_CurrencyID = currencyId
        Me.m_DateCreated = dateCreated
        ' The collection is given this order as its owner. Its InsertItem and SetItem stamp each
        ' entry with this order's Id.
        Me.m_Entries = New PurchaseOrderEntryCollection(Me)
        AddHandler Me.m_Entries.ListChanged, AddressOf Me.Entries_ListChanged
        Me.m_ExchangeRate = exchangeRate
        Me.m_FobPoint = String.Empty
        Me.m_Freight = String.Empty
        Me.m_ID = id
        Me.m_LastUpdated = lastUpdated
        Me.m_OtherPOID = otherPoId
        Me.m_OtherStoreID = otherStoreId
        Me.m_PONumber = String.Empty
        Me.m_POTitle = String.Empty
        Me.m_Remarks = String.Empty
        Me.m_Requisitioner = String.Empty
        Me.m_ShipTo = String.Empty
        Me.m_ShipVia = String.Empty
        Me.m_Status = status
        Me.m_StoreID = storeId
        Me.m_SupplierID = supplierId
        Me.m_TaxRate = taxRate
        Me.m_Terms = String.Empty
        Me.m_To = String.Empty
        Me.m_WorksheetID = worksheetId
    End Sub

    ''' <summary>
    ''' Initializes a new, empty instance of the <see cref="PurchaseOrder" /> class.
    ''' </summary>
    ''' <param name="storeId">The store ID.</param>
    Public Sub New(ByVal storeId As Integer)

        Me.New(storeId, 0)
    End Sub

    ''' <summary>
    ''' Initializes a new, empty instance of the <see cref="PurchaseOrder" /> class.
    ''' </summary>
    ''' <param name="batchNumber">The batch number.</param>
    ''' <param name="storeId">The store ID.</param>    
    Public Sub New(ByVal storeId As Integer, ByVal batchNumber As Integer)
        ' These are the defaults for a brand-new order: exchange rate 1, status Open, dates at
        ' DateTime.MinValue, tax rate 0, and 0 for every ID except store and batch.
        Me.New(batchNumber, 0, DateTime.MinValue, 1#, 0, DateTime.MinValue, 0, 0, PurchaseOrderStatus.Open, storeId, 0, 0.0F, 0)

        ' Called after the chained constructor, so only orders built through this overload are
        ' flagged new. Orders built by data retrieval are not.
        Me.MarkNew()
    End Sub

#End Region

#Region " Event Handlers "

    ''' <summary>
    ''' Attaches Entry_PropertyChanged to each entry as it is added. This is how entry edits reach
    ''' the order's totals.
    ''' </summary>
    Private Sub Entries_ListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs)

        ' Ignore all but "item added" events.
        If Not e.ListChangedType = ListChangedType.ItemAdded Then
            ' Replacing an entry through SetItem raises ItemChanged rather than ItemAdded. Such an
            ' entry is not hooked by this handler.
            Return
        End If

        ' Attempt to cast the sender as the entry list.
        Dim list As PurchaseOrderEntryCollection = TryCast(sender, PurchaseOrderEntryCollection)

        ' We expect the sender to be of the correct type.
        If list Is Nothing Then
            Return
        End If

        ' Don't go out of bounds.
        If e.NewIndex > list.Count - 1 Then
            ' Guards against a NewIndex that no longer points into the list by the time this runs.
            Return
        End If

        ' Get the entry that was just added.
        Dim item As PurchaseOrderEntry = list(e.NewIndex)

        ' We expect this to not be a null reference.
        If item Is Nothing Then
            Return
        End If

        ' Monitor its property changes.
        AddHandler item.PropertyChanged, AddressOf Me.Entry_PropertyChanged
    End Sub

    ''' <summary>
    ''' Relays entry changes as changes to the order's derived totals, so bound views refresh
    ''' Subtotal, TaxRate, Total and TotalTax.
    ''' </summary>
    Private Sub Entry_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)

        Select Case e.PropertyName
            ' Subtotal is the sum of ExtendedPrice, and entry tax is derived from it. A change
            ' here therefore touches all four totals.
            Case "ExtendedPrice"
                Me.OnPropertyChanged("Subtotal")
                Me.OnPropertyChanged("TaxRate")
                Me.OnPropertyChanged("Total")
                Me.OnPropertyChanged("TotalTax")

                Exit Select
            ' A Tax change alone leaves Subtotal untouched, so only the tax-dependent totals are
            ' raised. Entries raise Tax on their own when their TaxRate changes.
            Case "Tax"
                Me.OnPropertyChanged("TaxRate")
                Me.OnPropertyChanged("Total")
                Me.OnPropertyChanged("TotalTax")

                Exit Select
        End Select
    End Sub

#End Region

#Region " Business Rules "

    ''' <summary>
    ''' Called when BusinessRules is invoked to enable derived classes
    ''' to add type-specific validation rules to the object.
    ''' </summary>
    Protected Overrides Sub AddBusinessRules()

        ' ConfirmingTo length.
        Me.ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("ConfirmingTo", 20))

        ' FobPoint length.
        Me.ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("FobPoint", 20))

        ' Freight length.
        Me.ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Freight", 20))

        ' PoNumber required and length.
        Me.ValidationRules.AddRule(AddressOf CommonRules.StringRequired, New RuleArgs("PoNumber"))
        ' PoNumber carries two rules, required and at most 20 characters. New orders start with an
        ' empty PoNumber, which the required rule is there to flag before the order counts as
        ' valid.
        Me.ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("PoNumber", 20))

        ' PoTitle length.
        Me.ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("PoTitle", 50))

        ' Remarks length.
        Me.ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Remarks", 30))

        ' Requisitioner length.
        Me.ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Requisitioner", 20))

        ' ShipTo length.
        Me.ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("ShipTo", 255))

        ' ShipVia length.
        Me.ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("ShipVia", 20))

        ' Terms length.
        Me.ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Terms", 20))

        ' To length.
        Me.ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("To", 255))
    End Sub

#End Region

#Region " Public Operations "

    ''' <summary>
    ''' Calculates the <see cref="PurchaseOrderStatus" /> based on the purchase order entries.
    ''' </summary>
    Public Overridable Sub CalculateStatus()

        ' Is anything yet to be received?
        Dim isOpen As Boolean

        ' QuantityOrdered and QuantityReceivedToDate are compared for exact equality. Receiving
        ' more than was ordered also counts as not yet closed.
        For Each entry As PurchaseOrderEntry In Me.Entries
            If Not entry.QuantityOrdered = entry.QuantityReceivedToDate Then
                isOpen = True
                Exit For
            End If
        Next

        ' An order with no entries never sets isOpen, so it is marked Closed.
        If Not isOpen Then
            Me.SetProperty(Of PurchaseOrderStatus)("Status", Me.m_Status, PurchaseOrderStatus.Closed)
            Return
        End If

        ' Has some, but not yet all, been received?
        For Each entry As PurchaseOrderEntry In Me.Entries
            ' Any line with something received makes the whole order BackOrdered, even if that
            ' line is complete. Example: line A ordered 5 and received 5, line B ordered 3 and
            ' received 0, gives BackOrdered.
            If entry.QuantityReceivedToDate > 0.0# Then
                Me.SetProperty(Of PurchaseOrderStatus)("Status", Me.m_Status, PurchaseOrderStatus.BackOrdered)
                Return
            End If
        Next

        ' Nothing has been received.
        Me.SetProperty(Of PurchaseOrderStatus)("Status", Me.m_Status, PurchaseOrderStatus.Open)
    End Sub

#End Region

#Region " BusinessBase Overrides "

    ''' <summary>
    ''' Returns the ID value of the object. ID values are usually unique for each object,
    ''' especially amongst different top-level objects and their children.
    ''' </summary>
    Public Overrides Function GetIdValue() As Integer

        ' A new order built with the public constructors returns 0 here until an ID is assigned
        ' elsewhere.
        Return Me.Id
    End Function

#End Region

#Region " Base Class Overrides "

    ''' <summary>
    ''' Returns a string that represents the current object.
    ''' </summary>
    Public Overrides Function ToString() As String

        ' Example: PoNumber "A12" and PoTitle "Spring" give "PO#: A12 - Spring".
        Return String.Format("PO#: {0} - {1}", Me.PoNumber, Me.PoTitle)
    End Function

#End Region

#Region " Public Properties "

    ''' <summary>
    ''' Gets the batch number.
    ''' </summary>
    ''' <value>The batch number.</value>
    Public Overridable ReadOnly Property BatchNumber() As Integer

        Get
            Return Me.m_BatchNumber
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the confirming to.
    ''' </summary>
    ''' <value>The confirming to.</value>
    ''' <remarks>Also knows as conf'g to?</remarks>
    Public Overridable Property ConfirmingTo() As String

        Get
            Return Me.m_ConfirmingTo
        End Get
        Set(ByVal value As String)

            ' Nothing is stored as an empty string so the max-length rule always has a string to
            ' check.
            If value Is Nothing Then
                value = String.Empty
            End If

            Me.SetProperty(Of String)("ConfirmingTo", Me.m_ConfirmingTo, value)
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the currency shown with the order; whoever loads the order sets it.
    ''' </summary>
    Public Overridable Property Currency() As Currency

    ''' <summary>
    ''' Gets the currency ID.
    ''' </summary>
    ''' <value>The ID of the currency.</value>
    Public Overridable ReadOnly Property CurrencyId() As Integer

        Get
            Return Me.m_CurrencyID
        End Get
    End Property

    ''' <summary>
    ''' Gets the date created.
    ''' </summary>
    ''' <value>The date created.</value>
    Public Overridable ReadOnly Property DateCreated() As DateTime

        Get
            Return Me.m_DateCreated
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the date placed.
    ''' </summary>
    ''' <value>The date placed.</value>
    Public Overridable Property DatePlaced() As Nullable(Of DateTime)

        Get
            Return Me.m_DatePlaced
        End Get
        Set(ByVal value As Nullable(Of DateTime))

            Me.SetProperty(Of Nullable(Of DateTime))("DatePlaced", Me.m_DatePlaced, value)
        End Set
    End Property

    ''' <summary>
    ''' Gets the entries.
    ''' </summary>
    ''' <value>The entries.</value>
    Public Overridable ReadOnly Property Entries() As PurchaseOrderEntryCollection

        Get
            Return Me.m_Entries
        End Get
    End Property

    ''' <summary>
    ''' Gets the exchange rate.
    ''' </summary>
    ''' <value>The exchange rate.</value>
    Public Overridable ReadOnly Property ExchangeRate() As Double

        Get
            Return Me.m_ExchangeRate
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the FOB point.
    ''' </summary>
    ''' <value>The FOB point.</value>
    ''' <remarks>Also known as FOB?</remarks>
    Public Overridable Property FobPoint() As String

        Get
            Return Me.m_FobPoint
        End Get
        Set(ByVal value As String)

            If value Is Nothing Then
                value = String.Empty
            End If

            Me.SetProperty(Of String)("FobPoint", Me.m_FobPoint, value)
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the freight.
    ''' </summary>
    ''' <value>The freight.</value>
    Public Overridable Property Freight() As String

        Get
            Return Me.m_Freight
        End Get
        Set(ByVal value As String)

            If value Is Nothing Then
                value = String.Empty
            End If

            Me.SetProperty(Of String)("Freight", Me.m_Freight, value)
        End Set
    End Property

    ''' <summary>
    ''' Gets the ID.
    ''' </summary>
    ''' <value>The ID.</value>
    Public Overridable ReadOnly Property Id() As Integer

        Get
            Return Me.m_ID
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the inventory location.
    ''' </summary>
    ''' <value>The inventory location.</value>
    Public Overridable Property InventoryLocation() As InventoryLocation

        Get
            Return Me.m_InventoryLocation
        End Get
        Set(ByVal value As InventoryLocation)

            Me.SetProperty(Of InventoryLocation)("InventoryLocation", Me.m_InventoryLocation, value)
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets a value indicating whether the purchase order is placed.
    ''' </summary>
    ''' <value><see langword="true" /> if the purchase order is placed; otherwise, <see langword="false" />.</value>
    Public Overridable Property IsPlaced() As Boolean

        Get
            Return Me.m_IsPlaced
        End Get
        Set(ByVal value As Boolean)

            Me.SetProperty(Of Boolean)("IsPlaced", Me.m_IsPlaced, value)
        End Set
    End Property

    ''' <summary>
    ''' Gets a value indicating whether this instance is valid.
    ''' </summary>
    ''' <value><see langword="true" /> if this instance is valid; otherwise, <see langword="false" />.</value>
    Public Overrides ReadOnly Property IsValid() As Boolean

        Get
            ' The order is only valid when every entry is valid too.
            Return MyBase.IsValid AndAlso Me.Entries.IsValid
        End Get
    End Property

    ''' <summary>
    ''' Gets the last updated.
    ''' </summary>
    ''' <value>The last updated.</value>
    Public Overridable ReadOnly Property LastUpdated() As DateTime

        Get
            Return Me.m_LastUpdated
        End Get
    End Property

    ''' <summary>
    ''' Gets a value that indicates whether the object or any of its children
    ''' have been modified during their lifetime.
    ''' </summary>
    Public Overrides ReadOnly Property Modified() As Boolean

        Get
            ' Edits made only to entries still mark the order as modified.
            Return MyBase.Modified OrElse Me.Entries.IsDirty
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the other PO ID.
    ''' </summary>
    ''' <value>The other PO ID.</value>
    Public Overridable Property OtherPoId() As Integer

        Get
            Return Me.m_OtherPOID
        End Get
        Set(ByVal value As Integer)

            Me.SetProperty(Of Integer)("OtherPoId", Me.m_OtherPOID, value)
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the other store ID.
    ''' </summary>
    ''' <value>The other store ID.</value>
    Public Overridable Property OtherStoreId() As Integer

        Get
            Return Me.m_OtherStoreID
        End Get
        Set(ByVal value As Integer)

            Me.SetProperty(Of Integer)("OtherStoreId", Me.m_OtherStoreID, value)
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the PO number.
    ''' </summary>
    ''' <value>The PO number.</value>
    <SuppressMessage("Microsoft.Naming", "CA1706:ShortAcronymsShouldBeUppercase", MessageId:="Member", Justification:="Correct casing.")> _
    Public Overridable Property PoNumber() As String

        Get
            Return Me.m_PONumber
        End Get
        Set(ByVal value As String)

            If value Is Nothing Then
                value = String.Empty
            End If

            Me.SetProperty(Of String)("PoNumber", Me.m_PONumber, value)
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the PO title.
    ''' </summary>
    ''' <value>The PO title.</value>
    <SuppressMessage("Microsoft.Naming", "CA1706:ShortAcronymsShouldBeUppercase", MessageId:="Member", Justification:="Correct casing.")> _
    Public Overridable Property PoTitle() As String

        Get
            Return Me.m_POTitle
        End Get
        Set(ByVal value As String)

            If value Is Nothing Then
                value = String.Empty
            End If

            Me.SetProperty(Of String)("PoTitle", Me.m_POTitle, value)
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the type of purchase order.
    ''' </summary>
    ''' <value>The type of purchase order.</value>
    <SuppressMessage("Microsoft.Naming", "CA1706:ShortAcronymsShouldBeUppercase", MessageId:="Member", Justification:="Correct casing.")> _
    Public Overridable Property PoType() As PurchaseOrderType

        Get
            Return Me.m_POType
        End Get
        Set(ByVal value As PurchaseOrderType)

            Me.SetProperty(Of PurchaseOrderType)("PoType", Me.m_POType, value)
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the remarks.
    ''' </summary>
    ''' <value>The remarks.</value>
    Public Overridable Property Remarks() As String

        Get
            Return Me.m_Remarks
        End Get
        Set(ByVal value As String)

            If value Is Nothing Then
                value = String.Empty
            End If

            Me.SetProperty(Of String)("Remarks", Me.m_Remarks, value)
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the required date.
    ''' </summary>
    ''' <value>The required date.</value>
    Public Overridable Property RequiredDate() As DateTime

        Get
            Return Me.m_RequiredDate
        End Get
        Set(ByVal value As DateTime)

            Me.SetProperty(Of DateTime)("RequiredDate", Me.m_RequiredDate, value)
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the requisitioner.
    ''' </summary>
    ''' <value>The requisitioner.</value>
    <SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId:="Requisitioner", Justification:="Correct spelling.")> _
    Public Overridable Property Requisitioner() As String

        Get
            Return Me.m_Requisitioner
        End Get
        Set(ByVal value As String)

            If value Is Nothing Then
                value = String.Empty
            End If

            Me.SetProperty(Of String)("Requisitioner", Me.m_Requisitioner, value)
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the shipping.
    ''' </summary>
    ''' <value>The shipping.</value>
    Public Overridable Property Shipping() As Decimal

        Get
            Return Me.m_Shipping
        End Get
        Set(ByVal value As Decimal)

            Me.SetProperty(Of Decimal)("Shipping", Me.m_Shipping, value)
            ' Total includes Shipping, so bound views are told Total changed as well.
            MyBase.OnPropertyChanged("Total")
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the ship to.
    ''' </summary>
    ''' <value>The ship to.</value>
    Public Overridable Property ShipTo() As String

        Get
            Return Me.m_ShipTo
        End Get
        Set(ByVal value As String)

            If value Is Nothing Then
                value = String.Empty
            End If

            Me.SetProperty(Of String)("ShipTo", Me.m_ShipTo, value)
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the ship via.
    ''' </summary>
    ''' <value>The ship via.</value>
    Public Overridable Property ShipVia() As String

        Get
            Return Me.m_ShipVia
        End Get
        Set(ByVal value As String)

            If value Is Nothing Then
                value = String.Empty
            End If

            Me.SetProperty(Of String)("ShipVia", Me.m_ShipVia, value)
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the status.
    ''' </summary>
    ''' <value>The status.</value>
    Public Overridable Property Status() As PurchaseOrderStatus

        Get
            Return Me.m_Status
        End Get
        Set(ByVal value As PurchaseOrderStatus)

            Me.SetProperty(Of PurchaseOrderStatus)("Status", Me.m_Status, value)
        End Set
    End Property

    ''' <summary>
    ''' Gets the store ID.
    ''' </summary>
    ''' <value>The store ID.</value>
    Public Overridable ReadOnly Property StoreId() As Integer

        Get
            Return Me.m_StoreID
        End Get
    End Property

    ''' <summary>
    ''' Gets the subtotal.
    ''' </summary>
    ''' <value>The subtotal.</value>
    Public Overridable ReadOnly Property Subtotal() As Decimal

        Get
            Dim runningSubtotal As Decimal
            Dim item As PurchaseOrderEntry

            ' Recomputed on every read by walking all entries. Total and TaxRate each trigger this
            ' walk again.
            For Each item In Me.Entries
                runningSubtotal += item.ExtendedPrice
            Next

            Return runningSubtotal
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the supplier ID.
    ''' </summary>
    ''' <value>The supplier ID.</value>
    Public Overridable Property SupplierId() As Integer

        Get
            Return Me.m_SupplierID
        End Get
        Set(ByVal value As Integer)

            Me.SetProperty(Of Integer)("SupplierId", Me.m_SupplierID, value)
        End Set
    End Property

    ''' <summary>
    ''' Gets the tax rate.
    ''' </summary>
    ''' <value>The tax rate.</value>
    Public Overridable ReadOnly Property TaxRate() As Single

        Get
            ' Guards the division below. Dividing a Decimal by zero would throw
            ' DivideByZeroException.
            If Me.Subtotal = 0D Then
                Return 0.0F
            End If

            ' This is the effective rate across all lines, derived from the entries rather than
            ' from the tax rate passed to the constructor. Example: Subtotal 200 and TotalTax 15
            ' give 7.5.
            Return Convert.ToSingle((Me.TotalTax / Me.Subtotal) * 100D)
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the terms.
    ''' </summary>
    ''' <value>The terms.</value>
    Public Overridable Property Terms() As String

        Get
            Return Me.m_Terms
        End Get
        Set(ByVal value As String)

            If value Is Nothing Then
                value = String.Empty
            End If

            Me.SetProperty(Of String)("Terms", Me.m_Terms, value)
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets to.
    ''' </summary>
    ''' <value>To.</value>
    ''' <remarks>Also known as attn'n?</remarks>
    Public Overridable Property [To]() As String

        Get
            Return Me.m_To
        End Get
        Set(ByVal value As String)

            If value Is Nothing Then
                value = String.Empty
            End If

            Me.SetProperty(Of String)("To", Me.m_To, value)
        End Set
    End Property

    ''' <summary>
    ''' Gets the total.
    ''' </summary>
    ''' <value>The total.</value>
    Public Overridable ReadOnly Property Total() As Decimal

        Get
            ' Example: Subtotal 200, TotalTax 15 and Shipping 10 give a Total of 225.
            Return Me.Subtotal + Me.TotalTax + Me.Shipping
        End Get
    End Property

    ''' <summary>
    ''' Gets the total tax.
    ''' </summary>
    ''' <value>The total tax.</value>
    Public Overridable ReadOnly Property TotalTax() As Decimal

        Get
            Dim runningTotalTax As Decimal
            Dim item As PurchaseOrderEntry

            For Each item In Me.Entries
                runningTotalTax += item.Tax
            Next

            Return runningTotalTax
        End Get
    End Property

    ''' <summary>
    ''' Gets the worksheet id.
    ''' </summary>
    ''' <value>The worksheet id.</value>
    Public Overridable ReadOnly Property WorksheetId() As Integer

        Get
            Return Me.m_WorksheetID
        End Get
    End Property

#End Region

End Class
