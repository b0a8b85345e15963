' Maps a set of point-of-sale tables onto LINQ to SQL entity classes and decides how inserts and
' updates reach the database. During SubmitChanges, LINQ to SQL looks on the context for private
' methods named Insert plus the entity type name, or Update plus the entity type name, and calls
' them instead of its default handling. Each of these methods first lets the entity class prepare
' the instance. Some of them pass in the database server's current date from GetSystemDate.
' Inserts are then always written. Updates are written only when change tracking still reports
' modified members after that preparation. The read-only table properties give callers the query
' and change-tracking entry points for each entity set, and every instance shares one
' attribute-based mapping model.
#Region "Imports statements"
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Reflection
Imports System.Diagnostics.CodeAnalysis
#End Region

''' <summary>
''' Names the database in the mapping model that LINQ to SQL builds from the attributes. A
''' connection string passed to a constructor still decides which server and catalog are actually
''' used.
''' </summary>
<Database(Name:="Test")>  _
<SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId:="Rms", Justification:="Correct spelling.")>  _
Public Class RmsDataContext
	Inherits System.Data.Linq.DataContext
	
	''' <summary>
	''' One AttributeMappingSource is shared by every context built through the first three
	''' constructors, so the mapping read from entity attributes is built once and reused, not
	''' rebuilt for each new context.
	''' </summary>
	Private Shared mappingSource As MappingSource = New AttributeMappingSource
	
#Region "Extensibility Method Definitions"
	''' <summary>
	''' LINQ to SQL finds this private method by its name and parameter type, and calls it for each
	''' new AccountType during SubmitChanges. Preparation must come before ExecuteDynamicInsert,
	''' because the INSERT statement is generated from the instance's values at the moment of that
	''' call.
	''' </summary>
	Private Sub InsertAccountType(ByVal instance As AccountType)
		AccountType.PrepareInstanceForUpdate(instance)
		Me.ExecuteDynamicInsert(instance)
	End Sub
	Private Sub InsertCashier(ByVal instance As Cashier)
		' GetSystemDate runs a query against the database before the insert, so each new Cashier
		' costs one extra round trip. The date given to PrepareInstanceForUpdate comes from the
		' server clock, not the client clock.
		Cashier.PrepareInstanceForUpdate(instance, GetSystemDate())
		Me.ExecuteDynamicInsert(instance)
	End Sub
	''' <summary>
	''' Category is prepared without a date, so no extra database call is made before its insert.
	''' </summary>
	Private Sub InsertCategory(ByVal instance As Category)
		Category.PrepareInstanceForUpdate(instance)
		Me.ExecuteDynamicInsert(instance)
	End Sub
	Private Sub InsertCurrency(ByVal instance As Currency)
		Currency.PrepareInstanceForUpdate(instance)
		Me.ExecuteDynamicInsert(instance)
	End Sub
    ''' <summary>
    ''' Customer gets the server date in the same way as Cashier. Inserting several customers in one
    ''' SubmitChanges queries the date once per customer.
    ''' </summary>
    Private Sub InsertCustomer(ByVal instance As Customer)
        Customer.PrepareInstanceForUpdate(instance, GetSystemDate())
        Me.ExecuteDynamicInsert(instance)
    End Sub
	Private Sub InsertDepartment(ByVal instance As Department)
		Department.PrepareInstanceForUpdate(instance)
		Me.ExecuteDynamicInsert(instance)
	End Sub
	''' <summary>
	''' Items take the server date at insert. Whatever PrepareInstanceForUpdate sets from it is part
	''' of the INSERT, because the statement is built afterwards.
	''' </summary>
	Private Sub InsertItem(ByVal instance As Item)
		Item.PrepareInstanceForUpdate(instance, GetSystemDate())
		Me.ExecuteDynamicInsert(instance)
	End Sub
	Private Sub InsertItemAlias(ByVal instance As ItemAlias)
		' The type is fully qualified because, inside this class, the bare name ItemAlias binds to
		' the ItemAlias table property declared below, not to the entity class.
		RALVELIX.Pos.Rms.ItemAlias.PrepareInstanceForUpdate(instance)
		Me.ExecuteDynamicInsert(instance)
	End Sub
	Private Sub InsertItemMessage(ByVal instance As ItemMessage)
		ItemMessage.PrepareInstanceForUpdate(instance)
		Me.ExecuteDynamicInsert(instance)
	End Sub
	Private Sub InsertItemTax(ByVal instance As ItemTax)
		ItemTax.PrepareInstanceForUpdate(instance)
		Me.ExecuteDynamicInsert(instance)
	End Sub
    ''' <summary>
    ''' Each call to GetSystemDate is a separate query. An Order and its OrderEntry rows inserted in
    ''' one SubmitChanges can therefore receive dates that differ slightly from one another.
    ''' </summary>
    Private Sub InsertOrder(ByVal instance As Order)
        Order.PrepareInstanceForUpdate(instance, GetSystemDate())
        Me.ExecuteDynamicInsert(instance)
    End Sub
    ''' <summary>
    ''' Order entries are prepared with their own server-date query, independent of the date their
    ''' order received.
    ''' </summary>
    Private Sub InsertOrderEntry(ByVal instance As OrderEntry)
        OrderEntry.PrepareInstanceForUpdate(instance, GetSystemDate())
        Me.ExecuteDynamicInsert(instance)
    End Sub
	''' <summary>
	''' OrderHistory preparation takes no date argument. The instance is inserted exactly as the
	''' prepare call leaves it.
	''' </summary>
	Private Sub InsertOrderHistory(ByVal instance As OrderHistory)
		OrderHistory.PrepareInstanceForUpdate(instance)
		Me.ExecuteDynamicInsert(instance)
	End Sub
	''' <summary>
	''' Physical inventory headers receive the server date before the insert, in the same way as the
	''' entries handled next.
	''' </summary>
	Private Sub InsertPhysicalInventory(ByVal instance As PhysicalInventory)
		PhysicalInventory.PrepareInstanceForUpdate(instance, GetSystemDate())
		Me.ExecuteDynamicInsert(instance)
	End Sub
	''' <summary>
	''' Each PhysicalInventoryEntry costs one date query plus one INSERT, so bulk inserts of entries
	''' double the number of round trips.
	''' </summary>
	Private Sub InsertPhysicalInventoryEntry(ByVal instance As PhysicalInventoryEntry)
		PhysicalInventoryEntry.PrepareInstanceForUpdate(instance, GetSystemDate())
		Me.ExecuteDynamicInsert(instance)
	End Sub
    ''' <summary>
    ''' Purchase orders and their entries each query the server date separately, as orders and order
    ''' entries do.
    ''' </summary>
    Private Sub InsertPurchaseOrder(ByVal instance As PurchaseOrder)
        PurchaseOrder.PrepareInstanceForUpdate(instance, GetSystemDate())
        Me.ExecuteDynamicInsert(instance)
    End Sub
    Private Sub InsertPurchaseOrderEntry(ByVal instance As PurchaseOrderEntry)
        PurchaseOrderEntry.PrepareInstanceForUpdate(instance, GetSystemDate())
        Me.ExecuteDynamicInsert(instance)
    End Sub
	Private Sub InsertQuantityDiscount(ByVal instance As QuantityDiscount)
		QuantityDiscount.PrepareInstanceForUpdate(instance)
		Me.ExecuteDynamicInsert(instance)
	End Sub
	Private Sub InsertReasonCode(ByVal instance As ReasonCode)
		ReasonCode.PrepareInstanceForUpdate(instance)
		Me.ExecuteDynamicInsert(instance)
	End Sub
    Private Sub InsertSalesRep(ByVal instance As SalesRep)
        SalesRep.PrepareInstanceForUpdate(instance, GetSystemDate())
        Me.ExecuteDynamicInsert(instance)
    End Sub
	''' <summary>
	''' Schedule preparation does not use the server date.
	''' </summary>
	Private Sub InsertSchedule(ByVal instance As Schedule)
		Schedule.PrepareInstanceForUpdate(instance)
		Me.ExecuteDynamicInsert(instance)
	End Sub
	''' <summary>
	''' SerialEntry is prepared with the server date before ExecuteDynamicInsert builds the INSERT
	''' from its values.
	''' </summary>
	Private Sub InsertSerialEntry(ByVal instance As SerialEntry)
        SerialEntry.PrepareInstanceForUpdate(instance, GetSystemDate())
		Me.ExecuteDynamicInsert(instance)
	End Sub
	Private Sub InsertShipping(ByVal instance As Shipping)
		Shipping.PrepareInstanceForUpdate(instance)
		Me.ExecuteDynamicInsert(instance)
	End Sub
	''' <summary>
	''' Shipping carriers and shipping services both receive the server date at insert. Shipping
	''' itself, above, does not.
	''' </summary>
	Private Sub InsertShippingCarrier(ByVal instance As ShippingCarrier)
        ShippingCarrier.PrepareInstanceForUpdate(instance, GetSystemDate())
		Me.ExecuteDynamicInsert(instance)
	End Sub
	Private Sub InsertShippingService(ByVal instance As ShippingService)
        ShippingService.PrepareInstanceForUpdate(instance, GetSystemDate())
		Me.ExecuteDynamicInsert(instance)
	End Sub
	''' <summary>
	''' The table for this type is exposed as ShipToAddresses, but the method name must still match
	''' the entity type name, ShipTo, for LINQ to SQL to find it.
	''' </summary>
	Private Sub InsertShipTo(ByVal instance As ShipTo)
        ShipTo.PrepareInstanceForUpdate(instance, GetSystemDate())
		Me.ExecuteDynamicInsert(instance)
	End Sub
    ''' <summary>
    ''' Supplier inserts use the server date. SupplierList inserts, next, do not.
    ''' </summary>
    Private Sub InsertSupplier(ByVal instance As Supplier)
        Supplier.PrepareInstanceForUpdate(instance, GetSystemDate())
        Me.ExecuteDynamicInsert(instance)
    End Sub
	Private Sub InsertSupplierList(ByVal instance As SupplierList)
		SupplierList.PrepareInstanceForUpdate(instance)
		Me.ExecuteDynamicInsert(instance)
	End Sub
	Private Sub InsertTax(ByVal instance As Tax)
		Tax.PrepareInstanceForUpdate(instance)
		Me.ExecuteDynamicInsert(instance)
	End Sub
	Private Sub InsertTender(ByVal instance As Tender)
		Tender.PrepareInstanceForUpdate(instance)
		Me.ExecuteDynamicInsert(instance)
	End Sub
	Private Sub InsertTenderDenomination(ByVal instance As TenderDenomination)
		TenderDenomination.PrepareInstanceForUpdate(instance)
		Me.ExecuteDynamicInsert(instance)
	End Sub
	''' <summary>
	''' Fully qualified because DataContext has an inherited Transaction property, which the bare
	''' name would bind to inside this class.
	''' </summary>
	Private Sub InsertTransaction(ByVal instance As Transaction)
		RALVELIX.Pos.Rms.Transaction.PrepareInstanceForUpdate(instance)
		Me.ExecuteDynamicInsert(instance)
	End Sub
	Private Sub InsertTransactionEntry(ByVal instance As TransactionEntry)
		TransactionEntry.PrepareInstanceForUpdate(instance)
		Me.ExecuteDynamicInsert(instance)
	End Sub
	''' <summary>
	''' TransactionHold uses the server date. Its entries, handled next, are prepared without one.
	''' </summary>
	Private Sub InsertTransactionHold(ByVal instance As TransactionHold)
		TransactionHold.PrepareInstanceForUpdate(instance, GetSystemDate())
		Me.ExecuteDynamicInsert(instance)
	End Sub
	Private Sub InsertTransactionHoldEntry(ByVal instance As TransactionHoldEntry)
		TransactionHoldEntry.PrepareInstanceForUpdate(instance)
		Me.ExecuteDynamicInsert(instance)
	End Sub
	''' <summary>
	''' The update hooks share one pattern. The instance is prepared first, then the change tracker
	''' is asked which members differ from their originally loaded values, and ExecuteDynamicUpdate
	''' runs only if at least one does.
	''' </summary>
	Private Sub UpdateAccountType(ByVal instance As AccountType)
		AccountType.PrepareInstanceForUpdate(instance)
		' GetModifiedMembers compares current values with the originals the context recorded when
		' the entity was attached or loaded. Anything PrepareInstanceForUpdate just changed is
		' therefore counted here.
		Dim changes As ModifiedMemberInfo() = Me.AccountTypes.GetModifiedMembers(instance)
		' With an empty change list the method returns without touching the database. No UPDATE is
		' issued, and no concurrency check runs for this row.
		If (changes.Length = 0) Then
			Return
		End If
		' ExecuteDynamicUpdate generates the same UPDATE statement LINQ to SQL would have produced
		' without this hook, using the mapped update-check columns.
		Me.ExecuteDynamicUpdate(instance)
	End Sub
	Private Sub UpdateCashier(ByVal instance As Cashier)
        ' The server date is fetched before the change check. A Cashier with nothing to write
        ' still costs one date query whenever SubmitChanges reaches this hook.
        Cashier.PrepareInstanceForUpdate(instance, GetSystemDate())
        Dim changes As ModifiedMemberInfo() = Me.Cashiers.GetModifiedMembers(instance)
		If (changes.Length = 0) Then
			Return
		End If
		Me.ExecuteDynamicUpdate(instance)
	End Sub
	Private Sub UpdateCategory(ByVal instance As Category)
		Category.PrepareInstanceForUpdate(instance)
		' Categories are prepared without a date. If preparation alters nothing and the caller
		' changed nothing, the change list is empty and the update is skipped.
		Dim changes As ModifiedMemberInfo() = Me.Categories.GetModifiedMembers(instance)
		If (changes.Length = 0) Then
			Return
		End If
		Me.ExecuteDynamicUpdate(instance)
	End Sub
    Private Sub UpdateCurrency(ByVal instance As Currency)
		Currency.PrepareInstanceForUpdate(instance)
		Dim changes As ModifiedMemberInfo() = Me.Currencies.GetModifiedMembers(instance)
		If (changes.Length = 0) Then
			Return
		End If
		Me.ExecuteDynamicUpdate(instance)
    End Sub
	''' <summary>
	''' CustomCaption is only prepared and conditionally updated here. Its preparation takes no
	''' date.
	''' </summary>
	Private Sub UpdateCustomCaption(ByVal instance As CustomCaption)
		CustomCaption.PrepareInstanceForUpdate(instance)
		Dim changes As ModifiedMemberInfo() = Me.CustomCaptions.GetModifiedMembers(instance)
		If (changes.Length = 0) Then
			Return
		End If
		Me.ExecuteDynamicUpdate(instance)
	End Sub
    Private Sub UpdateCustomer(ByVal instance As Customer)
        ' For example, if a loaded Customer is submitted untouched, the date query still runs. The
        ' UPDATE is sent only if preparation or the caller left a member differing from its
        ' original value.
        Customer.PrepareInstanceForUpdate(instance, GetSystemDate())
        Dim changes As ModifiedMemberInfo() = Me.Customers.GetModifiedMembers(instance)
        If (changes.Length = 0) Then
            Return
        End If
        Me.ExecuteDynamicUpdate(instance)
    End Sub
	Private Sub UpdateDepartment(ByVal instance As Department)
		Department.PrepareInstanceForUpdate(instance)
		Dim changes As ModifiedMemberInfo() = Me.Departments.GetModifiedMembers(instance)
		If (changes.Length = 0) Then
			Return
		End If
		Me.ExecuteDynamicUpdate(instance)
	End Sub
	Private Sub UpdateItem(ByVal instance As Item)
		' Items receive the server date on every update pass, before it is known whether an UPDATE
		' will follow.
		Item.PrepareInstanceForUpdate(instance, GetSystemDate())
		Dim changes As ModifiedMemberInfo() = Me.Items.GetModifiedMembers(instance)
		If (changes.Length = 0) Then
			Return
		End If
		Me.ExecuteDynamicUpdate(instance)
	End Sub
	Private Sub UpdateItemAlias(ByVal instance As ItemAlias)
		RALVELIX.Pos.Rms.ItemAlias.PrepareInstanceForUpdate(instance)
		' Here Me.ItemAlias is the table property, not the type. That is why the previous line had
		' to qualify the class name.
		Dim changes As ModifiedMemberInfo() = Me.ItemAlias.GetModifiedMembers(instance)
		If (changes.Length = 0) Then
			Return
		End If
		Me.ExecuteDynamicUpdate(instance)
	End Sub
	Private Sub UpdateItemMessage(ByVal instance As ItemMessage)
		ItemMessage.PrepareInstanceForUpdate(instance)
		Dim changes As ModifiedMemberInfo() = Me.ItemMessages.GetModifiedMembers(instance)
		If (changes.Length = 0) Then
			Return
		End If
		Me.ExecuteDynamicUpdate(instance)
	End Sub
	Private Sub UpdateItemTax(ByVal instance As ItemTax)
		ItemTax.PrepareInstanceForUpdate(instance)
		Dim changes As ModifiedMemberInfo() = Me.ItemTaxes.GetModifiedMembers(instance)
		If (changes.Length = 0) Then
			Return
		End If
		Me.ExecuteDynamicUpdate(instance)
	End Sub
    Private Sub UpdateOrder(ByVal instance As Order)
        ' Orders and order entries each query the server date on update, just as they do on
        ' insert.
        Order.PrepareInstanceForUpdate(instance, GetSystemDate())
        Dim changes As ModifiedMemberInfo() = Me.Orders.GetModifiedMembers(instance)
        If (changes.Length = 0) Then
            Return
        End If
        Me.ExecuteDynamicUpdate(instance)
    End Sub
    Private Sub UpdateOrderEntry(ByVal instance As OrderEntry)
        OrderEntry.PrepareInstanceForUpdate(instance, GetSystemDate())
        Dim changes As ModifiedMemberInfo() = Me.OrderEntries.GetModifiedMembers(instance)
        If (changes.Length = 0) Then
            Return
        End If
        Me.ExecuteDynamicUpdate(instance)
    End Sub
	Private Sub UpdateOrderHistory(ByVal instance As OrderHistory)
		OrderHistory.PrepareInstanceForUpdate(instance)
		Dim changes As ModifiedMemberInfo() = Me.OrderHistories.GetModifiedMembers(instance)
		If (changes.Length = 0) Then
			Return
		End If
		Me.ExecuteDynamicUpdate(instance)
	End Sub
	Private Sub UpdatePhysicalInventory(ByVal instance As PhysicalInventory)
		' Physical inventory updates follow the dated pattern. The date is fetched first, then the
		' change check decides whether to write.
		PhysicalInventory.PrepareInstanceForUpdate(instance, GetSystemDate())
		Dim changes As ModifiedMemberInfo() = Me.PhysicalInventories.GetModifiedMembers(instance)
		If (changes.Length = 0) Then
			Return
		End If
		Me.ExecuteDynamicUpdate(instance)
	End Sub
	Private Sub UpdatePhysicalInventoryEntry(ByVal instance As PhysicalInventoryEntry)
		PhysicalInventoryEntry.PrepareInstanceForUpdate(instance, GetSystemDate())
		Dim changes As ModifiedMemberInfo() = Me.PhysicalInventoryEntries.GetModifiedMembers(instance)
		If (changes.Length = 0) Then
			Return
		End If
		Me.ExecuteDynamicUpdate(instance)
	End Sub
    Private Sub UpdatePurchaseOrder(ByVal instance As PurchaseOrder)
        PurchaseOrder.PrepareInstanceForUpdate(instance, GetSystemDate())
        Dim changes As ModifiedMemberInfo() = Me.PurchaseOrders.GetModifiedMembers(instance)
        If (changes.Length = 0) Then
            Return
        End If
        Me.ExecuteDynamicUpdate(instance)
    End Sub
    Private Sub UpdatePurchaseOrderEntry(ByVal instance As PurchaseOrderEntry)
        PurchaseOrderEntry.PrepareInstanceForUpdate(instance, GetSystemDate())
        Dim changes As ModifiedMemberInfo() = Me.PurchaseOrderEntries.GetModifiedMembers(instance)
        If (changes.Length = 0) Then
            Return
        End If
        Me.ExecuteDynamicUpdate(instance)
    End Sub
	Private Sub UpdateQuantityDiscount(ByVal instance As QuantityDiscount)
		' QuantityDiscount preparation takes no date, so an unchanged discount costs no database
		' call here.
		QuantityDiscount.PrepareInstanceForUpdate(instance)
		Dim changes As ModifiedMemberInfo() = Me.QuantityDiscounts.GetModifiedMembers(instance)
		If (changes.Length = 0) Then
			Return
		End If
		Me.ExecuteDynamicUpdate(instance)
	End Sub
	Private Sub UpdateReasonCode(ByVal instance As ReasonCode)
		ReasonCode.PrepareInstanceForUpdate(instance)
		Dim changes As ModifiedMemberInfo() = Me.ReasonCodes.GetModifiedMembers(instance)
		If (changes.Length = 0) Then
			Return
		End If
		Me.ExecuteDynamicUpdate(instance)
	End Sub
	Private Sub UpdateRmsConfiguration(ByVal instance As RmsConfiguration)
        ' RmsConfiguration is prepared with the server date before its modified members are
        ' examined.
        RmsConfiguration.PrepareInstanceForUpdate(instance, GetSystemDate())
        Dim changes As ModifiedMemberInfo() = Me.RmsConfigurations.GetModifiedMembers(instance)
		If (changes.Length = 0) Then
			Return
		End If
		Me.ExecuteDynamicUpdate(instance)
	End Sub
	Private Sub UpdateSalesRep(ByVal instance As SalesRep)
        SalesRep.PrepareInstanceForUpdate(instance, GetSystemDate())
        Dim changes As ModifiedMemberInfo() = Me.SalesReps.GetModifiedMembers(instance)
		If (changes.Length = 0) Then
			Return
		End If
		Me.ExecuteDynamicUpdate(instance)
	End Sub
	Private Sub UpdateSchedule(ByVal instance As Schedule)
		Schedule.PrepareInstanceForUpdate(instance)
		' Schedules are prepared without a date. The update is skipped when no member differs from
		' its original value.
		Dim changes As ModifiedMemberInfo() = Me.Schedules.GetModifiedMembers(instance)
		If (changes.Length = 0) Then
			Return
		End If
		Me.ExecuteDynamicUpdate(instance)
	End Sub
	Private Sub UpdateSerialEntry(ByVal instance As SerialEntry)
        ' SerialEntry updates fetch the server date before the change check.
        SerialEntry.PrepareInstanceForUpdate(instance, GetSystemDate())
		Dim changes As ModifiedMemberInfo() = Me.SerialEntries.GetModifiedMembers(instance)
		If (changes.Length = 0) Then
			Return
		End If
		Me.ExecuteDynamicUpdate(instance)
	End Sub
	Private Sub UpdateShipping(ByVal instance As Shipping)
		' Shipping is prepared without a date, unlike the carrier and service updates that follow.
		Shipping.PrepareInstanceForUpdate(instance)
		Dim changes As ModifiedMemberInfo() = Me.Shippings.GetModifiedMembers(instance)
		If (changes.Length = 0) Then
			Return
		End If
		Me.ExecuteDynamicUpdate(instance)
	End Sub
	Private Sub UpdateShippingCarrier(ByVal instance As ShippingCarrier)
        ShippingCarrier.PrepareInstanceForUpdate(instance, GetSystemDate())
        Dim changes As ModifiedMemberInfo() = Me.ShippingCarriers.GetModifiedMembers(instance)
		If (changes.Length = 0) Then
			Return
		End If
		Me.ExecuteDynamicUpdate(instance)
	End Sub
	Private Sub UpdateShippingService(ByVal instance As ShippingService)
        ShippingService.PrepareInstanceForUpdate(instance, GetSystemDate())
        Dim changes As ModifiedMemberInfo() = Me.ShippingServices.GetModifiedMembers(instance)
		If (changes.Length = 0) Then
			Return
		End If
		Me.ExecuteDynamicUpdate(instance)
	End Sub
	Private Sub UpdateShipTo(ByVal instance As ShipTo)
        ShipTo.PrepareInstanceForUpdate(instance, GetSystemDate())
        ' The table property for ShipTo is named ShipToAddresses, so the change lookup goes
        ' through that property.
        Dim changes As ModifiedMemberInfo() = Me.ShipToAddresses.GetModifiedMembers(instance)
		If (changes.Length = 0) Then
			Return
		End If
		Me.ExecuteDynamicUpdate(instance)
	End Sub
	Private Sub UpdateStore(ByVal instance As Store)
        ' Store updates pass the server date to preparation and then write only if a member
        ' changed.
        Store.PrepareInstanceForUpdate(instance, GetSystemDate())
        Dim changes As ModifiedMemberInfo() = Me.Stores.GetModifiedMembers(instance)
		If (changes.Length = 0) Then
			Return
		End If
		Me.ExecuteDynamicUpdate(instance)
	End Sub
    Private Sub UpdateSupplier(ByVal instance As Supplier)
        ' Supplier updates take the server date. SupplierList updates, next, do not.
        Supplier.PrepareInstanceForUpdate(instance, GetSystemDate())
        Dim changes As ModifiedMemberInfo() = Me.Suppliers.GetModifiedMembers(instance)
        If (changes.Length = 0) Then
            Return
        End If
        Me.ExecuteDynamicUpdate(instance)
    End Sub
	Private Sub UpdateSupplierList(ByVal instance As SupplierList)
		SupplierList.PrepareInstanceForUpdate(instance)
		Dim changes As ModifiedMemberInfo() = Me.SupplierLists.GetModifiedMembers(instance)
		If (changes.Length = 0) Then
			Return
		End If
		Me.ExecuteDynamicUpdate(instance)
	End Sub
	Private Sub UpdateTax(ByVal instance As Tax)
		Tax.PrepareInstanceForUpdate(instance)
		Dim changes As ModifiedMemberInfo() = Me.Taxes.GetModifiedMembers(instance)
		If (changes.Length = 0) Then
			Return
		End If
		Me.ExecuteDynamicUpdate(instance)
	End Sub
	Private Sub UpdateTender(ByVal instance As Tender)
		Tender.PrepareInstanceForUpdate(instance)
		Dim changes As ModifiedMemberInfo() = Me.Tenders.GetModifiedMembers(instance)
		If (changes.Length = 0) Then
			Return
		End If
		Me.ExecuteDynamicUpdate(instance)
	End Sub
	Private Sub UpdateTenderDenomination(ByVal instance As TenderDenomination)
		TenderDenomination.PrepareInstanceForUpdate(instance)
		Dim changes As ModifiedMemberInfo() = Me.TenderDenominations.GetModifiedMembers(instance)
		If (changes.Length = 0) Then
			Return
		End If
		Me.ExecuteDynamicUpdate(instance)
	End Sub
	Private Sub UpdateTransaction(ByVal instance As Transaction)
		' Qualified for the same reason as in InsertTransaction: the bare name would bind to the
		' inherited DataContext.Transaction property.
		RALVELIX.Pos.Rms.Transaction.PrepareInstanceForUpdate(instance)
		' Transactions is the table property. Its plural name does not collide with the inherited
		' Transaction property.
		Dim changes As ModifiedMemberInfo() = Me.Transactions.GetModifiedMembers(instance)
		If (changes.Length = 0) Then
			Return
		End If
		Me.ExecuteDynamicUpdate(instance)
	End Sub
	Private Sub UpdateTransactionEntry(ByVal instance As TransactionEntry)
		TransactionEntry.PrepareInstanceForUpdate(instance)
		Dim changes As ModifiedMemberInfo() = Me.TransactionEntries.GetModifiedMembers(instance)
		If (changes.Length = 0) Then
			Return
		End If
		Me.ExecuteDynamicUpdate(instance)
	End Sub
	Private Sub UpdateTransactionHold(ByVal instance As TransactionHold)
		' TransactionHold is the only hold-related update that uses the server date. Its entries
		' are prepared without one.
		TransactionHold.PrepareInstanceForUpdate(instance, GetSystemDate())
		Dim changes As ModifiedMemberInfo() = Me.TransactionHolds.GetModifiedMembers(instance)
		If (changes.Length = 0) Then
			Return
		End If
		Me.ExecuteDynamicUpdate(instance)
	End Sub
	Private Sub UpdateTransactionHoldEntry(ByVal instance As TransactionHoldEntry)
		TransactionHoldEntry.PrepareInstanceForUpdate(instance)
		Dim changes As ModifiedMemberInfo() = Me.TransactionHoldEntries.GetModifiedMembers(instance)
		If (changes.Length = 0) Then
			Return
		End If
		Me.ExecuteDynamicUpdate(instance)
	End Sub
#End Region
	
	''' <summary>
	''' Uses the connection string stored in the application settings under TestConnectionString,
	''' together with the shared attribute mapping.
	''' </summary>
	Public Sub New()
		MyBase.New(My.MySettings.Default.TestConnectionString, mappingSource)
	End Sub
	
	''' <summary>
	''' Accepts either a connection string or a file path, as DataContext does. The shared mapping
	''' source is used.
	''' </summary>
	Public Sub New(connection As String)
		MyBase.New(connection, mappingSource)
	End Sub
	
	''' <summary>
	''' Uses an already-created connection with the shared mapping. The context uses that connection
	''' rather than building its own from a string.
	''' </summary>
	Public Sub New(connection As IDbConnection)
		MyBase.New(connection, mappingSource)
	End Sub
	
	''' <summary>
	''' The parameter shadows the shared field, so the caller-supplied mapping source is used here
	''' instead of the shared attribute mapping.
	''' </summary>
	Public Sub New(connection As String, mappingSource As MappingSource)
		MyBase.New(connection, mappingSource)
	End Sub
	
	''' <summary>
	''' Same as the previous constructor, but for an existing connection. A mapping supplied here
	''' replaces the shared attribute-based one for this context.
	''' </summary>
	Public Sub New(connection As IDbConnection, mappingSource As MappingSource)
		MyBase.New(connection, mappingSource)
	End Sub
	
	''' <summary>
	''' The table properties return the context's Table(Of T) for each entity type. Queries,
	''' InsertOnSubmit and GetModifiedMembers all go through these, and the Update hooks above rely
	''' on them for change lookup.
	''' </summary>
	Public ReadOnly Property AccountTypes() As Table(Of AccountType)
		Get
			Return Me.GetTable(Of AccountType)
		End Get
	End Property
	
	''' <summary>
	''' The property has the same name as its entity type, which is why the Insert and Update hooks
	''' for that type spell out the full namespace.
	''' </summary>
	Public ReadOnly Property ItemAlias() As Table(Of ItemAlias)
		Get
			Return Me.GetTable(Of ItemAlias)
		End Get
	End Property
	
	Public ReadOnly Property Cashiers() As Table(Of Cashier)
		Get
			Return Me.GetTable(Of Cashier)
		End Get
	End Property
	
	Public ReadOnly Property Categories() As Table(Of Category)
		Get
			Return Me.GetTable(Of Category)
		End Get
	End Property
	
	''' <summary>
	''' RmsConfigurations backs UpdateRmsConfiguration's change lookup.
	''' </summary>
	Public ReadOnly Property RmsConfigurations() As Table(Of RmsConfiguration)
		Get
			Return Me.GetTable(Of RmsConfiguration)
		End Get
	End Property
	
	Public ReadOnly Property Currencies() As Table(Of Currency)
		Get
			Return Me.GetTable(Of Currency)
		End Get
	End Property
	
	Public ReadOnly Property CustomButtons() As Table(Of CustomButton)
		Get
			Return Me.GetTable(Of CustomButton)
		End Get
	End Property
	
	Public ReadOnly Property CustomCaptions() As Table(Of CustomCaption)
		Get
			Return Me.GetTable(Of CustomCaption)
		End Get
	End Property
	
	Public ReadOnly Property Customers() As Table(Of Customer)
		Get
			Return Me.GetTable(Of Customer)
		End Get
	End Property
	
	Public ReadOnly Property Departments() As Table(Of Department)
		Get
			Return Me.GetTable(Of Department)
		End Get
	End Property
	
	Public ReadOnly Property Items() As Table(Of Item)
		Get
			Return Me.GetTable(Of Item)
		End Get
	End Property
	
	Public ReadOnly Property ItemClasses() As Table(Of ItemClass)
		Get
			Return Me.GetTable(Of ItemClass)
		End Get
	End Property
	
	Public ReadOnly Property ItemClassComponents() As Table(Of ItemClassComponent)
		Get
			Return Me.GetTable(Of ItemClassComponent)
		End Get
	End Property
	
	Public ReadOnly Property ItemMessages() As Table(Of ItemMessage)
		Get
			Return Me.GetTable(Of ItemMessage)
		End Get
	End Property
	
	Public ReadOnly Property ItemTaxes() As Table(Of ItemTax)
		Get
			Return Me.GetTable(Of ItemTax)
		End Get
	End Property
	
	Public ReadOnly Property Orders() As Table(Of Order)
		Get
			Return Me.GetTable(Of Order)
		End Get
	End Property
	
	Public ReadOnly Property OrderEntries() As Table(Of OrderEntry)
		Get
			Return Me.GetTable(Of OrderEntry)
		End Get
	End Property
	
	Public ReadOnly Property OrderHistories() As Table(Of OrderHistory)
		Get
			Return Me.GetTable(Of OrderHistory)
		End Get
	End Property
	
	Public ReadOnly Property PhysicalInventories() As Table(Of PhysicalInventory)
		Get
			Return Me.GetTable(Of PhysicalInventory)
		End Get
	End Property
	
	Public ReadOnly Property PhysicalInventoryEntries() As Table(Of PhysicalInventoryEntry)
		Get
			Return Me.GetTable(Of PhysicalInventoryEntry)
		End Get
	End Property
	
	Public ReadOnly Property PurchaseOrders() As Table(Of PurchaseOrder)
		Get
			Return Me.GetTable(Of PurchaseOrder)
		End Get
	End Property
	
	Public ReadOnly Property PurchaseOrderEntries() As Table(Of PurchaseOrderEntry)
		Get
			Return Me.GetTable(Of PurchaseOrderEntry)
		End Get
	End Property
	
	Public ReadOnly Property QuantityDiscounts() As Table(Of QuantityDiscount)
		Get
			Return Me.GetTable(Of QuantityDiscount)
		End Get
	End Property
	
	Public ReadOnly Property ReasonCodes() As Table(Of ReasonCode)
		Get
			Return Me.GetTable(Of ReasonCode)
		End Get
	End Property
	
	Public ReadOnly Property SalesReps() As Table(Of SalesRep)
		Get
			Return Me.GetTable(Of SalesRep)
		End Get
	End Property
	
	Public ReadOnly Property Schedules() As Table(Of Schedule)
		Get
			Return Me.GetTable(Of Schedule)
		End Get
	End Property
	
	Public ReadOnly Property ScheduleSegments() As Table(Of ScheduleSegment)
		Get
			Return Me.GetTable(Of ScheduleSegment)
		End Get
	End Property
	
	Public ReadOnly Property SerialEntries() As Table(Of SerialEntry)
		Get
			Return Me.GetTable(Of SerialEntry)
		End Get
	End Property
	
	Public ReadOnly Property Shippings() As Table(Of Shipping)
		Get
			Return Me.GetTable(Of Shipping)
		End Get
	End Property
	
	Public ReadOnly Property ShippingCarriers() As Table(Of ShippingCarrier)
		Get
			Return Me.GetTable(Of ShippingCarrier)
		End Get
	End Property
	
	Public ReadOnly Property ShippingServices() As Table(Of ShippingService)
		Get
			Return Me.GetTable(Of ShippingService)
		End Get
	End Property
	
	''' <summary>
	''' The property name differs from the entity type name ShipTo. Code that works with this table
	''' must use ShipToAddresses.
	''' </summary>
	Public ReadOnly Property ShipToAddresses() As Table(Of ShipTo)
		Get
			Return Me.GetTable(Of ShipTo)
		End Get
	End Property
	
	''' <summary>
	''' Stores supplies the change lookup for UpdateStore.
	''' </summary>
	Public ReadOnly Property Stores() As Table(Of Store)
		Get
			Return Me.GetTable(Of Store)
		End Get
	End Property
	
	Public ReadOnly Property Substitutes() As Table(Of Substitute)
		Get
			Return Me.GetTable(Of Substitute)
		End Get
	End Property
	
	Public ReadOnly Property Suppliers() As Table(Of Supplier)
		Get
			Return Me.GetTable(Of Supplier)
		End Get
	End Property
	
	Public ReadOnly Property SupplierLists() As Table(Of SupplierList)
		Get
			Return Me.GetTable(Of SupplierList)
		End Get
	End Property
	
	Public ReadOnly Property Taxes() As Table(Of Tax)
		Get
			Return Me.GetTable(Of Tax)
		End Get
	End Property
	
	Public ReadOnly Property Tenders() As Table(Of Tender)
		Get
			Return Me.GetTable(Of Tender)
		End Get
	End Property
	
	Public ReadOnly Property TenderDenominations() As Table(Of TenderDenomination)
		Get
			Return Me.GetTable(Of TenderDenomination)
		End Get
	End Property
	
	''' <summary>
	''' The plural name keeps this property from clashing with the Transaction property inherited
	''' from DataContext.
	''' </summary>
	Public ReadOnly Property Transactions() As Table(Of Transaction)
		Get
			Return Me.GetTable(Of Transaction)
		End Get
	End Property
	
	Public ReadOnly Property TransactionEntries() As Table(Of TransactionEntry)
		Get
			Return Me.GetTable(Of TransactionEntry)
		End Get
	End Property
	
	Public ReadOnly Property TransactionHolds() As Table(Of TransactionHold)
		Get
			Return Me.GetTable(Of TransactionHold)
		End Get
	End Property
	
	Public ReadOnly Property TransactionHoldEntries() As Table(Of TransactionHoldEntry)
		Get
			Return Me.GetTable(Of TransactionHoldEntry)
		End Get
	End Property
    ''' <summary>
    ''' Maps this method to the database's GetDate function. IsComposable lets it appear inside LINQ
    ''' queries, where it is translated to SQL instead of being called locally.
    ''' </summary>
    <[Function](Name:="GetDate", IsComposable:=True)> _
    Public Function GetSystemDate() As DateTime
        ' When called directly, ExecuteMethodCall uses the mapping for this method to send a query
        ' for the server's current date and returns the result. Each call therefore costs a
        ' database round trip, and the hooks above call it once per dated entity.
        Return CType(Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod, MethodInfo)).ReturnValue, DateTime)
    End Function
End Class
