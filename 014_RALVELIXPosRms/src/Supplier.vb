' Maps one row of dbo.Supplier to a LINQ to SQL entity and exposes it through the ISupplier,
' IAddress and IEntity interfaces. Each public column property stores into a private field. Its
' setter raises PropertyChanging before the write and PropertyChanged after it, and does both only
' when the value actually differs, which lets a DataContext track edits. The interface members are
' private forwarders to those same public properties, so both views share one set of fields and
' one notification path. PrepareInstanceForUpdate passes each text field with a width limit to
' Truncate, defaults the currency id and stamps LastUpdated. Two associations link the supplier to
' its SupplierList rows and to a Currency.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports RALVELIX.Common.Extensions

''' <summary>
''' Binds the class to dbo.Supplier. Every Column below uses UpdateCheck.Never, so updates rest on
''' the DBTimeStamp version column for concurrency rather than on comparing old field values.
''' </summary>
<Table(Name:="dbo.Supplier")> _
Public Class Supplier
    Implements RALVELIX.Pos.Entities.ISupplier
    Implements INotifyPropertyChanging
    Implements INotifyPropertyChanged

#Region "Mapped Properties"
    ''' <summary>
    ''' LINQ to SQL reads and writes these backing fields by the Storage names given in the Column
    ''' attributes, so renaming a field means changing its matching Storage string too.
    ''' </summary>
    Private _Country As String

    ''' <summary>
    ''' Stays 0 unless a loaded row supplies it, because HQId is read-only and nothing in this class
    ''' assigns the field.
    ''' </summary>
    Private _HQID As Integer = 0

    ''' <summary>
    ''' Nothing here is the default Date value. Within this class, only PrepareInstanceForUpdate
    ''' writes the field; otherwise it changes only when a row is loaded.
    ''' </summary>
    Private _LastUpdated As Date = Nothing

    Private _State As String

    ''' <summary>
    ''' Remains 0 until the database assigns the identity on insert and AutoSync copies it back;
    ''' IEntity_IsNew relies on that 0.
    ''' </summary>
    Private _ID As Integer = 0

    Private _SupplierName As String

    Private _ContactName As String

    Private _Address1 As String

    Private _Address2 As String

    Private _City As String

    Private _Zip As String

    Private _EmailAddress As String

    Private _WebPageAddress As String

    Private _Code As String

    ''' <summary>
    ''' Holds the row version bytes produced by the database; the property over it is private, so
    ''' callers outside the class cannot set it.
    ''' </summary>
    Private _DBTimeStamp As Binary

    Private _AccountNumber As String

    Private _TaxNumber As String

    ''' <summary>
    ''' Nullable in memory even though the column is Int NOT NULL; PrepareInstanceForUpdate replaces
    ''' a missing value with 0.
    ''' </summary>
    Private _CurrencyID As Integer?

    Private _PhoneNumber As String

    Private _FaxNumber As String

    Private _CustomText1 As String

    Private _CustomText2 As String

    Private _CustomText3 As String

    Private _CustomText4 As String

    Private _CustomText5 As String

    ''' <summary>
    ''' Doubles default to 0, matching the Float NOT NULL columns, while the CustomDate fields are
    ''' nullable because their DateTime columns allow NULL.
    ''' </summary>
    Private _CustomNumber1 As Double

    Private _CustomNumber2 As Double

    Private _CustomNumber3 As Double

    Private _CustomNumber4 As Double

    Private _CustomNumber5 As Double

    Private _CustomDate1 As Date?

    Private _CustomDate2 As Date?

    Private _CustomDate3 As Date?

    Private _CustomDate4 As Date?

    Private _CustomDate5 As Date?

    Private _Notes As String

    Private _Terms As String

#End Region

#Region "Mapped Associations"

    ''' <summary>
    ''' Created once per instance with attach and detach callbacks, so adding or removing a
    ''' SupplierList here also sets or clears that row's Supplier back-reference.
    ''' </summary>
    Private _ItemsSupplied As EntitySet(Of SupplierList) = New EntitySet(Of SupplierList)(AddressOf attach_ItemsSupplied, AddressOf detach_ItemsSupplied)

    ''' <summary>
    ''' EntityRef is a structure, so Nothing gives an empty reference whose Entity is Nothing until
    ''' a Currency is assigned or loaded.
    ''' </summary>
    Private _Currency As EntityRef(Of Currency) = Nothing
#End Region

    ''' <summary>
    ''' Rewrites an instance in place. Each text property goes to Truncate with the width its Column
    ''' attribute declares (Code 17, Address1 30, EmailAddress 255, Terms 50), so a changed column
    ''' size must be changed in both places. A Nothing instance is ignored. Values are written back
    ''' through the public setters, so events fire only for results that differ from what was there.
    ''' </summary>
    Protected Friend Shared Sub PrepareInstanceForUpdate(ByVal instance As Supplier, ByVal currentDateTime As Date)
        If instance Is Nothing Then Return
        With instance
            .AccountNumber = .AccountNumber.Truncate(20)
            .Address1 = .Address1.Truncate(30)
            .Address2 = .Address2.Truncate(30)
            .City = .City.Truncate(30)
            .Code = .Code.Truncate(17)
            .ContactName = .ContactName.Truncate(30)
            .Country = .Country.Truncate(20)
            ' The column is Int NOT NULL while the property is nullable, so an unset id becomes 0
            ' instead of being sent as NULL. An id that already has a value is left alone.
            If Not .CurrencyId.HasValue Then .CurrencyId = 0
            .CustomText1 = .CustomText1.Truncate(30)
            .CustomText2 = .CustomText2.Truncate(30)
            .CustomText3 = .CustomText3.Truncate(30)
            .CustomText4 = .CustomText4.Truncate(30)
            .CustomText5 = .CustomText5.Truncate(30)
            .EmailAddress = .EmailAddress.Truncate(255)
            .FaxNumber = .FaxNumber.Truncate(30)
            ' Writes the field directly because LastUpdated has no setter. This skips
            ' SendPropertyChanging and SendPropertyChanged, so listeners get no notice of the new
            ' timestamp.
            ._LastUpdated = currentDateTime
            ' In Visual Basic ^ yields a Double, so the limit is 2^30 - 1 = 1073741823, the
            ' maximum character count of an NText column, converted to whatever parameter type
            ' Truncate takes.
            .Notes = .Notes.Truncate(2 ^ 30 - 1)
            .PhoneNumber = .PhoneNumber.Truncate(30)
            .State = .State.Truncate(20)
            .SupplierName = .SupplierName.Truncate(30)
            .TaxNumber = .TaxNumber.Truncate(20)
            .Terms = .Terms.Truncate(50)
            .WebpageAddress = .WebpageAddress.Truncate(255)
            .ZipCode = .ZipCode.Truncate(20)
        End With
    End Sub

    ''' <summary>
    ''' Id is an identity column filled only by the database, so 0 means the row has not been
    ''' inserted yet. After an insert, AutoSync replaces it and this returns False.
    ''' </summary>
    Private ReadOnly Property IEntity_IsNew() As Boolean Implements IEntity.IsNew
        Get
            Return Id = 0
        End Get
    End Property

    ''' <summary>
    ''' Interface members are private explicit implementations that forward to the public
    ''' properties, so storage and change notification stay in one place whichever view a caller
    ''' uses.
    ''' </summary>
    Private Property ISupplier_AccountNumber() As String Implements RALVELIX.Pos.Entities.ISupplier.AccountNumber
        Get
            Return AccountNumber
        End Get
        Set(ByVal value As String)
            AccountNumber = value
        End Set
    End Property

    Private Property IAddress_Address1() As String Implements RALVELIX.Pos.Entities.IAddress.Address1
        Get
            Return Address1
        End Get
        Set(ByVal value As String)
            Address1 = value
        End Set
    End Property

    Private Property IAddress_Address2() As String Implements RALVELIX.Pos.Entities.IAddress.Address2
        Get
            Return Address2
        End Get
        Set(ByVal value As String)
            Address2 = value
        End Set
    End Property

    Private Property IAddress_City() As String Implements RALVELIX.Pos.Entities.IAddress.City
        Get
            Return City
        End Get
        Set(ByVal value As String)
            City = value
        End Set
    End Property

    Private Property ISupplier_Code() As String Implements RALVELIX.Pos.Entities.ISupplier.Code
        Get
            Return Code
        End Get
        Set(ByVal value As String)
            Code = value
        End Set
    End Property

    ''' <summary>
    ''' CompanyName maps onto ContactName, not SupplierName. Setting it through IAddress overwrites
    ''' the contact, and it reads back the same value as ISupplier.ContactName.
    ''' </summary>
    Private Property IAddress_CompanyName() As String Implements RALVELIX.Pos.Entities.IAddress.CompanyName
        Get
            Return ContactName
        End Get
        Set(ByVal value As String)
            ContactName = value
        End Set
    End Property

    Private Property ISupplier_ContactName() As String Implements RALVELIX.Pos.Entities.ISupplier.ContactName
        Get
            Return ContactName
        End Get
        Set(ByVal value As String)
            ContactName = value
        End Set
    End Property

    Private Property IAddress_Country() As String Implements RALVELIX.Pos.Entities.IAddress.Country
        Get
            Return Country
        End Get
        Set(ByVal value As String)
            Country = value
        End Set
    End Property

    Private Property ISupplier_Currency() As RALVELIX.Pos.Entities.ICurrency Implements RALVELIX.Pos.Entities.ISupplier.Currency
        Get
            Return Me.Currency
        End Get
        Set(ByVal value As RALVELIX.Pos.Entities.ICurrency)
            ' TryCast turns an ICurrency that is not this Currency class into Nothing, so such a
            ' value clears the association instead of throwing.
            Me.Currency = TryCast(value, Currency)
        End Set
    End Property

    Private Property ISupplier_CustomDate1() As Date? Implements RALVELIX.Pos.Entities.ISupplier.CustomDate1
        Get
            Return CustomDate1
        End Get
        Set(ByVal value As Date?)
            CustomDate1 = value
        End Set
    End Property

    Private Property ISupplier_CustomDate2() As Date? Implements RALVELIX.Pos.Entities.ISupplier.CustomDate2
        Get
            Return CustomDate2
        End Get
        Set(ByVal value As Date?)
            CustomDate2 = value
        End Set
    End Property

    Private Property ISupplier_CustomDate3() As Date? Implements RALVELIX.Pos.Entities.ISupplier.CustomDate3
        Get
            Return CustomDate3
        End Get
        Set(ByVal value As Date?)
            CustomDate3 = value
        End Set
    End Property

    Private Property ISupplier_CustomDate4() As Date? Implements RALVELIX.Pos.Entities.ISupplier.CustomDate4
        Get
            Return CustomDate4
        End Get
        Set(ByVal value As Date?)
            CustomDate4 = value
        End Set
    End Property

    Private Property ISupplier_CustomDate5() As Date? Implements RALVELIX.Pos.Entities.ISupplier.CustomDate5
        Get
            Return CustomDate5
        End Get
        Set(ByVal value As Date?)
            CustomDate5 = value
        End Set
    End Property

    Private Property ISupplier_CustomNumber1() As Double Implements RALVELIX.Pos.Entities.ISupplier.CustomNumber1
        Get
            Return CustomNumber1
        End Get
        Set(ByVal value As Double)
            CustomNumber1 = value
        End Set
    End Property

    Private Property ISupplier_CustomNumber2() As Double Implements RALVELIX.Pos.Entities.ISupplier.CustomNumber2
        Get
            Return CustomNumber2
        End Get
        Set(ByVal value As Double)
            CustomNumber2 = value
        End Set
    End Property

    Private Property ISupplier_CustomNumber3() As Double Implements RALVELIX.Pos.Entities.ISupplier.CustomNumber3
        Get
            Return CustomNumber3
        End Get
        Set(ByVal value As Double)
            CustomNumber3 = value
        End Set
    End Property

    Private Property ISupplier_CustomNumber4() As Double Implements RALVELIX.Pos.Entities.ISupplier.CustomNumber4
        Get
            Return CustomNumber4
        End Get
        Set(ByVal value As Double)
            CustomNumber4 = value
        End Set
    End Property

    Private Property ISupplier_CustomNumber5() As Double Implements RALVELIX.Pos.Entities.ISupplier.CustomNumber5
        Get
            Return CustomNumber5
        End Get
        Set(ByVal value As Double)
            CustomNumber5 = value
        End Set
    End Property

    Private Property ISupplier_CustomText1() As String Implements RALVELIX.Pos.Entities.ISupplier.CustomText1
        Get
            Return CustomText1
        End Get
        Set(ByVal value As String)
            CustomText1 = value
        End Set
    End Property

    Private Property ISupplier_CustomText2() As String Implements RALVELIX.Pos.Entities.ISupplier.CustomText2
        Get
            Return CustomText2
        End Get
        Set(ByVal value As String)
            CustomText2 = value
        End Set
    End Property

    Private Property ISupplier_CustomText3() As String Implements RALVELIX.Pos.Entities.ISupplier.CustomText3
        Get
            Return CustomText3
        End Get
        Set(ByVal value As String)
            CustomText3 = value
        End Set
    End Property

    Private Property ISupplier_CustomText4() As String Implements RALVELIX.Pos.Entities.ISupplier.CustomText4
        Get
            Return CustomText4
        End Get
        Set(ByVal value As String)
            CustomText4 = value
        End Set
    End Property

    Private Property ISupplier_CustomText5() As String Implements RALVELIX.Pos.Entities.ISupplier.CustomText5
        Get
            Return CustomText5
        End Get
        Set(ByVal value As String)
            CustomText5 = value
        End Set
    End Property

    Private Property ISupplier_EmailAddress() As String Implements RALVELIX.Pos.Entities.ISupplier.EmailAddress
        Get
            Return EmailAddress
        End Get
        Set(ByVal value As String)
            EmailAddress = value
        End Set
    End Property

    Private Property IAddress_FaxNumber() As String Implements RALVELIX.Pos.Entities.IAddress.FaxNumber
        Get
            Return FaxNumber
        End Get
        Set(ByVal value As String)
            FaxNumber = value
        End Set
    End Property

    ''' <summary>
    ''' HQId, Id and LastUpdated are read-only through the interfaces as well. Only a database load,
    ''' plus PrepareInstanceForUpdate for LastUpdated, changes them.
    ''' </summary>
    Private ReadOnly Property ISupplier_HQId() As Integer Implements RALVELIX.Pos.Entities.ISupplier.HQId
        Get
            Return HQId
        End Get
    End Property

    Private ReadOnly Property IEntity_Id() As Integer Implements IEntity.Id
        Get
            Return Id
        End Get
    End Property

    Private ReadOnly Property ISupplier_LastUpdated() As Date Implements RALVELIX.Pos.Entities.ISupplier.LastUpdated
        Get
            Return LastUpdated
        End Get
    End Property

    ''' <summary>
    ''' IAddress gets the supplier name read-only here, while the ISupplier.SupplierName member
    ''' below can also write it.
    ''' </summary>
    Private ReadOnly Property IAddress_Name() As String Implements RALVELIX.Pos.Entities.IAddress.Name
        Get
            Return SupplierName
        End Get
    End Property

    Private Property ISupplier_Notes() As String Implements RALVELIX.Pos.Entities.ISupplier.Notes
        Get
            Return Notes
        End Get
        Set(ByVal value As String)
            Notes = value
        End Set
    End Property

    Private Property IAddress_PhoneNumber() As String Implements RALVELIX.Pos.Entities.IAddress.PhoneNumber
        Get
            Return PhoneNumber
        End Get
        Set(ByVal value As String)
            PhoneNumber = value
        End Set
    End Property

    Private Property IAddress_State() As String Implements RALVELIX.Pos.Entities.IAddress.State
        Get
            Return State
        End Get
        Set(ByVal value As String)
            State = value
        End Set
    End Property

    ''' <summary>
    ''' Still forwards both ways. The attributes only warn at compile time and hide the member in
    ''' editors; they do not block calls made through ISupplier.
    ''' </summary>
    <Obsolete("Please use Supplier.SupplierName instead.")> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Private Property ISupplier_SupplierName() As String Implements RALVELIX.Pos.Entities.ISupplier.SupplierName
        Get
            Return SupplierName
        End Get
        Set(ByVal value As String)
            SupplierName = value
        End Set
    End Property

    Private Property ISupplier_TaxNumber() As String Implements RALVELIX.Pos.Entities.ISupplier.TaxNumber
        Get
            Return TaxNumber
        End Get
        Set(ByVal value As String)
            TaxNumber = value
        End Set
    End Property

    Private Property ISupplier_Terms() As String Implements RALVELIX.Pos.Entities.ISupplier.Terms
        Get
            Return Terms
        End Get
        Set(ByVal value As String)
            Terms = value
        End Set
    End Property

    Private Property ISupplier_WebpageAddress() As String Implements RALVELIX.Pos.Entities.ISupplier.WebpageAddress
        Get
            Return WebpageAddress
        End Get
        Set(ByVal value As String)
            WebpageAddress = value
        End Set
    End Property

    Private Property IAddress_ZipCode() As String Implements RALVELIX.Pos.Entities.IAddress.ZipCode
        Get
            Return ZipCode
        End Get
        Set(ByVal value As String)
            ZipCode = value
        End Set
    End Property

    ''' <summary>
    ''' LINQ to SQL needs a public parameterless constructor to materialize rows; the field
    ''' initializers above supply the starting values.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' String.Equals is ordinal and treats Nothing as equal only to Nothing, so reassigning
    ''' identical text raises no events and the DataContext sees no change. PropertyChanging fires
    ''' before the field is written so a tracker can still capture the original value.
    ''' </summary>
    <Column(Storage:="_Country", CanBeNull:=False, DbType:="NVarChar(20) NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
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
    ''' Has no setter; LINQ to SQL fills the value through the _HQID storage field when it reads a
    ''' row.
    ''' </summary>
    <Column(Name:="HQID", Storage:="_HQID", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property HQId() As Integer
        Get
            Return Me._HQID
        End Get
    End Property

    <Column(Storage:="_LastUpdated", DbType:="DateTime NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property LastUpdated() As Date
        Get
            Return Me._LastUpdated
        End Get
    End Property

    <Column(Storage:="_State", CanBeNull:=False, DbType:="NVarChar(20) NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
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
    ''' Primary key generated by the database; AutoSync.OnInsert reads the new identity back into
    ''' _ID after an insert.
    ''' </summary>
    <Column(Name:="ID", Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property Id() As Integer
        Get
            Return Me._ID
        End Get
    End Property

    <Column(Storage:="_SupplierName", CanBeNull:=False, DbType:="NVarChar(30) NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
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

    <Column(Storage:="_ContactName", CanBeNull:=False, DbType:="NVarChar(30) NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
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

    <Column(Storage:="_Address1", CanBeNull:=False, DbType:="NVarChar(30) NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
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

    <Column(Storage:="_Address2", CanBeNull:=False, DbType:="NVarChar(30) NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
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

    <Column(Storage:="_City", CanBeNull:=False, DbType:="NVarChar(30) NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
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
    ''' The database column is named Zip, while the property and the raised event use ZipCode, and
    ''' queries refer to the property name.
    ''' </summary>
    <Column(Name:="Zip", Storage:="_Zip", CanBeNull:=False, DbType:="NVarChar(20) NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property ZipCode() As String
        Get
            Return Me._Zip
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Zip, value) = False) Then
                Me.SendPropertyChanging()
                Me._Zip = value
                Me.SendPropertyChanged("ZipCode")
            End If
        End Set
    End Property

    <Column(Storage:="_EmailAddress", CanBeNull:=False, DbType:="NVarChar(255) NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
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

    ''' <summary>
    ''' The column is WebPageAddress while the property is WebpageAddress; the raised event uses the
    ''' property spelling.
    ''' </summary>
    <Column(Name:="WebPageAddress", Storage:="_WebPageAddress", CanBeNull:=False, DbType:="NVarChar(255) NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property WebpageAddress() As String
        Get
            Return Me._WebPageAddress
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._WebPageAddress, value) = False) Then
                Me.SendPropertyChanging()
                Me._WebPageAddress = value
                Me.SendPropertyChanged("WebpageAddress")
            End If
        End Set
    End Property

    <Column(Storage:="_Code", CanBeNull:=False, DbType:="NVarChar(17) NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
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
    ''' IsVersion with AutoSync.Always makes LINQ to SQL refresh these bytes after each insert and
    ''' update and include them in the update's WHERE clause. If the row was changed elsewhere in
    ''' the meantime, the submit raises a change conflict.
    ''' </summary>
    <Column(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, CanBeNull:=True, DbType:="rowversion", IsDbGenerated:=True, IsVersion:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private Property DBTimeStamp() As Binary
        Get
            Return Me._DBTimeStamp
        End Get
        Set(ByVal value As Binary)
            If (Object.Equals(Me._DBTimeStamp, value) = False) Then
                Me.SendPropertyChanging()
                Me._DBTimeStamp = value
                Me.SendPropertyChanged("DBTimeStamp")
            End If
        End Set
    End Property

    <Column(Storage:="_AccountNumber", CanBeNull:=False, DbType:="NVarChar(20) NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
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

    <Column(Storage:="_TaxNumber", CanBeNull:=False, DbType:="NVarChar(20) NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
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
    ''' Private key behind the Currency association, where ThisKey is CurrencyId. Nullable Equals
    ''' compares HasValue as well as the value, so going from Nothing to 0 counts as a change and
    ''' raises both events.
    ''' </summary>
    <Column(Name:="CurrencyID", Storage:="_CurrencyID", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Private Property CurrencyId() As Integer?
        Get
            Return Me._CurrencyID
        End Get
        Set(ByVal value As Integer?)
            If (Me._CurrencyID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._CurrencyID = value
                Me.SendPropertyChanged("CurrencyId")
            End If
        End Set
    End Property

    <Column(Storage:="_PhoneNumber", CanBeNull:=False, DbType:="NVarChar(30) NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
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

    <Column(Storage:="_FaxNumber", CanBeNull:=False, DbType:="NVarChar(30) NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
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

    <Column(Storage:="_CustomText1", CanBeNull:=False, DbType:="NVarChar(30) NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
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

    <Column(Storage:="_CustomText2", CanBeNull:=False, DbType:="NVarChar(30) NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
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

    <Column(Storage:="_CustomText3", CanBeNull:=False, DbType:="NVarChar(30) NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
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

    <Column(Storage:="_CustomText4", CanBeNull:=False, DbType:="NVarChar(30) NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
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

    <Column(Storage:="_CustomText5", CanBeNull:=False, DbType:="NVarChar(30) NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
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

    ''' <summary>
    ''' Compared with &lt;&gt;, so assigning NaN always counts as a change, since NaN is never equal
    ''' to itself, even when the field already holds NaN.
    ''' </summary>
    <Column(Storage:="_CustomNumber1", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property CustomNumber1() As Double
        Get
            Return Me._CustomNumber1
        End Get
        Set(ByVal value As Double)
            If (Me._CustomNumber1 <> value) Then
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
            If (Me._CustomNumber2 <> value) Then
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
            If (Me._CustomNumber3 <> value) Then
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
            If (Me._CustomNumber4 <> value) Then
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
            If (Me._CustomNumber5 <> value) Then
                Me.SendPropertyChanging()
                Me._CustomNumber5 = value
                Me.SendPropertyChanged("CustomNumber5")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Equals treats two Nothing values as equal and Nothing versus a date as different,
    ''' so clearing an already empty date raises no events.
    ''' </summary>
    <Column(Storage:="_CustomDate1", DbType:="DateTime", UpdateCheck:=UpdateCheck.Never)> _
    Public Property CustomDate1() As Date?
        Get
            Return Me._CustomDate1
        End Get
        Set(ByVal value As Date?)
            If (Me._CustomDate1.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._CustomDate1 = value
                Me.SendPropertyChanged("CustomDate1")
            End If
        End Set
    End Property

    <Column(Storage:="_CustomDate2", DbType:="DateTime", UpdateCheck:=UpdateCheck.Never)> _
    Public Property CustomDate2() As Date?
        Get
            Return Me._CustomDate2
        End Get
        Set(ByVal value As Date?)
            If (Me._CustomDate2.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._CustomDate2 = value
                Me.SendPropertyChanged("CustomDate2")
            End If
        End Set
    End Property

    <Column(Storage:="_CustomDate3", DbType:="DateTime", UpdateCheck:=UpdateCheck.Never)> _
    Public Property CustomDate3() As Date?
        Get
            Return Me._CustomDate3
        End Get
        Set(ByVal value As Date?)
            If (Me._CustomDate3.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._CustomDate3 = value
                Me.SendPropertyChanged("CustomDate3")
            End If
        End Set
    End Property

    <Column(Storage:="_CustomDate4", DbType:="DateTime", UpdateCheck:=UpdateCheck.Never)> _
    Public Property CustomDate4() As Date?
        Get
            Return Me._CustomDate4
        End Get
        Set(ByVal value As Date?)
            If (Me._CustomDate4.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._CustomDate4 = value
                Me.SendPropertyChanged("CustomDate4")
            End If
        End Set
    End Property

    <Column(Storage:="_CustomDate5", DbType:="DateTime", UpdateCheck:=UpdateCheck.Never)> _
    Public Property CustomDate5() As Date?
        Get
            Return Me._CustomDate5
        End Get
        Set(ByVal value As Date?)
            If (Me._CustomDate5.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._CustomDate5 = value
                Me.SendPropertyChanged("CustomDate5")
            End If
        End Set
    End Property

    ''' <summary>
    ''' NText holds far longer text than the other string columns; PrepareInstanceForUpdate uses
    ''' 1073741823 as its limit.
    ''' </summary>
    <Column(Storage:="_Notes", CanBeNull:=False, DbType:="NText NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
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

    <Column(Storage:="_Terms", CanBeNull:=False, DbType:="NVarChar(50) NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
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
    ''' One-to-many link joining this Id to SupplierList.SupplierId.
    ''' </summary>
    <Association(Name:="Supplier_SupplierList", Storage:="_ItemsSupplied", ThisKey:="Id", OtherKey:="SupplierId")> _
    Public Property ItemsSupplied() As EntitySet(Of SupplierList)
        Get
            Return Me._ItemsSupplied
        End Get
        Set(ByVal value As EntitySet(Of SupplierList))
            ' Assign copies the given items into the existing EntitySet rather than replacing the
            ' field, so the attach and detach callbacks stay in effect for the new contents.
            Me._ItemsSupplied.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Foreign-key side of Currency_Supplier, joined on CurrencyId to Currency.Id.
    ''' </summary>
    <Association(Name:="Currency_Supplier", Storage:="_Currency", ThisKey:="CurrencyId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property Currency() As Currency
        Get
            Return Me._Currency.Entity
        End Get
        Set(ByVal value As Currency)
            ' Object.Equals on the referenced entities, so assigning the same Currency again
            ' raises nothing. The setter swaps only the referenced entity held by the EntityRef.
            If (Object.Equals(Me._Currency.Entity, value) = False) Then
                Me.SendPropertyChanging()
                Me._Currency.Entity = value
                Me.SendPropertyChanged("Currency")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Shared and created once with an empty property name, so every PropertyChanging event carries
    ''' the same arguments and does not say which property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Called by each setter and by the ItemsSupplied callbacks before anything is modified.
    ''' Handlers run only if something has subscribed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) _
                    = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub


    ''' <summary>
    ''' Called after the field is written, with the property name rather than the field or column
    ''' name, for example ZipCode rather than Zip.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' The EntitySet invokes this when an item is added. Setting the item's Supplier keeps the
    ''' other side of the relationship pointing at this supplier.
    ''' </summary>
    Private Sub attach_ItemsSupplied(ByVal entity As SupplierList)
        Me.SendPropertyChanging()
        entity.Supplier = Me
    End Sub

    ''' <summary>
    ''' The EntitySet invokes this when an item is removed from ItemsSupplied. Clearing the
    ''' back-reference keeps that SupplierList from still pointing at this supplier.
    ''' </summary>
    Private Sub detach_ItemsSupplied(ByVal entity As SupplierList)
        Me.SendPropertyChanging()
        entity.Supplier = Nothing
    End Sub

End Class
