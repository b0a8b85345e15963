' Maps one row of the dbo.Shipping table for LINQ to SQL. A row holds a shipment's recipient name,
' address and contact strings, its charges, weight, status and dates, and keys linking it to a
' shipping service, a transaction and an order history. Each column property stores into the
' private field named by its Storage attribute, so rows read from the database fill fields
' directly. Assignments from code go through setters that compare the values, raise
' PropertyChanging, write the field and then raise PropertyChanged with the property name. Private
' explicit members expose the same data through IShipping and IEntity, and
' PrepareInstanceForUpdate brings strings and unset keys into line with the column declarations.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
Imports RALVELIX.Common

''' <summary>
''' Implementing INotifyPropertyChanging lets a DataContext record a row's original values only when
''' the first change notification arrives, instead of keeping a copy of every entity it loads.
''' </summary>
<Table(Name:="dbo.Shipping")> _
Public Class Shipping
    Implements Entities.IShipping, Entities.IEntity
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Starts at 0 so a newly constructed entity reports IsNew as True until the database identity
    ''' replaces it on insert.
    ''' </summary>
    Private _Id As Integer = 0
    Private _StoreId As Integer
    ''' <summary>
    ''' These key fields are nullable in memory although their columns are Int NOT NULL; a freshly
    ''' constructed entity holds Nothing in all three until code assigns a key or
    ''' PrepareInstanceForUpdate writes 0 into the unset ones.
    ''' </summary>
    Private _ServiceId As Global.System.Nullable(Of Integer)
    Private _TransactionNumber As Global.System.Nullable(Of Integer)
    Private _OrderHistoryId As Global.System.Nullable(Of Integer)
    Private _Charge As Decimal
    Private _TrackingNumber As String
    Private _Notes As String
    ''' <summary>
    ''' Holds the row version produced by the database; no code in the class writes it.
    ''' </summary>
    Private _DBTimeStamp As Global.System.Data.Linq.Binary = Nothing
    Private _Name As String
    Private _Company As String
    Private _Address As String
    Private _Address2 As String
    Private _City As String
    Private _State As String
    Private _ZipCode As String
    Private _Country As String
    Private _EmailAddress As String
    Private _Status As Integer
    Private _CodReturnTrackingNumber As String
    Private _PackagingDate As Global.System.Nullable(Of Date)
    Private _NetShipCost As Decimal
    Private _CarrierName As String
    Private _ServiceName As String
    Private _TotalWeight As Double
    Private _DeclaredValue As Decimal
    ''' <summary>
    ''' Nothing here means the default Date value (DateTime.MinValue), which DateCreated reports
    ''' until a row read from the database supplies the real value.
    ''' </summary>
    Private _DateCreated As Date = Nothing
    Private _DateProcessed As Global.System.Nullable(Of Date)
    Private _PhoneNumber As String
    Private _FaxNumber As String
    ''' <summary>
    ''' EntityRef is a structure, so each starts as its default value holding no entity;
    ''' HasLoadedOrAssignedValue stays False until LINQ to SQL loads the related row or code assigns
    ''' one through the matching property.
    ''' </summary>
    Private _ShippingService As Global.System.Data.Linq.EntityRef(Of ShippingService) = Nothing
    Private _Transaction As Global.System.Data.Linq.EntityRef(Of Transaction) = Nothing
    Private _OrderHistory As Global.System.Data.Linq.EntityRef(Of OrderHistory) = Nothing


''' <summary>
''' Each string limit equals the size in the matching column's NVarChar declaration, e.g. Address1
''' uses 50 for column Address NVarChar(50) and Country uses 20 for NVarChar(20). Every value is
''' written back through the property setters, so change events fire only for fields whose value
''' actually changes.
''' </summary>
Protected Friend Shared Sub PrepareInstanceForUpdate(ByVal instance As Shipping)
    ' A Nothing instance is ignored rather than raising an exception.
    If instance Is Nothing Then Return
    With instance
        .Address1 = .Address1.Truncate(50)
        .Address2 = .Address2.Truncate(50)
        .CarrierName = .CarrierName.Truncate(255)
        .City = .City.Truncate(50)
        .CodReturnTrackingNumber = .CodReturnTrackingNumber.Truncate(255)
        .Company = .Company.Truncate(50)
        .Country = .Country.Truncate(20)
        .EmailAddress = .EmailAddress.Truncate(255)
        .FaxNumber = .FaxNumber.Truncate(30)
        .Name = .Name.Truncate(50)
        ' Notes maps to an NText column, which has no NVarChar size, so it gets a far larger limit
        ' than any other string here.
        .Notes = .Notes.Truncate(1073741823)
        ' Only a key with no value is replaced; a key that is already set, including one set to 0,
        ' is left alone. ServiceId and TransactionNumber below follow the same rule, and a Shared
        ' member of this class may call their private setters.
        If Not .OrderHistoryId.HasValue Then .OrderHistoryId = 0
        .PhoneNumber = .PhoneNumber.Truncate(30)
        If Not .ServiceId.HasValue Then .ServiceId = 0
        .ServiceName = .ServiceName.Truncate(255)
        .State = .State.Truncate(20)
        .TrackingNumber = .TrackingNumber.Truncate(255)
        ' Writing 0 here goes through the TransactionNumber setter and therefore through its check
        ' on the Transaction reference.
        If Not .TransactionNumber.HasValue Then .TransactionNumber = 0
        .ZipCode = .ZipCode.Truncate(15)
    End With
End Sub

    ''' <summary>
    ''' The interface members are private explicit implementations, reachable only through an
    ''' IShipping or IEntity reference. Each forwards to the class property with the matching
    ''' purpose, so that property's comparison, change events and key checks still apply.
    ''' IShipping.Address1 is served by this wrapper named IShipping_Address, which forwards to
    ''' Address1.
    ''' </summary>
    Private Property IShipping_Address() As String Implements Entities.IShipping.Address1
        Get
            Return Me.Address1
        End Get
        Set(ByVal value As String)
            Me.Address1 = value
        End Set
    End Property

    Private Property IShipping_Address2() As String Implements Entities.IShipping.Address2
        Get
            Return Me.Address2
        End Get
        Set(ByVal value As String)
            Me.Address2 = value
        End Set
    End Property

    Private Property IShipping_CarrierName() As String Implements Entities.IShipping.CarrierName
        Get
            Return Me.CarrierName
        End Get
        Set(ByVal value As String)
            Me.CarrierName = value
        End Set
    End Property

    Private Property IShipping_Charge() As Decimal Implements Entities.IShipping.Charge
        Get
            Return Me.Charge
        End Get
        Set(ByVal value As Decimal)
            Me.Charge = value
        End Set
    End Property

    Private Property IShipping_City() As String Implements Entities.IShipping.City
        Get
            Return Me.City
        End Get
        Set(ByVal value As String)
            Me.City = value
        End Set
    End Property

    Private Property IShipping_CodReturnTrackingNumber() As String Implements Entities.IShipping.CodReturnTrackingNumber
        Get
            Return Me.CodReturnTrackingNumber
        End Get
        Set(ByVal value As String)
            Me.CodReturnTrackingNumber = value
        End Set
    End Property

    Private Property IShipping_Company() As String Implements Entities.IShipping.Company
        Get
            Return Me.Company
        End Get
        Set(ByVal value As String)
            Me.Company = value
        End Set
    End Property

    Private Property IShipping_Country() As String Implements Entities.IShipping.Country
        Get
            Return Me.Country
        End Get
        Set(ByVal value As String)
            Me.Country = value
        End Set
    End Property

    ''' <summary>
    ''' Has no setter because DateCreated is generated by the database and the class property is
    ''' read-only as well.
    ''' </summary>
    Private ReadOnly Property IShipping_DateCreated() As Date Implements Entities.IShipping.DateCreated
        Get
            Return Me.DateCreated
        End Get
    End Property

    Private Property IShipping_DateProcessed() As Date? Implements Entities.IShipping.DateProcessed
        Get
            Return Me.DateProcessed
        End Get
        Set(ByVal value As Date?)
            Me.DateProcessed = value
        End Set
    End Property

    Private Property IShipping_DeclaredValue() As Decimal Implements Entities.IShipping.DeclaredValue
        Get
            Return Me.DeclaredValue
        End Get
        Set(ByVal value As Decimal)
            Me.DeclaredValue = value
        End Set
    End Property

    Private Property IShipping_EmailAddress() As String Implements Entities.IShipping.EmailAddress
        Get
            Return Me.EmailAddress
        End Get
        Set(ByVal value As String)
            Me.EmailAddress = value
        End Set
    End Property

    Private Property IShipping_FaxNumber() As String Implements Entities.IShipping.FaxNumber
        Get
            Return Me.FaxNumber
        End Get
        Set(ByVal value As String)
            Me.FaxNumber = value
        End Set
    End Property

    Private Property IShipping_Name() As String Implements Entities.IShipping.Name
        Get
            Return Me.Name
        End Get
        Set(ByVal value As String)
            Me.Name = value
        End Set
    End Property

    Private Property IShipping_NetShipCost() As Decimal Implements Entities.IShipping.NetShipCost
        Get
            Return Me.NetShipCost
        End Get
        Set(ByVal value As Decimal)
            Me.NetShipCost = value
        End Set
    End Property

    Private Property IShipping_Notes() As String Implements Entities.IShipping.Notes
        Get
            Return Me.Notes
        End Get
        Set(ByVal value As String)
            Me.Notes = value
        End Set
    End Property

    Private Property IShipping_OrderHistory() As RALVELIX.Pos.Entities.IOrderHistory Implements Entities.IShipping.OrderHistory
        Get
            Return Me.OrderHistory
        End Get
        Set(ByVal value As RALVELIX.Pos.Entities.IOrderHistory)
            ' TryCast yields Nothing for any IOrderHistory that is not an OrderHistory, so
            ' assigning such an object clears the reference instead of raising an exception.
            Me.OrderHistory = TryCast(value, OrderHistory)
        End Set
    End Property

    Private Property IShipping_PackagingDate() As Date? Implements Entities.IShipping.PackagingDate
        Get
            Return Me.PackagingDate
        End Get
        Set(ByVal value As Date?)
            Me.PackagingDate = value
        End Set
    End Property

    Private Property IShipping_PhoneNumber() As String Implements Entities.IShipping.PhoneNumber
        Get
            Return Me.PhoneNumber
        End Get
        Set(ByVal value As String)
            Me.PhoneNumber = value
        End Set
    End Property

    Private Property IShipping_ServiceName() As String Implements Entities.IShipping.ServiceName
        Get
            Return Me.ServiceName
        End Get
        Set(ByVal value As String)
            Me.ServiceName = value
        End Set
    End Property

    Private Property IShipping_ShippingService() As Entities.IShippingService Implements Entities.IShipping.ShippingService
        Get
            Return Me.ShippingService
        End Get
        Set(ByVal value As Entities.IShippingService)
            ' Same casting rule as OrderHistory: an IShippingService that is not a ShippingService
            ' is stored as Nothing.
            Me.ShippingService = TryCast(value, ShippingService)
        End Set
    End Property


    Private Property IShipping_State() As String Implements Entities.IShipping.State
        Get
            Return Me.State
        End Get
        Set(ByVal value As String)
            Me.State = value
        End Set
    End Property

    Private Property IShipping_Status() As Integer Implements Entities.IShipping.Status
        Get
            Return Me.Status
        End Get
        Set(ByVal value As Integer)
            Me.Status = value
        End Set
    End Property

    Private Property IShipping_StoreId() As Integer Implements Entities.IShipping.StoreId
        Get
            Return Me.StoreId
        End Get
        Set(ByVal value As Integer)
            Me.StoreId = value
        End Set
    End Property

    Private Property IShipping_TotalWeight() As Double Implements Entities.IShipping.TotalWeight
        Get
            Return Me.TotalWeight
        End Get
        Set(ByVal value As Double)
            Me.TotalWeight = value
        End Set
    End Property

    Private Property IShipping_TrackingNumber() As String Implements Entities.IShipping.TrackingNumber
        Get
            Return Me.TrackingNumber
        End Get
        Set(ByVal value As String)
            Me.TrackingNumber = value
        End Set
    End Property

    Private Property IShipping_TransactionNumber() As Integer Implements Entities.IShipping.TransactionNumber
        Get
            ' The nullable key is flattened for the interface: an unset TransactionNumber reads as
            ' 0, the same value PrepareInstanceForUpdate would store for it.
            Return Me.TransactionNumber.GetValueOrDefault
        End Get
        Set(ByVal value As Integer)
            ' The Integer widens to a Nullable that has a value, so writing through the interface
            ' never restores the unset state; the assignment still passes the Transaction check in
            ' the TransactionNumber setter.
            Me.TransactionNumber = value
        End Set
    End Property


    Private Property IShipping_ZipCode() As String Implements Entities.IShipping.ZipCode
        Get
            Return Me.ZipCode
        End Get
        Set(ByVal value As String)
            Me.ZipCode = value
        End Set
    End Property

    Private ReadOnly Property IEntity_Id() As Integer Implements Global.RALVELIX.Pos.Entities.IEntity.Id
        Get
            Return Me.Id
        End Get
    End Property


    Private ReadOnly Property IEntity_IsNew() As Boolean Implements Global.RALVELIX.Pos.Entities.IEntity.IsNew
        Get
            ' IsNew is True exactly while _Id is 0: before insert the field keeps its initial
            ' value, and after insert AutoSync.OnInsert copies the generated identity into it.
            Return Me.Id = 0
        End Get
    End Property

    ''' <summary>
    ''' Does nothing beyond the base constructor, so string fields start as Nothing, numbers at 0
    ''' and every association empty.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Read-only because the value is database-generated: LINQ to SQL leaves it out of the INSERT
    ''' and writes the returned identity into _Id through the Storage setting.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="ID", Storage:="_Id", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property Id() As Integer
        Get
            Return Me._Id
        End Get

    End Property

    ''' <summary>
    ''' The setter pattern used by every column property: assigning the current value returns
    ''' without events and so does not mark the entity modified; otherwise PropertyChanging is
    ''' raised before the field changes and PropertyChanged after, carrying this property's name.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="StoreID", Storage:="_StoreId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property StoreId() As Integer
        Get
            Return Me._StoreId
        End Get
        Set(ByVal value As Integer)
            If (Me._StoreId <> value) Then
                Me.SendPropertyChanging()
                Me._StoreId = value
                Me.SendPropertyChanged("StoreId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Private, so code outside the class reaches the related service only through the
    ''' ShippingService property; the column is ServiceID, and this member is ThisKey for that
    ''' association.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="ServiceID", Storage:="_ServiceId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Private Property ServiceId() As Global.System.Nullable(Of Integer)
        Get
            Return Me._ServiceId
        End Get
        Set(ByVal value As Global.System.Nullable(Of Integer))
            ' Nullable Equals treats two unset values as equal, so assigning Nothing to an unset
            ' key raises no events, while changing Nothing to 0 does.
            If (Me._ServiceId.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._ServiceId = value
                Me.SendPropertyChanged("ServiceId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' With no Name given, the column name is the member name TransactionNumber, which is also the
    ''' OtherKey used by the Transaction association.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TransactionNumber", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
      Private Property TransactionNumber() As Global.System.Nullable(Of Integer)
        Get
            Return Me._TransactionNumber
        End Get
        Set(ByVal value As Global.System.Nullable(Of Integer))
            If (Me._TransactionNumber.Equals(value) = False) Then
                ' Once the Transaction reference has been loaded or assigned, any differing key
                ' throws ForeignKeyReferenceAlreadyHasValueException; an equal value never reaches
                ' this check because the outer comparison fails first. ServiceId and
                ' OrderHistoryId have no such check.
                If (Me._Transaction.HasLoadedOrAssignedValue) Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._TransactionNumber = value
                Me.SendPropertyChanged("TransactionNumber")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="OrderHistoryID", Storage:="_OrderHistoryId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Private Property OrderHistoryId() As Global.System.Nullable(Of Integer)
        Get
            Return Me._OrderHistoryId
        End Get
        Set(ByVal value As Global.System.Nullable(Of Integer))
            If (Me._OrderHistoryId.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._OrderHistoryId = value
                Me.SendPropertyChanged("OrderHistoryId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money columns map to Decimal here and in NetShipCost and DeclaredValue.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Charge", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Charge() As Decimal
        Get
            Return Me._Charge
        End Get
        Set(ByVal value As Decimal)
            If (Me._Charge <> value) Then
                Me.SendPropertyChanging()
                Me._Charge = value
                Me.SendPropertyChanged("Charge")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull False tells LINQ to SQL the column holds no NULLs; the setter itself does not test
    ''' for Nothing and stores whatever string it receives.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TrackingNumber", DbType:="NVarChar(255) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property TrackingNumber() As String
        Get
            Return Me._TrackingNumber
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals compares ordinally and counts two Nothing values as equal,
            ' so re-assigning identical text, or Nothing over Nothing, raises no events.
            If (String.Equals(Me._TrackingNumber, value) = False) Then
                Me.SendPropertyChanging()
                Me._TrackingNumber = value
                Me.SendPropertyChanged("TrackingNumber")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Notes", DbType:="NText NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property Notes() As String
        Get
            Return Me._Notes
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Notes, value) = False) Then
                Me.SendPropertyChanging()
                Me._Notes = value
                Me.SendPropertyChanged("Notes")
            End If
        End Set
    End Property

    ''' <summary>
    ''' With a version column present and UpdateCheck.Never on every other column, LINQ to SQL uses
    ''' only this rowversion to detect a conflicting update; AutoSync.Always reloads it after each
    ''' insert and update so the next update compares against the current version.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, DbType:="rowversion", CanBeNull:=True, IsDbGenerated:=True, IsVersion:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private ReadOnly Property DBTimeStamp() As Global.System.Data.Linq.Binary
        Get
            Return Me._DBTimeStamp
        End Get
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Name", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property Name() As String
        Get
            Return Me._Name
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Name, value) = False) Then
                Me.SendPropertyChanging()
                Me._Name = value
                Me.SendPropertyChanged("Name")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Company", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property Company() As String
        Get
            Return Me._Company
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Company, value) = False) Then
                Me.SendPropertyChanging()
                Me._Company = value
                Me.SendPropertyChanged("Company")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps the Address column under the property name Address1, so change notifications use
    ''' Address1 while SQL uses Address.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="Address", Storage:="_Address", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property Address1() As String
        Get
            Return Me._Address
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Address, value) = False) Then
                Me.SendPropertyChanging()
                Me._Address = value
                Me.SendPropertyChanged("Address1")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Address2", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property Address2() As String
        Get
            Return Me._Address2
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Address2, value) = False) Then
                Me.SendPropertyChanging()
                Me._Address2 = value
                Me.SendPropertyChanged("Address2")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_City", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property City() As String
        Get
            Return Me._City
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._City, value) = False) Then
                Me.SendPropertyChanging()
                Me._City = value
                Me.SendPropertyChanged("City")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_State", DbType:="NVarChar(20) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property State() As String
        Get
            Return Me._State
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._State, value) = False) Then
                Me.SendPropertyChanging()
                Me._State = value
                Me.SendPropertyChanged("State")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Column Zip, property ZipCode; the limit of 15 in PrepareInstanceForUpdate matches
    ''' NVarChar(15).
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="Zip", Storage:="_ZipCode", DbType:="NVarChar(15) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property ZipCode() As String
        Get
            Return Me._ZipCode
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ZipCode, value) = False) Then
                Me.SendPropertyChanging()
                Me._ZipCode = value
                Me.SendPropertyChanged("ZipCode")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Country", DbType:="NVarChar(20) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property Country() As String
        Get
            Return Me._Country
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Country, value) = False) Then
                Me.SendPropertyChanging()
                Me._Country = value
                Me.SendPropertyChanged("Country")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EmailAddress", DbType:="NVarChar(255) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property EmailAddress() As String
        Get
            Return Me._EmailAddress
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._EmailAddress, value) = False) Then
                Me.SendPropertyChanging()
                Me._EmailAddress = value
                Me.SendPropertyChanged("EmailAddress")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Status", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Status() As Integer
        Get
            Return Me._Status
        End Get
        Set(ByVal value As Integer)
            If (Me._Status <> value) Then
                Me.SendPropertyChanging()
                Me._Status = value
                Me.SendPropertyChanged("Status")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column name CODReturnTrackingNumber differs from the property name only in letter case.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="CODReturnTrackingNumber", Storage:="_CodReturnTrackingNumber", DbType:="NVarChar(255) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property CodReturnTrackingNumber() As String
        Get
            Return Me._CodReturnTrackingNumber
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CodReturnTrackingNumber, value) = False) Then
                Me.SendPropertyChanging()
                Me._CodReturnTrackingNumber = value
                Me.SendPropertyChanged("CodReturnTrackingNumber")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A nullable DateTime column, so unlike DateCreated this date may be absent; Nothing is stored
    ''' as NULL.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PackagingDate", DbType:="DateTime", UpdateCheck:=UpdateCheck.Never)> _
    Public Property PackagingDate() As Global.System.Nullable(Of Date)
        Get
            Return Me._PackagingDate
        End Get
        Set(ByVal value As Global.System.Nullable(Of Date))
            If (Me._PackagingDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._PackagingDate = value
                Me.SendPropertyChanged("PackagingDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_NetShipCost", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property NetShipCost() As Decimal
        Get
            Return Me._NetShipCost
        End Get
        Set(ByVal value As Decimal)
            If (Me._NetShipCost <> value) Then
                Me.SendPropertyChanging()
                Me._NetShipCost = value
                Me.SendPropertyChanged("NetShipCost")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CarrierName", DbType:="NVarChar(255) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property CarrierName() As String
        Get
            Return Me._CarrierName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CarrierName, value) = False) Then
                Me.SendPropertyChanging()
                Me._CarrierName = value
                Me.SendPropertyChanged("CarrierName")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ServiceName", DbType:="NVarChar(255) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property ServiceName() As String
        Get
            Return Me._ServiceName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ServiceName, value) = False) Then
                Me.SendPropertyChanging()
                Me._ServiceName = value
                Me.SendPropertyChanged("ServiceName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Float maps to Double; because the setter compares with &lt;&gt;, assigning NaN always counts
    ''' as a change, since NaN never equals itself.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalWeight", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property TotalWeight() As Double
        Get
            Return Me._TotalWeight
        End Get
        Set(ByVal value As Double)
            If (Me._TotalWeight <> value) Then
                Me.SendPropertyChanging()
                Me._TotalWeight = value
                Me.SendPropertyChanged("TotalWeight")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DeclaredValue", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property DeclaredValue() As Decimal
        Get
            Return Me._DeclaredValue
        End Get
        Set(ByVal value As Decimal)
            If (Me._DeclaredValue <> value) Then
                Me.SendPropertyChanging()
                Me._DeclaredValue = value
                Me.SendPropertyChanged("DeclaredValue")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Because the column is database-generated, LINQ to SQL leaves it out of inserts, and the
    ''' class offers no way to set it.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DateCreated", DbType:="DateTime NOT NULL", IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property DateCreated() As Date
        Get
            Return Me._DateCreated
        End Get

    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DateProcessed", DbType:="DateTime", UpdateCheck:=UpdateCheck.Never)> _
    Public Property DateProcessed() As Global.System.Nullable(Of Date)
        Get
            Return Me._DateProcessed
        End Get
        Set(ByVal value As Global.System.Nullable(Of Date))
            If (Me._DateProcessed.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._DateProcessed = value
                Me.SendPropertyChanged("DateProcessed")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PhoneNumber", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property PhoneNumber() As String
        Get
            Return Me._PhoneNumber
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._PhoneNumber, value) = False) Then
                Me.SendPropertyChanging()
                Me._PhoneNumber = value
                Me.SendPropertyChanged("PhoneNumber")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FaxNumber", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property FaxNumber() As String
        Get
            Return Me._FaxNumber
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._FaxNumber, value) = False) Then
                Me.SendPropertyChanging()
                Me._FaxNumber = value
                Me.SendPropertyChanged("FaxNumber")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Joins this row's ServiceId to the Id of a ShippingService, with IsForeignKey marking this
    ''' side as the holder of the key. The setter only replaces the entity held in the EntityRef and
    ''' raises events; it does not itself copy the service's Id into ServiceId.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="ShippingService_Shipping", Storage:="_ShippingService", ThisKey:="ServiceId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property ShippingService() As ShippingService
        Get
            Return Me._ShippingService.Entity
        End Get
        Set(ByVal value As ShippingService)
            ' Object.Equals handles Nothing on either side, so assigning Nothing when no service
            ' is held raises no events.
            If (Object.Equals(Me._ShippingService.Entity, value) = False) Then
                Me.SendPropertyChanging()
                Me._ShippingService.Entity = value
                Me.SendPropertyChanged("ShippingService")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Matches TransactionNumber in both tables rather than an Id column; once this reference is
    ''' loaded or assigned, the TransactionNumber setter rejects direct key changes.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Transaction_Shipping", Storage:="_Transaction", ThisKey:="TransactionNumber", OtherKey:="TransactionNumber", IsForeignKey:=True)> _
      Public Property Transaction() As Transaction
        Get
            Return Me._Transaction.Entity
        End Get
        Set(ByVal value As Transaction)
            If (Object.Equals(Me._Transaction.Entity, value) = False) Then
                Me.SendPropertyChanging()
                Me._Transaction.Entity = value
                Me.SendPropertyChanged("Transaction")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Joins OrderHistoryId to OrderHistory.Id; for an entity obtained from a DataContext with
    ''' deferred loading, reading the EntityRef may query the related row on first access.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="OrderHistory_Shipping", Storage:="_OrderHistory", ThisKey:="OrderHistoryId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property OrderHistory() As OrderHistory
        Get
            Return Me._OrderHistory.Entity
        End Get
        Set(ByVal value As OrderHistory)
            If (Object.Equals(Me._OrderHistory.Entity, value) = False) Then
                Me.SendPropertyChanging()
                Me._OrderHistory.Entity = value
                Me.SendPropertyChanged("OrderHistory")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Both events are raised only by the two Send methods below, which every column and
    ''' association setter calls around its field write.
    ''' </summary>
    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' One shared argument object serves every PropertyChanging event, so those events never name
    ''' the property about to change; only PropertyChanged carries a name.
    ''' </summary>
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Overridable so a derived class can extend the notification; setters call it before writing
    ''' the field, so listeners still see the entity in its prior state.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    ''' <summary>
    ''' Creates new arguments on each call because each carries the changed property's name, e.g.
    ''' "Address1" rather than the column name Address.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class
