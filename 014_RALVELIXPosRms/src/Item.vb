Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports RALVELIX.Common

''' <summary>
''' Maps one row of dbo.Item: an inventory item, its prices and quantities, the groups and records it
''' points to, and its aliases, serial numbers, substitutes and supplier entries.
''' </summary>
<Table(Name:="dbo.Item")> _
Public Class Item
    Implements IItem, INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Id stays 0 for an item that has never been saved. LINQ to SQL fills it from the IDENTITY
    ''' column after the insert (AutoSync.OnInsert on Id), and IEntity_IsNew reads it to decide
    ''' whether the item is new.
    ''' </summary>
    Private _Id As Integer = 0
    ''' <summary>
    ''' This field holds the rowversion that LINQ to SQL reads and refreshes itself. No code in this
    ''' class assigns it.
    ''' </summary>
    Private _DBTimeStamp As Binary
    ''' <summary>
    ''' The text fields are given String.Empty in the constructor rather than here. Every one of
    ''' them maps to a NOT NULL column, so a new item sends empty text instead of Nothing.
    ''' </summary>
    Private _ItemLookupCode As String
    Private _Description As String
    Private _ExtendedDescription As String
    Private _SubDescription1 As String
    Private _SubDescription2 As String
    Private _SubDescription3 As String
    Private _BarcodeFormat As Short
    Private _BinLocation As String
    ''' <summary>
    ''' Nullable dates map to DateTime columns that allow NULL, and Nothing means no date is set.
    ''' Their setters compare with Equals so that a change to or from Nothing is still detected.
    ''' </summary>
    Private _BlockSalesAfterDate As Date?
    Private _BlockSalesBeforeDate As Date?
    Private _BlockSalesReason As String
    ''' <summary>
    ''' The enum-typed fields (BlockSalesType, CommissionMode, ItemType, SaleType) are stored in Int
    ''' or SmallInt columns as their numeric values. A number with no matching enum member still
    ''' loads and saves unchanged.
    ''' </summary>
    Private _BlockSalesType As BlockSalesType
    Private _BuydownPrice As Decimal
    Private _BuydownQuantity As Double
    ''' <summary>
    ''' Despite its name, this field is bound to the ParentQuantity column; see the Column attribute
    ''' on ChildQuantity.
    ''' </summary>
    Private _ChildQuantity As Double
    Private _CommissionAmount As Decimal
    Private _CommissionMaximum As Decimal
    Private _CommissionMode As CommissionMode
    Private _CommissionPercentProfit As Single
    Private _CommissionPercentSale As Single
    Private _Consignment As Boolean
    Private _Content As String
    Private _Cost As Decimal
    Private _DateCreated As Date?
    Private _DoNotOrder As Boolean
    Private _FoodStampable As Boolean
    ''' <summary>
    ''' HQId, LastCost, LastReceived, LastSold, Quantity, QuantityCommitted and DateCreated have
    ''' only getters. This class therefore loads them and writes back whatever it loaded, but gives
    ''' callers no way to change them. On a new item those columns receive 0 or NULL.
    ''' </summary>
    Private _HQId As Integer
    Private _Inactive As Boolean
    Private _ItemNotDiscountable As Boolean
    Private _ItemType As ItemType
    Private _LastCost As Decimal
    Private _LastReceived As Date?
    Private _LastSold As Date?
    ''' <summary>
    ''' LastUpdated is not nullable and has no setter. Only PrepareInstanceForUpdate assigns it.
    ''' </summary>
    Private _LastUpdated As Date
    Private _Msrp As Decimal
    Private _Notes As String
    Private _PictureName As String
    Private _Price As Decimal
    Private _PriceA As Decimal
    Private _PriceB As Decimal
    Private _PriceC As Decimal
    Private _PriceLowerBound As Decimal
    Private _PriceMustBeEntered As Boolean
    Private _PriceUpperBound As Decimal
    Private _Quantity As Double
    Private _QuantityCommitted As Double
    Private _QuantityEntryNotAllowed As Boolean
    Private _ReorderPoint As Double
    Private _ReplacementCost As Decimal
    Private _RestockLevel As Double
    Private _SaleEndDate As Date?
    Private _SalePrice As Decimal
    Private _SaleStartDate As Date?
    Private _SaleType As SaleType
    Private _SerialNumberCount As Integer
    Private _SubcategoryId As Integer
    Private _TagalongQuantity As Double
    Private _TareWeight As Double
    Private _TareWeightPercent As Double
    Private _Taxable As Boolean
    Private _UnitOfMeasure As String
    Private _UsuallyShip As String
    Private _WebItem As Boolean
    Private _Weight As Double
    ''' <summary>
    ''' Each reference is held twice: a nullable key field mapped to the column, and an EntityRef
    ''' that holds the loaded record. The association setters below write both together, so the key
    ''' always matches the record that was last assigned.
    ''' </summary>
    Private _CategoryId As Integer?
    Private _Category As EntityRef(Of Category)
    Private _DepartmentId As Integer?
    Private _Department As EntityRef(Of Department)
    Private _TaxId As Integer?
    Private _ItemTax As EntityRef(Of ItemTax)
    Private _MessageId As Integer?
    Private _Message As EntityRef(Of ItemMessage)
    Private _ParentItemId As Integer?
    ''' <summary>
    ''' ParentItem and TagalongItem both point back into dbo.Item, each through its own key column.
    ''' </summary>
    Private _ParentItem As EntityRef(Of Item)
    Private _SupplierId As Integer?
    Private _PrimarySupplier As EntityRef(Of Supplier)
    Private _QuantityDiscountId As Integer?
    Private _QuantityDiscount As EntityRef(Of QuantityDiscount)
    Private _SaleScheduleId As Integer?
    Private _SaleSchedule As EntityRef(Of Schedule)
    Private _BlockSalesScheduleId As Integer?
    Private _BlockSalesSchedule As EntityRef(Of Schedule)
    Private _TagalongItemId As Integer?
    Private _TagalongItem As EntityRef(Of Item)
    ''' <summary>
    ''' These child collections match rows whose ItemId equals this item's Id. The constructor
    ''' creates them with attach and detach callbacks, so adding or removing a child also sets or
    ''' clears that child's Item.
    ''' </summary>
    Private _Aliases As EntitySet(Of ItemAlias)
    Private _SerialEntries As EntitySet(Of SerialEntry)
    Private _Substitutes As EntitySet(Of Substitute)
    Private _Suppliers As EntitySet(Of SupplierList)
    ''' <summary>
    ''' These are interface-typed views of Aliases and Suppliers for IItem. Each is created the
    ''' first time IItem_Aliases or IItem_Suppliers is read, and the same object is returned after
    ''' that.
    ''' </summary>
    Private __Aliases As ICollection(Of IItemAlias)
    Private __Suppliers As ICollection(Of ISupplierListEntry)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' One shared args object with an empty property name is raised for every PropertyChanging, so
    ''' tracking a change allocates nothing. Listeners are told only that the item is about to
    ''' change, not which member.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

#Region "Pre-Save processing"
    ''' <summary>
    ''' Cuts the text columns to their column sizes and stamps LastUpdated with the time the caller
    ''' gives (the server's). A Nothing instance is ignored.
    ''' </summary>
    Protected Friend Shared Sub PrepareInstanceForUpdate(ByVal instance As Item, ByVal currentDateTime As DateTime)
        ' Returning early lets callers pass a missing item without a check of their own.
        If instance Is Nothing Then Return
        With instance
            ' Each line assigns through the public setter. A value that is already within its
            ' limit compares equal and raises no events, while a shortened one is tracked and
            ' written like any other edit. Every limit equals its column size: ItemLookupCode 25,
            ' descriptions and BlockSalesReason 30, BinLocation 20, PictureName 50, UnitOfMeasure
            ' 4, UsuallyShip 255. ExtendedDescription, Content and Notes are NText and are not
            ' cut.
            .ItemLookupCode = .ItemLookupCode.Truncate(25)
            .Description = .Description.Truncate(30)
            .SubDescription1 = .SubDescription1.Truncate(30)
            .SubDescription2 = .SubDescription2.Truncate(30)
            .SubDescription3 = .SubDescription3.Truncate(30)
            .BinLocation = .BinLocation.Truncate(20)
            .BlockSalesReason = .BlockSalesReason.Truncate(30)
            .PictureName = .PictureName.Truncate(50)
            .UnitOfMeasure = .UnitOfMeasure.Truncate(4)
            .UsuallyShip = .UsuallyShip.Truncate(255)
            ' The field is written directly because LastUpdated has no setter. No PropertyChanging
            ' is raised here, so this new time reaches the database only if the item is already
            ' being tracked as changed through some other member.
            ._LastUpdated = currentDateTime
        End With
    End Sub
#End Region

    ''' <summary>
    ''' LINQ to SQL also calls this constructor when it materializes a row, and then overwrites the
    ''' fields with the row's values. The EntitySets must be created here, not in field
    ''' initializers, because their callbacks are bound to this instance.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._ItemLookupCode = String.Empty
        Me._Description = String.Empty
        Me._ExtendedDescription = String.Empty
        Me._SubDescription1 = String.Empty
        Me._SubDescription2 = String.Empty
        Me._SubDescription3 = String.Empty
        Me._BinLocation = String.Empty
        Me._BlockSalesReason = String.Empty
        Me._Content = String.Empty
        Me._Notes = String.Empty
        Me._PictureName = String.Empty
        Me._UnitOfMeasure = String.Empty
        Me._UsuallyShip = String.Empty
        ' Aliases.Add calls attach_Aliases and Aliases.Remove calls detach_Aliases. The other
        ' three sets follow the same pairing.
        Me._Aliases = New EntitySet(Of ItemAlias)(AddressOf Me.attach_Aliases, AddressOf Me.detach_Aliases)
        Me._SerialEntries = New EntitySet(Of SerialEntry)(AddressOf Me.attach_SerialEntries, AddressOf Me.detach_SerialEntries)
        Me._Substitutes = New EntitySet(Of Substitute)(AddressOf Me.attach_Substitutes, AddressOf Me.detach_Substitutes)
        Me._Suppliers = New EntitySet(Of SupplierList)(AddressOf Me.attach_Suppliers, AddressOf Me.detach_Suppliers)
    End Sub

#Region "IEntity and IItem Members"
    Private ReadOnly Property IEntity_Id() As Integer Implements IEntity.Id
        Get
            Return Me.Id
        End Get
    End Property

    ''' <summary>
    ''' Id stays 0 until the database assigns it on insert.
    ''' </summary>
    Private ReadOnly Property IEntity_IsNew() As Boolean Implements IEntity.IsNew
        Get
            Return Me.Id = 0
        End Get
    End Property

    ''' <summary>
    ''' The setter uses TryCast. An ICategory that is not this class's Category becomes Nothing,
    ''' which clears the category instead of throwing.
    ''' </summary>
    Private Property IItem_Category() As ICategory Implements IItem.Category
        Get
            Return Me.Category
        End Get
        Set(ByVal value As ICategory)
            Me.Category = TryCast(value, Category)
        End Set
    End Property

    ''' <summary>
    ''' Same TryCast rule as IItem_Category: an IDepartment of any other class clears the
    ''' department.
    ''' </summary>
    Private Property IItem_Department() As IDepartment Implements IItem.Department
        Get
            Return Me.Department
        End Get
        Set(ByVal value As IDepartment)
            Me.Department = TryCast(value, Department)
        End Set
    End Property

    ''' <summary>
    ''' An IItemTax that is not an ItemTax becomes Nothing and clears the tax reference.
    ''' </summary>
    Private Property IItem_ItemTax() As IItemTax Implements IItem.ItemTax
        Get
            Return Me.ItemTax
        End Get
        Set(ByVal value As IItemTax)
            Me.ItemTax = TryCast(value, ItemTax)
        End Set
    End Property

    ''' <summary>
    ''' An IItemMessage of another type clears the message instead of raising an error.
    ''' </summary>
    Private Property IItem_Message() As IItemMessage Implements IItem.Message
        Get
            Return Me.Message
        End Get
        Set(ByVal value As IItemMessage)
            Me.Message = TryCast(value, ItemMessage)
        End Set
    End Property

    ''' <summary>
    ''' An IItem that is not an Item clears ParentItem. TagalongItem below behaves the same way.
    ''' </summary>
    Private Property IItem_ParentItem() As IItem Implements IItem.ParentItem
        Get
            Return Me.ParentItem
        End Get
        Set(ByVal value As IItem)
            Me.ParentItem = TryCast(value, Item)
        End Set
    End Property

    ''' <summary>
    ''' A supplier of another ISupplier class clears PrimarySupplier, and with it the SupplierID
    ''' key.
    ''' </summary>
    Private Property IItem_PrimarySupplier() As ISupplier Implements IItem.PrimarySupplier
        Get
            Return Me.PrimarySupplier
        End Get
        Set(ByVal value As ISupplier)
            Me.PrimarySupplier = TryCast(value, Supplier)
        End Set
    End Property

    ''' <summary>
    ''' An IQuantityDiscount that is not a QuantityDiscount clears the discount.
    ''' </summary>
    Private Property IItem_QuantityDiscount() As IQuantityDiscount Implements IItem.QuantityDiscount
        Get
            Return Me.QuantityDiscount
        End Get
        Set(ByVal value As IQuantityDiscount)
            Me.QuantityDiscount = TryCast(value, QuantityDiscount)
        End Set
    End Property

    ''' <summary>
    ''' Any ISchedule that is not a Schedule clears SaleSchedule; BlockSalesSchedule below follows
    ''' the same rule.
    ''' </summary>
    Private Property IItem_SaleSchedule() As ISchedule Implements IItem.SaleSchedule
        Get
            Return Me.SaleSchedule
        End Get
        Set(ByVal value As ISchedule)
            Me.SaleSchedule = TryCast(value, Schedule)
        End Set
    End Property

    Private Property IItem_BlockSalesSchedule() As ISchedule Implements IItem.BlockSalesSchedule
        Get
            Return Me.BlockSalesSchedule
        End Get
        Set(ByVal value As ISchedule)
            Me.BlockSalesSchedule = TryCast(value, Schedule)
        End Set
    End Property

    Private Property IItem_TagalongItem() As IItem Implements IItem.TagalongItem
        Get
            Return Me.TagalongItem
        End Get
        Set(ByVal value As IItem)
            Me.TagalongItem = TryCast(value, Item)
        End Set
    End Property

    ''' <summary>
    ''' The wrapper is built once over the Aliases EntitySet and cached in __Aliases, so repeated
    ''' reads return the same object.
    ''' </summary>
    Private ReadOnly Property IItem_Aliases() As ICollection(Of IItemAlias) Implements IItem.Aliases
        Get
            If Me.__Aliases Is Nothing Then Me.__Aliases = New RALVELIX.Data.ListCastWrapper(Of ItemAlias, IItemAlias)(Me.Aliases)
            Return Me.__Aliases
        End Get
    End Property

    ''' <summary>
    ''' Built once over the Suppliers EntitySet and cached in __Suppliers, in the same way as
    ''' IItem_Aliases.
    ''' </summary>
    Private ReadOnly Property IItem_Suppliers() As ICollection(Of ISupplierListEntry) Implements IItem.Suppliers
        Get
            If Me.__Suppliers Is Nothing Then Me.__Suppliers = New RALVELIX.Data.ListCastWrapper(Of SupplierList, ISupplierListEntry)(Me.Suppliers)
            Return Me.__Suppliers
        End Get
    End Property

    ''' <summary>
    ''' Enum.ToString gives the member name for a defined value and the number as text for any other
    ''' stored value, for example "99".
    ''' </summary>
    Public ReadOnly Property ItemTypeText() As String Implements IItem.ItemTypeText
        Get
            Return Me.ItemType.ToString()
        End Get
    End Property

    ''' <summary>
    ''' The share of the price that is profit, in percent (25 for a quarter); Nothing while the price is 0.
    ''' </summary>
    Public ReadOnly Property ProfitMargin() As Decimal? Implements IItem.ProfitMargin
        Get
            ' Dividing a Decimal by zero throws, so a zero price returns Nothing instead.
            If Me.Price = 0D Then Return Nothing
            ' Example: Price 20 and Cost 15 give (20 - 15) / 20 * 100 = 25. A cost above the price
            ' gives a negative margin: Price 10 and Cost 12 give -20.
            Return (Me.Price - Me.Cost) / Me.Price * 100D
        End Get
    End Property
#End Region

#Region "Mapped Members"
    ''' <summary>
    ''' The IDENTITY column generates Id. IsDbGenerated keeps it out of the INSERT statement, and
    ''' there is no setter for callers to use.
    ''' </summary>
    <Column(Name:="ID", Storage:="_Id", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property Id() As Integer
        Get
            Return Me._Id
        End Get
    End Property

    ''' <summary>
    ''' IsVersion makes LINQ to SQL compare this rowversion on update and delete, so the columns use
    ''' UpdateCheck.Never. AutoSync.Always reloads it after every insert and update. It is Private,
    ''' so only the mapping sees it.
    ''' </summary>
    <Column(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, DbType:="rowversion", CanBeNull:=True, IsDbGenerated:=True, IsVersion:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private ReadOnly Property DBTimeStamp() As Binary
        Get
            Return Me._DBTimeStamp
        End Get
    End Property

    ''' <summary>
    ''' Every mapped setter follows this pattern. It compares first, raises PropertyChanging before
    ''' assigning so the change tracker can keep the original, then raises PropertyChanged with the
    ''' property's name. String.Equals is ordinal, so changing "abc" to "ABC" counts as a change.
    ''' </summary>
    <Column(Name:="ItemLookupCode", Storage:="_ItemLookupCode", DbType:="NVarChar(25) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property ItemLookupCode() As String Implements IItem.ItemLookupCode
        Get
            Return Me._ItemLookupCode
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._ItemLookupCode, value) = False Then
                Me.SendPropertyChanging()
                Me._ItemLookupCode = value
                Me.SendPropertyChanged("ItemLookupCode")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column holds 30 characters. The setter does not enforce that; PrepareInstanceForUpdate
    ''' shortens the value before it is saved.
    ''' </summary>
    <Column(Name:="Description", Storage:="_Description", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property Description() As String Implements IItem.Description
        Get
            Return Me._Description
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._Description, value) = False Then
                Me.SendPropertyChanging()
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property

    ''' <summary>
    ''' NText has no length in its DbType, so PrepareInstanceForUpdate leaves this text as it is.
    ''' </summary>
    <Column(Name:="ExtendedDescription", Storage:="_ExtendedDescription", DbType:="NText NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property ExtendedDescription() As String Implements IItem.ExtendedDescription
        Get
            Return Me._ExtendedDescription
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._ExtendedDescription, value) = False Then
                Me.SendPropertyChanging()
                Me._ExtendedDescription = value
                Me.SendPropertyChanged("ExtendedDescription")
            End If
        End Set
    End Property

    <Column(Name:="SubDescription1", Storage:="_SubDescription1", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property SubDescription1() As String Implements IItem.SubDescription1
        Get
            Return Me._SubDescription1
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._SubDescription1, value) = False Then
                Me.SendPropertyChanging()
                Me._SubDescription1 = value
                Me.SendPropertyChanged("SubDescription1")
            End If
        End Set
    End Property

    <Column(Name:="SubDescription2", Storage:="_SubDescription2", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property SubDescription2() As String Implements IItem.SubDescription2
        Get
            Return Me._SubDescription2
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._SubDescription2, value) = False Then
                Me.SendPropertyChanging()
                Me._SubDescription2 = value
                Me.SendPropertyChanged("SubDescription2")
            End If
        End Set
    End Property

    <Column(Name:="SubDescription3", Storage:="_SubDescription3", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property SubDescription3() As String Implements IItem.SubDescription3
        Get
            Return Me._SubDescription3
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._SubDescription3, value) = False Then
                Me.SendPropertyChanging()
                Me._SubDescription3 = value
                Me.SendPropertyChanged("SubDescription3")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Value-type setters compare with =. Assigning the same number raises no events and does not
    ''' mark the item as changed.
    ''' </summary>
    <Column(Name:="BarcodeFormat", Storage:="_BarcodeFormat", DbType:="SmallInt NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property BarcodeFormat() As Short Implements IItem.BarcodeFormat
        Get
            Return Me._BarcodeFormat
        End Get
        Set(ByVal value As Short)
            If (Me._BarcodeFormat = value) = False Then
                Me.SendPropertyChanging()
                Me._BarcodeFormat = value
                Me.SendPropertyChanged("BarcodeFormat")
            End If
        End Set
    End Property

    <Column(Name:="BinLocation", Storage:="_BinLocation", DbType:="NVarChar(20) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property BinLocation() As String Implements IItem.BinLocation
        Get
            Return Me._BinLocation
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._BinLocation, value) = False Then
                Me.SendPropertyChanging()
                Me._BinLocation = value
                Me.SendPropertyChanged("BinLocation")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Equals is used because = on two nullables yields Nothing when either side is
    ''' Nothing, and the If would then treat that as no change. With Equals, clearing a set date or
    ''' setting a cleared one raises the events.
    ''' </summary>
    <Column(Name:="BlockSalesAfterDate", Storage:="_BlockSalesAfterDate", DbType:="DateTime", CanBeNull:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public Property BlockSalesAfterDate() As Date? Implements IItem.BlockSalesAfterDate
        Get
            Return Me._BlockSalesAfterDate
        End Get
        Set(ByVal value As Date?)
            If Me._BlockSalesAfterDate.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._BlockSalesAfterDate = value
                Me.SendPropertyChanged("BlockSalesAfterDate")
            End If
        End Set
    End Property

    <Column(Name:="BlockSalesBeforeDate", Storage:="_BlockSalesBeforeDate", DbType:="DateTime", CanBeNull:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public Property BlockSalesBeforeDate() As Date? Implements IItem.BlockSalesBeforeDate
        Get
            Return Me._BlockSalesBeforeDate
        End Get
        Set(ByVal value As Date?)
            If Me._BlockSalesBeforeDate.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._BlockSalesBeforeDate = value
                Me.SendPropertyChanged("BlockSalesBeforeDate")
            End If
        End Set
    End Property

    <Column(Name:="BlockSalesReason", Storage:="_BlockSalesReason", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property BlockSalesReason() As String Implements IItem.BlockSalesReason
        Get
            Return Me._BlockSalesReason
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._BlockSalesReason, value) = False Then
                Me.SendPropertyChanging()
                Me._BlockSalesReason = value
                Me.SendPropertyChanged("BlockSalesReason")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Any integer cast to BlockSalesType is stored unchanged in the Int column; the setter does
    ''' not check it against the enum's members.
    ''' </summary>
    <Column(Name:="BlockSalesType", Storage:="_BlockSalesType", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property BlockSalesType() As BlockSalesType Implements IItem.BlockSalesType
        Get
            Return Me._BlockSalesType
        End Get
        Set(ByVal value As BlockSalesType)
            If (Me._BlockSalesType = value) = False Then
                Me.SendPropertyChanging()
                Me._BlockSalesType = value
                Me.SendPropertyChanged("BlockSalesType")
            End If
        End Set
    End Property

    <Column(Name:="BuydownPrice", Storage:="_BuydownPrice", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property BuydownPrice() As Decimal Implements IItem.BuydownPrice
        Get
            Return Me._BuydownPrice
        End Get
        Set(ByVal value As Decimal)
            If (Me._BuydownPrice = value) = False Then
                Me.SendPropertyChanging()
                Me._BuydownPrice = value
                Me.SendPropertyChanged("BuydownPrice")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double comparison with = is exact. NaN never equals itself, so assigning NaN raises the
    ''' events on every set.
    ''' </summary>
    <Column(Name:="BuydownQuantity", Storage:="_BuydownQuantity", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property BuydownQuantity() As Double Implements IItem.BuydownQuantity
        Get
            Return Me._BuydownQuantity
        End Get
        Set(ByVal value As Double)
            If (Me._BuydownQuantity = value) = False Then
                Me.SendPropertyChanging()
                Me._BuydownQuantity = value
                Me.SendPropertyChanged("BuydownQuantity")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The property name and the column name differ on purpose in the mapping: ChildQuantity reads
    ''' and writes the ParentQuantity column. Renaming either one needs the Column attribute kept in
    ''' step.
    ''' </summary>
    <Column(Name:="ParentQuantity", Storage:="_ChildQuantity", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property ChildQuantity() As Double Implements IItem.ChildQuantity
        Get
            Return Me._ChildQuantity
        End Get
        Set(ByVal value As Double)
            If (Me._ChildQuantity = value) = False Then
                Me.SendPropertyChanging()
                Me._ChildQuantity = value
                Me.SendPropertyChanged("ChildQuantity")
            End If
        End Set
    End Property

    <Column(Name:="CommissionAmount", Storage:="_CommissionAmount", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property CommissionAmount() As Decimal Implements IItem.CommissionAmount
        Get
            Return Me._CommissionAmount
        End Get
        Set(ByVal value As Decimal)
            If (Me._CommissionAmount = value) = False Then
                Me.SendPropertyChanging()
                Me._CommissionAmount = value
                Me.SendPropertyChanged("CommissionAmount")
            End If
        End Set
    End Property

    <Column(Name:="CommissionMaximum", Storage:="_CommissionMaximum", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property CommissionMaximum() As Decimal Implements IItem.CommissionMaximum
        Get
            Return Me._CommissionMaximum
        End Get
        Set(ByVal value As Decimal)
            If (Me._CommissionMaximum = value) = False Then
                Me.SendPropertyChanging()
                Me._CommissionMaximum = value
                Me.SendPropertyChanged("CommissionMaximum")
            End If
        End Set
    End Property

    <Column(Name:="CommissionMode", Storage:="_CommissionMode", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property CommissionMode() As CommissionMode Implements IItem.CommissionMode
        Get
            Return Me._CommissionMode
        End Get
        Set(ByVal value As CommissionMode)
            If (Me._CommissionMode = value) = False Then
                Me.SendPropertyChanging()
                Me._CommissionMode = value
                Me.SendPropertyChanged("CommissionMode")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Real maps to Single, which holds about seven significant digits, so a Double value passed in
    ''' is rounded on conversion.
    ''' </summary>
    <Column(Name:="CommissionPercentProfit", Storage:="_CommissionPercentProfit", DbType:="Real NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property CommissionPercentProfit() As Single Implements IItem.CommissionPercentProfit
        Get
            Return Me._CommissionPercentProfit
        End Get
        Set(ByVal value As Single)
            If (Me._CommissionPercentProfit = value) = False Then
                Me.SendPropertyChanging()
                Me._CommissionPercentProfit = value
                Me.SendPropertyChanged("CommissionPercentProfit")
            End If
        End Set
    End Property

    <Column(Name:="CommissionPercentSale", Storage:="_CommissionPercentSale", DbType:="Real NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property CommissionPercentSale() As Single Implements IItem.CommissionPercentSale
        Get
            Return Me._CommissionPercentSale
        End Get
        Set(ByVal value As Single)
            If (Me._CommissionPercentSale = value) = False Then
                Me.SendPropertyChanging()
                Me._CommissionPercentSale = value
                Me.SendPropertyChanged("CommissionPercentSale")
            End If
        End Set
    End Property

    <Column(Name:="Consignment", Storage:="_Consignment", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Consignment() As Boolean Implements IItem.Consignment
        Get
            Return Me._Consignment
        End Get
        Set(ByVal value As Boolean)
            If (Me._Consignment = value) = False Then
                Me.SendPropertyChanging()
                Me._Consignment = value
                Me.SendPropertyChanged("Consignment")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Content is an NText column, so like ExtendedDescription and Notes it is never shortened
    ''' before saving.
    ''' </summary>
    <Column(Name:="Content", Storage:="_Content", DbType:="NText NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property Content() As String Implements IItem.Content
        Get
            Return Me._Content
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._Content, value) = False Then
                Me.SendPropertyChanging()
                Me._Content = value
                Me.SendPropertyChanged("Content")
            End If
        End Set
    End Property

    <Column(Name:="Cost", Storage:="_Cost", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Cost() As Decimal Implements IItem.Cost
        Get
            Return Me._Cost
        End Get
        Set(ByVal value As Decimal)
            If (Me._Cost = value) = False Then
                Me.SendPropertyChanging()
                Me._Cost = value
                Me.SendPropertyChanged("Cost")
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateCreated has no setter and is not database-generated in this mapping, so inserting a new
    ''' item sends NULL for it.
    ''' </summary>
    <Column(Name:="DateCreated", Storage:="_DateCreated", DbType:="DateTime", CanBeNull:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property DateCreated() As Date? Implements IItem.DateCreated
        Get
            Return Me._DateCreated
        End Get
    End Property

    <Column(Name:="DoNotOrder", Storage:="_DoNotOrder", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property DoNotOrder() As Boolean Implements IItem.DoNotOrder
        Get
            Return Me._DoNotOrder
        End Get
        Set(ByVal value As Boolean)
            If (Me._DoNotOrder = value) = False Then
                Me.SendPropertyChanging()
                Me._DoNotOrder = value
                Me.SendPropertyChanged("DoNotOrder")
            End If
        End Set
    End Property

    <Column(Name:="FoodStampable", Storage:="_FoodStampable", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property FoodStampable() As Boolean Implements IItem.FoodStampable
        Get
            Return Me._FoodStampable
        End Get
        Set(ByVal value As Boolean)
            If (Me._FoodStampable = value) = False Then
                Me.SendPropertyChanging()
                Me._FoodStampable = value
                Me.SendPropertyChanged("FoodStampable")
            End If
        End Set
    End Property

    ''' <summary>
    ''' HQId has no setter, so a new item inserts 0 here.
    ''' </summary>
    <Column(Name:="HQID", Storage:="_HQId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property HQId() As Integer Implements IItem.HQId
        Get
            Return Me._HQId
        End Get
    End Property

    <Column(Name:="Inactive", Storage:="_Inactive", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Inactive() As Boolean Implements IItem.Inactive
        Get
            Return Me._Inactive
        End Get
        Set(ByVal value As Boolean)
            If (Me._Inactive = value) = False Then
                Me.SendPropertyChanging()
                Me._Inactive = value
                Me.SendPropertyChanged("Inactive")
            End If
        End Set
    End Property

    <Column(Name:="ItemNotDiscountable", Storage:="_ItemNotDiscountable", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property ItemNotDiscountable() As Boolean Implements IItem.ItemNotDiscountable
        Get
            Return Me._ItemNotDiscountable
        End Get
        Set(ByVal value As Boolean)
            If (Me._ItemNotDiscountable = value) = False Then
                Me.SendPropertyChanging()
                Me._ItemNotDiscountable = value
                Me.SendPropertyChanged("ItemNotDiscountable")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column is SmallInt while ItemType is an enum. Values outside the SmallInt range cannot
    ''' be stored.
    ''' </summary>
    <Column(Name:="ItemType", Storage:="_ItemType", DbType:="SmallInt NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property ItemType() As ItemType Implements IItem.ItemType
        Get
            Return Me._ItemType
        End Get
        Set(ByVal value As ItemType)
            If (Me._ItemType = value) = False Then
                Me.SendPropertyChanging()
                Me._ItemType = value
                Me.SendPropertyChanged("ItemType")
            End If
        End Set
    End Property

    ''' <summary>
    ''' LastCost, LastReceived and LastSold are read-only here. A new item writes 0 and NULL for
    ''' them.
    ''' </summary>
    <Column(Name:="LastCost", Storage:="_LastCost", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property LastCost() As Decimal Implements IItem.LastCost
        Get
            Return Me._LastCost
        End Get
    End Property

    <Column(Name:="LastReceived", Storage:="_LastReceived", DbType:="DateTime", CanBeNull:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property LastReceived() As Date? Implements IItem.LastReceived
        Get
            Return Me._LastReceived
        End Get
    End Property

    <Column(Name:="LastSold", Storage:="_LastSold", DbType:="DateTime", CanBeNull:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property LastSold() As Date? Implements IItem.LastSold
        Get
            Return Me._LastSold
        End Get
    End Property

    ''' <summary>
    ''' LastUpdated is not part of IItem. Its value comes from the row, or from
    ''' PrepareInstanceForUpdate before a save.
    ''' </summary>
    <Column(Name:="LastUpdated", Storage:="_LastUpdated", DbType:="DateTime NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property LastUpdated() As Date
        Get
            Return Me._LastUpdated
        End Get
    End Property

    ''' <summary>
    ''' The property is Msrp but the column is MSRP; the Name argument keeps the mapping independent
    ''' of the casing.
    ''' </summary>
    <Column(Name:="MSRP", Storage:="_Msrp", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Msrp() As Decimal Implements IItem.Msrp
        Get
            Return Me._Msrp
        End Get
        Set(ByVal value As Decimal)
            If (Me._Msrp = value) = False Then
                Me.SendPropertyChanging()
                Me._Msrp = value
                Me.SendPropertyChanged("Msrp")
            End If
        End Set
    End Property

    <Column(Name:="Notes", Storage:="_Notes", DbType:="NText NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property Notes() As String Implements IItem.Notes
        Get
            Return Me._Notes
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._Notes, value) = False Then
                Me.SendPropertyChanging()
                Me._Notes = value
                Me.SendPropertyChanged("Notes")
            End If
        End Set
    End Property

    <Column(Name:="PictureName", Storage:="_PictureName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property PictureName() As String Implements IItem.PictureName
        Get
            Return Me._PictureName
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._PictureName, value) = False Then
                Me.SendPropertyChanging()
                Me._PictureName = value
                Me.SendPropertyChanged("PictureName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Price feeds ProfitMargin. Setting it to 0 makes ProfitMargin return Nothing.
    ''' </summary>
    <Column(Name:="Price", Storage:="_Price", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Price() As Decimal Implements IItem.Price
        Get
            Return Me._Price
        End Get
        Set(ByVal value As Decimal)
            If (Me._Price = value) = False Then
                Me.SendPropertyChanging()
                Me._Price = value
                Me.SendPropertyChanged("Price")
            End If
        End Set
    End Property

    <Column(Name:="PriceA", Storage:="_PriceA", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property PriceA() As Decimal Implements IItem.PriceA
        Get
            Return Me._PriceA
        End Get
        Set(ByVal value As Decimal)
            If (Me._PriceA = value) = False Then
                Me.SendPropertyChanging()
                Me._PriceA = value
                Me.SendPropertyChanged("PriceA")
            End If
        End Set
    End Property

    <Column(Name:="PriceB", Storage:="_PriceB", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property PriceB() As Decimal Implements IItem.PriceB
        Get
            Return Me._PriceB
        End Get
        Set(ByVal value As Decimal)
            If (Me._PriceB = value) = False Then
                Me.SendPropertyChanging()
                Me._PriceB = value
                Me.SendPropertyChanged("PriceB")
            End If
        End Set
    End Property

    <Column(Name:="PriceC", Storage:="_PriceC", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property PriceC() As Decimal Implements IItem.PriceC
        Get
            Return Me._PriceC
        End Get
        Set(ByVal value As Decimal)
            If (Me._PriceC = value) = False Then
                Me.SendPropertyChanging()
                Me._PriceC = value
                Me.SendPropertyChanged("PriceC")
            End If
        End Set
    End Property

    <Column(Name:="PriceLowerBound", Storage:="_PriceLowerBound", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property PriceLowerBound() As Decimal Implements IItem.PriceLowerBound
        Get
            Return Me._PriceLowerBound
        End Get
        Set(ByVal value As Decimal)
            If (Me._PriceLowerBound = value) = False Then
                Me.SendPropertyChanging()
                Me._PriceLowerBound = value
                Me.SendPropertyChanged("PriceLowerBound")
            End If
        End Set
    End Property

    <Column(Name:="PriceMustBeEntered", Storage:="_PriceMustBeEntered", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property PriceMustBeEntered() As Boolean Implements IItem.PriceMustBeEntered
        Get
            Return Me._PriceMustBeEntered
        End Get
        Set(ByVal value As Boolean)
            If (Me._PriceMustBeEntered = value) = False Then
                Me.SendPropertyChanging()
                Me._PriceMustBeEntered = value
                Me.SendPropertyChanged("PriceMustBeEntered")
            End If
        End Set
    End Property

    <Column(Name:="PriceUpperBound", Storage:="_PriceUpperBound", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property PriceUpperBound() As Decimal Implements IItem.PriceUpperBound
        Get
            Return Me._PriceUpperBound
        End Get
        Set(ByVal value As Decimal)
            If (Me._PriceUpperBound = value) = False Then
                Me.SendPropertyChanging()
                Me._PriceUpperBound = value
                Me.SendPropertyChanged("PriceUpperBound")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Quantity and QuantityCommitted have no setters. Stock counts loaded from the row are written
    ''' back as they were loaded, and a new item inserts 0.
    ''' </summary>
    <Column(Name:="Quantity", Storage:="_Quantity", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property Quantity() As Double Implements IItem.Quantity
        Get
            Return Me._Quantity
        End Get
    End Property

    <Column(Name:="QuantityCommitted", Storage:="_QuantityCommitted", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property QuantityCommitted() As Double Implements IItem.QuantityCommitted
        Get
            Return Me._QuantityCommitted
        End Get
    End Property

    <Column(Name:="QuantityEntryNotAllowed", Storage:="_QuantityEntryNotAllowed", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property QuantityEntryNotAllowed() As Boolean Implements IItem.QuantityEntryNotAllowed
        Get
            Return Me._QuantityEntryNotAllowed
        End Get
        Set(ByVal value As Boolean)
            If (Me._QuantityEntryNotAllowed = value) = False Then
                Me.SendPropertyChanging()
                Me._QuantityEntryNotAllowed = value
                Me.SendPropertyChanged("QuantityEntryNotAllowed")
            End If
        End Set
    End Property

    <Column(Name:="ReorderPoint", Storage:="_ReorderPoint", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property ReorderPoint() As Double Implements IItem.ReorderPoint
        Get
            Return Me._ReorderPoint
        End Get
        Set(ByVal value As Double)
            If (Me._ReorderPoint = value) = False Then
                Me.SendPropertyChanging()
                Me._ReorderPoint = value
                Me.SendPropertyChanged("ReorderPoint")
            End If
        End Set
    End Property

    <Column(Name:="ReplacementCost", Storage:="_ReplacementCost", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property ReplacementCost() As Decimal Implements IItem.ReplacementCost
        Get
            Return Me._ReplacementCost
        End Get
        Set(ByVal value As Decimal)
            If (Me._ReplacementCost = value) = False Then
                Me.SendPropertyChanging()
                Me._ReplacementCost = value
                Me.SendPropertyChanged("ReplacementCost")
            End If
        End Set
    End Property

    <Column(Name:="RestockLevel", Storage:="_RestockLevel", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property RestockLevel() As Double Implements IItem.RestockLevel
        Get
            Return Me._RestockLevel
        End Get
        Set(ByVal value As Double)
            If (Me._RestockLevel = value) = False Then
                Me.SendPropertyChanging()
                Me._RestockLevel = value
                Me.SendPropertyChanged("RestockLevel")
            End If
        End Set
    End Property

    ''' <summary>
    ''' SaleEndDate and SaleStartDate are stored independently; the setters do not compare them with
    ''' each other.
    ''' </summary>
    <Column(Name:="SaleEndDate", Storage:="_SaleEndDate", DbType:="DateTime", CanBeNull:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public Property SaleEndDate() As Date? Implements IItem.SaleEndDate
        Get
            Return Me._SaleEndDate
        End Get
        Set(ByVal value As Date?)
            If Me._SaleEndDate.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._SaleEndDate = value
                Me.SendPropertyChanged("SaleEndDate")
            End If
        End Set
    End Property

    <Column(Name:="SalePrice", Storage:="_SalePrice", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property SalePrice() As Decimal Implements IItem.SalePrice
        Get
            Return Me._SalePrice
        End Get
        Set(ByVal value As Decimal)
            If (Me._SalePrice = value) = False Then
                Me.SendPropertyChanging()
                Me._SalePrice = value
                Me.SendPropertyChanged("SalePrice")
            End If
        End Set
    End Property

    <Column(Name:="SaleStartDate", Storage:="_SaleStartDate", DbType:="DateTime", CanBeNull:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public Property SaleStartDate() As Date? Implements IItem.SaleStartDate
        Get
            Return Me._SaleStartDate
        End Get
        Set(ByVal value As Date?)
            If Me._SaleStartDate.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._SaleStartDate = value
                Me.SendPropertyChanged("SaleStartDate")
            End If
        End Set
    End Property

    <Column(Name:="SaleType", Storage:="_SaleType", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property SaleType() As SaleType Implements IItem.SaleType
        Get
            Return Me._SaleType
        End Get
        Set(ByVal value As SaleType)
            If (Me._SaleType = value) = False Then
                Me.SendPropertyChanging()
                Me._SaleType = value
                Me.SendPropertyChanged("SaleType")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The serial-number count is a plain stored integer. It is not computed from SerialEntries.
    ''' </summary>
    <Column(Name:="SerialNumberCount", Storage:="_SerialNumberCount", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property SerialNumberCount() As Integer Implements IItem.SerialNumberCount
        Get
            Return Me._SerialNumberCount
        End Get
        Set(ByVal value As Integer)
            If (Me._SerialNumberCount = value) = False Then
                Me.SendPropertyChanging()
                Me._SerialNumberCount = value
                Me.SendPropertyChanged("SerialNumberCount")
            End If
        End Set
    End Property

    ''' <summary>
    ''' SubCategoryID is a plain NOT NULL integer with no association, so an item without a
    ''' subcategory stores 0.
    ''' </summary>
    <Column(Name:="SubCategoryID", Storage:="_SubcategoryId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property SubcategoryId() As Integer Implements IItem.SubcategoryId
        Get
            Return Me._SubcategoryId
        End Get
        Set(ByVal value As Integer)
            If (Me._SubcategoryId = value) = False Then
                Me.SendPropertyChanging()
                Me._SubcategoryId = value
                Me.SendPropertyChanged("SubcategoryId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column is spelled TagAlongQuantity; the Name argument maps it to TagalongQuantity.
    ''' </summary>
    <Column(Name:="TagAlongQuantity", Storage:="_TagalongQuantity", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property TagalongQuantity() As Double Implements IItem.TagalongQuantity
        Get
            Return Me._TagalongQuantity
        End Get
        Set(ByVal value As Double)
            If (Me._TagalongQuantity = value) = False Then
                Me.SendPropertyChanging()
                Me._TagalongQuantity = value
                Me.SendPropertyChanged("TagalongQuantity")
            End If
        End Set
    End Property

    <Column(Name:="TareWeight", Storage:="_TareWeight", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property TareWeight() As Double Implements IItem.TareWeight
        Get
            Return Me._TareWeight
        End Get
        Set(ByVal value As Double)
            If (Me._TareWeight = value) = False Then
                Me.SendPropertyChanging()
                Me._TareWeight = value
                Me.SendPropertyChanged("TareWeight")
            End If
        End Set
    End Property

    <Column(Name:="TareWeightPercent", Storage:="_TareWeightPercent", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property TareWeightPercent() As Double Implements IItem.TareWeightPercent
        Get
            Return Me._TareWeightPercent
        End Get
        Set(ByVal value As Double)
            If (Me._TareWeightPercent = value) = False Then
                Me.SendPropertyChanging()
                Me._TareWeightPercent = value
                Me.SendPropertyChanged("TareWeightPercent")
            End If
        End Set
    End Property

    <Column(Name:="Taxable", Storage:="_Taxable", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Taxable() As Boolean Implements IItem.Taxable
        Get
            Return Me._Taxable
        End Get
        Set(ByVal value As Boolean)
            If (Me._Taxable = value) = False Then
                Me.SendPropertyChanging()
                Me._Taxable = value
                Me.SendPropertyChanged("Taxable")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Only four characters fit in the column. PrepareInstanceForUpdate shortens longer units
    ''' before saving.
    ''' </summary>
    <Column(Name:="UnitOfMeasure", Storage:="_UnitOfMeasure", DbType:="NVarChar(4) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property UnitOfMeasure() As String Implements IItem.UnitOfMeasure
        Get
            Return Me._UnitOfMeasure
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._UnitOfMeasure, value) = False Then
                Me.SendPropertyChanging()
                Me._UnitOfMeasure = value
                Me.SendPropertyChanged("UnitOfMeasure")
            End If
        End Set
    End Property

    <Column(Name:="UsuallyShip", Storage:="_UsuallyShip", DbType:="NVarChar(255) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property UsuallyShip() As String Implements IItem.UsuallyShip
        Get
            Return Me._UsuallyShip
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._UsuallyShip, value) = False Then
                Me.SendPropertyChanging()
                Me._UsuallyShip = value
                Me.SendPropertyChanged("UsuallyShip")
            End If
        End Set
    End Property

    <Column(Name:="WebItem", Storage:="_WebItem", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property WebItem() As Boolean Implements IItem.WebItem
        Get
            Return Me._WebItem
        End Get
        Set(ByVal value As Boolean)
            If (Me._WebItem = value) = False Then
                Me.SendPropertyChanging()
                Me._WebItem = value
                Me.SendPropertyChanged("WebItem")
            End If
        End Set
    End Property

    <Column(Name:="Weight", Storage:="_Weight", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Weight() As Double Implements IItem.Weight
        Get
            Return Me._Weight
        End Get
        Set(ByVal value As Double)
            If (Me._Weight = value) = False Then
                Me.SendPropertyChanging()
                Me._Weight = value
                Me.SendPropertyChanged("Weight")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The key is Private, so callers change it only through Category. The Category setter writes
    ''' _CategoryId directly, which raises no "CategoryId" events.
    ''' </summary>
    <Column(Name:="CategoryID", Storage:="_CategoryId", DbType:="Int", CanBeNull:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private Property CategoryId() As Integer?
        Get
            Return Me._CategoryId
        End Get
        Set(ByVal value As Integer?)
            If Me._CategoryId.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._CategoryId = value
                Me.SendPropertyChanged("CategoryId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' IsForeignKey marks this side as holding the key column CategoryID, which matches
    ''' Category.Id.
    ''' </summary>
    <Association(Name:="Category_Item_Category", Storage:="_Category", ThisKey:="CategoryId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property Category() As Category
        Get
            Return Me._Category.Entity
        End Get
        Set(ByVal value As Category)
            ' The set runs when the value differs or when the reference has neither been loaded
            ' nor assigned. So the first assignment of Nothing to an unloaded reference still
            ' records Nothing and sets the key. Reading Entity here can load the current category
            ' from the database first. One PropertyChanging covers both the reference and the key.
            If (Object.Equals(Me._Category.Entity, value) = False) OrElse (Me._Category.HasLoadedOrAssignedValue = False) Then
                Me.SendPropertyChanging()
                Me._Category.Entity = value
                ' The key is copied straight into the field; it is Nothing when no record is set.
                If value Is Nothing Then Me._CategoryId = Nothing Else Me._CategoryId = value.Id
                Me.SendPropertyChanged("Category")
            End If
        End Set
    End Property

    <Column(Name:="DepartmentID", Storage:="_DepartmentId", DbType:="Int", CanBeNull:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private Property DepartmentId() As Integer?
        Get
            Return Me._DepartmentId
        End Get
        Set(ByVal value As Integer?)
            If Me._DepartmentId.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._DepartmentId = value
                Me.SendPropertyChanged("DepartmentId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This setter works like Category's. If the new department has not been saved yet, its Id is
    ''' 0, and the key receives 0 at the moment of assignment.
    ''' </summary>
    <Association(Name:="Department_Item_Department", Storage:="_Department", ThisKey:="DepartmentId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property Department() As Department
        Get
            Return Me._Department.Entity
        End Get
        Set(ByVal value As Department)
            If (Object.Equals(Me._Department.Entity, value) = False) OrElse (Me._Department.HasLoadedOrAssignedValue = False) Then
                Me.SendPropertyChanging()
                Me._Department.Entity = value
                ' The key is copied straight into the field; it is Nothing when no record is set.
                If value Is Nothing Then Me._DepartmentId = Nothing Else Me._DepartmentId = value.Id
                Me.SendPropertyChanged("Department")
            End If
        End Set
    End Property

    <Column(Name:="TaxID", Storage:="_TaxId", DbType:="Int", CanBeNull:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private Property TaxId() As Integer?
        Get
            Return Me._TaxId
        End Get
        Set(ByVal value As Integer?)
            If Me._TaxId.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._TaxId = value
                Me.SendPropertyChanged("TaxId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The association uses the TaxID column through TaxId, while the property is named ItemTax.
    ''' </summary>
    <Association(Name:="ItemTax_Item_ItemTax", Storage:="_ItemTax", ThisKey:="TaxId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property ItemTax() As ItemTax
        Get
            Return Me._ItemTax.Entity
        End Get
        Set(ByVal value As ItemTax)
            If (Object.Equals(Me._ItemTax.Entity, value) = False) OrElse (Me._ItemTax.HasLoadedOrAssignedValue = False) Then
                Me.SendPropertyChanging()
                Me._ItemTax.Entity = value
                ' The key is copied straight into the field; it is Nothing when no record is set.
                If value Is Nothing Then Me._TaxId = Nothing Else Me._TaxId = value.Id
                Me.SendPropertyChanged("ItemTax")
            End If
        End Set
    End Property

    <Column(Name:="MessageID", Storage:="_MessageId", DbType:="Int", CanBeNull:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private Property MessageId() As Integer?
        Get
            Return Me._MessageId
        End Get
        Set(ByVal value As Integer?)
            If Me._MessageId.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._MessageId = value
                Me.SendPropertyChanged("MessageId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Message works like the other references. Nothing clears both the EntityRef and MessageID.
    ''' </summary>
    <Association(Name:="ItemMessage_Item_Message", Storage:="_Message", ThisKey:="MessageId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property Message() As ItemMessage
        Get
            Return Me._Message.Entity
        End Get
        Set(ByVal value As ItemMessage)
            If (Object.Equals(Me._Message.Entity, value) = False) OrElse (Me._Message.HasLoadedOrAssignedValue = False) Then
                Me.SendPropertyChanging()
                Me._Message.Entity = value
                ' The key is copied straight into the field; it is Nothing when no record is set.
                If value Is Nothing Then Me._MessageId = Nothing Else Me._MessageId = value.Id
                Me.SendPropertyChanged("Message")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This column is named ParentItem, not ParentItemID. The Name argument keeps the mapping
    ''' correct.
    ''' </summary>
    <Column(Name:="ParentItem", Storage:="_ParentItemId", DbType:="Int", CanBeNull:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private Property ParentItemId() As Integer?
        Get
            Return Me._ParentItemId
        End Get
        Set(ByVal value As Integer?)
            If Me._ParentItemId.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._ParentItemId = value
                Me.SendPropertyChanged("ParentItemId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This reference is to another row of dbo.Item. Assigning it copies that item's Id into the
    ''' ParentItem column, and Nothing stores NULL.
    ''' </summary>
    <Association(Name:="Item_Item_ParentItem", Storage:="_ParentItem", ThisKey:="ParentItemId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property ParentItem() As Item
        Get
            Return Me._ParentItem.Entity
        End Get
        Set(ByVal value As Item)
            If (Object.Equals(Me._ParentItem.Entity, value) = False) OrElse (Me._ParentItem.HasLoadedOrAssignedValue = False) Then
                Me.SendPropertyChanging()
                Me._ParentItem.Entity = value
                ' The key is copied straight into the field; it is Nothing when no record is set.
                If value Is Nothing Then Me._ParentItemId = Nothing Else Me._ParentItemId = value.Id
                Me.SendPropertyChanged("ParentItem")
            End If
        End Set
    End Property

    <Column(Name:="SupplierID", Storage:="_SupplierId", DbType:="Int", CanBeNull:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private Property SupplierId() As Integer?
        Get
            Return Me._SupplierId
        End Get
        Set(ByVal value As Integer?)
            If Me._SupplierId.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._SupplierId = value
                Me.SendPropertyChanged("SupplierId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' PrimarySupplier is a single reference through SupplierID. It is separate from the Suppliers
    ''' collection of SupplierList rows.
    ''' </summary>
    <Association(Name:="Supplier_Item_PrimarySupplier", Storage:="_PrimarySupplier", ThisKey:="SupplierId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property PrimarySupplier() As Supplier
        Get
            Return Me._PrimarySupplier.Entity
        End Get
        Set(ByVal value As Supplier)
            If (Object.Equals(Me._PrimarySupplier.Entity, value) = False) OrElse (Me._PrimarySupplier.HasLoadedOrAssignedValue = False) Then
                Me.SendPropertyChanging()
                Me._PrimarySupplier.Entity = value
                ' The key is copied straight into the field; it is Nothing when no record is set.
                If value Is Nothing Then Me._SupplierId = Nothing Else Me._SupplierId = value.Id
                Me.SendPropertyChanged("PrimarySupplier")
            End If
        End Set
    End Property

    <Column(Name:="QuantityDiscountID", Storage:="_QuantityDiscountId", DbType:="Int", CanBeNull:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private Property QuantityDiscountId() As Integer?
        Get
            Return Me._QuantityDiscountId
        End Get
        Set(ByVal value As Integer?)
            If Me._QuantityDiscountId.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._QuantityDiscountId = value
                Me.SendPropertyChanged("QuantityDiscountId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter follows the same pattern as the other references; QuantityDiscountID follows the
    ''' assigned discount's Id.
    ''' </summary>
    <Association(Name:="QuantityDiscount_Item_QuantityDiscount", Storage:="_QuantityDiscount", ThisKey:="QuantityDiscountId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property QuantityDiscount() As QuantityDiscount
        Get
            Return Me._QuantityDiscount.Entity
        End Get
        Set(ByVal value As QuantityDiscount)
            If (Object.Equals(Me._QuantityDiscount.Entity, value) = False) OrElse (Me._QuantityDiscount.HasLoadedOrAssignedValue = False) Then
                Me.SendPropertyChanging()
                Me._QuantityDiscount.Entity = value
                ' The key is copied straight into the field; it is Nothing when no record is set.
                If value Is Nothing Then Me._QuantityDiscountId = Nothing Else Me._QuantityDiscountId = value.Id
                Me.SendPropertyChanged("QuantityDiscount")
            End If
        End Set
    End Property

    <Column(Name:="SaleScheduleID", Storage:="_SaleScheduleId", DbType:="Int", CanBeNull:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private Property SaleScheduleId() As Integer?
        Get
            Return Me._SaleScheduleId
        End Get
        Set(ByVal value As Integer?)
            If Me._SaleScheduleId.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._SaleScheduleId = value
                Me.SendPropertyChanged("SaleScheduleId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Item has two associations to Schedule. They are told apart by association name and key: this
    ''' one uses SaleScheduleID.
    ''' </summary>
    <Association(Name:="Schedule_Item_SaleSchedule", Storage:="_SaleSchedule", ThisKey:="SaleScheduleId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property SaleSchedule() As Schedule
        Get
            Return Me._SaleSchedule.Entity
        End Get
        Set(ByVal value As Schedule)
            If (Object.Equals(Me._SaleSchedule.Entity, value) = False) OrElse (Me._SaleSchedule.HasLoadedOrAssignedValue = False) Then
                Me.SendPropertyChanging()
                Me._SaleSchedule.Entity = value
                ' The key is copied straight into the field; it is Nothing when no record is set.
                If value Is Nothing Then Me._SaleScheduleId = Nothing Else Me._SaleScheduleId = value.Id
                Me.SendPropertyChanged("SaleSchedule")
            End If
        End Set
    End Property

    <Column(Name:="BlockSalesScheduleID", Storage:="_BlockSalesScheduleId", DbType:="Int", CanBeNull:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private Property BlockSalesScheduleId() As Integer?
        Get
            Return Me._BlockSalesScheduleId
        End Get
        Set(ByVal value As Integer?)
            If Me._BlockSalesScheduleId.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._BlockSalesScheduleId = value
                Me.SendPropertyChanged("BlockSalesScheduleId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The second Schedule association uses BlockSalesScheduleID, so the same schedule can be set
    ''' for both without conflict.
    ''' </summary>
    <Association(Name:="Schedule_Item_BlockSalesSchedule", Storage:="_BlockSalesSchedule", ThisKey:="BlockSalesScheduleId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property BlockSalesSchedule() As Schedule
        Get
            Return Me._BlockSalesSchedule.Entity
        End Get
        Set(ByVal value As Schedule)
            If (Object.Equals(Me._BlockSalesSchedule.Entity, value) = False) OrElse (Me._BlockSalesSchedule.HasLoadedOrAssignedValue = False) Then
                Me.SendPropertyChanging()
                Me._BlockSalesSchedule.Entity = value
                ' The key is copied straight into the field; it is Nothing when no record is set.
                If value Is Nothing Then Me._BlockSalesScheduleId = Nothing Else Me._BlockSalesScheduleId = value.Id
                Me.SendPropertyChanged("BlockSalesSchedule")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column is spelled TagAlongItem and holds the key of another item.
    ''' </summary>
    <Column(Name:="TagAlongItem", Storage:="_TagalongItemId", DbType:="Int", CanBeNull:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private Property TagalongItemId() As Integer?
        Get
            Return Me._TagalongItemId
        End Get
        Set(ByVal value As Integer?)
            If Me._TagalongItemId.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._TagalongItemId = value
                Me.SendPropertyChanged("TagalongItemId")
            End If
        End Set
    End Property

    <Association(Name:="Item_Item_TagalongItem", Storage:="_TagalongItem", ThisKey:="TagalongItemId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property TagalongItem() As Item
        Get
            Return Me._TagalongItem.Entity
        End Get
        Set(ByVal value As Item)
            If (Object.Equals(Me._TagalongItem.Entity, value) = False) OrElse (Me._TagalongItem.HasLoadedOrAssignedValue = False) Then
                Me.SendPropertyChanging()
                Me._TagalongItem.Entity = value
                ' The key is copied straight into the field; it is Nothing when no record is set.
                If value Is Nothing Then Me._TagalongItemId = Nothing Else Me._TagalongItemId = value.Id
                Me.SendPropertyChanged("TagalongItem")
            End If
        End Set
    End Property

    ''' <summary>
    ''' ThisKey is Id and OtherKey is ItemId, so the set holds the aliases whose ItemId equals this
    ''' item's Id. The setter uses EntitySet.Assign, which replaces the contents and runs the detach
    ''' and attach callbacks, rather than swapping the set object.
    ''' </summary>
    <Association(Name:="Item_ItemAlias", Storage:="_Aliases", ThisKey:="Id", OtherKey:="ItemId")> _
    Public Property Aliases() As EntitySet(Of ItemAlias)
        Get
            Return Me._Aliases
        End Get
        Set(ByVal value As EntitySet(Of ItemAlias))
            Me._Aliases.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' SerialEntries is keyed the same way as Aliases, and Assign replaces its contents in place.
    ''' </summary>
    <Association(Name:="Item_SerialEntry", Storage:="_SerialEntries", ThisKey:="Id", OtherKey:="ItemId")> _
    Public Property SerialEntries() As EntitySet(Of SerialEntry)
        Get
            Return Me._SerialEntries
        End Get
        Set(ByVal value As EntitySet(Of SerialEntry))
            Me._SerialEntries.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Substitutes are matched on ItemId = Id. Assigning through Assign replaces the contents of
    ''' the set.
    ''' </summary>
    <Association(Name:="Item_Substitute", Storage:="_Substitutes", ThisKey:="Id", OtherKey:="ItemId")> _
    Public Property Substitutes() As EntitySet(Of Substitute)
        Get
            Return Me._Substitutes
        End Get
        Set(ByVal value As EntitySet(Of Substitute))
            Me._Substitutes.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Supplier list rows are matched on ItemId = Id, and IItem_Suppliers wraps this same set.
    ''' </summary>
    <Association(Name:="Item_SupplierList", Storage:="_Suppliers", ThisKey:="Id", OtherKey:="ItemId")> _
    Public Property Suppliers() As EntitySet(Of SupplierList)
        Get
            Return Me._Suppliers
        End Get
        Set(ByVal value As EntitySet(Of SupplierList))
            Me._Suppliers.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Every change on this item raises the shared empty-named args.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    ''' <summary>
    ''' Unlike PropertyChanging, each raise creates new args that carry the property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

    ''' <summary>
    ''' Raising PropertyChanging first lets the tracker see this item as changing. Setting
    ''' entity.Item to this item makes the alias refer back to it after Aliases.Add.
    ''' </summary>
    Private Sub attach_Aliases(ByVal entity As ItemAlias)
        Me.SendPropertyChanging()
        entity.Item = Me
    End Sub

    ''' <summary>
    ''' After Aliases.Remove, the alias's Item is set to Nothing, so it no longer refers to this
    ''' item.
    ''' </summary>
    Private Sub detach_Aliases(ByVal entity As ItemAlias)
        Me.SendPropertyChanging()
        entity.Item = Nothing
    End Sub

    ''' <summary>
    ''' Serial entries added to SerialEntries are pointed at this item, in the same way as aliases.
    ''' </summary>
    Private Sub attach_SerialEntries(ByVal entity As SerialEntry)
        Me.SendPropertyChanging()
        entity.Item = Me
    End Sub

    ''' <summary>
    ''' A removed serial entry's Item becomes Nothing.
    ''' </summary>
    Private Sub detach_SerialEntries(ByVal entity As SerialEntry)
        Me.SendPropertyChanging()
        entity.Item = Nothing
    End Sub

    ''' <summary>
    ''' Adding a substitute sets its Item to this item.
    ''' </summary>
    Private Sub attach_Substitutes(ByVal entity As Substitute)
        Me.SendPropertyChanging()
        entity.Item = Me
    End Sub

    ''' <summary>
    ''' Removing a substitute sets its Item to Nothing.
    ''' </summary>
    Private Sub detach_Substitutes(ByVal entity As Substitute)
        Me.SendPropertyChanging()
        entity.Item = Nothing
    End Sub

    ''' <summary>
    ''' A SupplierList row added to Suppliers is pointed at this item. This does not change
    ''' PrimarySupplier.
    ''' </summary>
    Private Sub attach_Suppliers(ByVal entity As SupplierList)
        Me.SendPropertyChanging()
        entity.Item = Me
    End Sub

    ''' <summary>
    ''' Removing a supplier entry sets its Item to Nothing.
    ''' </summary>
    Private Sub detach_Suppliers(ByVal entity As SupplierList)
        Me.SendPropertyChanging()
        entity.Item = Nothing
    End Sub
#End Region

End Class
