' Gives the rest of the program an RMS-specific gateway on top of PosDataContextBase. Every
' constructor funnels into the four-argument one, which builds the base and then registers which
' concrete RMS entity class stands behind each entity interface. CreateDataContext supplies the
' LINQ to SQL context over the given connection. ListEntities sends customer and item requests to
' compiled queries that are built lazily once and shared by all instances, and leaves every other
' entity type to the base class.
#Const CODE_ANALYSIS = True

Imports System.IO
Imports System.Data
Imports System.Data.Linq
Imports System.Diagnostics.CodeAnalysis
Imports System.Linq.Expressions
Imports RALVELIX.Common
Imports RALVELIX.Pos.Entities

''' <summary>
''' RMS Data Gateway Class.
''' </summary>
<SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", _
   MessageId:="Rms", _
   Justification:="Correct spelling.")> _
Public Class RmsDataGateway
    Inherits PosDataContextBase


    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="connection">
    ''' A <see cref="IDbConnection"/> to the database.
    ''' </param>
    Public Sub New(ByVal connection As IDbConnection, ByVal [readOnly] As Boolean)
        ' Chains with no logger, so this overload neither logs SQL nor sets custom load options.
        MyClass.New(connection, [readOnly], Nothing)
    End Sub


    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="connection">
    ''' A <see cref="IDbConnection"/> to the database.
    ''' </param>
    ''' <param name="logger">
    ''' A <see cref="TextWriter"/> to log SQL to 
    ''' or <see langword="Nothing"/> to avoid logging.
    ''' </param>
    Public Sub New(ByVal connection As IDbConnection, ByVal [readOnly] As Boolean, ByVal logger As TextWriter)
        ' Chains with no load options, so the base class falls back to its defaults.
        MyClass.New(connection, [readOnly], logger, Nothing)
    End Sub


    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="connection">
    ''' A <see cref="IDbConnection"/> to the database.
    ''' </param>
    ''' <param name="logger">
    ''' A <see cref="TextWriter"/> to log SQL to 
    ''' or <see langword="Nothing"/> to avoid logging.
    ''' </param>
    ''' <param name="loadOptions">
    ''' A <see cref="DataLoadOptions"/> object
    ''' or <see langword="Nothing"/> to use default load options.
    ''' </param>
    Public Sub New(ByVal connection As IDbConnection, ByVal [readOnly] As Boolean, _
       ByVal logger As TextWriter, ByVal loadOptions As DataLoadOptions)
        ' The base is built first and the mappings are added after it. Both shorter overloads
        ' chain here, so every way of constructing the gateway ends up with the same mappings.
        MyBase.New(connection, [readOnly], logger, loadOptions)
        AddTypeMappings()
    End Sub


    ''' <summary>
    ''' Pairs each entity interface with the RMS class that implements it. Interface and class names
    ''' do not always match, as with IItemSubstitution to Substitute and ISupplierListEntry to
    ''' SupplierList, so check here before assuming a mapping from its name.
    ''' </summary>
    Private Sub AddTypeMappings()
        AddTypeMapping(GetType(IAccountType), GetType(AccountType))
        AddTypeMapping(GetType(ICashier), GetType(Cashier))
        AddTypeMapping(GetType(ICategory), GetType(Category))
        AddTypeMapping(GetType(IConfiguration), GetType(RmsConfiguration))
        AddTypeMapping(GetType(ICurrency), GetType(Currency))
        AddTypeMapping(GetType(ICustomCaption), GetType(CustomCaption))
        AddTypeMapping(GetType(ICustomer), GetType(Customer))
        AddTypeMapping(GetType(IDepartment), GetType(Department))
        AddTypeMapping(GetType(IItem), GetType(Item))
        AddTypeMapping(GetType(IItemAlias), GetType(ItemAlias))
        AddTypeMapping(GetType(IItemMessage), GetType(ItemMessage))
        AddTypeMapping(GetType(IItemSubstitution), GetType(Substitute))
        AddTypeMapping(GetType(IItemTax), GetType(ItemTax))
        AddTypeMapping(GetType(IOrder), GetType(Order))
        AddTypeMapping(GetType(IOrderEntry), GetType(OrderEntry))
        AddTypeMapping(GetType(IOrderHistory), GetType(OrderHistory))
        AddTypeMapping(GetType(IPhysicalInventory), GetType(PhysicalInventory))
        AddTypeMapping(GetType(IPhysicalInventoryEntry), GetType(PhysicalInventoryEntry))
        AddTypeMapping(GetType(IPurchaseOrder), GetType(PurchaseOrder))
        AddTypeMapping(GetType(IPurchaseOrderEntry), GetType(PurchaseOrderEntry))
        AddTypeMapping(GetType(IQuantityDiscount), GetType(QuantityDiscount))
        AddTypeMapping(GetType(IReasonCode), GetType(ReasonCode))
        AddTypeMapping(GetType(ISalesRep), GetType(SalesRep))
        AddTypeMapping(GetType(ISchedule), GetType(Schedule))
        AddTypeMapping(GetType(IScheduleSegment), GetType(ScheduleSegment))
        AddTypeMapping(GetType(ISerialEntry), GetType(SerialEntry))
        AddTypeMapping(GetType(IShipping), GetType(Shipping))
        AddTypeMapping(GetType(IShippingCarrier), GetType(ShippingCarrier))
        AddTypeMapping(GetType(IShippingService), GetType(ShippingService))
        AddTypeMapping(GetType(IShipTo), GetType(ShipTo))
        AddTypeMapping(GetType(IStore), GetType(Store))
        AddTypeMapping(GetType(ISupplier), GetType(Supplier))
        AddTypeMapping(GetType(ISupplierListEntry), GetType(SupplierList))
        AddTypeMapping(GetType(ITax), GetType(Tax))
        AddTypeMapping(GetType(ITender), GetType(Tender))
        AddTypeMapping(GetType(ITenderDenomination), GetType(TenderDenomination))
        AddTypeMapping(GetType(ITransaction), GetType(Transaction))
        AddTypeMapping(GetType(ITransactionEntry), GetType(TransactionEntry))
        AddTypeMapping(GetType(ITransactionHold), GetType(TransactionHold))
        AddTypeMapping(GetType(ITransactionHoldEntry), GetType(TransactionHoldEntry))
    End Sub


    ''' <summary>
    ''' Creates the data context.
    ''' </summary>
    ''' <param name="connection">
    ''' An <see cref="IDbConnection"/> containing a connection to the RMS database.
    ''' </param>
    ''' <returns>
    ''' A <see cref="DataContext"/>.
    ''' </returns>
    Protected Overrides Function CreateDataContext(ByVal connection As IDbConnection) _
       As DataContext
        ' Overrides the base hook so the context is the RMS-specific RmsDataContext, opened over
        ' the same connection the gateway was given.
        Return New RmsDataContext(connection)
    End Function


    ''' <summary>
    ''' Shared rather than per-instance, so one compiled query serves every gateway. It stays
    ''' Nothing until the first ListCustomers call fills it.
    ''' </summary>
    Private Shared _CustomerLookupQuery As _
       Func(Of DataContext, IQueryable(Of Customer))

    Public Function ListCustomers() As IEnumerable(Of ICustomer)
        If _CustomerLookupQuery Is Nothing Then
            ' The compiled delegate takes the DataContext as its argument, so the query is
            ' translated once and can then run against any gateway's context.
            _CustomerLookupQuery = CompiledQuery.Compile( _
               Function(ByVal db As DataContext) _
                  From Customer In db.GetTable(Of Customer)() _
                  )
        End If
        ' Runs the cached query against this gateway's own context and exposes each Customer as
        ' ICustomer. Cast is deferred, so the database is read only when the caller enumerates the
        ' result.
        Return _CustomerLookupQuery(DataContext).Cast(Of ICustomer)()
    End Function


    <SuppressMessage("Microsoft.Design", "CA1004:GenericMethodsShouldProvideTypeParameter", _
       Justification:="This method cannot have its parameters inferred.")> _
    Public Overrides Function ListEntities(Of T As IEntity)() As System.Collections.Generic.IEnumerable(Of T)
        ' Dispatch compares types exactly. For example, ListEntities(Of ICustomer) matches the
        ' first test and returns ListCustomers. The CType succeeds because at run time T is
        ' ICustomer itself, so the two sequence types are the same.
        Dim entityType As Type = GetType(T)
        If entityType Is GetType(ICustomer) Then
            Return CType(ListCustomers(), IEnumerable(Of T))
        End If

        If entityType Is GetType(IItem) Then
            Return CType(ListItems(), IEnumerable(Of T))
        End If

        ' Any T other than ICustomer or IItem, including the concrete classes themselves, goes to
        ' the base implementation.
        Return MyBase.ListEntities(Of T)()
    End Function


    ''' <summary>
    ''' Shared lazy cache of the compiled item query, following the same pattern as the customer
    ''' query.
    ''' </summary>
    Private Shared _ItemLookupQuery As _
       Func(Of DataContext, IQueryable(Of Item))

    Public Function ListItems() As IEnumerable(Of IItem)
        If _ItemLookupQuery Is Nothing Then
            _ItemLookupQuery = CompiledQuery.Compile( _
               Function(ByVal db As DataContext) _
                  From Customer In db.GetTable(Of Item)() _
                  )
        End If
        ' Works like ListCustomers but reads the Item table and exposes each row as IItem, again
        ' without touching the database until the result is enumerated.
        Return _ItemLookupQuery(DataContext).Cast(Of IItem)()
    End Function


    ''' <summary>
    ''' Name of the <see cref="DataContext"/> as it appears in connection strings 
    ''' configured in <c>web.config</c> or <c>app.config</c>.
    ''' </summary>
    Public Const PosDataContextName As String = "RMS"


    ''' <summary>
    ''' Returns the public constant, so callers resolving the connection-string name and the gateway
    ''' itself always agree on "RMS".
    ''' </summary>
    Protected Overrides ReadOnly Property Name() As String
        Get
            Return PosDataContextName
        End Get
    End Property


End Class
