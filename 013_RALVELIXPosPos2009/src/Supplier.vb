' Maps a supplier record to the dbo.Supplier table for LINQ to SQL and exposes it two ways:
' through public mapped properties and through private, explicit implementations of the supplier,
' address and entity interface members. Each public setter compares the new value with the stored
' field. Only when they differ does it raise PropertyChanging before the write and PropertyChanged
' with the property name after, which is how LINQ to SQL's change tracking sees edits. The
' interface setters cut strings to each column's NVarChar length before passing them to the public
' setters, and PrepareInstanceForUpdate applies the same limits to the whole entity, fills a
' missing CurrencyId with 0 and sets LastUpdated from a time supplied by the caller. Every column
' is mapped with UpdateCheck.Never, so conflict detection on update rests on the rowversion
' DBTimeStamp column alone.
Imports System.Data.Linq.Mapping
Imports System.Data.Linq
Imports System.Data.Common
Imports RALVELIX.Common
Imports System.ComponentModel




''' <summary>
''' The Table attribute binds this class to dbo.Supplier. Interface members are implemented as
''' private properties, so code that works through the interfaces gets length limiting, while code
''' that holds a Supplier directly writes the mapped properties with no limiting.
''' </summary>
<Table(Name:="dbo.Supplier")> _
Public Class Supplier
    Implements RALVELIX.Pos.Entities.ISupplier
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private _Country As String

    ''' <summary>
    ''' Backing field for the read-only HQID column; nothing in this class assigns it a value other
    ''' than the default, so it only changes when a row is loaded.
    ''' </summary>
    Private _HQId As Integer

    ''' <summary>
    ''' Written directly by PrepareInstanceForUpdate, because the LastUpdated property has no
    ''' setter.
    ''' </summary>
    Private _LastUpdated As Date

    Private _State As String

    ''' <summary>
    ''' Identity key; 0 until the database assigns a value on insert, which is what IsNew tests.
    ''' </summary>
    Private _Id As Integer

    Private _SupplierName As String

    Private _ContactName As String

    Private _Address1 As String

    Private _Address2 As String

    Private _City As String

    Private _ZipCode As String

    Private _EmailAddress As String

    Private _WebPageAddress As String

    Private _Code As String

    ''' <summary>
    ''' Rowversion value used as the only concurrency token, since every other column is mapped with
    ''' UpdateCheck.Never.
    ''' </summary>
    Private _DBTimeStamp As System.Data.Linq.Binary

    Private _AccountNumber As String

    Private _TaxNumber As String

    ''' <summary>
    ''' Nullable in memory even though the column is Int NOT NULL; PrepareInstanceForUpdate replaces
    ''' a missing value with 0 before the entity is written.
    ''' </summary>
    Private _CurrencyId As Nullable(Of Integer)

    Private _PhoneNumber As String

    Private _FaxNumber As String

    Private _CustomText1 As String

    Private _CustomText2 As String

    Private _CustomText3 As String

    Private _CustomText4 As String

    Private _CustomText5 As String

    Private _CustomNumber1 As Double

    Private _CustomNumber2 As Double

    Private _CustomNumber3 As Double

    Private _CustomNumber4 As Double

    Private _CustomNumber5 As Double

    Private _CustomDate1 As Nullable(Of Date)

    Private _CustomDate2 As Nullable(Of Date)

    Private _CustomDate3 As Nullable(Of Date)

    Private _CustomDate4 As Nullable(Of Date)

    Private _CustomDate5 As Nullable(Of Date)

    Private _Notes As String

    Private _Terms As String

    Private _MinimumOrderAmount As Decimal

    Private _Active As Boolean

    Private _POTemplate As Integer

    ''' <summary>
    ''' ChangeSrc, SyncGUID and CreationDBTimeStamp are database-generated and exposed only through
    ''' private read-only properties, so this class never sets them.
    ''' </summary>
    Private _ChangeSrc As Integer

    Private _SyncGUID As Nullable(Of Guid)

    Private _CreationDBTimeStamp As Nullable(Of Int64)

    ''' <summary>
    ''' Child rows whose SupplierId matches this Id; built in the constructor with attach and detach
    ''' callbacks that keep each row's back-reference in step.
    ''' </summary>
    Private _ItemsSupplied As EntitySet(Of SupplierList)

    ''' <summary>
    ''' Lazily held Currency reference matched on CurrencyId; empty until it is loaded or assigned.
    ''' </summary>
    Private _Currency As EntityRef(Of Currency)

    ''' <summary>
    ''' Prepares a supplier entity to be updated by ensuring the entity's values are within
    ''' the allowed range for the entity type (e.g. trimming strings).
    ''' </summary>
    ''' <param name="instance">The supplier entity, or Nothing.</param>
    ''' <param name="currentDateTime">The date/time that will be assigned to the <see cref="P:Supplier.LastUpdated"/>
    ''' property of the supplier.</param>
    Protected Friend Shared Sub PrepareInstanceForUpdate(ByVal instance As Supplier, ByVal currentDateTime As DateTime)
      ' A Nothing instance is accepted and ignored, so callers need no null check of their own.
      If instance Is Nothing Then Return
      With instance
        ' Each string is passed through Truncate with the length from its column's NVarChar
        ' definition (AccountNumber is NVarChar(32)) and assigned back through the public setter.
        ' A value that Truncate changes therefore raises the normal change events, and an
        ' unchanged value raises none because the setter sees equal strings.
        .AccountNumber = .AccountNumber.Truncate(32)
        .Address1 = .Address1.Truncate(64)
        .Address2 = .Address2.Truncate(64)
        .City = .City.Truncate(64)

        ' Code uses 60, not the 32/64/128 seen elsewhere, because its column is NVarChar(60).
        .Code = .Code.Truncate(60)
        .ContactName = .ContactName.Truncate(128)
        .Country = .Country.Truncate(128)
        ' The CurrencyID column is NOT NULL, so a supplier with no currency chosen gets CurrencyId
        ' = 0 rather than sending NULL; an existing value, including 0, is left alone.
        If Not .CurrencyId.HasValue Then
          .CurrencyId = 0
        End If
        ' All five custom text columns are NVarChar(30), so each gets the same limit.
        .CustomText1 = .CustomText1.Truncate(30)
        .CustomText2 = .CustomText2.Truncate(30)
        .CustomText3 = .CustomText3.Truncate(30)
        .CustomText4 = .CustomText4.Truncate(30)
        .CustomText5 = .CustomText5.Truncate(30)
        .EmailAddress = .EmailAddress.Truncate(128)
        .FaxNumber = .FaxNumber.Truncate(32)

        ' LastUpdated is read-only, so the field is set directly; this skips SendPropertyChanging
        ' and SendPropertyChanged, and no change event is raised for the new time.
        ._LastUpdated = currentDateTime

        ' 1073741823 is 2^30 − 1, the character limit of the NText type used by the Notes column.
        .Notes = .Notes.Truncate(1073741823)
        .PhoneNumber = .PhoneNumber.Truncate(32)
        .State = .State.Truncate(64)
        .SupplierName = .SupplierName.Truncate(128)
        ' TaxNumber is limited to 20 and Terms to 50, matching NVarChar(20) and NVarChar(50).
        .TaxNumber = .TaxNumber.Truncate(20)
        .Terms = .Terms.Truncate(50)
        .WebPageAddress = .WebPageAddress.Truncate(128)
        .ZipCode = .ZipCode.Truncate(16)
      End With
    End Sub

    ''' <summary>
    ''' Gets a flag that indicates whether the supplier is new (true)
    ''' or has already been saved to the data store (false).
    ''' </summary>
    ''' <value>true if the supplier is new and has not yet been saved to the data store; false
    ''' if the supplier has already been saved.</value>
    ''' <returns>true if the supplier is new and has not yet been saved to the data store; false
    ''' if the supplier has already been saved.</returns>
    ''' <remarks>When a supplier is new, its Id will be 0.</remarks>
    Private ReadOnly Property IsNew() As Boolean Implements IEntity.IsNew
      Get
        ' Id comes from an identity column synced back with AutoSync.OnInsert, so before the first
        ' insert it still holds the 0 the constructor left, and after insert it holds the
        ' generated key.
        Return (Id = 0)
      End Get
    End Property

    ''' <summary>
    ''' Each string interface property below follows this pattern: the getter returns the stored
    ''' value as is, and the setter truncates to the column length before calling the public setter,
    ''' so interface callers cannot store an over-long value.
    ''' </summary>
    Private Property ISupplier_AccountNumber As String Implements RALVELIX.Pos.Entities.ISupplier.AccountNumber
      Get
        Return Me.AccountNumber
      End Get
      Set(ByVal value As String)
        Me.AccountNumber = value.Truncate(32)
      End Set
    End Property

    Private Property IAddress_Address1 As String Implements RALVELIX.Pos.Entities.IAddress.Address1
      Get
        Return Me.Address1
      End Get
      Set(ByVal value As String)
        Me.Address1 = value.Truncate(64)
      End Set
    End Property

    Private Property IAddress_Address2 As String Implements RALVELIX.Pos.Entities.IAddress.Address2
      Get
        Return Me.Address2
      End Get
      Set(ByVal value As String)
        Me.Address2 = value.Truncate(64)
      End Set
    End Property

    Private Property IAddress_City As String Implements RALVELIX.Pos.Entities.IAddress.City
      Get
        Return Me.City
      End Get
      Set(ByVal value As String)
        Me.City = value.Truncate(64)
      End Set
    End Property

    Private Property ISupplier_Code As String Implements RALVELIX.Pos.Entities.ISupplier.Code
      Get
        Return Me.Code
      End Get
      Set(ByVal value As String)
        Me.Code = value.Truncate(60)
      End Set
    End Property

    ''' <summary>
    ''' CompanyName reads and writes ContactName with no truncation, so a string longer than 128 set
    ''' this way stays whole until PrepareInstanceForUpdate cuts it to 128.
    ''' </summary>
    Private Property CompanyName As String Implements RALVELIX.Pos.Entities.IAddress.CompanyName
      Get
        Return Me.ContactName
      End Get
      Set(ByVal value As String)
        Me.ContactName = value
      End Set
    End Property

    Private Property ISupplier_ContactName As String Implements RALVELIX.Pos.Entities.ISupplier.ContactName
      Get
        Return Me.ContactName
      End Get
      Set(ByVal value As String)
        Me.ContactName = value.Truncate(128)
      End Set
    End Property

    Private Property IAddress_Country As String Implements RALVELIX.Pos.Entities.IAddress.Country
      Get
        Return Me.Country
      End Get
      Set(ByVal value As String)
        Me.Country = value.Truncate(128)
      End Set
    End Property

    ''' <summary>
    ''' The getter hands back the mapped Currency entity typed as the interface.
    ''' </summary>
    Private Property ISupplier_Currency() As RALVELIX.Pos.Entities.ICurrency Implements RALVELIX.Pos.Entities.ISupplier.Currency
      Get
        Return Me.Currency
      End Get
      Set(ByVal value As RALVELIX.Pos.Entities.ICurrency)
        ' TryCast yields Nothing for any ICurrency that is not this Currency class, so such a
        ' value clears the reference instead of throwing.
        Me.Currency = TryCast(value, Currency)
      End Set
    End Property

    ''' <summary>
    ''' Date and number interface members pass straight through with no limiting, since their
    ''' columns have no length to respect.
    ''' </summary>
    Private Property ISupplier_CustomDate1 As Date? Implements RALVELIX.Pos.Entities.ISupplier.CustomDate1
      Get
        Return Me.CustomDate1
      End Get
      Set(ByVal value As Date?)
        Me.CustomDate1 = value
      End Set
    End Property

    Private Property ISupplier_CustomDate2 As Date? Implements RALVELIX.Pos.Entities.ISupplier.CustomDate2
      Get
        Return Me.CustomDate2
      End Get
      Set(ByVal value As Date?)
        Me.CustomDate2 = value
      End Set
    End Property

    Private Property ISupplier_CustomDate3 As Date? Implements RALVELIX.Pos.Entities.ISupplier.CustomDate3
      Get
        Return Me.CustomDate3
      End Get
      Set(ByVal value As Date?)
        Me.CustomDate3 = value
      End Set
    End Property

    Private Property ISupplier_CustomDate4 As Date? Implements RALVELIX.Pos.Entities.ISupplier.CustomDate4
      Get
        Return Me.CustomDate4
      End Get
      Set(ByVal value As Date?)
        Me.CustomDate4 = value
      End Set
    End Property

    Private Property ISupplier_CustomDate5 As Date? Implements RALVELIX.Pos.Entities.ISupplier.CustomDate5
      Get
        Return Me.CustomDate5
      End Get
      Set(ByVal value As Date?)
        Me.CustomDate5 = value
      End Set
    End Property

    Private Property ISupplier_CustomNumber1 As Double Implements RALVELIX.Pos.Entities.ISupplier.CustomNumber1
      Get
        Return Me.CustomNumber1
      End Get
      Set(ByVal value As Double)
        Me.CustomNumber1 = value
      End Set
    End Property

    Private Property ISupplier_CustomNumber2 As Double Implements RALVELIX.Pos.Entities.ISupplier.CustomNumber2
      Get
        Return Me.CustomNumber2
      End Get
      Set(ByVal value As Double)
        Me.CustomNumber2 = value
      End Set
    End Property

    Private Property ISupplier_CustomNumber3 As Double Implements RALVELIX.Pos.Entities.ISupplier.CustomNumber3
      Get
        Return Me.CustomNumber3
      End Get
      Set(ByVal value As Double)
        Me.CustomNumber3 = value
      End Set
    End Property

    Private Property ISupplier_CustomNumber4 As Double Implements RALVELIX.Pos.Entities.ISupplier.CustomNumber4
      Get
        Return Me.CustomNumber4
      End Get
      Set(ByVal value As Double)
        Me.CustomNumber4 = value
      End Set
    End Property

    Private Property ISupplier_CustomNumber5 As Double Implements RALVELIX.Pos.Entities.ISupplier.CustomNumber5
      Get
        Return Me.CustomNumber5
      End Get
      Set(ByVal value As Double)
        Me.CustomNumber5 = value
      End Set
    End Property

    Private Property ISupplier_CustomText1 As String Implements RALVELIX.Pos.Entities.ISupplier.CustomText1
      Get
        Return Me.CustomText1
      End Get
      Set(ByVal value As String)
        Me.CustomText1 = value.Truncate(30)
      End Set
    End Property

    Private Property ISupplier_CustomText2 As String Implements RALVELIX.Pos.Entities.ISupplier.CustomText2
      Get
        Return Me.CustomText2
      End Get
      Set(ByVal value As String)
        Me.CustomText2 = value.Truncate(30)
      End Set
    End Property

    Private Property ISupplier_CustomText3 As String Implements RALVELIX.Pos.Entities.ISupplier.CustomText3
      Get
        Return Me.CustomText3
      End Get
      Set(ByVal value As String)
        Me.CustomText3 = value.Truncate(30)
      End Set
    End Property

    Private Property ISupplier_CustomText4 As String Implements RALVELIX.Pos.Entities.ISupplier.CustomText4
      Get
        Return Me.CustomText4
      End Get
      Set(ByVal value As String)
        Me.CustomText4 = value.Truncate(30)
      End Set
    End Property

    Private Property ISupplier_CustomText5 As String Implements RALVELIX.Pos.Entities.ISupplier.CustomText5
      Get
        Return Me.CustomText5
      End Get
      Set(ByVal value As String)
        Me.CustomText5 = value.Truncate(30)
      End Set
    End Property

    Private Property ISupplier_EmailAddress As String Implements RALVELIX.Pos.Entities.ISupplier.EmailAddress
      Get
        Return Me.EmailAddress
      End Get
      Set(ByVal value As String)
        Me.EmailAddress = value.Truncate(128)
      End Set
    End Property

    Private Property IAddress_FaxNumber As String Implements RALVELIX.Pos.Entities.IAddress.FaxNumber
      Get
        Return Me.FaxNumber
      End Get
      Set(ByVal value As String)
        Me.FaxNumber = value.Truncate(32)
      End Set
    End Property

    ''' <summary>
    ''' HQId is read-only through the interface as well; no setter exists anywhere in the class.
    ''' </summary>
    Private ReadOnly Property ISupplier_HQId As Integer Implements RALVELIX.Pos.Entities.ISupplier.HQId
      Get
        Return Me.HQId
      End Get
    End Property

    ''' <summary>
    ''' Exposes the identity key read-only; the only way it becomes non-zero is the database
    ''' assigning it on insert.
    ''' </summary>
    Private ReadOnly Property IEntity_Id As Integer Implements IEntity.Id
      Get
        Return Me.Id
      End Get
    End Property

    ''' <summary>
    ''' The interface offers no way to set LastUpdated; PrepareInstanceForUpdate is the only code
    ''' here that writes it.
    ''' </summary>
    Private ReadOnly Property ISupplier_LastUpdated As Date Implements RALVELIX.Pos.Entities.ISupplier.LastUpdated
      Get
        Return Me.LastUpdated
      End Get
    End Property

    ''' <summary>
    ''' The address Name is a read-only view of SupplierName; it is changed through
    ''' ISupplier.SupplierName instead.
    ''' </summary>
    Private ReadOnly Property Name As String Implements RALVELIX.Pos.Entities.IAddress.Name
      Get
        Return Me.SupplierName
      End Get
    End Property

    Private Property ISupplier_Notes As String Implements RALVELIX.Pos.Entities.ISupplier.Notes
      Get
        Return Me.Notes
      End Get
      Set(ByVal value As String)
        ' Notes uses the same NText character limit as PrepareInstanceForUpdate.
        Me.Notes = value.Truncate(1073741823)
      End Set
    End Property

    Private Property IAddress_PhoneNumber As String Implements RALVELIX.Pos.Entities.IAddress.PhoneNumber
      Get
        Return Me.PhoneNumber
      End Get
      Set(ByVal value As String)
        Me.PhoneNumber = value.Truncate(32)
      End Set
    End Property

    Private Property IAddress_State As String Implements RALVELIX.Pos.Entities.IAddress.State
      Get
        Return Me.State
      End Get
      Set(ByVal value As String)
        Me.State = value.Truncate(64)
      End Set
    End Property

    Private Property ISupplier_SupplierName As String Implements RALVELIX.Pos.Entities.ISupplier.SupplierName
      Get
        Return Me.SupplierName
      End Get
      Set(ByVal value As String)
        Me.SupplierName = value.Truncate(128)
      End Set
    End Property

    Private Property ISupplier_TaxNumber As String Implements RALVELIX.Pos.Entities.ISupplier.TaxNumber
      Get
        Return Me.TaxNumber
      End Get
      Set(ByVal value As String)
        Me.TaxNumber = value.Truncate(20)
      End Set
    End Property

    Private Property ISupplier_Terms As String Implements RALVELIX.Pos.Entities.ISupplier.Terms
      Get
        Return Me.Terms
      End Get
      Set(ByVal value As String)
        Me.Terms = value.Truncate(50)
      End Set
    End Property

    ''' <summary>
    ''' The interface member is spelled WebpageAddress and maps onto the WebPageAddress property.
    ''' </summary>
    Private Property ISupplier_WebpageAddress As String Implements RALVELIX.Pos.Entities.ISupplier.WebpageAddress
      Get
        Return Me.WebPageAddress
      End Get
      Set(ByVal value As String)
        Me.WebPageAddress = value.Truncate(128)
      End Set
    End Property

    Private Property IAddress_ZipCode As String Implements RALVELIX.Pos.Entities.IAddress.ZipCode
      Get
        Return Me.ZipCode
      End Get
      Set(ByVal value As String)
        Me.ZipCode = value.Truncate(16)
      End Set
    End Property

    ''' <summary>
    ''' One shared args instance with an empty property name is reused by every SendPropertyChanging
    ''' call, so no object is allocated per change; listeners cannot learn from it which property is
    ''' about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Sub New()
      ' Assigning Nothing to a value-type field gives its default: 0 for the integers and
      ' Date.MinValue for the date. A new instance therefore has Id = 0 and reports IsNew as true.
      MyBase.New()

      _HQId = Nothing
      _LastUpdated = Nothing
      _Id = Nothing

      _DBTimeStamp = Nothing
      _ChangeSrc = Nothing
      _SyncGUID = Nothing
      _CreationDBTimeStamp = Nothing
      ' The callbacks run when rows are added to or removed from ItemsSupplied, keeping each
      ' SupplierList.Supplier pointing at this supplier or cleared.
      _ItemsSupplied = New EntitySet(Of SupplierList)(AddressOf Me.attach_ItemsSupplied, AddressOf Me.detach_ItemsSupplied)
      ' A fresh EntityRef holds no entity, so Currency returns Nothing until it is assigned or
      ' loaded.
      _Currency = New EntityRef(Of Currency)
    End Sub

    ''' <summary>
    ''' String setters use String.Equals, which is ordinal and case-sensitive: changing "Paris" to
    ''' "PARIS" counts as a change and raises both events, and Nothing versus an empty string also
    ''' counts as a change.
    ''' </summary>
    <Column(Storage:="_Country", DbType:="NVarChar(128) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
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

    ''' <summary>
    ''' Mapped to the HQID column but read-only here, so the value only comes from rows read from
    ''' the database.
    ''' </summary>
    <Column(Name:="HQID", Storage:="_HQId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property HQId() As Integer
      Get
        Return Me._HQId
      End Get
    End Property

    ''' <summary>
    ''' Marked IsDbGenerated, so its value is expected from the database; in memory it is set only
    ''' by PrepareInstanceForUpdate.
    ''' </summary>
    <Column(Storage:="_LastUpdated", DbType:="DateTime NOT NULL", IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property LastUpdated() As Date
      Get
        Return Me._LastUpdated
      End Get
    End Property

    <Column(Storage:="_State", DbType:="NVarChar(64) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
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
    ''' Primary key mapped as an identity column; AutoSync.OnInsert copies the generated key into
    ''' _Id after an insert, which turns IsNew false.
    ''' </summary>
    <Column(Name:="ID", Storage:="_Id", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property Id() As Integer
      Get
        Return Me._Id
      End Get
    End Property

    <Column(Storage:="_SupplierName", DbType:="NVarChar(128) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property SupplierName() As String
      Get
        Return Me._SupplierName
      End Get
      Set(ByVal value As String)
        If (String.Equals(Me._SupplierName, value) = False) Then
          Me.SendPropertyChanging()
          Me._SupplierName = value
          Me.SendPropertyChanged("SupplierName")
        End If
      End Set
    End Property

    <Column(Storage:="_ContactName", DbType:="NVarChar(128) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property ContactName() As String
      Get
        Return Me._ContactName
      End Get
      Set(ByVal value As String)
        If (String.Equals(Me._ContactName, value) = False) Then
          Me.SendPropertyChanging()
          Me._ContactName = value
          Me.SendPropertyChanged("ContactName")
        End If
      End Set
    End Property

    <Column(Storage:="_Address1", DbType:="NVarChar(64) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property Address1() As String
      Get
        Return Me._Address1
      End Get
      Set(ByVal value As String)
        If (String.Equals(Me._Address1, value) = False) Then
          Me.SendPropertyChanging()
          Me._Address1 = value
          Me.SendPropertyChanged("Address1")
        End If
      End Set
    End Property

    <Column(Storage:="_Address2", DbType:="NVarChar(64) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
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

    <Column(Storage:="_City", DbType:="NVarChar(64) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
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

    ''' <summary>
    ''' The database column is named Zip while the property is ZipCode; queries in SQL must use Zip.
    ''' </summary>
    <Column(Name:="Zip", Storage:="_ZipCode", DbType:="NVarChar(16) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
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

    <Column(Storage:="_EmailAddress", DbType:="NVarChar(128) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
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

    <Column(Storage:="_WebPageAddress", DbType:="NVarChar(128) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property WebPageAddress() As String
      Get
        Return Me._WebPageAddress
      End Get
      Set(ByVal value As String)
        If (String.Equals(Me._WebPageAddress, value) = False) Then
          Me.SendPropertyChanging()
          Me._WebPageAddress = value
          Me.SendPropertyChanged("WebPageAddress")
        End If
      End Set
    End Property

    <Column(Storage:="_Code", DbType:="NVarChar(60) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property Code() As String
      Get
        Return Me._Code
      End Get
      Set(ByVal value As String)
        If (String.Equals(Me._Code, value) = False) Then
          Me.SendPropertyChanging()
          Me._Code = value
          Me.SendPropertyChanged("Code")
        End If
      End Set
    End Property

    ''' <summary>
    ''' Rowversion column flagged IsVersion, so LINQ to SQL checks it when updating, and
    ''' AutoSync.Always reloads it after every insert and update. It is private because nothing in
    ''' this class reads it.
    ''' </summary>
    <Column(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, DbType:="rowversion", CanBeNull:=True, IsDbGenerated:=True, IsVersion:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private ReadOnly Property DBTimeStamp() As System.Data.Linq.Binary
      Get
        Return Me._DBTimeStamp
      End Get
    End Property

    <Column(Storage:="_AccountNumber", DbType:="NVarChar(32) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property AccountNumber() As String
      Get
        Return Me._AccountNumber
      End Get
      Set(ByVal value As String)
        If (String.Equals(Me._AccountNumber, value) = False) Then
          Me.SendPropertyChanging()
          Me._AccountNumber = value
          Me.SendPropertyChanged("AccountNumber")
        End If
      End Set
    End Property

    <Column(Storage:="_TaxNumber", DbType:="NVarChar(20) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property TaxNumber() As String
      Get
        Return Me._TaxNumber
      End Get
      Set(ByVal value As String)
        If (String.Equals(Me._TaxNumber, value) = False) Then
          Me.SendPropertyChanging()
          Me._TaxNumber = value
          Me.SendPropertyChanged("TaxNumber")
        End If
      End Set
    End Property

    ''' <summary>
    ''' The column is Int NOT NULL but the property is Nullable, so Nothing can sit in memory until
    ''' PrepareInstanceForUpdate replaces it with 0.
    ''' </summary>
    <Column(Name:="CurrencyID", Storage:="_CurrencyId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property CurrencyId() As Nullable(Of Integer)
      Get
        Return Me._CurrencyId
      End Get
      Set(ByVal value As Nullable(Of Integer))
        ' Nullable Equals treats two Nothing values as equal and otherwise compares the integers,
        ' so setting Nothing over Nothing raises no events.
        If (Me._CurrencyId.Equals(value) = False) Then
          Me.SendPropertyChanging()
          Me._CurrencyId = value
          Me.SendPropertyChanged("CurrencyId")
        End If
      End Set
    End Property

    <Column(Storage:="_PhoneNumber", DbType:="NVarChar(32) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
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

    <Column(Storage:="_FaxNumber", DbType:="NVarChar(32) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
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

    <Column(Storage:="_CustomText1", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property CustomText1() As String
      Get
        Return Me._CustomText1
      End Get
      Set(ByVal value As String)
        If (String.Equals(Me._CustomText1, value) = False) Then
          Me.SendPropertyChanging()
          Me._CustomText1 = value
          Me.SendPropertyChanged("CustomText1")
        End If
      End Set
    End Property

    <Column(Storage:="_CustomText2", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property CustomText2() As String
      Get
        Return Me._CustomText2
      End Get
      Set(ByVal value As String)
        If (String.Equals(Me._CustomText2, value) = False) Then
          Me.SendPropertyChanging()
          Me._CustomText2 = value
          Me.SendPropertyChanged("CustomText2")
        End If
      End Set
    End Property

    <Column(Storage:="_CustomText3", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property CustomText3() As String
      Get
        Return Me._CustomText3
      End Get
      Set(ByVal value As String)
        If (String.Equals(Me._CustomText3, value) = False) Then
          Me.SendPropertyChanging()
          Me._CustomText3 = value
          Me.SendPropertyChanged("CustomText3")
        End If
      End Set
    End Property

    <Column(Storage:="_CustomText4", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property CustomText4() As String
      Get
        Return Me._CustomText4
      End Get
      Set(ByVal value As String)
        If (String.Equals(Me._CustomText4, value) = False) Then
          Me.SendPropertyChanging()
          Me._CustomText4 = value
          Me.SendPropertyChanged("CustomText4")
        End If
      End Set
    End Property

    <Column(Storage:="_CustomText5", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property CustomText5() As String
      Get
        Return Me._CustomText5
      End Get
      Set(ByVal value As String)
        If (String.Equals(Me._CustomText5, value) = False) Then
          Me.SendPropertyChanging()
          Me._CustomText5 = value
          Me.SendPropertyChanged("CustomText5")
        End If
      End Set
    End Property

    <Column(Storage:="_CustomNumber1", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property CustomNumber1() As Double
      Get
        Return Me._CustomNumber1
      End Get
      Set(ByVal value As Double)
        ' Numeric setters use the = operator. Setting NaN never compares equal, even to a stored
        ' NaN, so it raises both events every time.
        If ((Me._CustomNumber1 = value) _
              = False) Then
          Me.SendPropertyChanging()
          Me._CustomNumber1 = value
          Me.SendPropertyChanged("CustomNumber1")
        End If
      End Set
    End Property

    <Column(Storage:="_CustomNumber2", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property CustomNumber2() As Double
      Get
        Return Me._CustomNumber2
      End Get
      Set(ByVal value As Double)
        If ((Me._CustomNumber2 = value) _
              = False) Then
          Me.SendPropertyChanging()
          Me._CustomNumber2 = value
          Me.SendPropertyChanged("CustomNumber2")
        End If
      End Set
    End Property

    <Column(Storage:="_CustomNumber3", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property CustomNumber3() As Double
      Get
        Return Me._CustomNumber3
      End Get
      Set(ByVal value As Double)
        If ((Me._CustomNumber3 = value) _
              = False) Then
          Me.SendPropertyChanging()
          Me._CustomNumber3 = value
          Me.SendPropertyChanged("CustomNumber3")
        End If
      End Set
    End Property

    <Column(Storage:="_CustomNumber4", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property CustomNumber4() As Double
      Get
        Return Me._CustomNumber4
      End Get
      Set(ByVal value As Double)
        If ((Me._CustomNumber4 = value) _
              = False) Then
          Me.SendPropertyChanging()
          Me._CustomNumber4 = value
          Me.SendPropertyChanged("CustomNumber4")
        End If
      End Set
    End Property

    <Column(Storage:="_CustomNumber5", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property CustomNumber5() As Double
      Get
        Return Me._CustomNumber5
      End Get
      Set(ByVal value As Double)
        If ((Me._CustomNumber5 = value) _
              = False) Then
          Me.SendPropertyChanging()
          Me._CustomNumber5 = value
          Me.SendPropertyChanged("CustomNumber5")
        End If
      End Set
    End Property

    ''' <summary>
    ''' The custom date columns are nullable DateTime, so Nothing is a valid stored value and no
    ''' default is forced.
    ''' </summary>
    <Column(Storage:="_CustomDate1", DbType:="DateTime", UpdateCheck:=UpdateCheck.Never)> _
    Public Property CustomDate1() As Nullable(Of Date)
      Get
        Return Me._CustomDate1
      End Get
      Set(ByVal value As Nullable(Of Date))
        If (Me._CustomDate1.Equals(value) = False) Then
          Me.SendPropertyChanging()
          Me._CustomDate1 = value
          Me.SendPropertyChanged("CustomDate1")
        End If
      End Set
    End Property

    <Column(Storage:="_CustomDate2", DbType:="DateTime", UpdateCheck:=UpdateCheck.Never)> _
    Public Property CustomDate2() As Nullable(Of Date)
      Get
        Return Me._CustomDate2
      End Get
      Set(ByVal value As Nullable(Of Date))
        If (Me._CustomDate2.Equals(value) = False) Then
          Me.SendPropertyChanging()
          Me._CustomDate2 = value
          Me.SendPropertyChanged("CustomDate2")
        End If
      End Set
    End Property

    <Column(Storage:="_CustomDate3", DbType:="DateTime", UpdateCheck:=UpdateCheck.Never)> _
    Public Property CustomDate3() As Nullable(Of Date)
      Get
        Return Me._CustomDate3
      End Get
      Set(ByVal value As Nullable(Of Date))
        If (Me._CustomDate3.Equals(value) = False) Then
          Me.SendPropertyChanging()
          Me._CustomDate3 = value
          Me.SendPropertyChanged("CustomDate3")
        End If
      End Set
    End Property

    <Column(Storage:="_CustomDate4", DbType:="DateTime", UpdateCheck:=UpdateCheck.Never)> _
    Public Property CustomDate4() As Nullable(Of Date)
      Get
        Return Me._CustomDate4
      End Get
      Set(ByVal value As Nullable(Of Date))
        If (Me._CustomDate4.Equals(value) = False) Then
          Me.SendPropertyChanging()
          Me._CustomDate4 = value
          Me.SendPropertyChanged("CustomDate4")
        End If
      End Set
    End Property

    <Column(Storage:="_CustomDate5", DbType:="DateTime", UpdateCheck:=UpdateCheck.Never)> _
    Public Property CustomDate5() As Nullable(Of Date)
      Get
        Return Me._CustomDate5
      End Get
      Set(ByVal value As Nullable(Of Date))
        If (Me._CustomDate5.Equals(value) = False) Then
          Me.SendPropertyChanging()
          Me._CustomDate5 = value
          Me.SendPropertyChanged("CustomDate5")
        End If
      End Set
    End Property

    ''' <summary>
    ''' NText NOT NULL column; the interface setter and PrepareInstanceForUpdate limit it to
    ''' 1073741823 characters.
    ''' </summary>
    <Column(Storage:="_Notes", DbType:="NText NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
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

    <Column(Storage:="_Terms", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property Terms() As String
      Get
        Return Me._Terms
      End Get
      Set(ByVal value As String)
        If (String.Equals(Me._Terms, value) = False) Then
          Me.SendPropertyChanging()
          Me._Terms = value
          Me.SendPropertyChanged("Terms")
        End If
      End Set
    End Property

    ''' <summary>
    ''' Stored in a Money column; Decimal equality decides whether the events fire, so 10 and 10.00
    ''' count as equal.
    ''' </summary>
    <Column(Storage:="_MinimumOrderAmount", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property MinimumOrderAmount() As Decimal
      Get
        Return Me._MinimumOrderAmount
      End Get
      Set(ByVal value As Decimal)
        If ((Me._MinimumOrderAmount = value) _
              = False) Then
          Me.SendPropertyChanging()
          Me._MinimumOrderAmount = value
          Me.SendPropertyChanged("MinimumOrderAmount")
        End If
      End Set
    End Property

    <Column(Storage:="_Active", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Active() As Boolean
      Get
        Return Me._Active
      End Get
      Set(ByVal value As Boolean)
        If ((Me._Active = value) _
              = False) Then
          Me.SendPropertyChanging()
          Me._Active = value
          Me.SendPropertyChanged("Active")
        End If
      End Set
    End Property

    <Column(Storage:="_POTemplate", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property POTemplate() As Integer
      Get
        Return Me._POTemplate
      End Get
      Set(ByVal value As Integer)
        If ((Me._POTemplate = value) _
              = False) Then
          Me.SendPropertyChanging()
          Me._POTemplate = value
          Me.SendPropertyChanged("POTemplate")
        End If
      End Set
    End Property

    ''' <summary>
    ''' Database-generated and private read-only; nothing in this class assigns it, so it only
    ''' carries values read from the database.
    ''' </summary>
    <Column(Storage:="_ChangeSrc", DbType:="Int NOT NULL", IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private ReadOnly Property ChangeSrc() As Integer
      Get
        Return Me._ChangeSrc
      End Get
    End Property

    <Column(Storage:="_SyncGUID", DbType:="UniqueIdentifier", IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private ReadOnly Property SyncGUID() As Nullable(Of Guid)
      Get
        Return Me._SyncGUID
      End Get
    End Property

    <Column(Storage:="_CreationDBTimeStamp", DbType:="BigInt", IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private ReadOnly Property CreationDBTimeStamp() As Nullable(Of Int64)
      Get
        Return Me._CreationDBTimeStamp
      End Get
    End Property

    ''' <summary>
    ''' One-to-many link: the SupplierList rows whose SupplierId equals this supplier's Id.
    ''' </summary>
    <Association(Name:="Supplier_SupplierList", Storage:="_ItemsSupplied", ThisKey:="Id", OtherKey:="SupplierId")> _
    Public Property ItemsSupplied() As EntitySet(Of SupplierList)
      Get
        Return Me._ItemsSupplied
      End Get
      Set(ByVal value As EntitySet(Of SupplierList))
        ' Assign copies the given items into the existing set instead of replacing the field, so
        ' the attach and detach callbacks wired in the constructor stay in effect.
        Me._ItemsSupplied.Assign(value)
      End Set
    End Property

    ''' <summary>
    ''' Foreign-key side of the Currency link, joining CurrencyId to Currency.Id.
    ''' </summary>
    <Association(Name:="Currency_Supplier", Storage:="_Currency", ThisKey:="CurrencyId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property Currency() As Currency
      Get
        Return Me._Currency.Entity
      End Get
      Set(ByVal value As Currency)
        ' Object.Equals treats assigning the same instance, or Nothing over Nothing, as no change,
        ' so no events are raised.
        Dim previousValue As Currency = Me._Currency.Entity
        If (Object.Equals(previousValue, value) = False) Then
          Me.SendPropertyChanging()
          ' Only the EntityRef's entity is replaced here; CurrencyId is a separate mapped property
          ' with its own setter.
          Me._Currency.Entity = value
          Me.SendPropertyChanged("Currency")
        End If
      End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Overridable hook used by every setter before a field changes; when no handler is attached,
    ''' the event is skipped and nothing is allocated.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
      If (Me.PropertyChangingEvent IsNot Nothing) Then
        ' Passes the shared empty-name args, so handlers learn that this entity is changing but
        ' not which property.
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
      End If
    End Sub

    ''' <summary>
    ''' Called after the field is written, with a new args object carrying the property name, so
    ''' handlers see the updated value when they read it.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
      If (Me.PropertyChangedEvent IsNot Nothing) Then
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
      End If
    End Sub

    ''' <summary>
    ''' EntitySet callback for a row added to ItemsSupplied: PropertyChanging is raised first, so
    ''' this supplier is flagged as changing before the row's Supplier reference is set to it.
    ''' </summary>
    Private Sub attach_ItemsSupplied(ByVal entity As SupplierList)
      Me.SendPropertyChanging()
      entity.Supplier = Me
    End Sub

    ''' <summary>
    ''' EntitySet callback for a row removed from ItemsSupplied: raises PropertyChanging, then
    ''' clears the row's Supplier reference so it no longer points here.
    ''' </summary>
    Private Sub detach_ItemsSupplied(ByVal entity As SupplierList)
      Me.SendPropertyChanging()
      entity.Supplier = Nothing
    End Sub

  End Class
