' Maps one row of the dbo.[Order] table to an object that LINQ to SQL can load, track and save,
' and exposes the same data through the IOrder interface. Each persisted value lives in a private
' field named by a Column or Association attribute's Storage, so the data context reads and writes
' those fields directly while code goes through the properties. Every setter raises
' PropertyChanging before a real change and PropertyChanged after it, and this is how the change
' tracker learns what to write. Related rows are reached through EntitySet and EntityRef holders.
' PrepareInstanceForUpdate fills the values that the Int NOT NULL and fixed-width columns cannot
' take as they are, and stamps LastUpdated, so it belongs before a submit.
Imports RALVELIX.Common
Imports RALVELIX.Data
Imports RALVELIX.Pos.Entities
Imports System.ComponentModel

Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


''' <summary>
''' The class is the persisted entity. The IOrder members are implemented privately, so a caller
''' holding an Order sees the concrete typed properties and a caller holding IOrder sees the
''' interface types. Both paths end in the same setters and the same notifications.
''' </summary>
<Table(Name:="dbo.[Order]")> _
Public Class Order
    Implements IOrder, INotifyPropertyChanging, INotifyPropertyChanged

#Region " Private Collections "
    ''' <summary>
    ''' Lazily created interface view over _Entries; see IOrder_Entries.
    ''' </summary>
    Private __Entries As ICollection(Of IOrderEntry)
#End Region

#Region " Fields "
    ''' <summary>
    ''' These fields are the Storage targets of the Column and Association attributes. LINQ to SQL
    ''' assigns them directly when it materializes a row, so loading an order goes around the
    ''' setters and raises no change events.
    ''' </summary>
    Private _StoreId As Integer
    ''' <summary>
    ''' _Id stays 0 until an insert is submitted. AutoSync.OnInsert then copies the identity value
    ''' back, and IEntity_IsNew relies on 0 meaning unsaved.
    ''' </summary>
    Private _Id As Integer = 0
    Private _Closed As Boolean
    ''' <summary>
    ''' Nothing for a Date is DateTime's minimum value, and it stays that way until a value is
    ''' loaded from the row.
    ''' </summary>
    Private _DateCreated As Date = Nothing
    Private _Type As OrderType
    Private _Comment As String
    ''' <summary>
    ''' These foreign key ids are nullable even though their columns are declared Int NOT NULL.
    ''' PrepareInstanceForUpdate replaces a missing id with 0.
    ''' </summary>
    Private _CustomerId As Integer?
    Private _ShipToId As Integer?
    Private _DepositOverride As Boolean
    Private _Deposit As Decimal
    Private _Tax As Decimal
    Private _Total As Decimal
    Private _LastUpdated As Date = Nothing
    Private _ExpirationOrDueDate As Date
    Private _Taxable As Boolean
    Private _SalesRepId As Integer?
    Private _ReferenceNumber As String
    Private _ShippingChargeOnOrder As Decimal
    Private _ShippingChargeOverride As Boolean
    Private _ShippingServiceId As Integer?
    Private _ShippingTrackingNumber As String
    Private _ShippingNotes As String
    ''' <summary>
    ''' Holds the rowversion value from the database. It is Nothing on an order that has never been
    ''' loaded or saved.
    ''' </summary>
    Private _DBTimeStamp As Binary = Nothing
    Private _ReasonCodeId As Integer?
    Private _ExchangeId As Integer
    Private _ChannelType As Integer
    Private _DefaultDiscountReasonCodeId As Integer?
    Private _DefaultReturnReasonCodeId As Integer?
    Private _DefaultTaxChangeReasonCodeId As Integer?
    ''' <summary>
    ''' The attach and detach callbacks run whenever an OrderEntry or OrderHistory is added to or
    ''' removed from these sets. This keeps each child's Order back-reference in step with the
    ''' collection.
    ''' </summary>
    Private _Entries As EntitySet(Of OrderEntry) = New EntitySet(Of OrderEntry)(AddressOf attach_Entries, AddressOf detach_Entries)
    Private _History As EntitySet(Of OrderHistory) = New EntitySet(Of OrderHistory)(AddressOf attach_History, AddressOf detach_History)
    ''' <summary>
    ''' An EntityRef left at its default holds no entity, so Customer and the other reference
    ''' properties return Nothing until one is assigned or loaded.
    ''' </summary>
    Private _Customer As EntityRef(Of Customer) = Nothing
    Private _ShipTo As EntityRef(Of ShipTo) = Nothing
    Private _SalesRep As EntityRef(Of SalesRep) = Nothing
    Private _ShippingService As EntityRef(Of ShippingService) = Nothing
    Private _ReasonCode As EntityRef(Of ReasonCode) = Nothing
    Private _DefaultDiscountReasonCode As EntityRef(Of ReasonCode) = Nothing
    Private _DefaultReturnReasonCode As EntityRef(Of ReasonCode) = Nothing
    Private _DefaultTaxChangeReasonCode As EntityRef(Of ReasonCode) = Nothing
#End Region

#Region " Properties "
    ''' <summary>
    ''' Each IOrder_ member forwards to the class property of the same name. The interface path
    ''' therefore gets the same equality check and the same change notifications as direct use.
    ''' </summary>
    Private Property IOrder_ChannelType() As Integer Implements IOrder.ChannelType
        Get
            Return ChannelType
        End Get
        Set(ByVal value As Integer)
            ChannelType = value
        End Set
    End Property

    Private Property IOrder_Closed() As Boolean Implements IOrder.Closed
        Get
            Return Closed
        End Get
        Set(ByVal value As Boolean)
            Closed = value
        End Set
    End Property

    Private Property IOrder_Comment() As String Implements IOrder.Comment
        Get
            Return Comment
        End Get
        Set(ByVal value As String)
            Comment = value
        End Set
    End Property

    ''' <summary>
    ''' TryCast turns any ICustomer that is not a Customer into Nothing. Assigning another
    ''' implementation therefore clears the association instead of throwing, and so does assigning
    ''' Nothing. The reason code, sales rep, shipping service and ship-to setters below behave the
    ''' same way.
    ''' </summary>
    Private Property IOrder_Customer() As ICustomer Implements IOrder.Customer
        Get
            Return Customer
        End Get
        Set(ByVal value As ICustomer)
            Customer = TryCast(value, Customer)
        End Set
    End Property

    ''' <summary>
    ''' There is no setter on either path, because the database generates this column.
    ''' </summary>
    Private ReadOnly Property IOrder_DateCreated() As Date Implements IOrder.DateCreated
        Get
            Return DateCreated
        End Get
    End Property

    Private Property IOrder_DefaultDiscountReasonCode() As IReasonCode Implements IOrder.DefaultDiscountReasonCode
        Get
            Return DefaultDiscountReasonCode
        End Get
        Set(ByVal value As IReasonCode)
            DefaultDiscountReasonCode = TryCast(value, ReasonCode)
        End Set
    End Property

    Private Property IOrder_DefaultReturnReasonCode() As IReasonCode Implements IOrder.DefaultReturnReasonCode
        Get
            Return DefaultReturnReasonCode
        End Get
        Set(ByVal value As IReasonCode)
            DefaultReturnReasonCode = TryCast(value, ReasonCode)
        End Set
    End Property

    Private Property IOrder_DefaultTaxChangeReasonCode() As IReasonCode Implements IOrder.DefaultTaxChangeReasonCode
        Get
            Return DefaultTaxChangeReasonCode
        End Get
        Set(ByVal value As IReasonCode)
            DefaultTaxChangeReasonCode = TryCast(value, ReasonCode)
        End Set
    End Property

    Private Property IOrder_Deposit() As Decimal Implements IOrder.Deposit
        Get
            Return Deposit
        End Get
        Set(ByVal value As Decimal)
            Deposit = value
        End Set
    End Property

    Private Property IOrder_DepositOverride() As Boolean Implements IOrder.DepositOverride
        Get
            Return DepositOverride
        End Get
        Set(ByVal value As Boolean)
            DepositOverride = value
        End Set
    End Property

    ''' <summary>
    ''' The wrapper is created on first read and cached in __Entries, over the EntitySet that
    ''' Entries returns. The Entries setter only calls Assign on that same set and never replaces
    ''' the field, so the cached wrapper keeps viewing the live collection.
    ''' </summary>
    Private ReadOnly Property IOrder_Entries() As ICollection(Of IOrderEntry) _
      Implements IOrder.Entries
        Get
            If (__Entries Is Nothing) Then __Entries = New ListCastWrapper(Of OrderEntry, IOrderEntry)(Entries)
            Return __Entries
        End Get
    End Property

    ''' <summary>
    ''' ExchangeId is private on the class, so this interface member is the only way outside code
    ''' can read or write it.
    ''' </summary>
    Private Property IOrder_ExchangeId() As Integer _
      Implements IOrder.ExchangeId
        Get
            Return ExchangeId
        End Get
        Set(ByVal value As Integer)
            ExchangeId = value
        End Set
    End Property

    Private Property IOrder_ExpirationOrDueDate() As Date _
      Implements IOrder.ExpirationOrDueDate
        Get
            Return ExpirationOrDueDate
        End Get
        Set(ByVal value As Date)
            ExpirationOrDueDate = value
        End Set
    End Property

    ''' <summary>
    ''' No setter exists. The value comes from the loaded row or from PrepareInstanceForUpdate.
    ''' </summary>
    Private ReadOnly Property IOrder_LastUpdated() As Date _
      Implements IOrder.LastUpdated
        Get
            Return LastUpdated
        End Get
    End Property

    Private Property IOrder_ReasonCode() As IReasonCode _
      Implements IOrder.ReasonCode
        Get
            Return ReasonCode
        End Get
        Set(ByVal value As IReasonCode)
            ReasonCode = TryCast(value, ReasonCode)
        End Set
    End Property

    Private Property IOrder_ReferenceNumber() As String _
      Implements IOrder.ReferenceNumber
        Get
            Return ReferenceNumber
        End Get
        Set(ByVal value As String)
            ReferenceNumber = value
        End Set
    End Property

    Private Property IOrder_SalesRep() As ISalesRep _
      Implements IOrder.SalesRep
        Get
            Return SalesRep
        End Get
        Set(ByVal value As ISalesRep)
            SalesRep = TryCast(value, SalesRep)
        End Set
    End Property

    Private Property IOrder_ShippingChargeOnOrder() As Decimal _
        Implements IOrder.ShippingChargeOnOrder
        Get
            Return ShippingChargeOnOrder
        End Get
        Set(ByVal value As Decimal)
            ShippingChargeOnOrder = value
        End Set
    End Property

    Private Property IOrder_ShippingChargeOverride() As Boolean _
        Implements IOrder.ShippingChargeOverride
        Get
            Return ShippingChargeOverride
        End Get
        Set(ByVal value As Boolean)
            ShippingChargeOverride = value
        End Set
    End Property

    Private Property IOrder_ShippingNotes() As String _
      Implements IOrder.ShippingNotes
        Get
            Return ShippingNotes
        End Get
        Set(ByVal value As String)
            ShippingNotes = value
        End Set
    End Property

    Private Property IOrder_ShippingService() As IShippingService _
      Implements IOrder.ShippingService
        Get
            Return ShippingService
        End Get
        Set(ByVal value As IShippingService)
            ShippingService = TryCast(value, ShippingService)
        End Set
    End Property

    Private Property IOrder_ShippingTrackingNumber() As String _
      Implements IOrder.ShippingTrackingNumber
        Get
            Return ShippingTrackingNumber
        End Get
        Set(ByVal value As String)
            ShippingTrackingNumber = value
        End Set
    End Property

    Private Property IOrder_ShipTo() As IShipTo _
      Implements IOrder.ShipTo
        Get
            Return ShipTo
        End Get
        Set(ByVal value As IShipTo)
            ShipTo = TryCast(value, ShipTo)
        End Set
    End Property

    Private Property IOrder_StoreId() As Integer _
       Implements IOrder.StoreId
        Get
            Return StoreId
        End Get
        Set(ByVal value As Integer)
            StoreId = value
        End Set
    End Property

    Private Property IOrder_Tax() As Decimal _
      Implements IOrder.Tax
        Get
            Return Tax
        End Get
        Set(ByVal value As Decimal)
            Tax = value
        End Set
    End Property

    Private Property IOrder_Taxable() As Boolean _
        Implements IOrder.Taxable
        Get
            Return Taxable
        End Get
        Set(ByVal value As Boolean)
            Taxable = value
        End Set
    End Property

    Private Property IOrder_Total() As Decimal _
      Implements IOrder.Total
        Get
            Return Total
        End Get
        Set(ByVal value As Decimal)
            Total = value
        End Set
    End Property

    Private Property IOrder_Type() As OrderType _
      Implements IOrder.Type
        Get
            Return Type
        End Get
        Set(ByVal value As OrderType)
            Type = value
        End Set
    End Property

    Private ReadOnly Property IEntity_Id() As Integer _
        Implements IEntity.Id
        Get
            Return Id
        End Get
    End Property

    ''' <summary>
    ''' Id is an Integer, so comparing it with Nothing compares it with 0. For example, Id 0 gives
    ''' IsNew = True, and Id 17, synced back after an insert, gives False.
    ''' </summary>
    Private ReadOnly Property IEntity_IsNew() As Boolean _
        Implements IEntity.IsNew
        Get
            Return (Id = Nothing)
        End Get
    End Property

#End Region

#Region " PropertiesChanged Events "
    ''' <summary>
    ''' One shared args object with an empty property name is reused for every PropertyChanging
    ''' event, so no allocation happens per change. As a result, handlers cannot tell from these
    ''' args which property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As New PropertyChangingEventArgs(String.Empty)

#End Region

#Region " Constructors "
    ''' <summary>
    ''' Field initializers, including the two EntitySet instances and their callbacks, run right
    ''' after MyBase.New. Every Order therefore has its child sets ready before any property is
    ''' used.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region " Column Properties "
    ''' <summary>
    ''' Every column here uses UpdateCheck.Never, so original values are not compared column by
    ''' column. Conflict detection rests on the IsVersion column DBTimeStamp instead.
    ''' </summary>
    <Column(Name:="StoreID", Storage:="_StoreId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property StoreId() As Integer
        Get
            Return _StoreId
        End Get
        Set(ByVal value As Integer)
            ' The same pattern appears in every setter. It compares first, and only on a real
            ' change does it raise PropertyChanging, store the value, then raise PropertyChanged
            ' with the property name. Raising PropertyChanging before the store lets the change
            ' tracker keep the original values. Assigning an equal value raises nothing and leaves
            ' the object unmodified.
            If Not (_StoreId = value) Then
                SendPropertyChanging()
                _StoreId = value
                SendPropertyChanged("StoreId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The property is read-only because the database generates the identity. It is also the
    ''' primary key the data context uses to identify the tracked instance, and the ThisKey of the
    ''' Entries and History associations.
    ''' </summary>
    <Column(Name:="ID", Storage:="_Id", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property Id() As Integer
        Get
            Return _Id
        End Get
    End Property

    <Column(Storage:="_Closed", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Closed() As Boolean
        Get
            Return _Closed
        End Get
        Set(ByVal value As Boolean)
            If Not (_Closed = value) Then
                SendPropertyChanging()
                _Closed = value
                SendPropertyChanged("Closed")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The property is named DateCreated but is mapped to the column Time. The database fills it,
    ''' and no code path here writes it.
    ''' </summary>
    <Column(Name:="Time", Storage:="_DateCreated", DbType:="DateTime NOT NULL", IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property DateCreated() As Date
        Get
            Return _DateCreated
        End Get
    End Property

    ''' <summary>
    ''' OrderType is stored as an Int column.
    ''' </summary>
    <Column(Storage:="_Type", DbType:="Int NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property Type() As OrderType
        Get
            Return _Type
        End Get
        Set(ByVal value As OrderType)
            ' Object.Equals boxes both enum values and compares them by value, so assigning the
            ' current OrderType again raises nothing.
            If Not Object.Equals(_Type, value) Then
                SendPropertyChanging()
                _Type = value
                SendPropertyChanged("Type")
            End If
        End Set
    End Property

    <Column(Storage:="_Comment", DbType:="NVarChar(255) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property Comment() As String
        Get
            Return _Comment
        End Get
        Set(ByVal value As String)
            ' String.Equals treats Nothing and an empty string as different. Setting "" on a
            ' Comment that is Nothing still raises both events.
            If Not String.Equals(_Comment, value) Then
                SendPropertyChanging()
                _Comment = value
                SendPropertyChanged("Comment")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This property is private; callers change the link through Customer. It holds the foreign key
    ''' value that the Customer_Order association reads through ThisKey.
    ''' </summary>
    <Column(Name:="CustomerID", Storage:="_CustomerId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Private Property CustomerId() As Integer?
        Get
            Return _CustomerId
        End Get
        Set(ByVal value As Integer?)
            ' Nullable Equals is True when both values are Nothing or both hold the same number.
            ' Nothing to Nothing raises no events, while Nothing to 0 does.
            If Not _CustomerId.Equals(value) Then
                SendPropertyChanging()
                _CustomerId = value
                SendPropertyChanged("CustomerId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the key behind the ShipTo association and follows the same rules as CustomerId.
    ''' </summary>
    <Column(Name:="ShipToID", Storage:="_ShipToId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Private Property ShipToId() As Integer?
        Get
            Return _ShipToId
        End Get
        Set(ByVal value As Integer?)
            If Not _ShipToId.Equals(value) Then
                SendPropertyChanging()
                _ShipToId = value
                SendPropertyChanged("ShipToId")
            End If
        End Set
    End Property

    <Column(Storage:="_DepositOverride", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property DepositOverride() As Boolean
        Get
            Return _DepositOverride
        End Get
        Set(ByVal value As Boolean)
            If Not (_DepositOverride = value) Then
                SendPropertyChanging()
                _DepositOverride = value
                SendPropertyChanged("DepositOverride")
            End If
        End Set
    End Property

    <Column(Storage:="_Deposit", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Deposit() As Decimal
        Get
            Return _Deposit
        End Get
        Set(ByVal value As Decimal)
            ' Decimal comparison ignores scale, so replacing 10.5 with 10.50 counts as equal and
            ' raises nothing. Tax, Total and ShippingChargeOnOrder behave the same way.
            If _Deposit <> value Then
                SendPropertyChanging()
                _Deposit = value
                SendPropertyChanged("Deposit")
            End If
        End Set
    End Property

    <Column(Storage:="_Tax", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Tax() As Decimal
        Get
            Return _Tax
        End Get
        Set(ByVal value As Decimal)
            If _Tax <> value Then
                SendPropertyChanging()
                _Tax = value
                SendPropertyChanged("Tax")
            End If
        End Set
    End Property

    <Column(Storage:="_Total", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Total() As Decimal
        Get
            Return _Total
        End Get
        Set(ByVal value As Decimal)
            If _Total <> value Then
                SendPropertyChanging()
                _Total = value
                SendPropertyChanged("Total")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column is marked IsDbGenerated and has no setter, yet PrepareInstanceForUpdate writes
    ''' its field directly.
    ''' </summary>
    <Column(Storage:="_LastUpdated", DbType:="DateTime NOT NULL", IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property LastUpdated() As Date
        Get
            Return _LastUpdated
        End Get
    End Property

    <Column(Storage:="_ExpirationOrDueDate", DbType:="DateTime NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property ExpirationOrDueDate() As Date
        Get
            Return _ExpirationOrDueDate
        End Get
        Set(ByVal value As Date)
            If _ExpirationOrDueDate <> value Then
                SendPropertyChanging()
                _ExpirationOrDueDate = value
                SendPropertyChanged("ExpirationOrDueDate")
            End If
        End Set
    End Property

    <Column(Storage:="_Taxable", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Taxable() As Boolean
        Get
            Return _Taxable
        End Get
        Set(ByVal value As Boolean)
            If Not (_Taxable = value) Then
                SendPropertyChanging()
                _Taxable = value
                SendPropertyChanged("Taxable")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the key behind the SalesRep association; callers go through SalesRep.
    ''' </summary>
    <Column(Name:="SalesRepID", Storage:="_SalesRepId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Private Property SalesRepId() As Integer?
        Get
            Return _SalesRepId
        End Get
        Set(ByVal value As Integer?)
            If Not _SalesRepId.Equals(value) Then
                SendPropertyChanging()
                _SalesRepId = value
                SendPropertyChanged("SalesRepId")
            End If
        End Set
    End Property

    <Column(Storage:="_ReferenceNumber", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property ReferenceNumber() As String
        Get
            Return _ReferenceNumber
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_ReferenceNumber, value) Then
                SendPropertyChanging()
                _ReferenceNumber = value
                SendPropertyChanged("ReferenceNumber")
            End If
        End Set
    End Property

    <Column(Storage:="_ShippingChargeOnOrder", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property ShippingChargeOnOrder() As Decimal
        Get
            Return _ShippingChargeOnOrder
        End Get
        Set(ByVal value As Decimal)
            If _ShippingChargeOnOrder <> value Then
                SendPropertyChanging()
                _ShippingChargeOnOrder = value
                SendPropertyChanged("ShippingChargeOnOrder")
            End If
        End Set
    End Property

    <Column(Storage:="_ShippingChargeOverride", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property ShippingChargeOverride() As Boolean
        Get
            Return _ShippingChargeOverride
        End Get
        Set(ByVal value As Boolean)
            If Not (_ShippingChargeOverride = value) Then
                SendPropertyChanging()
                _ShippingChargeOverride = value
                SendPropertyChanged("ShippingChargeOverride")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the key behind the ShippingService association; callers go through ShippingService.
    ''' </summary>
    <Column(Name:="ShippingServiceID", Storage:="_ShippingServiceId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Private Property ShippingServiceId() As Integer?
        Get
            Return _ShippingServiceId
        End Get
        Set(ByVal value As Integer?)
            If Not _ShippingServiceId.Equals(value) Then
                SendPropertyChanging()
                _ShippingServiceId = value
                SendPropertyChanged("ShippingServiceId")
            End If
        End Set
    End Property

    <Column(Storage:="_ShippingTrackingNumber", DbType:="NVarChar(255) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property ShippingTrackingNumber() As String
        Get
            Return _ShippingTrackingNumber
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_ShippingTrackingNumber, value) Then
                SendPropertyChanging()
                _ShippingTrackingNumber = value
                SendPropertyChanged("ShippingTrackingNumber")
            End If
        End Set
    End Property

    <Column(Storage:="_ShippingNotes", DbType:="NText NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property ShippingNotes() As String
        Get
            Return _ShippingNotes
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_ShippingNotes, value) Then
                SendPropertyChanging()
                _ShippingNotes = value
                SendPropertyChanged("ShippingNotes")
            End If
        End Set
    End Property

    ''' <summary>
    ''' IsVersion marks this rowversion as the concurrency token. AutoSync.Always reloads it after
    ''' every insert and update, so the next submit compares against the value now in the row.
    ''' </summary>
    <Column(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, DbType:="rowversion", CanBeNull:=True, IsDbGenerated:=True, IsVersion:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private ReadOnly Property DBTimeStamp() As Binary
        Get
            Return _DBTimeStamp
        End Get
    End Property

    ''' <summary>
    ''' This is the key behind the ReasonCode association. The three DefaultXxxReasonCodeId keys
    ''' below follow the same pattern for their own associations.
    ''' </summary>
    <Column(Name:="ReasonCodeID", Storage:="_ReasonCodeId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Private Property ReasonCodeId() As Integer?
        Get
            Return _ReasonCodeId
        End Get
        Set(ByVal value As Integer?)
            If Not _ReasonCodeId.Equals(value) Then
                SendPropertyChanging()
                _ReasonCodeId = value
                SendPropertyChanged("ReasonCodeId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This property is not public; IOrder_ExchangeId is its outside entry point.
    ''' </summary>
    <Column(Name:="ExchangeID", Storage:="_ExchangeId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Private Property ExchangeId() As Integer
        Get
            Return _ExchangeId
        End Get
        Set(ByVal value As Integer)
            If Not (_ExchangeId = value) Then
                SendPropertyChanging()
                _ExchangeId = value
                SendPropertyChanged("ExchangeId")
            End If
        End Set
    End Property

    <Column(Storage:="_ChannelType", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property ChannelType() As Integer
        Get
            Return _ChannelType
        End Get
        Set(ByVal value As Integer)
            If Not (_ChannelType = value) Then
                SendPropertyChanging()
                _ChannelType = value
                SendPropertyChanged("ChannelType")
            End If
        End Set
    End Property

    <Column(Name:="DefaultDiscountReasonCodeID", Storage:="_DefaultDiscountReasonCodeId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Private Property DefaultDiscountReasonCodeId() As Integer?
        Get
            Return _DefaultDiscountReasonCodeId
        End Get
        Set(ByVal value As Integer?)
            If Not _DefaultDiscountReasonCodeId.Equals(value) Then
                SendPropertyChanging()
                _DefaultDiscountReasonCodeId = value
                SendPropertyChanged("DefaultDiscountReasonCodeId")
            End If
        End Set
    End Property

    <Column(Name:="DefaultReturnReasonCodeID", Storage:="_DefaultReturnReasonCodeId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Private Property DefaultReturnReasonCodeId() As Integer?
        Get
            Return _DefaultReturnReasonCodeId
        End Get
        Set(ByVal value As Integer?)
            If Not _DefaultReturnReasonCodeId.Equals(value) Then
                SendPropertyChanging()
                _DefaultReturnReasonCodeId = value
                SendPropertyChanged("DefaultReturnReasonCodeId")
            End If
        End Set
    End Property

    <Column(Name:="DefaultTaxChangeReasonCodeID", Storage:="_DefaultTaxChangeReasonCodeId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Private Property DefaultTaxChangeReasonCodeId() As Integer?
        Get
            Return _DefaultTaxChangeReasonCodeId
        End Get
        Set(ByVal value As Integer?)
            If Not _DefaultTaxChangeReasonCodeId.Equals(value) Then
                SendPropertyChanging()
                _DefaultTaxChangeReasonCodeId = value
                SendPropertyChanged("DefaultTaxChangeReasonCodeId")
            End If
        End Set
    End Property
#End Region

#Region " Create Relationships "
    ''' <summary>
    ''' This is a one-to-many link to the OrderEntry rows whose OrderId equals this order's Id. The
    ''' setter copies the given set's items into the existing EntitySet through Assign rather than
    ''' swapping the field. That keeps the attach and detach callbacks and the cached IOrder view
    ''' bound to the same set.
    ''' </summary>
    <Association(Name:="Order_OrderEntry", Storage:="_Entries", ThisKey:="Id", OtherKey:="OrderId")> _
    Public Property Entries() As EntitySet(Of OrderEntry)
        Get
            Return _Entries
        End Get
        Set(ByVal value As EntitySet(Of OrderEntry))
            _Entries.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' This is the same one-to-many arrangement as Entries, for OrderHistory rows keyed by OrderId,
    ''' and it has its own attach and detach callbacks.
    ''' </summary>
    <Association(Name:="Order_OrderHistory", Storage:="_History", ThisKey:="Id", OtherKey:="OrderId")> _
    Public Property History() As EntitySet(Of OrderHistory)
        Get
            Return _History
        End Get
        Set(ByVal value As EntitySet(Of OrderHistory))
            _History.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' IsForeignKey marks Order as the side that holds the key, with CustomerId referring to
    ''' Customer.Id. The setter changes only the EntityRef and raises the events; it does not write
    ''' CustomerId itself.
    ''' </summary>
    <Association(Name:="Customer_Order", Storage:="_Customer", ThisKey:="CustomerId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property Customer() As Customer
        Get
            Return _Customer.Entity
        End Get
        Set(ByVal value As Customer)
            If Not Object.Equals(_Customer.Entity, value) Then
                SendPropertyChanging()
                _Customer.Entity = value
                SendPropertyChanged("Customer")
            End If
        End Set
    End Property

    <Association(Name:="ShipTo_Order", Storage:="_ShipTo", ThisKey:="ShipToId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property ShipTo() As ShipTo
        Get
            Return _ShipTo.Entity
        End Get
        Set(ByVal value As ShipTo)
            If Not Object.Equals(_ShipTo.Entity, value) Then
                SendPropertyChanging()
                _ShipTo.Entity = value
                SendPropertyChanged("ShipTo")
            End If
        End Set
    End Property

    <Association(Name:="SalesRep_Order", Storage:="_SalesRep", ThisKey:="SalesRepId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property SalesRep() As SalesRep
        Get
            Return _SalesRep.Entity
        End Get
        Set(ByVal value As SalesRep)
            If Not Object.Equals(_SalesRep.Entity, value) Then
                SendPropertyChanging()
                _SalesRep.Entity = value
                SendPropertyChanged("SalesRep")
            End If
        End Set
    End Property

    <Association(Name:="ShippingService_Order", Storage:="_ShippingService", ThisKey:="ShippingServiceId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property ShippingService() As ShippingService
        Get
            Return _ShippingService.Entity
        End Get
        Set(ByVal value As ShippingService)
            If Not Object.Equals(_ShippingService.Entity, value) Then
                SendPropertyChanging()
                _ShippingService.Entity = value
                SendPropertyChanged("ShippingService")
            End If
        End Set
    End Property

    ''' <summary>
    ''' ReasonCode is referenced four times. Each association therefore has its own name,
    ''' ReasonCode_Order through ReasonCode_Order3, and its own key column to tell them apart.
    ''' </summary>
    <Association(Name:="ReasonCode_Order", Storage:="_ReasonCode", ThisKey:="ReasonCodeId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property ReasonCode() As ReasonCode
        Get
            Return _ReasonCode.Entity
        End Get
        Set(ByVal value As ReasonCode)
            If Not Object.Equals(_ReasonCode.Entity, value) Then
                SendPropertyChanging()
                _ReasonCode.Entity = value
                SendPropertyChanged("ReasonCode")
            End If
        End Set
    End Property

    <Association(Name:="ReasonCode_Order1", Storage:="_DefaultDiscountReasonCode", ThisKey:="DefaultDiscountReasonCodeId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property DefaultDiscountReasonCode() As ReasonCode
        Get
            Return _DefaultDiscountReasonCode.Entity
        End Get
        Set(ByVal value As ReasonCode)
            If Not Object.Equals(_DefaultDiscountReasonCode.Entity, value) Then
                SendPropertyChanging()
                _DefaultDiscountReasonCode.Entity = value
                SendPropertyChanged("DefaultDiscountReasonCode")
            End If
        End Set
    End Property

    <Association(Name:="ReasonCode_Order2", Storage:="_DefaultReturnReasonCode", ThisKey:="DefaultReturnReasonCodeId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property DefaultReturnReasonCode() As ReasonCode
        Get
            Return _DefaultReturnReasonCode.Entity
        End Get
        Set(ByVal value As ReasonCode)
            If Not Object.Equals(_DefaultReturnReasonCode.Entity, value) Then
                SendPropertyChanging()
                _DefaultReturnReasonCode.Entity = value
                SendPropertyChanged("DefaultReturnReasonCode")
            End If
        End Set
    End Property

    <Association(Name:="ReasonCode_Order3", Storage:="_DefaultTaxChangeReasonCode", ThisKey:="DefaultTaxChangeReasonCodeId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property DefaultTaxChangeReasonCode() As ReasonCode
        Get
            Return _DefaultTaxChangeReasonCode.Entity
        End Get
        Set(ByVal value As ReasonCode)
            If Not Object.Equals(_DefaultTaxChangeReasonCode.Entity, value) Then
                SendPropertyChanging()
                _DefaultTaxChangeReasonCode.Entity = value
                SendPropertyChanged("DefaultTaxChangeReasonCode")
            End If
        End Set
    End Property
#End Region

#Region " PrepareInstanceForUpdate "
    ''' <summary>
    ''' Normalizes an instance before it is saved, using the timestamp passed in by the caller
    ''' rather than reading a clock here. A Nothing instance returns without doing anything.
    ''' </summary>
    Protected Friend Shared Sub PrepareInstanceForUpdate(ByVal instance As Order, ByVal currentDateTime As DateTime)
        If instance Is Nothing Then Exit Sub
        With instance
            ' Each string goes through Truncate with its column's width. That width is 255 for
            ' Comment and ShippingTrackingNumber (NVarChar(255)) and 50 for ReferenceNumber
            ' (NVarChar(50)).
            .Comment = .Comment.Truncate(255)
            ' Each nullable foreign key id gets 0 when it is empty, because the mapped columns are
            ' Int NOT NULL. An id that already has a value is left alone. These assignments go
            ' through the setters, so a Nothing-to-0 change raises the change events and marks the
            ' order modified.
            If Not .CustomerId.HasValue Then .CustomerId = 0
            If Not .DefaultDiscountReasonCodeId.HasValue Then .DefaultDiscountReasonCodeId = 0
            If Not .DefaultReturnReasonCodeId.HasValue Then .DefaultReturnReasonCodeId = 0
            If Not .DefaultTaxChangeReasonCodeId.HasValue Then .DefaultTaxChangeReasonCodeId = 0
            ' Writes the backing field directly, past the read-only property, so no change event
            ' is raised for LastUpdated.
            ._LastUpdated = currentDateTime
            If Not .ReasonCodeId.HasValue Then .ReasonCodeId = 0
            .ReferenceNumber = .ReferenceNumber.Truncate(50)
            If Not .SalesRepId.HasValue Then .SalesRepId = 0
            ' 1073741823 is 2^30 − 1, the character limit of the NText type that ShippingNotes is
            ' mapped to.
            .ShippingNotes = .ShippingNotes.Truncate(1073741823)
            If Not .ShippingServiceId.HasValue Then .ShippingServiceId = 0
            .ShippingTrackingNumber = .ShippingTrackingNumber.Truncate(255)
            If Not .ShipToId.HasValue Then .ShipToId = 0
        End With

    End Sub

#End Region

#Region " Events "
    ''' <summary>
    ''' LINQ to SQL listens to PropertyChanging to learn that the instance is about to be modified.
    ''' PropertyChanged carries the changed property's name to any other listener.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' The method is Overridable so a derived class can hook every change notification. The args it
    ''' sends never name the property.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    ''' <summary>
    ''' A new args object is created on each call, carrying the name the setter passed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

    ''' <summary>
    ''' The _Entries set calls this when an OrderEntry is added. PropertyChanging is raised first to
    ''' mark this order as changing, and then the child is pointed back at this order.
    ''' </summary>
    Private Sub attach_Entries(ByVal entity As OrderEntry)
        SendPropertyChanging()
        entity.Order = Me
    End Sub

    ''' <summary>
    ''' The set calls this when an entry is removed. Clearing entity.Order breaks the child's
    ''' back-reference to this order.
    ''' </summary>
    Private Sub detach_Entries(ByVal entity As OrderEntry)
        SendPropertyChanging()
        entity.Order = Nothing
    End Sub

    ''' <summary>
    ''' The _History set calls this when an OrderHistory is added. It follows the same steps as
    ''' attach_Entries.
    ''' </summary>
    Private Sub attach_History(ByVal entity As OrderHistory)
        SendPropertyChanging()
        entity.Order = Me
    End Sub

    ''' <summary>
    ''' The _History set calls this when an OrderHistory is removed, and it clears that row's
    ''' back-reference.
    ''' </summary>
    Private Sub detach_History(ByVal entity As OrderHistory)
        SendPropertyChanging()
        entity.Order = Nothing
    End Sub

#End Region

End Class
