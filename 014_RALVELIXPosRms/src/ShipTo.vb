' Maps the dbo.ShipTo table to a LINQ to SQL entity that exposes a ship-to address through the
' IShipTo and IAddress interfaces. Each column setter ignores an unchanged value, and for a real
' change raises PropertyChanging before writing its field and PropertyChanged after. LINQ to SQL
' listens to these events for change tracking. TakeSnapshot stores a copy of the editable text
' fields, which RevertToSnapshot later writes back, so it must be called before the edits it
' should undo. Before the entity is submitted, PrepareInstanceForUpdate fits the text to the
' column sizes and sets the last-updated time. The Customer property keeps the foreign key and the
' customer's ShipToAddresses collection in step with the assigned customer.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports RALVELIX.Common
Imports RALVELIX.Pos.Entities

''' <summary>
''' Every column is declared with UpdateCheck.Never, so the rowversion column DBTimeStamp, marked
''' IsVersion, is the only value used for the optimistic concurrency check on update and delete.
''' </summary>
<Table(Name:="dbo.ShipTo")> _
Public Class ShipTo
    Implements IRevertableEntity, IShipTo, INotifyPropertyChanging, INotifyPropertyChanged

#Region "Entity Constructors"

    ''' <summary>
    ''' LINQ to SQL needs this parameterless constructor to build rows it reads. A new instance has
    ''' Id 0, so IsNew is true, and its string fields are Nothing until set.
    ''' </summary>
    Public Sub New()
    End Sub

#End Region

#Region "Database Table Column Properties"

    ''' <summary>
    ''' The column is named "Address" while the property is Address1. Storage points LINQ to SQL at
    ''' _Address, so loading a row fills the field directly and raises no change events.
    ''' </summary>
    <Column( _
        Name:="Address", _
        Storage:="_Address", _
        DBType:="NVarChar(50) NOT NULL", _
        CanBeNull:=False, _
        UpdateCheck:=UpdateCheck.Never)> _
    Public Property Address1() As String _
    Implements IAddress.Address1
        Get
            Return _Address
        End Get
        Set(ByVal value As String)
            ' String.Equals is ordinal and case-sensitive, and it accepts Nothing on either side.
            ' Changing "Main St" to "MAIN ST" counts as a change, and so does replacing Nothing
            ' with "".
            If Not String.Equals(_Address, value) Then
                SendPropertyChanging()
                _Address = value
                SendPropertyChanged("Address1")
            End If
        End Set
    End Property
    Private _Address As String

    <Column( _
        Storage:="_Address2", _
        DBType:="NVarChar(50) NOT NULL", _
        CanBeNull:=False, _
        UpdateCheck:=UpdateCheck.Never)> _
    Public Property Address2() As String _
    Implements IAddress.Address2
        Get
            Return _Address2
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_Address2, value) Then
                SendPropertyChanging()
                _Address2 = value
                SendPropertyChanged("Address2")
            End If
        End Set
    End Property
    Private _Address2 As String

    <Column( _
        Storage:="_City", _
        DBType:="NVarChar(50) NOT NULL", _
        CanBeNull:=False, _
        UpdateCheck:=UpdateCheck.Never)> _
    Public Property City() As String _
    Implements IAddress.City
        Get
            Return _City
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_City, value) Then
                SendPropertyChanging()
                _City = value
                SendPropertyChanged("City")
            End If
        End Set
    End Property
    Private _City As String

    ''' <summary>
    ''' The column is "Company", but the change event reports the property name "CompanyName".
    ''' </summary>
    <Column( _
        Name:="Company", _
        Storage:="_Company", _
        DBType:="NVarChar(50) NOT NULL", _
        CanBeNull:=False, _
        UpdateCheck:=UpdateCheck.Never)> _
    Public Property CompanyName() As String _
    Implements IAddress.CompanyName
        Get
            Return _Company
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_Company, value) Then
                SendPropertyChanging()
                _Company = value
                SendPropertyChanged("CompanyName")
            End If
        End Set
    End Property
    Private _Company As String

    <Column( _
        Storage:="_Country", _
        DBType:="NVarChar(20) NOT NULL", _
        CanBeNull:=False, _
        UpdateCheck:=UpdateCheck.Never)> _
    Public Property Country() As String _
    Implements IAddress.Country
        Get
            Return _Country
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_Country, value) Then
                SendPropertyChanging()
                _Country = value
                SendPropertyChanged("Country")
            End If
        End Set
    End Property
    Private _Country As String

    ''' <summary>
    ''' This private key has no public setter. The Customer setter keeps it in line by writing
    ''' _CustomerId directly, and the association's ThisKey refers to it by this property name.
    ''' </summary>
    <Column( _
        Name:="CustomerID", _
        Storage:="_CustomerId", _
        DBType:="Int NOT NULL", _
        UpdateCheck:=UpdateCheck.Never)> _
    Private Property CustomerId() As Int32
        Get
            Return _CustomerId
        End Get
        Set(ByVal value As Int32)
            If _CustomerId <> value Then
                SendPropertyChanging()
                _CustomerId = value
                SendPropertyChanged("CustomerId")
            End If
        End Set
    End Property
    Private _CustomerId As Int32

    ''' <summary>
    ''' LINQ to SQL writes the rowversion value into _DBTimeStamp, and AutoSync.Always refreshes it
    ''' after both inserts and updates. An update therefore compares against the latest value the
    ''' database issued.
    ''' </summary>
    <Column( _
        Storage:="_DBTimeStamp", _
        DBType:="rowversion", _
        CanBeNull:=True, _
        AutoSync:=AutoSync.Always, _
        IsDBGenerated:=True, _
        IsVersion:=True, _
        UpdateCheck:=UpdateCheck.Never)> _
    Private ReadOnly Property DBTimeStamp() As Binary
        Get
            Return _DBTimeStamp
        End Get
    End Property
    Private _DBTimeStamp As Binary = Nothing

    <Column( _
        Storage:="_EmailAddress", _
        DBType:="NVarChar(255) NOT NULL", _
        CanBeNull:=False, _
        UpdateCheck:=UpdateCheck.Never)> _
    Public Property EmailAddress() As String _
    Implements IShipTo.EmailAddress
        Get
            Return _EmailAddress
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_EmailAddress, value) Then
                SendPropertyChanging()
                _EmailAddress = value
                SendPropertyChanged("EmailAddress")
            End If
        End Set
    End Property
    Private _EmailAddress As String

    <Column( _
        Storage:="_FaxNumber", _
        DBType:="NVarChar(30) NOT NULL", _
        CanBeNull:=False, _
        UpdateCheck:=UpdateCheck.Never)> _
    Public Property FaxNumber() As String _
    Implements IAddress.FaxNumber
        Get
            Return _FaxNumber
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_FaxNumber, value) Then
                SendPropertyChanging()
                _FaxNumber = value
                SendPropertyChanged("FaxNumber")
            End If
        End Set
    End Property
    Private _FaxNumber As String

    <Column( _
        Name:="HQID", _
        Storage:="_HqId", _
        DBType:="Int NOT NULL", _
        UpdateCheck:=UpdateCheck.Never)> _
    Public Property HQId() As Int32 _
    Implements IShipTo.HQId
        Get
            Return _HqId
        End Get
        Set(ByVal value As Int32)
            If _HqId <> value Then
                SendPropertyChanging()
                _HqId = value
                SendPropertyChanged("HQId")
            End If
        End Set
    End Property
    Private _HqId As Int32


    ''' <summary>
    ''' The database assigns this identity key, and AutoSync.OnInsert copies it into _Id after the
    ''' insert. Until then it stays 0, which is what IsNew tests.
    ''' </summary>
    <Column( _
        Name:="ID", _
        Storage:="_Id", _
        DBType:="Int NOT NULL IDENTITY", _
        IsPrimaryKey:=True, _
        AutoSync:=AutoSync.OnInsert, _
        IsDBGenerated:=True, _
        UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property Id() As Int32 _
    Implements IShipTo.Id, IEntity.Id
        Get
            Return _Id
        End Get
    End Property
    Private _Id As Int32 = 0


    ''' <summary>
    ''' The property has no setter. PrepareInstanceForUpdate assigns _LastUpdated directly, so that
    ''' assignment raises no change notification.
    ''' </summary>
    <Column( _
        Storage:="_LastUpdated", _
        DBType:="DateTime NOT NULL", _
        IsDBGenerated:=True, _
        UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property LastUpdated() As DateTime _
    Implements IShipTo.LastUpdated
        Get
            Return _LastUpdated
        End Get
    End Property
    Private _LastUpdated As DateTime = Nothing


    <Column( _
        Storage:="_Name", _
        DBType:="NVarChar(50) NOT NULL", _
        CanBeNull:=False, _
        UpdateCheck:=UpdateCheck.Never)> _
    Public Property Name() As String _
    Implements IShipTo.Name, IAddress.Name
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_Name, value) Then
                SendPropertyChanging()
                _Name = value
                SendPropertyChanged("Name")
            End If
        End Set
    End Property
    Private _Name As String

    <Column( _
        Storage:="_PhoneNumber", _
        DBType:="NVarChar(30) NOT NULL", _
        CanBeNull:=False, _
        UpdateCheck:=UpdateCheck.Never)> _
    Public Property PhoneNumber() As String _
    Implements IAddress.PhoneNumber
        Get
            Return _PhoneNumber
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_PhoneNumber, value) Then
                SendPropertyChanging()
                _PhoneNumber = value
                SendPropertyChanged("PhoneNumber")
            End If
        End Set
    End Property
    Private _PhoneNumber As String

    <Column( _
        Storage:="_State", _
        DBType:="NVarChar(20) NOT NULL", _
        CanBeNull:=False, _
        UpdateCheck:=UpdateCheck.Never)> _
    Public Property State() As String _
    Implements IAddress.State
        Get
            Return _State
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_State, value) Then
                SendPropertyChanging()
                _State = value
                SendPropertyChanged("State")
            End If
        End Set
    End Property
    Private _State As String

    <Column( _
        Name:="StoreID", _
        Storage:="_StoreId", _
        DBType:="Int NOT NULL", _
        UpdateCheck:=UpdateCheck.Never)> _
    Public Property StoreId() As Int32 _
    Implements IShipTo.StoreId
        Get
            Return _StoreId
        End Get
        Set(ByVal value As Int32)
            If _StoreId <> value Then
                SendPropertyChanging()
                _StoreId = value
                SendPropertyChanged("StoreId")
            End If
        End Set
    End Property
    Private _StoreId As Int32

    <Column( _
        Name:="Zip", _
        Storage:="_ZipCode", _
        DBType:="NVarChar(15) NOT NULL", _
        CanBeNull:=False, _
        UpdateCheck:=UpdateCheck.Never)> _
    Public Property ZipCode() As String _
    Implements IAddress.ZipCode
        Get
            Return _ZipCode
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_ZipCode, value) Then
                SendPropertyChanging()
                _ZipCode = value
                SendPropertyChanged("ZipCode")
            End If
        End Set
    End Property
    Private _ZipCode As String

#End Region

#Region "Entity Associations/References"

    ''' <summary>
    ''' DeleteOnNull:=True means that setting Customer to Nothing makes LINQ to SQL delete this
    ''' ShipTo row on the next submit, rather than saving a row with no customer.
    ''' </summary>
    <Association( _
        Name:="Customer_ShipTo", _
        Storage:="_Customer1", _
        ThisKey:="CustomerId", _
        OtherKey:="Id", _
        DeleteOnNull:=True, _
        IsForeignKey:=True)> _
    Public Property Customer() As Rms.Customer
        Get
            Return _Customer1.Entity
        End Get
        Set(ByVal value As Rms.Customer)
            Dim previousValue As Rms.Customer = _Customer1.Entity

            ' The setter also runs when the reference has never been loaded or assigned, so a
            ' first assignment goes through even when it compares equal to the current value.
            If (Not Object.Equals(previousValue, value) OrElse _Customer1.HasLoadedOrAssignedValue = False) Then
                SendPropertyChanging()
                ' The reference to the old customer is cleared before this address is removed from
                ' that customer's ShipToAddresses, so both sides end up detached before the new
                ' value is attached.
                If (Not (previousValue) Is Nothing) Then
                    _Customer1.Entity = Nothing
                    previousValue.ShipToAddresses.Remove(Me)
                End If
                _Customer1.Entity = value
                If (Not (value) Is Nothing) Then
                    value.ShipToAddresses.Add(Me)
                    ' The foreign key is copied from the customer's Id at assignment time. A
                    ' customer not yet inserted still has Id 0, so at that moment _CustomerId
                    ' becomes 0.
                    _CustomerId = value.Id
                Else
                    ' Nothing assigned to an Int32 field stores 0.
                    _CustomerId = Nothing
                End If
                SendPropertyChanged("Customer")
            End If
        End Set
    End Property
    Private _Customer1 As New EntityRef(Of Customer)

    Private Property IShipTo_Customer() As ICustomer _
    Implements IShipTo.Customer
        Get
            Return Me.Customer
        End Get
        Set(ByVal value As ICustomer)
            ' TryCast turns any ICustomer that is not an Rms.Customer into Nothing. That clears
            ' the customer and, through DeleteOnNull, marks this row for deletion.
            Me.Customer = TryCast(value, Rms.Customer)
        End Set
    End Property

#End Region

#Region "IEntity Interface Implementation"

    ''' <summary>
    ''' This is true only while Id is still 0, that is, before an insert has synced back the
    ''' identity value.
    ''' </summary>
    Private ReadOnly Property IsNew() As Boolean Implements IEntity.IsNew
        Get
            Return (Me.Id = 0)
        End Get
    End Property

#End Region

#Region "Instance State Management"

    ''' <summary>
    ''' Holds at most one snapshot. A second TakeSnapshot replaces the first, and DeleteSnapshot
    ''' discards it.
    ''' </summary>
    Private _SaveState As ShipToState
    Public Sub DeleteSnapshot() Implements IRevertableEntity.DeleteSnapshot
        _SaveState = Nothing
    End Sub

    Public Sub RevertToSnapshot() Implements IRevertableEntity.RevertToSnapshot
        ' Without a snapshot the entity is left as it is.
        If _SaveState Is Nothing Then Return
        ' Values are restored through the public setters, so only fields that actually differ
        ' raise change events and are tracked. CustomerId, HQId, StoreId and the Customer
        ' reference are not part of the snapshot and keep their current values. The snapshot is
        ' kept afterwards, so reverting can be repeated.
        With _SaveState
            Address1 = .Address1
            Address2 = .Address2
            City = .City
            CompanyName = .CompanyName
            Country = .Country
            EmailAddress = .EmailAddress
            FaxNumber = .FaxNumber
            Name = .Name
            PhoneNumber = .PhoneNumber
            State = .State
            ZipCode = .ZipCode
        End With
    End Sub

    Public Sub TakeSnapshot() Implements IRevertableEntity.TakeSnapshot
        _SaveState = New ShipToState(Me)
    End Sub

    ''' <summary>
    ''' Strings are immutable, so copying the references is enough to freeze these values against
    ''' later edits to the entity.
    ''' </summary>
    Private Class ShipToState
        Public ReadOnly Address1 As String
        Public ReadOnly Address2 As String
        Public ReadOnly City As String
        Public ReadOnly CompanyName As String
        Public ReadOnly Country As String
        Public ReadOnly EmailAddress As String
        Public ReadOnly FaxNumber As String
        Public ReadOnly Name As String
        Public ReadOnly PhoneNumber As String
        Public ReadOnly State As String
        Public ReadOnly ZipCode As String

        Public Sub New(ByVal shipTo As ShipTo)
            With shipTo
                Address1 = .Address1
                Address2 = .Address2
                City = .City
                CompanyName = .CompanyName
                Country = .Country
                EmailAddress = .EmailAddress
                FaxNumber = .FaxNumber
                Name = .Name
                PhoneNumber = .PhoneNumber
                State = .State
                ZipCode = .ZipCode
            End With
        End Sub
    End Class

#End Region

    ''' <summary>
    ''' Truncates the text values to their column lengths and stamps the last-updated time before saving.
    ''' </summary>
    Protected Friend Shared Sub PrepareInstanceForUpdate(ByVal instance As ShipTo, ByVal currentDateTime As Date)
        ' A Nothing instance is ignored rather than raising an error.
        If instance Is Nothing Then Return
        With instance
            ' Each value goes through its setter, so a value that is already within its column
            ' length and comes back unchanged raises no events. The lengths match the NVarChar
            ' sizes declared on the columns, for example 255 for EmailAddress and 15 for ZipCode.
            .Address1 = .Address1.Truncate(50)
            .Address2 = .Address2.Truncate(50)
            .City = .City.Truncate(50)
            .CompanyName = .CompanyName.Truncate(50)
            .Country = .Country.Truncate(20)
            .EmailAddress = .EmailAddress.Truncate(255)
            .FaxNumber = .FaxNumber.Truncate(30)
            ' LastUpdated is read-only, so its backing field is set directly with the caller's
            ' time.
            ._LastUpdated = currentDateTime
            .Name = .Name.Truncate(50)
            .PhoneNumber = .PhoneNumber.Truncate(30)
            .State = .State.Truncate(20)
            .ZipCode = .ZipCode.Truncate(15)
        End With
    End Sub


#Region "INotifyPropertyChanging/Changed Interface Implementation"

    ''' <summary>
    ''' One shared args object with an empty property name serves every PropertyChanging event.
    ''' Listeners learn that something is about to change, but not which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = _
        New PropertyChangingEventArgs(String.Empty)

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    ''' <summary>
    ''' Overridable, so a derived class can add work before each change is tracked.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    ''' <summary>
    ''' A new args object carrying the property name is created for each change. Listeners can
    ''' therefore tell which property changed, unlike with the shared changing args.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

#End Region

End Class
