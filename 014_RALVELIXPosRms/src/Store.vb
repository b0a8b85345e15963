' Maps one row of the dbo.Store table to an object for LINQ to SQL, exposing each column through a
' property that raises change notifications, and again through private explicit implementations of
' IStore, IAddress and IEntity. Every writable property setter first compares the old and new
' values; only when they differ does it raise PropertyChanging, store the value, then raise
' PropertyChanged, which is the sequence a DataContext watches for change tracking.
' PrepareInstanceForUpdate cuts the string columns to their declared widths and stamps a
' caller-supplied time into the last-updated field. A self-referencing association links a store
' to its parent through ParentStoreId, and a rowversion column carries the concurrency check
' because every column is marked UpdateCheck.Never.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
Imports System.Data.Linq
Imports RALVELIX.Pos.Entities
Imports RALVELIX.Common

''' <summary>
''' Its representing table: [dbo].[Store] 
''' </summary>
<Table(Name:="dbo.Store")> _
Public Class Store
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    Implements IStore
    Implements IAddress
    Implements Entities.IEntity
    
    ''' <summary>
    ''' Prepares an instance for saving by shortening its string columns and writing the given time
    ''' into _LastUpdated.
    ''' </summary>
    Protected Friend Shared Sub PrepareInstanceForUpdate(ByVal instance As Store, ByVal currentDateTime As DateTime)
        ' A Nothing instance returns quietly, without an exception and without stamping anything.
        If instance Is Nothing Then Exit Sub
        
        With instance
            ' Each value goes back through its public setter, so a value that Truncate shortens
            ' raises the usual changing and changed events, while an unchanged value raises none
            ' because the setter compares first. Each width passed equals the width in that
            ' column's DbType: AccountName NVarChar(50) gets 50, Country VarChar(20) gets 20 and
            ' ZipCode VarChar(15) gets 15.
            .AccountName = .AccountName.Truncate(50)
            .Address1 = .Address1.Truncate(50)
            .Address2 = .Address2.Truncate(50)
            .City = .City.Truncate(50)
            .Country = .Country.Truncate(20)
            .FaxNumber = .FaxNumber.Truncate(30)
            ' Written straight to the backing field because LastUpdated has no setter. Unlike the
            ' lines around it, this assignment raises neither PropertyChanging nor
            ' PropertyChanged. The time comes from the caller, so instances prepared with the same
            ' value carry identical stamps.
            ._LastUpdated = currentDateTime
            .CompanyName = .CompanyName.Truncate(50)
            .PhoneNumber = .PhoneNumber.Truncate(30)
            .Region = .Region.Truncate(50)
            .State = .State.Truncate(20)
            .StoreCode = .StoreCode.Truncate(30)
            .ZipCode = .ZipCode.Truncate(15)
        End With
    End Sub

#Region " IStore "
    ''' <summary>
    ''' Each interface member in this region is private, reachable only through an interface
    ''' reference, and forwards to the public property. Writes through the interface therefore go
    ''' through the same comparing setters and raise the same events.
    ''' </summary>
    Private Property IStoreAccountName() As String Implements IStore.AccountName
        Get
            Return Me.AccountName
        End Get
        Set(ByVal value As String)
            Me.AccountName = value
        End Set
    End Property

    Private Property IAddressAddress1() As String Implements IAddress.Address1
        Get
            Return Me.Address1
        End Get
        Set(ByVal value As String)
            Me.Address1 = value
        End Set
    End Property

    Private Property IAddressAddress2() As String Implements IAddress.Address2
        Get
            Return Me.Address2
        End Get
        Set(ByVal value As String)
            Me.Address2 = value
        End Set
    End Property

    Private Property IAddressCity() As String Implements IAddress.City
        Get
            Return Me.City
        End Get
        Set(ByVal value As String)
            Me.City = value
        End Set
    End Property

    ''' <summary>
    ''' IAddress.CompanyName maps onto CompanyName, whose value is stored in the Name column;
    ''' IAddress.Name further down does not read it.
    ''' </summary>
    Private Property IAddressCompanyName() As String Implements IAddress.CompanyName
        Get
            Return Me.CompanyName
        End Get
        Set(ByVal value As String)
            Me.CompanyName = value
        End Set
    End Property

    Private Property IAddressCountry() As String Implements IAddress.Country
        Get
            Return Me.Country
        End Get
        Set(ByVal value As String)
            Me.Country = value
        End Set
    End Property

    Private Property IAddressFaxNumber() As String Implements IAddress.FaxNumber
        Get
            Return Me.FaxNumber
        End Get
        Set(ByVal value As String)
            Me.FaxNumber = value
        End Set
    End Property

    ''' <summary>
    ''' Read-only through IStore as well, so only database loads and PrepareInstanceForUpdate change
    ''' this value.
    ''' </summary>
    Private ReadOnly Property IStoreLastUpdated() As System.Nullable(Of Date) Implements IStore.LastUpdated
        Get
            Return Me.LastUpdated
        End Get
    End Property

    ''' <summary>
    ''' Always returns an empty string. It does not read _Name, which holds the Name column but is
    ''' surfaced as CompanyName.
    ''' </summary>
    Private ReadOnly Property IAddressName() As String Implements IAddress.Name
        Get
            Return String.Empty
        End Get
    End Property

    Private Property IStoreParentStore() As IStore Implements IStore.ParentStore
        Get
            Return Me.ParentStore
        End Get
        Set(ByVal value As IStore)
            ' TryCast yields Nothing for an IStore that is not a Store, so assigning such an
            ' object clears the parent instead of throwing. Assigning a Store sets it as the
            ' parent.
            Me.ParentStore = TryCast(value, Store)
        End Set
    End Property

    Private Property IAddressPhoneNumber() As String Implements IAddress.PhoneNumber
        Get
            Return Me.PhoneNumber
        End Get
        Set(ByVal value As String)
            Me.PhoneNumber = value
        End Set
    End Property

    Private Property IStoreRegion() As String Implements IStore.Region
        Get
            Return Me.Region
        End Get
        Set(ByVal value As String)
            Me.Region = value
        End Set
    End Property

    Private Property IAddressState() As String Implements IAddress.State
        Get
            Return Me.State
        End Get
        Set(ByVal value As String)
            Me.State = value
        End Set
    End Property

    Private Property IStoreStoreCode() As String Implements IStore.StoreCode
        Get
            Return Me.StoreCode
        End Get
        Set(ByVal value As String)
            Me.StoreCode = value
        End Set
    End Property

    Private Property IAddressZipCode() As String Implements IAddress.ZipCode
        Get
            Return Me.ZipCode
        End Get
        Set(ByVal value As String)
            Me.ZipCode = value
        End Set
    End Property

#End Region

#Region " IEntity "
    Private ReadOnly Property IEntityId() As Integer Implements Entities.IEntity.Id
        Get
            Return Me.Id
        End Get
    End Property

    ''' <summary>
    ''' True exactly when Id is 0, which is the Integer default for an object made with New and
    ''' never given an Id. A row loaded with an ID of 0 would also report as new.
    ''' </summary>
    Private ReadOnly Property IEntityIsNew() As Boolean Implements Entities.IEntity.IsNew
        Get
            Return Me.Id = 0
        End Get
    End Property

#End Region

#Region " Fields "

    ''' <summary>
    ''' A single shared instance with an empty property name is passed on every PropertyChanging, so
    ''' no arguments object is allocated per change. Because of this, listeners cannot tell from
    ''' these arguments which property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _Id As Integer
    Private _Name As String
    Private _StoreCode As String
    Private _Region As String
    Private _Address1 As String
    Private _Address2 As String
    Private _City As String
    Private _Country As String
    Private _FaxNumber As String
    Private _PhoneNumber As String
    Private _State As String
    Private _Zip As String
    ''' <summary>
    ''' A plain Integer rather than a nullable one, matching the Int NOT NULL ParentStoreID column,
    ''' so every row carries some parent key value.
    ''' </summary>
    Private _ParentStoreId As Integer
    ''' <summary>
    ''' The seven hour-mask fields, ScheduleMinute, RetryCount and RetryDelay all back Int NOT NULL
    ''' columns and use the same compare-then-notify setter.
    ''' </summary>
    Private _ScheduleHourMask1 As Integer
    Private _ScheduleHourMask2 As Integer
    Private _ScheduleHourMask3 As Integer
    Private _ScheduleHourMask4 As Integer
    Private _ScheduleHourMask5 As Integer
    Private _ScheduleHourMask6 As Integer
    Private _ScheduleHourMask7 As Integer
    Private _ScheduleMinute As Integer
    Private _RetryCount As Integer
    Private _RetryDelay As Integer
    ''' <summary>
    ''' Stays Nothing until a value is loaded from the nullable DateTime column or stamped by
    ''' PrepareInstanceForUpdate.
    ''' </summary>
    Private _LastUpdated As System.Nullable(Of Date) = Nothing
    Private _AccountName As String
    Private _Password As String
    ''' <summary>
    ''' Filled from the database rowversion column; code in this class never writes it.
    ''' </summary>
    Private _DBTimeStamp As Binary = Nothing
    ''' <summary>
    ''' EntityRef is a structure, so Nothing here gives its default, empty reference. ParentStore
    ''' therefore reads Nothing until an entity is assigned or loaded.
    ''' </summary>
    Private _ParentStore As EntityRef(Of Store) = Nothing

#End Region


#Region " Constructors "
    ''' <summary>
    ''' Leaves every field at its default: Id is 0, so IEntity.IsNew is True, and the string fields
    ''' are Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

#End Region


#Region " Public Properties "
    ''' <summary>
    ''' Primary key column. UpdateCheck.Never here and on every other column keeps column values out
    ''' of the update's WHERE clause, which leaves concurrency to the DBTimeStamp version column.
    ''' </summary>
    <Column(Name:="ID", Storage:="_Id", DbType:="Int NOT NULL", IsPrimaryKey:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public Property Id() As Integer
        Get
            Return _Id
        End Get
        Set(ByVal value As Integer)
            ' Comparing before notifying means that setting the current value raises nothing and
            ' does not mark the entity as changed.
            If ((_Id = value) = False) Then
                Me.SendPropertyChanging()
                _Id = value
                Me.SendPropertyChanged("Id")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Persisted to the Name column through _Name, but the change events use the property name
    ''' "CompanyName", not the column name.
    ''' </summary>
    <Column(Name:="Name", Storage:="_Name", DbType:="VarChar(50) NOT NULL", _
         CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property CompanyName() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side and compares ordinally.
            ' Nothing and "" count as different, so replacing Nothing with "" raises both events,
            ' while assigning "abc" over "abc" raises neither.
            If String.Equals(_Name, value) = False Then
                Me.SendPropertyChanging()
                _Name = value
                Me.SendPropertyChanged("CompanyName")
            End If
        End Set
    End Property

    <Column(Storage:="_StoreCode", DbType:="VarChar(30) NOT NULL", CanBeNull:=False, _
         UpdateCheck:=UpdateCheck.Never)> _
    Public Property StoreCode() As String
        Get
            Return _StoreCode
        End Get
        Set(ByVal value As String)
            If String.Equals(_StoreCode, value) = False Then
                Me.SendPropertyChanging()
                _StoreCode = value
                Me.SendPropertyChanged("StoreCode")
            End If
        End Set
    End Property

    <Column(Storage:="_Region", DbType:="VarChar(50) NOT NULL", CanBeNull:=False, _
         UpdateCheck:=UpdateCheck.Never)> _
    Public Property Region() As String
        Get
            Return _Region
        End Get
        Set(ByVal value As String)
            If String.Equals(_Region, value) = False Then
                Me.SendPropertyChanging()
                _Region = value
                Me.SendPropertyChanged("Region")
            End If
        End Set
    End Property

    <Column(Storage:="_Address1", DbType:="VarChar(50) NOT NULL", CanBeNull:=False, _
         UpdateCheck:=UpdateCheck.Never)> _
    Public Property Address1() As String
        Get
            Return _Address1
        End Get
        Set(ByVal value As String)
            If String.Equals(_Address1, value) = False Then
                Me.SendPropertyChanging()
                _Address1 = value
                Me.SendPropertyChanged("Address1")
            End If
        End Set
    End Property

    <Column(Storage:="_Address2", DbType:="VarChar(50) NOT NULL", CanBeNull:=False, _
         UpdateCheck:=UpdateCheck.Never)> _
    Public Property Address2() As String
        Get
            Return _Address2
        End Get
        Set(ByVal value As String)
            If String.Equals(_Address2, value) = False Then
                Me.SendPropertyChanging()
                _Address2 = value
                Me.SendPropertyChanged("Address2")
            End If
        End Set
    End Property

    <Column(Storage:="_City", DbType:="VarChar(50) NOT NULL", CanBeNull:=False, _
         UpdateCheck:=UpdateCheck.Never)> _
    Public Property City() As String
        Get
            Return _City
        End Get
        Set(ByVal value As String)
            If String.Equals(_City, value) = False Then
                Me.SendPropertyChanging()
                _City = value
                Me.SendPropertyChanged("City")
            End If
        End Set
    End Property

    <Column(Storage:="_Country", DbType:="VarChar(20) NOT NULL", CanBeNull:=False, _
         UpdateCheck:=UpdateCheck.Never)> _
    Public Property Country() As String
        Get
            Return _Country
        End Get
        Set(ByVal value As String)
            If String.Equals(_Country, value) = False Then
                Me.SendPropertyChanging()
                _Country = value
                Me.SendPropertyChanged("Country")
            End If
        End Set
    End Property

    <Column(Storage:="_FaxNumber", DbType:="VarChar(30) NOT NULL", CanBeNull:=False, _
         UpdateCheck:=UpdateCheck.Never)> _
    Public Property FaxNumber() As String
        Get
            Return _FaxNumber
        End Get
        Set(ByVal value As String)
            If String.Equals(_FaxNumber, value) = False Then
                Me.SendPropertyChanging()
                _FaxNumber = value
                Me.SendPropertyChanged("FaxNumber")
            End If
        End Set
    End Property

    <Column(Storage:="_PhoneNumber", DbType:="VarChar(30) NOT NULL", CanBeNull:=False, _
         UpdateCheck:=UpdateCheck.Never)> _
    Public Property PhoneNumber() As String
        Get
            Return _PhoneNumber
        End Get
        Set(ByVal value As String)
            If String.Equals(_PhoneNumber, value) = False Then
                Me.SendPropertyChanging()
                _PhoneNumber = value
                Me.SendPropertyChanged("PhoneNumber")
            End If
        End Set
    End Property

    <Column(Storage:="_State", DbType:="VarChar(20) NOT NULL", CanBeNull:=False, _
         UpdateCheck:=UpdateCheck.Never)> _
    Public Property State() As String
        Get
            Return _State
        End Get
        Set(ByVal value As String)
            If String.Equals(_State, value) = False Then
                Me.SendPropertyChanging()
                _State = value
                Me.SendPropertyChanged("State")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Persisted to the Zip column, which has width 15; the events carry the name "ZipCode".
    ''' </summary>
    <Column(Name:="Zip", Storage:="_Zip", DbType:="VarChar(15) NOT NULL", CanBeNull:=False, _
         UpdateCheck:=UpdateCheck.Never)> _
    Public Property ZipCode() As String
        Get
            Return _Zip
        End Get
        Set(ByVal value As String)
            If String.Equals(_Zip, value) = False Then
                Me.SendPropertyChanging()
                _Zip = value
                Me.SendPropertyChanged("ZipCode")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Private, so it is read only by the ParentStore association through ThisKey. Code outside the
    ''' class changes the parent through ParentStore.
    ''' </summary>
    <Column(Name:="ParentStoreID", Storage:="_ParentStoreId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
     Private Property ParentStoreId() As Integer
        Get
            Return _ParentStoreId
        End Get
        Set(ByVal value As Integer)
            If (_ParentStoreId = value) = False Then
                Me.SendPropertyChanging()
                _ParentStoreId = value
                Me.SendPropertyChanged("ParentStoreId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' First of seven hour-mask columns, each an Int NOT NULL column with its own field and an
    ''' identical setter.
    ''' </summary>
    <Column(Storage:="_ScheduleHourMask1", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
     Public Property ScheduleHourMask1() As Integer
        Get
            Return _ScheduleHourMask1
        End Get
        Set(ByVal value As Integer)
            If (_ScheduleHourMask1 = value) = False Then
                Me.SendPropertyChanging()
                _ScheduleHourMask1 = value
                Me.SendPropertyChanged("ScheduleHourMask1")
            End If
        End Set
    End Property

    <Column(Storage:="_ScheduleHourMask2", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
     Public Property ScheduleHourMask2() As Integer
        Get
            Return _ScheduleHourMask2
        End Get
        Set(ByVal value As Integer)
            If (_ScheduleHourMask2 = value) = False Then
                Me.SendPropertyChanging()
                _ScheduleHourMask2 = value
                Me.SendPropertyChanged("ScheduleHourMask2")
            End If
        End Set
    End Property

    <Column(Storage:="_ScheduleHourMask3", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
     Public Property ScheduleHourMask3() As Integer
        Get
            Return _ScheduleHourMask3
        End Get
        Set(ByVal value As Integer)
            If (_ScheduleHourMask3 = value) = False Then
                Me.SendPropertyChanging()
                _ScheduleHourMask3 = value
                Me.SendPropertyChanged("ScheduleHourMask3")
            End If
        End Set
    End Property

    <Column(Storage:="_ScheduleHourMask4", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
     Public Property ScheduleHourMask4() As Integer
        Get
            Return _ScheduleHourMask4
        End Get
        Set(ByVal value As Integer)
            If (_ScheduleHourMask4 = value) = False Then
                Me.SendPropertyChanging()
                _ScheduleHourMask4 = value
                Me.SendPropertyChanged("ScheduleHourMask4")
            End If
        End Set
    End Property

    <Column(Storage:="_ScheduleHourMask5", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
     Public Property ScheduleHourMask5() As Integer
        Get
            Return _ScheduleHourMask5
        End Get
        Set(ByVal value As Integer)
            If (_ScheduleHourMask5 = value) = False Then
                Me.SendPropertyChanging()
                _ScheduleHourMask5 = value
                Me.SendPropertyChanged("ScheduleHourMask5")
            End If
        End Set
    End Property

    <Column(Storage:="_ScheduleHourMask6", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
     Public Property ScheduleHourMask6() As Integer
        Get
            Return _ScheduleHourMask6
        End Get
        Set(ByVal value As Integer)
            If (_ScheduleHourMask6 = value) = False Then
                Me.SendPropertyChanging()
                _ScheduleHourMask6 = value
                Me.SendPropertyChanged("ScheduleHourMask6")
            End If
        End Set
    End Property

    <Column(Storage:="_ScheduleHourMask7", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
     Public Property ScheduleHourMask7() As Integer
        Get
            Return _ScheduleHourMask7
        End Get
        Set(ByVal value As Integer)
            If (_ScheduleHourMask7 = value) = False Then
                Me.SendPropertyChanging()
                _ScheduleHourMask7 = value
                Me.SendPropertyChanged("ScheduleHourMask7")
            End If
        End Set
    End Property

    <Column(Storage:="_ScheduleMinute", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
     Public Property ScheduleMinute() As Integer
        Get
            Return _ScheduleMinute
        End Get
        Set(ByVal value As Integer)
            If (_ScheduleMinute = value) = False Then
                Me.SendPropertyChanging()
                _ScheduleMinute = value
                Me.SendPropertyChanged("ScheduleMinute")
            End If
        End Set
    End Property

    <Column(Storage:="_RetryCount", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
     Public Property RetryCount() As Integer
        Get
            Return _RetryCount
        End Get
        Set(ByVal value As Integer)
            If (_RetryCount = value) = False Then
                Me.SendPropertyChanging()
                _RetryCount = value
                Me.SendPropertyChanged("RetryCount")
            End If
        End Set
    End Property

    <Column(Storage:="_RetryDelay", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
     Public Property RetryDelay() As Integer
        Get
            Return _RetryDelay
        End Get
        Set(ByVal value As Integer)
            If (_RetryDelay = value) = False Then
                Me.SendPropertyChanging()
                _RetryDelay = value
                Me.SendPropertyChanged("RetryDelay")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Has no setter. Values arrive from the database through the _LastUpdated storage field or
    ''' from PrepareInstanceForUpdate.
    ''' </summary>
    <Column(Storage:="_LastUpdated", DbType:="DateTime", UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property LastUpdated() As System.Nullable(Of Date)
        Get
            Return _LastUpdated
        End Get
    End Property

    ''' <summary>
    ''' Declared NVarChar rather than VarChar like the address columns, so it holds Unicode text.
    ''' Its width of 50 matches the truncation in PrepareInstanceForUpdate.
    ''' </summary>
    <Column(Storage:="_AccountName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False, _
         UpdateCheck:=UpdateCheck.Never)> _
    Public Property AccountName() As String
        Get
            Return _AccountName
        End Get
        Set(ByVal value As String)
            If String.Equals(_AccountName, value) = False Then
                Me.SendPropertyChanging()
                _AccountName = value
                Me.SendPropertyChanged("AccountName")
            End If
        End Set
    End Property

    <Column(Storage:="_Password", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False, _
         UpdateCheck:=UpdateCheck.Never)> _
    Public Property Password() As String
        Get
            Return _Password
        End Get
        Set(ByVal value As String)
            If String.Equals(_Password, value) = False Then
                Me.SendPropertyChanging()
                _Password = value
                Me.SendPropertyChanged("Password")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Marked IsDbGenerated, so the server writes this value. IsVersion makes LINQ to SQL use it as
    ''' the row's version check on update and delete. AutoSync.Always reads the new value back after
    ''' each insert and update. The property is private and read-only, so only the mapping reaches
    ''' it, through _DBTimeStamp.
    ''' </summary>
    <Column(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, DbType:="rowversion", CanBeNull:=True, _
    IsDbGenerated:=True, IsVersion:=True, UpdateCheck:=UpdateCheck.Never)> _
     Private ReadOnly Property DBTimeStamp() As Binary
        Get
            Return _DBTimeStamp
        End Get
    End Property

    ''' <summary>
    ''' Self-association named Store_Store: this row's ParentStoreId matches the Id of the parent
    ''' row, and IsForeignKey marks this side as the one holding the key.
    ''' </summary>
    <Association(Name:="Store_Store", Storage:="_ParentStore", ThisKey:="ParentStoreId", OtherKey:="Id", IsForeignKey:=True)> _
     Public Property ParentStore() As Store
        Get
            ' Returns the loaded or assigned parent, or Nothing when the reference is empty.
            Return _ParentStore.Entity
        End Get
        Set(ByVal value As Store)
            ' Object.Equals handles Nothing on either side. Store does not override Equals in this
            ' class, so the comparison is by reference, and a different Store object for the same
            ' row counts as a change.
            If (Object.Equals(_ParentStore.Entity, value) = False) Then
                Me.SendPropertyChanging()
                ' Only the referenced entity is replaced; this setter does not write
                ' ParentStoreId.
                _ParentStore.Entity = value
                Me.SendPropertyChanged("ParentStore")
            End If
        End Set
    End Property

#End Region


#Region "INotifyPropertyChanging Members"

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    ''' <summary>
    ''' Every setter calls this before writing its field. A DataContext subscribes to
    ''' PropertyChanging to copy an entity's original values before the first modification, so
    ''' raising it after the assignment would record the new value as the original. The method is
    ''' Overridable, so a subclass can add its own handling.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the delegate field that Visual Basic declares for the event;
        ' checking it skips RaiseEvent when no handler is attached.
        If (Me.PropertyChangingEvent Is Nothing) = False Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

#End Region

#Region "INotifyPropertyChanged Members"

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Called after the field is written, with the property name; for CompanyName and ZipCode that
    ''' is the property name, not the column name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        ' The check avoids allocating a new PropertyChangedEventArgs on every change when nothing
        ' is listening.
        If (Me.PropertyChangedEvent Is Nothing) = False Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

#End Region

End Class
