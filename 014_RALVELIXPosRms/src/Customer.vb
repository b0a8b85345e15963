' Maps one row of the dbo.Customer table to an object through LINQ to SQL attributes, and offers
' it both as public column properties and as the ICustomer and IAddress interfaces, whose private
' implementations forward to those properties. Each settable column property raises
' PropertyChanging before and PropertyChanged after a real change, which is how LINQ to SQL's
' change tracking and any data bindings learn of edits. Related rows are reached through EntitySet
' collections for ship-to addresses and transactions and EntityRef links for sales rep, shipping
' service, primary ship-to, account type and cashier. PrepareInstanceForUpdate, when called before
' saving, cuts strings to their column widths, turns null foreign-key ids into 0 and stamps
' LastUpdated. The constructor and the interface date setters put 1753-01-01 where a date would
' otherwise be null.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports RALVELIX.Common
Imports RALVELIX.Data
Imports RALVELIX.Pos.Entities

<Table(Name:="dbo.Customer")> _
Public Class Customer
    Implements ICustomer, System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Set once by the shared constructor and then written wherever a nullable date would otherwise
    ''' stay Nothing: by OnCreated for seven date fields and by the five ICustomer CustomDate
    ''' setters. 1753-01-01 is the earliest day a SQL Server datetime column holds, while a default
    ''' DateTime is 0001-01-01, which lies below that range.
    ''' </summary>
    Private Shared ReadOnly RmsDefaultDate As DateTime

#Region "Fields"
    ''' <summary>
    ''' Backing fields named in the Storage arguments of the Column and Association attributes
    ''' below. LINQ to SQL reads and writes these fields directly when loading and saving, so
    ''' assigning one in code skips the change events that the public setters raise.
    ''' </summary>
    Private _AccountBalance As Decimal
    Private _AccountNumber As String
    Private _AccountOpened As DateTime
    ''' <summary>
    ''' The five Nullable(Of Integer) id fields (account type, shipping service, cashier, sales rep,
    ''' primary ship-to) map to Int NOT NULL columns; PrepareInstanceForUpdate replaces a Nothing in
    ''' any of them with 0 before saving.
    ''' </summary>
    Private _AccountTypeId As Nullable(Of Integer)
    Private _Address1 As String
    Private _Address2 As String
    Private _AssessFinanceCharges As Boolean
    Private _Company As String
    Private _Country As String
    Private _City As String
    Private _CreditLimit As Decimal
    Private _CurrentDiscount As Single
    Private _CustomDate1 As Nullable(Of Date)
    Private _CustomDate2 As Nullable(Of Date)
    Private _CustomDate3 As Nullable(Of Date)
    Private _CustomDate4 As Nullable(Of Date)
    Private _CustomDate5 As Nullable(Of Date)
    Private _CustomNumber1 As Double
    Private _CustomNumber2 As Double
    Private _CustomNumber3 As Double
    Private _CustomNumber4 As Double
    Private _CustomNumber5 As Double
    Private _CustomText1 As String
    Private _CustomText2 As String
    Private _CustomText3 As String
    Private _CustomText4 As String
    Private _CustomText5 As String
    ''' <summary>
    ''' Holds the rowversion value for the row; Nothing on a new object until the database supplies
    ''' one.
    ''' </summary>
    Private _DBTimeStamp As System.Data.Linq.Binary
    Private _DefaultShippingServiceId As Nullable(Of Integer)
    Private _EmailAddress As String
    Private _Employee As Boolean
    Private _FaxNumber As String
    Private _FirstName As String
    Private _GlobalCustomer As Boolean
    Private _HqId As Integer
    Private _Id As Integer
    Private _LastClosingBalance As Decimal
    Private _LastClosingDate As Nullable(Of Date)
    Private _LastName As String
    Private _LastStartingDate As Nullable(Of Date)
    Private _LastUpdated As DateTime
    Private _LastVisit As DateTime
    Private _LayawayCustomer As Boolean
    Private _LimitPurchase As Boolean
    Private _Notes As String
    Private _PictureName As String
    Private _PhoneNumber As String
    ''' <summary>
    ''' Stored in a SmallInt NOT NULL column; the property compares values with Object.Equals.
    ''' </summary>
    Private _PriceLevel As PriceLevel
    Private _PrimaryCashierId As Nullable(Of Integer)
    Private _PrimarySalesRepId As Nullable(Of Integer)
    Private _PrimaryShipToId As Nullable(Of Integer)
    Private _State As String
    Private _StoreId As Integer
    Private _TaxExempt As Boolean
    Private _TaxNumber As String
    Private _Title As String
    Private _TotalSales As Decimal
    Private _TotalSavings As Decimal
    Private _TotalVisits As Integer
    Private _ZipCode As String
    ''' <summary>
    ''' The two EntitySet and five EntityRef fields are created in the instance constructor, and
    ''' nothing in this class reassigns them afterwards; ShipToAddresses and Transactions setters
    ''' copy into the existing sets with Assign instead.
    ''' </summary>
    Private _ShipTos As EntitySet(Of ShipTo)
    Private _Transactions As EntitySet(Of Transaction)
    Private _PrimarySalesRep As EntityRef(Of SalesRep)
    Private _DefaultShippingService As EntityRef(Of ShippingService)
    Private _PrimaryShipTo As EntityRef(Of ShipTo)
    Private _AccountType As EntityRef(Of AccountType)
    Private _PrimaryCashier As EntityRef(Of Cashier)
#End Region

    ''' <summary>
    ''' Runs once, before the type is first used, so RmsDefaultDate is already set when any instance
    ''' constructor reaches OnCreated.
    ''' </summary>
    Shared Sub New()
        ' it causes exception if a date is out of range that is used by SqlDataTime class @ floor level. To prevent such exception need to set default value for date
        RmsDefaultDate = New DateTime(1753, 1, 1)
    End Sub

    ''' <summary>
    ''' Called last by the constructor. It tests the dates through their properties and writes the
    ''' fields directly, so no change events fire. In a plain new Customer the constructor has just
    ''' set LastClosingDate and LastStartingDate to Nothing and the custom dates start as Nothing,
    ''' so all seven end up holding 1753-01-01. AccountOpened, LastUpdated and LastVisit are not
    ''' nullable and are not touched here, so they keep 0001-01-01 from the constructor.
    ''' </summary>
    Private Sub OnCreated()
        If CustomDate1 Is Nothing Then _CustomDate1 = RmsDefaultDate
        If CustomDate2 Is Nothing Then _CustomDate2 = RmsDefaultDate
        If CustomDate3 Is Nothing Then _CustomDate3 = RmsDefaultDate
        If CustomDate4 Is Nothing Then _CustomDate4 = RmsDefaultDate
        If CustomDate5 Is Nothing Then _CustomDate5 = RmsDefaultDate
        If LastClosingDate Is Nothing Then _LastClosingDate = RmsDefaultDate
        If LastStartingDate Is Nothing Then _LastStartingDate = RmsDefaultDate
    End Sub

#Region "Partial Entity Methods"
    ''' <summary>
    ''' Brings an instance into a shape its columns accept before an update. Strings are passed
    ''' through Extensions.Truncate with the width of their column, null foreign-key ids become 0,
    ''' and LastUpdated takes currentDateTime. Truncation and id changes go through the public or
    ''' private setters, so each real change raises the usual change events; the timestamp is
    ''' written to the field.
    ''' </summary>
    Protected Friend Shared Sub PrepareInstanceForUpdate(ByVal instance As Customer, ByVal currentDateTime As DateTime)

        ' A Nothing instance is ignored without error, so callers may pass an unchecked reference.
        If instance Is Nothing Then Return

        With instance
            ' Each limit equals the width in that property's DbType: AccountNumber is
            ' NVarChar(20), so 20 is passed; EmailAddress is NVarChar(255), so 255; ZipCode is
            ' NVarChar(15), so 15.
            .AccountNumber = Extensions.Truncate(.AccountNumber, 20)
            ' AccountTypeID is Int NOT NULL, so a missing link is saved as 0. Assigning through
            ' the private setter means a Nothing-to-0 change counts as a change, since
            ' Nothing.Equals(0) is False for Nullable(Of Integer).
            If .AccountTypeId Is Nothing Then
                .AccountTypeId = 0
            End If
            ' Address1 is stored in the column named Address, which is declared NVarChar(50).
            .Address1 = Extensions.Truncate(.Address1, 50)
            .Address2 = Extensions.Truncate(.Address2, 50)
            .City = Extensions.Truncate(.City, 50)
            ' CompanyName writes the Company column, also NVarChar(50).
            .CompanyName = Extensions.Truncate(.CompanyName, 50)
            .Country = Extensions.Truncate(.Country, 20)
            .CustomText1 = Extensions.Truncate(.CustomText1, 30)
            .CustomText2 = Extensions.Truncate(.CustomText2, 30)
            .CustomText3 = Extensions.Truncate(.CustomText3, 30)
            .CustomText4 = Extensions.Truncate(.CustomText4, 30)
            .CustomText5 = Extensions.Truncate(.CustomText5, 30)
            ' Same null-to-0 rule for the DefaultShippingServiceID column.
            If .DefaultShippingServiceId Is Nothing Then
                .DefaultShippingServiceId = 0
            End If
            .EmailAddress = Extensions.Truncate(.EmailAddress, 255)
            .FaxNumber = Extensions.Truncate(.FaxNumber, 30)
            .FirstName = Extensions.Truncate(.FirstName, 30)
            .LastName = Extensions.Truncate(.LastName, 50)
            ' LastUpdated has no setter, so the field is written directly and no change event
            ' fires for it. Passing the same currentDateTime for several instances gives them
            ' identical LastUpdated values.
            ._LastUpdated = currentDateTime
            ' 1073741823 is 2^30 − 1, the character limit of the NText type that Notes is mapped
            ' to.
            .Notes = Extensions.Truncate(.Notes, 1073741823)
            .PhoneNumber = Extensions.Truncate(.PhoneNumber, 30)
            .PictureName = Extensions.Truncate(.PictureName, 50)
            ' The cashier, sales rep and primary ship-to ids follow the same null-to-0 rule as
            ' AccountTypeId, matching their Int NOT NULL columns.
            If .PrimaryCashierId Is Nothing Then
                .PrimaryCashierId = 0
            End If
            If .PrimarySalesRepId Is Nothing Then
                .PrimarySalesRepId = 0
            End If
            If .PrimaryShipToId Is Nothing Then
                .PrimaryShipToId = 0
            End If
            ' State, TaxNumber and Title are all NVarChar(20) columns; ZipCode below is
            ' NVarChar(15) in the column named Zip.
            .State = Extensions.Truncate(.State, 20)
            .TaxNumber = Extensions.Truncate(.TaxNumber, 20)
            .Title = Extensions.Truncate(.Title, 20)
            .ZipCode = Extensions.Truncate(.ZipCode, 15)
        End With

    End Sub
#End Region

    ''' <summary>
    ''' Computed on each read from two overridable properties and never stored. With CreditLimit 500
    ''' and AccountBalance 120.50 the result is 379.50; with a balance of 650 it is −150, since
    ''' nothing clamps it at zero.
    ''' </summary>
    Public Overridable ReadOnly Property AvailableCredit As Decimal Implements ICustomer.AvailableCredit
        Get
            Return CreditLimit - AccountBalance
        End Get
    End Property

    ''' <summary>
    ''' VB's &amp; treats a Nothing string as empty, so FirstName "Ann" and LastName "Lee" give "Ann
    ''' Lee", while a Nothing first name gives " Lee" with a leading space. IAddress.Name returns
    ''' this value.
    ''' </summary>
    Public Overridable ReadOnly Property FullName As String Implements ICustomer.FullName
        Get
            Return FirstName & " " & LastName
        End Get
    End Property

    #Region "ICustomer"

    ''' <summary>
    ''' The members in this region are private explicit implementations: code holding an ICustomer
    ''' or IAddress reaches the public properties through them, and a few add a rule of their own,
    ''' such as date defaulting, truncation or a cast.
    ''' </summary>
    Private Property ICustomer_AccountBalance() As Decimal Implements ICustomer.AccountBalance
        Get
            Return AccountBalance
        End Get
        Set(ByVal value As Decimal)
            AccountBalance = value
        End Set
    End Property

    Private Property ICustomer_AccountNumber() As String Implements ICustomer.AccountNumber
        Get
            Return AccountNumber
        End Get
        Set(ByVal value As String)
            AccountNumber = value
        End Set
    End Property

    Private ReadOnly Property ICustomer_AccountOpened() As Date Implements ICustomer.AccountOpened
        Get
            Return AccountOpened
        End Get
    End Property

    ''' <summary>
    ''' The interface works with IAccountType, but the mapped link needs the concrete AccountType
    ''' class.
    ''' </summary>
    Private Property ICustomer_AccountType() As IAccountType Implements ICustomer.AccountType
        Get
            Return Me.AccountType
        End Get
        Set(ByVal value As IAccountType)
            ' TryCast yields Nothing for any IAccountType that is not an AccountType, so such a
            ' value clears the link instead of throwing.
            Me.AccountType = TryCast(value, AccountType)
        End Set
    End Property


    ''' <summary>
    ''' IAddress members are implemented here although the class lists only ICustomer, so ICustomer
    ''' must include IAddress; IEntity members below follow the same rule.
    ''' </summary>
    Private Property IAddress_Address1() As String Implements IAddress.Address1
        Get
            Return Address1
        End Get
        Set(ByVal value As String)
            Address1 = value
        End Set
    End Property

    Private Property IAddress_Address2() As String Implements IAddress.Address2
        Get
            Return Address2
        End Get
        Set(ByVal value As String)
            Address2 = value
        End Set
    End Property

    Private Property ICustomer_AssessFinanceCharges() As Boolean Implements ICustomer.AssessFinanceCharges
        Get
            Return AssessFinanceCharges
        End Get
        Set(ByVal value As Boolean)
            AssessFinanceCharges = value
        End Set
    End Property

    Private Property IAddress_City() As String Implements IAddress.City
        Get
            Return City
        End Get
        Set(ByVal value As String)
            City = value
        End Set
    End Property

    Private Property IAddress_CompanyName() As String Implements IAddress.CompanyName
        Get
            Return CompanyName
        End Get
        Set(ByVal value As String)
            CompanyName = value
        End Set
    End Property

    Private Property IAddress_Country() As String Implements IAddress.Country
        Get
            Return Country
        End Get
        Set(ByVal value As String)
            Country = value
        End Set
    End Property

    Private Property ICustomer_CreditLimit() As Decimal Implements ICustomer.CreditLimit
        Get
            Return CreditLimit
        End Get
        Set(ByVal value As Decimal)
            CreditLimit = value
        End Set
    End Property

    Private Property ICustomer_CurrentDiscount() As Single Implements ICustomer.CurrentDiscount
        Get
            Return CurrentDiscount
        End Get
        Set(ByVal value As Single)
            CurrentDiscount = value
        End Set
    End Property

    ''' <summary>
    ''' Reading returns whatever the field holds, which after construction is 1753-01-01 rather than
    ''' Nothing.
    ''' </summary>
    Private Property ICustomer_CustomDate1() As Nullable(Of Date) Implements ICustomer.CustomDate1
        Get
            Return CustomDate1
        End Get
        Set(ByVal value As Nullable(Of Date))
            ' Writing Nothing through the interface stores 1753-01-01, so an interface caller
            ' cannot put a null date in this column; the public CustomDate1 setter still accepts
            ' Nothing.
            If value Is Nothing Then
                value = RmsDefaultDate
            End If
            CustomDate1 = value
        End Set
    End Property

    ''' <summary>
    ''' Same null-to-1753-01-01 rule as CustomDate1.
    ''' </summary>
    Private Property ICustomer_CustomDate2() As Nullable(Of Date) Implements ICustomer.CustomDate2
        Get
            Return CustomDate2
        End Get
        Set(ByVal value As Nullable(Of Date))
            If value Is Nothing Then
                value = RmsDefaultDate
            End If
            CustomDate2 = value
        End Set
    End Property

    ''' <summary>
    ''' Same null-to-1753-01-01 rule as CustomDate1.
    ''' </summary>
    Private Property ICustomer_CustomDate3() As Nullable(Of Date) Implements ICustomer.CustomDate3
        Get
            Return CustomDate3
        End Get
        Set(ByVal value As Nullable(Of Date))
            If value Is Nothing Then
                value = RmsDefaultDate
            End If
            CustomDate3 = value
        End Set
    End Property

    ''' <summary>
    ''' Same null-to-1753-01-01 rule as CustomDate1.
    ''' </summary>
    Private Property ICustomer_CustomDate4() As Nullable(Of Date) Implements ICustomer.CustomDate4
        Get
            Return CustomDate4
        End Get
        Set(ByVal value As Nullable(Of Date))
            If value Is Nothing Then
                value = RmsDefaultDate
            End If
            CustomDate4 = value
        End Set
    End Property

    ''' <summary>
    ''' Same null-to-1753-01-01 rule as CustomDate1.
    ''' </summary>
    Private Property ICustomer_CustomDate5() As Nullable(Of Date) Implements ICustomer.CustomDate5
        Get
            Return CustomDate5
        End Get
        Set(ByVal value As Nullable(Of Date))
            If value Is Nothing Then
                value = RmsDefaultDate
            End If
            CustomDate5 = value
        End Set
    End Property

    ''' <summary>
    ''' The five custom numbers forward unchanged; their Float NOT NULL columns need no null
    ''' handling because Double cannot be Nothing.
    ''' </summary>
    Private Property ICustomer_CustomNumber1() As Double Implements ICustomer.CustomNumber1
        Get
            Return CustomNumber1
        End Get
        Set(ByVal value As Double)
            CustomNumber1 = value
        End Set
    End Property

    Private Property ICustomer_CustomNumber2() As Double Implements ICustomer.CustomNumber2
        Get
            Return CustomNumber2
        End Get
        Set(ByVal value As Double)
            CustomNumber2 = value
        End Set
    End Property

    Private Property ICustomer_CustomNumber3() As Double Implements ICustomer.CustomNumber3
        Get
            Return CustomNumber3
        End Get
        Set(ByVal value As Double)
            CustomNumber3 = value
        End Set
    End Property

    Private Property ICustomer_CustomNumber4() As Double Implements ICustomer.CustomNumber4
        Get
            Return CustomNumber4
        End Get
        Set(ByVal value As Double)
            CustomNumber4 = value
        End Set
    End Property

    Private Property ICustomer_CustomNumber5() As Double Implements ICustomer.CustomNumber5
        Get
            Return CustomNumber5
        End Get
        Set(ByVal value As Double)
            CustomNumber5 = value
        End Set
    End Property

    ''' <summary>
    ''' The custom texts forward without truncation; cutting to 30 characters happens only in
    ''' PrepareInstanceForUpdate.
    ''' </summary>
    Private Property ICustomer_CustomText1() As String Implements ICustomer.CustomText1
        Get
            Return CustomText1
        End Get
        Set(ByVal value As String)
            CustomText1 = value
        End Set
    End Property

    Private Property ICustomer_CustomText2() As String Implements ICustomer.CustomText2
        Get
            Return CustomText2
        End Get
        Set(ByVal value As String)
            CustomText2 = value
        End Set
    End Property

    Private Property ICustomer_CustomText3() As String Implements ICustomer.CustomText3
        Get
            Return CustomText3
        End Get
        Set(ByVal value As String)
            CustomText3 = value
        End Set
    End Property

    Private Property ICustomer_CustomText4() As String Implements ICustomer.CustomText4
        Get
            Return CustomText4
        End Get
        Set(ByVal value As String)
            CustomText4 = value
        End Set
    End Property

    Private Property ICustomer_CustomText5() As String Implements ICustomer.CustomText5
        Get
            Return CustomText5
        End Get
        Set(ByVal value As String)
            CustomText5 = value
        End Set
    End Property


    ''' <summary>
    ''' As with AccountType, an IShippingService that is not a ShippingService is cast to Nothing
    ''' and clears the link.
    ''' </summary>
    Private Property ICustomer_DefaultShippingService() As IShippingService Implements ICustomer.DefaultShippingService
        Get
            Return DefaultShippingService
        End Get
        Set(ByVal value As IShippingService)
            DefaultShippingService = TryCast(value, ShippingService)
        End Set
    End Property

    Private Property ICustomer_EmailAddress() As String Implements ICustomer.EmailAddress
        Get
            Return EmailAddress
        End Get
        Set(ByVal value As String)
            EmailAddress = value
        End Set
    End Property

    Private Property ICustomer_Employee() As Boolean Implements ICustomer.Employee
        Get
            Return Employee
        End Get
        Set(ByVal value As Boolean)
            Employee = value
        End Set
    End Property

    Private Property IAddress_FaxNumber() As String Implements IAddress.FaxNumber
        Get
            Return FaxNumber
        End Get
        Set(ByVal value As String)
            FaxNumber = value
        End Set
    End Property

    Private Property ICustomer_FirstName() As String Implements ICustomer.FirstName
        Get
            Return FirstName
        End Get
        Set(ByVal value As String)
            FirstName = value
        End Set
    End Property

    Private Property ICustomer_GlobalCustomer() As Boolean Implements ICustomer.GlobalCustomer
        Get
            Return GlobalCustomer
        End Get
        Set(ByVal value As Boolean)
            GlobalCustomer = value
        End Set
    End Property

    ''' <summary>
    ''' The public HQId property has a setter, but the interface exposes it as read-only.
    ''' </summary>
    Private ReadOnly Property ICustomer_HQId() As Integer Implements ICustomer.HQId
        Get
            Return HQId
        End Get
    End Property

    ''' <summary>
    ''' Returns the database identity, which stays 0 until an insert has synced the generated key
    ''' back.
    ''' </summary>
    Private ReadOnly Property IEntity_Id() As Integer Implements IEntity.Id
        Get
            Return Id
        End Get
    End Property

    ''' <summary>
    ''' Closing balance and the closing and starting dates have no setter anywhere in this class;
    ''' only loading from the database fills them.
    ''' </summary>
    Private ReadOnly Property ICustomer_LastClosingBalance() As Decimal Implements ICustomer.LastClosingBalance
        Get
            Return LastClosingBalance
        End Get
    End Property

    Private ReadOnly Property ICustomer_LastClosingDate() As Nullable(Of Date) Implements ICustomer.LastClosingDate
        Get
            Return LastClosingDate
        End Get
    End Property

    ''' <summary>
    ''' Unlike the other string members, this setter truncates at once: a 60-character name passed
    ''' through ICustomer is stored as its first 50 characters, while the public LastName setter
    ''' keeps all 60 until PrepareInstanceForUpdate runs.
    ''' </summary>
    Private Property ICustomer_LastName() As String Implements ICustomer.LastName
        Get
            Return LastName
        End Get
        Set(ByVal value As String)
            LastName = Extensions.Truncate(value, 50)
        End Set
    End Property

    Private ReadOnly Property ICustomer_LastStartingDate() As Nullable(Of Date) Implements ICustomer.LastStartingDate
        Get
            Return LastStartingDate
        End Get
    End Property

    Private ReadOnly Property ICustomer_LastUpdated() As Date Implements ICustomer.LastUpdated
        Get
            Return LastUpdated
        End Get
    End Property

    Private ReadOnly Property ICustomer_LastVisit() As Date Implements ICustomer.LastVisit
        Get
            Return LastVisit
        End Get
    End Property

    Private Property ICustomer_LayawayCustomer() As Boolean Implements ICustomer.LayawayCustomer
        Get
            Return LayawayCustomer
        End Get
        Set(ByVal value As Boolean)
            LayawayCustomer = value
        End Set
    End Property

    Private Property ICustomer_LimitPurchase() As Boolean Implements ICustomer.LimitPurchase
        Get
            Return LimitPurchase
        End Get
        Set(ByVal value As Boolean)
            LimitPurchase = value
        End Set
    End Property

    ''' <summary>
    ''' IAddress has no separate name column; the name is built from FirstName and LastName on each
    ''' read.
    ''' </summary>
    Private ReadOnly Property IAddress_Name() As String Implements IAddress.Name
        Get
            Return FullName
        End Get
    End Property

    Private Property ICustomer_Notes() As String Implements ICustomer.Notes
        Get
            Return Notes
        End Get
        Set(ByVal value As String)
            Notes = value
        End Set
    End Property

    Private Property IAddress_PhoneNumber() As String Implements IAddress.PhoneNumber
        Get
            Return PhoneNumber
        End Get
        Set(ByVal value As String)
            PhoneNumber = value
        End Set
    End Property

    Private Property ICustomer_PictureName() As String Implements ICustomer.PictureName
        Get
            Return PictureName
        End Get
        Set(ByVal value As String)
            PictureName = value
        End Set
    End Property

    ''' <summary>
    ''' Forwards the PriceLevel value as is; no range check is made here.
    ''' </summary>
    Private Property ICustomer_PriceLevel() As PriceLevel Implements ICustomer.PriceLevel
        Get
            Return PriceLevel
        End Get
        Set(ByVal value As PriceLevel)
            PriceLevel = value
        End Set
    End Property

    ''' <summary>
    ''' An ICashier that is not a Cashier becomes Nothing through TryCast and clears the link.
    ''' </summary>
    Private Property ICustomer_PrimaryCashier() As ICashier Implements ICustomer.PrimaryCashier
        Get
            Return PrimaryCashier
        End Get
        Set(ByVal value As ICashier)
            PrimaryCashier = TryCast(value, Cashier)
        End Set
    End Property

    ''' <summary>
    ''' An ISalesRep that is not a SalesRep becomes Nothing and clears the link.
    ''' </summary>
    Private Property ICustomer_PrimarySalesRep() As ISalesRep Implements ICustomer.PrimarySalesRep
        Get
            Return PrimarySalesRep
        End Get
        Set(ByVal value As ISalesRep)
            PrimarySalesRep = TryCast(value, SalesRep)
        End Set
    End Property

    Private Property ICustomer_PrimaryShipTo() As IShipTo Implements ICustomer.PrimaryShipTo
        Get
            Return PrimaryShipTo
        End Get
        Set(ByVal value As IShipTo)
            ' A value that is Nothing, or any IShipTo that is not a ShipTo, clears the link. In
            ' that case the reference and the id are written straight to their fields, between
            ' the change events, so the cleared link is saved. A ShipTo goes through PrimaryShipTo.
            Dim newShipTo As ShipTo = TryCast(value, ShipTo)
            If newShipTo Is Nothing Then
                Me.SendPropertyChanging()
                _PrimaryShipTo = Nothing
                ' The id becomes 0, not Nothing, which is the same value PrepareInstanceForUpdate
                ' puts in a missing id for the Int NOT NULL column.
                _PrimaryShipToId = 0
                ' Only a PrimaryShipTo event is raised; no separate PrimaryShipToId event is sent
                ' for the id written above.
                Me.SendPropertyChanged("PrimaryShipTo")
            Else
                ' A real ShipTo goes through the public setter, which writes only the EntityRef
                ' and leaves _PrimaryShipToId as it was.
                PrimaryShipTo = newShipTo
            End If
        End Set
    End Property

    ''' <summary>
    ''' Cache for the interface view of the ship-to collection; Nothing until
    ''' ICustomer.ShipToAddresses is first read.
    ''' </summary>
    Private _ShipTo As ICollection(Of IShipTo)
    Private ReadOnly Property ICustomer_ShipToAddresses() As ICollection(Of IShipTo) Implements ICustomer.ShipToAddresses
        Get
            ' The wrapper is built once and reused. ShipToAddresses' setter copies into the same
            ' EntitySet with Assign rather than replacing it, so the cached wrapper keeps pointing
            ' at the live set.
            If _ShipTo Is Nothing Then
                ' Wraps the EntitySet of ShipTo so that interface callers see it as a collection
                ' of IShipTo.
                _ShipTo = New ListCastWrapper(Of ShipTo, IShipTo)(ShipToAddresses)
            End If
            Return _ShipTo
        End Get
    End Property

    Private Property IAddress_State() As String Implements IAddress.State
        Get
            Return State
        End Get
        Set(ByVal value As String)
            State = value
        End Set
    End Property

    ''' <summary>
    ''' StoreId forwards unchanged; unlike HQId it stays writable through the interface.
    ''' </summary>
    Private Property ICustomer_StoreId() As Integer Implements ICustomer.StoreId
        Get
            Return StoreId
        End Get
        Set(ByVal value As Integer)
            StoreId = value
        End Set
    End Property

    Private Property ICustomer_TaxExempt() As Boolean Implements ICustomer.TaxExempt
        Get
            Return TaxExempt
        End Get
        Set(ByVal value As Boolean)
            TaxExempt = value
        End Set
    End Property

    Private Property ICustomer_TaxNumber() As String Implements ICustomer.TaxNumber
        Get
            Return TaxNumber
        End Get
        Set(ByVal value As String)
            TaxNumber = value
        End Set
    End Property

    Private Property ICustomer_Title() As String Implements ICustomer.Title
        Get
            Return Title
        End Get
        Set(ByVal value As String)
            Title = value
        End Set
    End Property

    Private ReadOnly Property ICustomer_TotalSales() As Decimal Implements ICustomer.TotalSales
        Get
            Return TotalSales
        End Get
    End Property

    Private ReadOnly Property ICustomer_TotalSavings() As Decimal Implements ICustomer.TotalSavings
        Get
            Return TotalSavings
        End Get
    End Property

    Private ReadOnly Property ICustomer_TotalVisits() As Integer Implements ICustomer.TotalVisits
        Get
            Return TotalVisits
        End Get
    End Property

    Private Property IAddress_ZipCode() As String Implements IAddress.ZipCode
        Get
            Return ZipCode
        End Get
        Set(ByVal value As String)
            ZipCode = value
        End Set
    End Property

#Region "IEntity"
    ''' <summary>
    ''' A new object has Id 0 until the insert runs; Id is an identity column with
    ''' AutoSync.OnInsert, so after a successful insert the generated key, e.g. 42, lands in _Id and
    ''' this returns False.
    ''' </summary>
    Private ReadOnly Property IEntity_IsNew() As Boolean Implements IEntity.IsNew
        Get
            Return Id = 0
        End Get
    End Property
#End Region

#End Region

#Region "Constructors"
    ''' <summary>
    ''' Sets the database-generated and read-only fields to their defaults, creates the relationship
    ''' containers, then calls OnCreated. OnCreated must stay last: it replaces the Nothing dates
    ''' set here, so calling it earlier would leave LastClosingDate and LastStartingDate as Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' A default DateTime is 0001-01-01; these three are not nullable, so OnCreated does not
        ' change them.
        _AccountOpened = New DateTime
        _DBTimeStamp = Nothing
        _Id = 0
        _LastClosingBalance = New Decimal
        ' Reset to Nothing so that OnCreated, which runs after, replaces them with 1753-01-01.
        _LastClosingDate = Nothing
        _LastStartingDate = Nothing
        _LastUpdated = New DateTime
        _LastVisit = New DateTime
        _TotalSales = New Decimal
        _TotalSavings = New Decimal
        _TotalVisits = 0
        ' The attach and detach callbacks run when a ShipTo or Transaction is added to or removed
        ' from the set, so each child's Customer reference follows its membership.
        _ShipTos = New EntitySet(Of ShipTo)(AddressOf attach_ShipTos, AddressOf detach_ShipTos)
        _Transactions = New EntitySet(Of Transaction)(AddressOf attach_Transactions, AddressOf detach_Transactions)
        ' Empty EntityRef links; their Entity is Nothing until a value is assigned or loaded.
        _PrimarySalesRep = New EntityRef(Of SalesRep)
        _DefaultShippingService = New EntityRef(Of ShippingService)
        _PrimaryShipTo = New EntityRef(Of ShipTo)
        _AccountType = New EntityRef(Of AccountType)
        _PrimaryCashier = New EntityRef(Of Cashier)
        OnCreated()
    End Sub
#End Region

#Region "Columns"
    ''' <summary>
    ''' Pattern shared by the settable columns: compare with the stored value, and only on a real
    ''' change raise PropertyChanging, write the field, then raise PropertyChanged with the property
    ''' name. LINQ to SQL captures the original state on PropertyChanging, so that event must come
    ''' before the write. UpdateCheck.Never here and on the other columns leaves conflict detection
    ''' to the DBTimeStamp version column.
    ''' </summary>
    <Column(Storage:="_AccountBalance", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property AccountBalance() As Decimal
        Get
            Return Me._AccountBalance
        End Get
        Set(ByVal value As Decimal)
            ' Decimal.Compare compares numeric value, so replacing 1.0 with 1.00 counts as no
            ' change: no events fire and the stored scale stays 1.0.
            If Decimal.Compare(Me._AccountBalance, value) <> 0 Then
                Me.SendPropertyChanging()
                Me._AccountBalance = value
                Me.SendPropertyChanged("AccountBalance")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Required text column of up to 20 characters; the setter itself does not truncate or reject
    ''' longer values or Nothing.
    ''' </summary>
    <Column(Storage:="_AccountNumber", DbType:="NVarChar(20) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property AccountNumber() As String
        Get
            Return Me._AccountNumber
        End Get
        Set(ByVal value As String)
            ' Shared String.Equals is ordinal and case-sensitive: "main st" to "Main St" is a
            ' change, two Nothing values are equal, and Nothing against "" is a change.
            If (String.Equals(Me._AccountNumber, value) = False) Then
                Me.SendPropertyChanging()
                Me._AccountNumber = value
                Me.SendPropertyChanged("AccountNumber")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Read-only and marked IsDbGenerated, so the value comes from the database and code here
    ''' cannot set it.
    ''' </summary>
    <Column(Storage:="_AccountOpened", DbType:="DateTime NOT NULL", IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable ReadOnly Property AccountOpened() As Date
        Get
            Return Me._AccountOpened
        End Get
    End Property

    ''' <summary>
    ''' Private foreign key for the AccountType association, mapped to the AccountTypeID column.
    ''' Nullable in code although the column is NOT NULL; PrepareInstanceForUpdate turns Nothing
    ''' into 0.
    ''' </summary>
    <Column(Name:="AccountTypeID", Storage:="_AccountTypeId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Private Property AccountTypeId() As Nullable(Of Integer)
        Get
            Return Me._AccountTypeId
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nullable Equals treats two Nothing values as equal and Nothing against 0 as
            ' different, so clearing to Nothing or filling with 0 each raises events.
            If Me._AccountTypeId.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._AccountTypeId = value
                Me.SendPropertyChanged("AccountTypeId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to the column named Address, not Address1.
    ''' </summary>
    <Column(Name:="Address", Storage:="_Address1", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property Address1() As String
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

    ''' <summary>
    ''' NVarChar(50); the same string comparison and event rules as Address1.
    ''' </summary>
    <Column(Storage:="_Address2", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property Address2() As String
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

    ''' <summary>
    ''' Boolean columns compare with =, so assigning the current value raises no events.
    ''' </summary>
    <Column(Storage:="_AssessFinanceCharges", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property AssessFinanceCharges() As Boolean
        Get
            Return Me._AssessFinanceCharges
        End Get
        Set(ByVal value As Boolean)
            If (Me._AssessFinanceCharges = value) = False Then
                Me.SendPropertyChanging()
                Me._AssessFinanceCharges = value
                Me.SendPropertyChanged("AssessFinanceCharges")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The property name and the event name are CompanyName, while the column is Company.
    ''' </summary>
    <Column(Name:="Company", Storage:="_Company", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property CompanyName() As String
        Get
            Return Me._Company
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Company, value) = False) Then
                Me.SendPropertyChanging()
                Me._Company = value
                Me.SendPropertyChanged("CompanyName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' NVarChar(20) column; PrepareInstanceForUpdate truncates to 20.
    ''' </summary>
    <Column(Storage:="_Country", DbType:="NVarChar(20) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property Country() As String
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

    <Column(Storage:="_City", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property City() As String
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
    ''' Together with AccountBalance this gives AvailableCredit; changing either raises its own
    ''' events but none for AvailableCredit.
    ''' </summary>
    <Column(Storage:="_CreditLimit", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property CreditLimit() As Decimal
        Get
            Return Me._CreditLimit
        End Get
        Set(ByVal value As Decimal)
            If Decimal.Compare(Me._CreditLimit, value) <> 0 Then
                Me.SendPropertyChanging()
                Me._CreditLimit = value
                Me.SendPropertyChanged("CreditLimit")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored as Real, which matches the Single type.
    ''' </summary>
    <Column(Storage:="_CurrentDiscount", DbType:="Real NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property CurrentDiscount() As Single
        Get
            Return Me._CurrentDiscount
        End Get
        Set(ByVal value As Single)
            ' With Single, NaN = NaN is False, so writing NaN over a stored NaN raises the events
            ' again; other values compare by equality as usual.
            If (Me._CurrentDiscount = value) = False Then
                Me.SendPropertyChanging()
                Me._CurrentDiscount = value
                Me.SendPropertyChanged("CurrentDiscount")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column allows NULL, but OnCreated and the interface setters put 1753-01-01 where Nothing
    ''' would be, so nulls reach it only through this public setter or a database load.
    ''' </summary>
    <Column(Storage:="_CustomDate1", DbType:="DateTime", UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property CustomDate1() As Nullable(Of Date)
        Get
            Return Me._CustomDate1
        End Get
        Set(ByVal value As Nullable(Of Date))
            ' Nullable(Of Date) Equals: Nothing against Nothing is no change, Nothing against a
            ' date is a change.
            If Me._CustomDate1.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._CustomDate1 = value
                Me.SendPropertyChanged("CustomDate1")
            End If
        End Set
    End Property

    <Column(Storage:="_CustomDate2", DbType:="DateTime", UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property CustomDate2() As Nullable(Of Date)
        Get
            Return Me._CustomDate2
        End Get
        Set(ByVal value As Nullable(Of Date))
            If Me._CustomDate2.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._CustomDate2 = value
                Me.SendPropertyChanged("CustomDate2")
            End If
        End Set
    End Property

    <Column(Storage:="_CustomDate3", DbType:="DateTime", UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property CustomDate3() As Nullable(Of Date)
        Get
            Return Me._CustomDate3
        End Get
        Set(ByVal value As Nullable(Of Date))
            If Me._CustomDate3.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._CustomDate3 = value
                Me.SendPropertyChanged("CustomDate3")
            End If
        End Set
    End Property

    <Column(Storage:="_CustomDate4", DbType:="DateTime", UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property CustomDate4() As Nullable(Of Date)
        Get
            Return Me._CustomDate4
        End Get
        Set(ByVal value As Nullable(Of Date))
            If Me._CustomDate4.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._CustomDate4 = value
                Me.SendPropertyChanged("CustomDate4")
            End If
        End Set
    End Property

    <Column(Storage:="_CustomDate5", DbType:="DateTime", UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property CustomDate5() As Nullable(Of Date)
        Get
            Return Me._CustomDate5
        End Get
        Set(ByVal value As Nullable(Of Date))
            If Me._CustomDate5.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._CustomDate5 = value
                Me.SendPropertyChanged("CustomDate5")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Float NOT NULL maps to Double; the NaN comparison rule noted for CurrentDiscount applies
    ''' here too.
    ''' </summary>
    <Column(Storage:="_CustomNumber1", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property CustomNumber1() As Double
        Get
            Return Me._CustomNumber1
        End Get
        Set(ByVal value As Double)
            If (Me._CustomNumber1 = value) = False Then
                Me.SendPropertyChanging()
                Me._CustomNumber1 = value
                Me.SendPropertyChanged("CustomNumber1")
            End If
        End Set
    End Property

    <Column(Storage:="_CustomNumber2", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property CustomNumber2() As Double
        Get
            Return Me._CustomNumber2
        End Get
        Set(ByVal value As Double)
            If (Me._CustomNumber2 = value) = False Then
                Me.SendPropertyChanging()
                Me._CustomNumber2 = value
                Me.SendPropertyChanged("CustomNumber2")
            End If
        End Set
    End Property

    <Column(Storage:="_CustomNumber3", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property CustomNumber3() As Double
        Get
            Return Me._CustomNumber3
        End Get
        Set(ByVal value As Double)
            If (Me._CustomNumber3 = value) = False Then
                Me.SendPropertyChanging()
                Me._CustomNumber3 = value
                Me.SendPropertyChanged("CustomNumber3")
            End If
        End Set
    End Property

    <Column(Storage:="_CustomNumber4", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property CustomNumber4() As Double
        Get
            Return Me._CustomNumber4
        End Get
        Set(ByVal value As Double)
            If (Me._CustomNumber4 = value) = False Then
                Me.SendPropertyChanging()
                Me._CustomNumber4 = value
                Me.SendPropertyChanged("CustomNumber4")
            End If
        End Set
    End Property

    <Column(Storage:="_CustomNumber5", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property CustomNumber5() As Double
        Get
            Return Me._CustomNumber5
        End Get
        Set(ByVal value As Double)
            If (Me._CustomNumber5 = value) = False Then
                Me.SendPropertyChanging()
                Me._CustomNumber5 = value
                Me.SendPropertyChanged("CustomNumber5")
            End If
        End Set
    End Property

    ''' <summary>
    ''' NVarChar(30) NOT NULL; the setter accepts longer or Nothing values, and
    ''' PrepareInstanceForUpdate cuts the length to 30.
    ''' </summary>
    <Column(Storage:="_CustomText1", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property CustomText1() As String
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
    Public Overridable Property CustomText2() As String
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
    Public Overridable Property CustomText3() As String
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
    Public Overridable Property CustomText4() As String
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
    Public Overridable Property CustomText5() As String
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
    ''' Rowversion column marked IsVersion, so LINQ to SQL uses it to detect that another writer
    ''' changed the row. AutoSync.Always refreshes it after each insert and update; it has no setter
    ''' because only the database produces it.
    ''' </summary>
    <Column(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, DbType:="rowversion", CanBeNull:=True, _
        IsDbGenerated:=True, IsVersion:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private ReadOnly Property DBTimeStamp() As System.Data.Linq.Binary
        Get
            Return Me._DBTimeStamp
        End Get
    End Property

    ''' <summary>
    ''' Private foreign key for the DefaultShippingService association, mapped to
    ''' DefaultShippingServiceID; Nothing is saved as 0 after PrepareInstanceForUpdate.
    ''' </summary>
    <Column(Name:="DefaultShippingServiceID", Storage:="_DefaultShippingServiceId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Private Property DefaultShippingServiceId() As Nullable(Of Integer)
        Get
            Return Me._DefaultShippingServiceId
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If Me._DefaultShippingServiceId.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._DefaultShippingServiceId = value
                Me.SendPropertyChanged("DefaultShippingServiceId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The widest limited column here, NVarChar(255).
    ''' </summary>
    <Column(Storage:="_EmailAddress", DbType:="NVarChar(255) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property EmailAddress() As String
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
    ''' Boolean flag columns compare with =, so writing the current value raises no events.
    ''' </summary>
    <Column(Storage:="_Employee", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property Employee() As Boolean
        Get
            Return Me._Employee
        End Get
        Set(ByVal value As Boolean)
            If (Me._Employee = value) = False Then
                Me.SendPropertyChanging()
                Me._Employee = value
                Me.SendPropertyChanged("Employee")
            End If
        End Set
    End Property

    <Column(Storage:="_FaxNumber", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property FaxNumber() As String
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
    ''' NVarChar(30); PrepareInstanceForUpdate truncates to 30.
    ''' </summary>
    <Column(Storage:="_FirstName", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property FirstName() As String
        Get
            Return Me._FirstName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._FirstName, value) = False) Then
                Me.SendPropertyChanging()
                Me._FirstName = value
                Me.SendPropertyChanged("FirstName")
            End If
        End Set
    End Property

    <Column(Storage:="_GlobalCustomer", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property GlobalCustomer() As Boolean
        Get
            Return Me._GlobalCustomer
        End Get
        Set(ByVal value As Boolean)
            If (Me._GlobalCustomer = value) = False Then
                Me.SendPropertyChanging()
                Me._GlobalCustomer = value
                Me.SendPropertyChanged("GlobalCustomer")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to the HQID column; writable here but read-only through ICustomer.
    ''' </summary>
    <Column(Name:="HQID", Storage:="_HqId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property HQId() As Integer
        Get
            Return Me._HqId
        End Get
        Set(ByVal value As Integer)
            If (Me._HqId = value) = False Then
                Me.SendPropertyChanging()
                Me._HqId = value
                Me.SendPropertyChanged("HQId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Identity primary key generated by the database; AutoSync.OnInsert copies the new value into
    ''' _Id after an insert, which also flips IEntity.IsNew to False.
    ''' </summary>
    <Column(Name:="ID", Storage:="_Id", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", _
        IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable ReadOnly Property Id() As Integer
        Get
            Return Me._Id
        End Get
    End Property

    ''' <summary>
    ''' Read-only money column; only database loads fill it.
    ''' </summary>
    <Column(Storage:="_LastClosingBalance", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable ReadOnly Property LastClosingBalance() As Decimal
        Get
            Return Me._LastClosingBalance
        End Get
    End Property

    ''' <summary>
    ''' Nullable in the column; a new object carries 1753-01-01 from OnCreated rather than Nothing.
    ''' </summary>
    <Column(Storage:="_LastClosingDate", DbType:="DateTime", UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable ReadOnly Property LastClosingDate() As Nullable(Of Date)
        Get
            Return Me._LastClosingDate
        End Get
    End Property

    ''' <summary>
    ''' The public setter stores the value as given; only the ICustomer setter and
    ''' PrepareInstanceForUpdate cut it to 50.
    ''' </summary>
    <Column(Storage:="_LastName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property LastName() As String
        Get
            Return Me._LastName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._LastName, value) = False) Then
                Me.SendPropertyChanging()
                Me._LastName = value
                Me.SendPropertyChanged("LastName")
            End If
        End Set
    End Property

    <Column(Storage:="_LastStartingDate", DbType:="DateTime", UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable ReadOnly Property LastStartingDate() As Nullable(Of Date)
        Get
            Return Me._LastStartingDate
        End Get
    End Property

    ''' <summary>
    ''' Marked IsDbGenerated and read-only here; in memory it is changed only by
    ''' PrepareInstanceForUpdate writing the field.
    ''' </summary>
    <Column(Storage:="_LastUpdated", DbType:="DateTime NOT NULL", IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable ReadOnly Property LastUpdated() As Date
        Get
            Return Me._LastUpdated
        End Get
    End Property

    ''' <summary>
    ''' Read-only and marked IsDbGenerated; nothing in this class changes it after construction.
    ''' </summary>
    <Column(Storage:="_LastVisit", DbType:="DateTime NOT NULL", IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable ReadOnly Property LastVisit() As Date
        Get
            Return Me._LastVisit
        End Get
    End Property

    <Column(Storage:="_LayawayCustomer", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property LayawayCustomer() As Boolean
        Get
            Return Me._LayawayCustomer
        End Get
        Set(ByVal value As Boolean)
            If (Me._LayawayCustomer = value) = False Then
                Me.SendPropertyChanging()
                Me._LayawayCustomer = value
                Me.SendPropertyChanged("LayawayCustomer")
            End If
        End Set
    End Property

    <Column(Storage:="_LimitPurchase", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property LimitPurchase() As Boolean
        Get
            Return Me._LimitPurchase
        End Get
        Set(ByVal value As Boolean)
            If (Me._LimitPurchase = value) = False Then
                Me.SendPropertyChanging()
                Me._LimitPurchase = value
                Me.SendPropertyChanged("LimitPurchase")
            End If
        End Set
    End Property

    ''' <summary>
    ''' NText without CanBeNull:=False, so Nothing is accepted by the mapping;
    ''' PrepareInstanceForUpdate caps it at 2^30 − 1 characters.
    ''' </summary>
    <Column(Storage:="_Notes", DbType:="NText", UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property Notes() As String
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

    <Column(Storage:="_PictureName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property PictureName() As String
        Get
            Return Me._PictureName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._PictureName, value) = False) Then
                Me.SendPropertyChanging()
                Me._PictureName = value
                Me.SendPropertyChanged("PictureName")
            End If
        End Set
    End Property

    <Column(Storage:="_PhoneNumber", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property PhoneNumber() As String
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

    ''' <summary>
    ''' SmallInt NOT NULL column holding the PriceLevel value.
    ''' </summary>
    <Column(Storage:="_PriceLevel", DbType:="SmallInt NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property PriceLevel() As PriceLevel
        Get
            Return Me._PriceLevel
        End Get
        Set(ByVal value As PriceLevel)
            ' Object.Equals lets the PriceLevel type's own Equals decide whether a change
            ' happened.
            If Object.Equals(Me._PriceLevel, value) = False Then
                Me.SendPropertyChanging()
                Me._PriceLevel = value
                Me.SendPropertyChanged("PriceLevel")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Private foreign key for PrimaryCashier; the property is PrimaryCashierId but the column is
    ''' CashierID.
    ''' </summary>
    <Column(Name:="CashierID", Storage:="_PrimaryCashierId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Private Property PrimaryCashierId() As Nullable(Of Integer)
        Get
            Return Me._PrimaryCashierId
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If Me._PrimaryCashierId.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._PrimaryCashierId = value
                Me.SendPropertyChanged("PrimaryCashierId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Private foreign key for PrimarySalesRep, mapped to the SalesRepID column.
    ''' </summary>
    <Column(Name:="SalesRepID", Storage:="_PrimarySalesRepId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Private Property PrimarySalesRepId() As Nullable(Of Integer)
        Get
            Return Me._PrimarySalesRepId
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If Me._PrimarySalesRepId.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._PrimarySalesRepId = value
                Me.SendPropertyChanged("PrimarySalesRepId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Private foreign key for PrimaryShipTo; the ICustomer PrimaryShipTo setter writes its field
    ''' to 0 directly when clearing the link.
    ''' </summary>
    <Column(Name:="PrimaryShipToID", Storage:="_PrimaryShipToId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Private Property PrimaryShipToId() As Nullable(Of Integer)
        Get
            Return Me._PrimaryShipToId
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If Me._PrimaryShipToId.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._PrimaryShipToId = value
                Me.SendPropertyChanged("PrimaryShipToId")
            End If
        End Set
    End Property

    <Column(Storage:="_State", DbType:="NVarChar(20) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property State() As String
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
    ''' Maps to StoreID; plain integer without null handling.
    ''' </summary>
    <Column(Name:="StoreID", Storage:="_StoreId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property StoreId() As Integer
        Get
            Return Me._StoreId
        End Get
        Set(ByVal value As Integer)
            If (Me._StoreId = value) = False Then
                Me.SendPropertyChanging()
                Me._StoreId = value
                Me.SendPropertyChanged("StoreId")
            End If
        End Set
    End Property

    <Column(Storage:="_TaxExempt", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property TaxExempt() As Boolean
        Get
            Return Me._TaxExempt
        End Get
        Set(ByVal value As Boolean)
            If (Me._TaxExempt = value) = False Then
                Me.SendPropertyChanging()
                Me._TaxExempt = value
                Me.SendPropertyChanged("TaxExempt")
            End If
        End Set
    End Property

    <Column(Storage:="_TaxNumber", DbType:="NVarChar(20) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property TaxNumber() As String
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

    <Column(Storage:="_Title", DbType:="NVarChar(20) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property Title() As String
        Get
            Return Me._Title
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Title, value) = False) Then
                Me.SendPropertyChanging()
                Me._Title = value
                Me.SendPropertyChanged("Title")
            End If
        End Set
    End Property

    ''' <summary>
    ''' TotalSales, TotalSavings and TotalVisits have no setters; only database loads fill them
    ''' through their storage fields.
    ''' </summary>
    <Column(Storage:="_TotalSales", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable ReadOnly Property TotalSales() As Decimal
        Get
            Return Me._TotalSales
        End Get
    End Property

    <Column(Storage:="_TotalSavings", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable ReadOnly Property TotalSavings() As Decimal
        Get
            Return Me._TotalSavings
        End Get
    End Property

    <Column(Storage:="_TotalVisits", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable ReadOnly Property TotalVisits() As Integer
        Get
            Return Me._TotalVisits
        End Get
    End Property

    ''' <summary>
    ''' Maps to the column named Zip, NVarChar(15).
    ''' </summary>
    <Column(Name:="Zip", Storage:="_ZipCode", DbType:="NVarChar(15) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property ZipCode() As String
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
#End Region

#Region "Associations"

    ''' <summary>
    ''' One-to-many: ShipTo rows whose CustomerId equals this Id.
    ''' </summary>
    <Association(Name:="Customer_ShipTo", Storage:="_ShipTos", ThisKey:="Id", OtherKey:="CustomerId")> _
    Public Property ShipToAddresses() As EntitySet(Of ShipTo)
        Get
            Return Me._ShipTos
        End Get
        Set(ByVal value As EntitySet(Of ShipTo))
            ' Assign copies the contents into the existing EntitySet, so removed items go through
            ' detach_ShipTos, added ones through attach_ShipTos, and the cached interface wrapper
            ' stays valid.
            Me._ShipTos.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' One-to-many: Transaction rows whose CustomerId equals this Id; setting it copies contents
    ''' with Assign, as for ShipToAddresses.
    ''' </summary>
    <Association(Name:="Customer_Transaction", Storage:="_Transactions", ThisKey:="Id", OtherKey:="CustomerId")> _
    Public Property Transactions() As EntitySet(Of Transaction)
        Get
            Return Me._Transactions
        End Get
        Set(ByVal value As EntitySet(Of Transaction))
            Me._Transactions.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Many-to-one through the private PrimarySalesRepId key. Reading Entity may load the related
    ''' row on first access when the object belongs to a DataContext with deferred loading.
    ''' </summary>
    <Association(Name:="SalesRep_Customer", Storage:="_PrimarySalesRep", ThisKey:="PrimarySalesRepId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property PrimarySalesRep() As SalesRep
        Get
            Return Me._PrimarySalesRep.Entity
        End Get
        Set(ByVal value As SalesRep)
            ' Object.Equals compares by reference unless SalesRep overrides Equals; only the
            ' EntityRef is written, not PrimarySalesRepId.
            If (Object.Equals(Me._PrimarySalesRep.Entity, value) = False) Then
                Me.SendPropertyChanging()
                Me._PrimarySalesRep.Entity = value
                Me.SendPropertyChanged("PrimarySalesRep")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Many-to-one through DefaultShippingServiceId; the setter writes only the EntityRef.
    ''' </summary>
    <Association(Name:="ShippingService_Customer", Storage:="_DefaultShippingService", ThisKey:="DefaultShippingServiceId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property DefaultShippingService() As ShippingService
        Get
            Return Me._DefaultShippingService.Entity
        End Get
        Set(ByVal value As ShippingService)
            If (Object.Equals(Me._DefaultShippingService.Entity, value) = False) Then
                Me.SendPropertyChanging()
                Me._DefaultShippingService.Entity = value
                Me.SendPropertyChanged("DefaultShippingService")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Many-to-one through PrimaryShipToId; the setter writes only the EntityRef, not the id.
    ''' </summary>
    <Association(Name:="ShipTo_Customer", Storage:="_PrimaryShipTo", ThisKey:="PrimaryShipToId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property PrimaryShipTo() As ShipTo
        Get
            Return Me._PrimaryShipTo.Entity
        End Get
        Set(ByVal value As ShipTo)
            If (Object.Equals(Me._PrimaryShipTo.Entity, value) = False) Then
                Me.SendPropertyChanging()
                Me._PrimaryShipTo.Entity = value
                Me.SendPropertyChanged("PrimaryShipTo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Many-to-one through AccountTypeId; the ICustomer setter reaches this after a TryCast.
    ''' </summary>
    <Association(Name:="AccountType_Customer", Storage:="_AccountType", ThisKey:="AccountTypeId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property AccountType() As AccountType
        Get
            Return Me._AccountType.Entity
        End Get
        Set(ByVal value As AccountType)
            If (Object.Equals(Me._AccountType.Entity, value) = False) Then
                Me.SendPropertyChanging()
                Me._AccountType.Entity = value
                Me.SendPropertyChanged("AccountType")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Many-to-one through PrimaryCashierId; the setter writes only the EntityRef.
    ''' </summary>
    <Association(Name:="Cashier_Customer", Storage:="_PrimaryCashier", ThisKey:="PrimaryCashierId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property PrimaryCashier() As Cashier
        Get
            Return Me._PrimaryCashier.Entity
        End Get
        Set(ByVal value As Cashier)
            If (Object.Equals(Me._PrimaryCashier.Entity, value) = False) Then
                Me.SendPropertyChanging()
                Me._PrimaryCashier.Entity = value
                Me.SendPropertyChanged("PrimaryCashier")
            End If
        End Set
    End Property

#End Region

#Region "INotifyPropertyChanging And INotifyPropertyChanged"

    ''' <summary>
    ''' Raised by SendPropertyChanging and SendPropertyChanged; no other code in this class raises
    ''' them directly.
    ''' </summary>
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' One shared instance with an empty property name is reused for every PropertyChanging, so
    ''' listeners learn that the object is about to change but not which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Overridable, so a subclass can add work before each change. It is also called by the attach
    ''' and detach callbacks when the related collections change.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()

        ' PropertyChangingEvent is the hidden backing field VB creates for the event; it is
        ' Nothing while no handler is attached.
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    ''' <summary>
    ''' Unlike the changing event, this allocates new event arguments each time so that listeners
    ''' receive the name of the property that changed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If

    End Sub

#End Region

#Region "Attach and Detach Methods"

    ''' <summary>
    ''' Called by the ShipTos EntitySet when an item is added; raises this customer's changing event
    ''' and points the ShipTo back at this customer.
    ''' </summary>
    Private Sub attach_ShipTos(ByVal entity As ShipTo)
        Me.SendPropertyChanging()
        ' Sets the child side of the link, so after ShipToAddresses.Add(s) the expression
        ' s.Customer returns this object.
        entity.Customer = Me
    End Sub

    ''' <summary>
    ''' Called when a ShipTo leaves the set; its Customer is cleared so the child no longer points
    ''' here.
    ''' </summary>
    Private Sub detach_ShipTos(ByVal entity As ShipTo)
        Me.SendPropertyChanging()
        entity.Customer = Nothing
    End Sub

    ''' <summary>
    ''' Same as attach_ShipTos for transactions: added items get this customer as their Customer.
    ''' </summary>
    Private Sub attach_Transactions(ByVal entity As Transaction)
        Me.SendPropertyChanging()
        entity.Customer = Me
    End Sub

    ''' <summary>
    ''' Removed transactions have their Customer cleared after this customer's changing event.
    ''' </summary>
    Private Sub detach_Transactions(ByVal entity As Transaction)
        Me.SendPropertyChanging()
        entity.Customer = Nothing
    End Sub

#End Region

End Class
