Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps one row of dbo.Item of the POS 2009 database: an inventory item with its prices and
''' quantities, its department, category, message and primary supplier, and its aliases and supplier
''' entries. Tax, quantity discount and schedules are not mapped by this gateway.
''' </summary>
<Table(Name:="dbo.Item")> _
Public Class Item
    Implements IItem, INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' LINQ to SQL writes this through Storage on load, and after insert because of
    ''' AutoSync.OnInsert. A value of 0 means the row has not been inserted yet.
    ''' </summary>
    Private _Id As Integer = 0
    ''' <summary>
    ''' Concurrency token: updates and deletes are matched against the loaded value.
    ''' </summary>
    Private _DBTimeStamp As Binary = Nothing
    ''' <summary>
    ''' The class never assigns this field; it holds whatever the database generated for the column.
    ''' </summary>
    Private _LastUpdated As Date
    Private _ItemLookupCode As String = String.Empty
    Private _Description As String = String.Empty
    Private _ExtendedDescription As String = String.Empty
    Private _SubDescription1 As String = String.Empty
    Private _SubDescription2 As String = String.Empty
    Private _SubDescription3 As String = String.Empty
    Private _BarcodeFormat As Short
    Private _BinLocation As String = String.Empty
    ''' <summary>
    ''' These two dates are nullable to match DateTime columns that allow NULL; Nothing means no
    ''' date is set.
    ''' </summary>
    Private _BlockSalesAfterDate As Date?
    Private _BlockSalesBeforeDate As Date?
    Private _BlockSalesReason As String = String.Empty
    Private _BlockSalesType As BlockSalesType
    ''' <summary>
    ''' Money columns map to Decimal, so prices and costs keep exact cents in arithmetic such as
    ''' ProfitMargin.
    ''' </summary>
    Private _BuydownPrice As Decimal
    ''' <summary>
    ''' Float columns map to Double and Real columns to Single.
    ''' </summary>
    Private _BuydownQuantity As Double
    Private _ChildQuantity As Double
    Private _CommissionAmount As Decimal
    Private _CommissionMaximum As Decimal
    Private _CommissionMode As CommissionMode
    Private _CommissionPercentProfit As Single
    Private _CommissionPercentSale As Single
    Private _Consignment As Boolean
    Private _Content As String = String.Empty
    Private _Cost As Decimal
    Private _DateCreated As Date?
    Private _DoNotOrder As Boolean
    Private _FoodStampable As Boolean
    ''' <summary>
    ''' No setter: a new item inserts 0 here, and only rows loaded from the database carry another
    ''' value.
    ''' </summary>
    Private _HQId As Integer
    Private _Inactive As Boolean
    Private _ItemNotDiscountable As Boolean
    Private _ItemType As ItemType
    ''' <summary>
    ''' LastCost, LastReceived, LastSold, Quantity and QuantityCommitted have read-only properties.
    ''' Nothing in this class changes them after a row loads.
    ''' </summary>
    Private _LastCost As Decimal
    Private _LastReceived As Date?
    Private _LastSold As Date?
    Private _Msrp As Decimal
    Private _Notes As String = String.Empty
    Private _PictureName As String = String.Empty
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
    ''' <summary>
    ''' A plain key with no association in this class, so setting it changes only the number.
    ''' </summary>
    Private _SubcategoryId As Integer
    Private _TagalongQuantity As Double
    Private _TareWeight As Double
    Private _TareWeightPercent As Double
    Private _Taxable As Boolean
    Private _UnitOfMeasure As String = String.Empty
    Private _UsuallyShip As String = String.Empty
    Private _WebItem As Boolean
    Private _Weight As Double
    ''' <summary>
    ''' Each nullable key pairs with the EntityRef after it. The key is read-only outside its
    ''' reference's setter, which stores Nothing (SQL NULL) when the reference is cleared.
    ''' </summary>
    Private _CategoryId As Integer?
    Private _Category As EntityRef(Of Category)
    Private _DepartmentId As Integer?
    Private _Department As EntityRef(Of Department)
    Private _MessageId As Integer?
    Private _ItemMessage As EntityRef(Of ItemMessage)
    Private _SupplierId As Integer?
    Private _PrimarySupplier As EntityRef(Of Supplier)
    ''' <summary>
    ''' Parent and tag-along items are rows of this same table, so both references point back into
    ''' Item.
    ''' </summary>
    Private _ParentItemId As Integer?
    Private _ParentItem As EntityRef(Of Item)
    Private _TagalongItemId As Integer?
    Private _TagalongItem As EntityRef(Of Item)
    ''' <summary>
    ''' Both sets are created in the constructor with callbacks that keep each child's Item in step
    ''' with membership.
    ''' </summary>
    Private _Aliases As EntitySet(Of ItemAlias)
    Private _Suppliers As EntitySet(Of SupplierList)
    ''' <summary>
    ''' Built on first use by the IItem collection properties and kept afterwards. Each is built
    ''' over the EntitySet instance above, which the Aliases and Suppliers setters never replace.
    ''' </summary>
    Private __Aliases As ICollection(Of IItemAlias)
    Private __Suppliers As ICollection(Of ISupplierListEntry)

    ''' <summary>
    ''' Shared by every changing notification: the change tracker needs only to know that a change
    ''' is coming.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Public Sub New()
        MyBase.New()
        ' EntitySet calls the first delegate when an alias is added and the second when one is
        ' removed. That is how each alias's Item reference follows the collection.
        Me._Aliases = New EntitySet(Of ItemAlias)(AddressOf Me.attach_Aliases, AddressOf Me.detach_Aliases)
        ' The same attach and detach pairing for supplier entries, so both sets are ready before
        ' LINQ to SQL or any caller touches them.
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
    ''' The interface wrappers cast with TryCast. A value of another class implementing the
    ''' interface becomes Nothing, so it clears the link instead of raising an error.
    ''' </summary>
    Private Property IItem_Category() As ICategory Implements IItem.Category
        Get
            Return Me.Category
        End Get
        Set(ByVal value As ICategory)
            ' Goes through the public Category setter, so the key CategoryId and the change events
            ' follow.
            Me.Category = TryCast(value, Category)
        End Set
    End Property

    Private Property IItem_Department() As IDepartment Implements IItem.Department
        Get
            Return Me.Department
        End Get
        Set(ByVal value As IDepartment)
            ' Goes through the public Department setter, which sets DepartmentId to the
            ' department's Id, or to Nothing when cleared.
            Me.Department = TryCast(value, Department)
        End Set
    End Property

    Private Property IItem_Message() As IItemMessage Implements IItem.Message
        Get
            Return Me.ItemMessage
        End Get
        Set(ByVal value As IItemMessage)
            ' Goes through ItemMessage, so the message's Items collection and MessageId are
            ' updated together with the reference.
            Me.ItemMessage = TryCast(value, ItemMessage)
        End Set
    End Property

    Private Property IItem_PrimarySupplier() As ISupplier Implements IItem.PrimarySupplier
        Get
            Return Me.PrimarySupplier
        End Get
        Set(ByVal value As ISupplier)
            ' Goes through PrimarySupplier, which also sets the SupplierId key.
            Me.PrimarySupplier = TryCast(value, Supplier)
        End Set
    End Property

    Private Property IItem_ParentItem() As IItem Implements IItem.ParentItem
        Get
            Return Me.ParentItem
        End Get
        Set(ByVal value As IItem)
            ' Only an Item is accepted; any other IItem arrives as Nothing and clears the parent.
            Me.ParentItem = TryCast(value, Item)
        End Set
    End Property

    Private Property IItem_TagalongItem() As IItem Implements IItem.TagalongItem
        Get
            Return Me.TagalongItem
        End Get
        Set(ByVal value As IItem)
            ' As with ParentItem, a non-Item value clears the tag-along item.
            Me.TagalongItem = TryCast(value, Item)
        End Set
    End Property

    ''' <summary>
    ''' The POS 2009 gateway maps no item tax, quantity discount or schedule: these read Nothing, and
    ''' setting one raises NotSupportedException, as asking the gateway for their types does.
    ''' </summary>
    Private Property IItem_ItemTax() As IItemTax Implements IItem.ItemTax
        Get
            ' Reads never fail, so code that only inspects an item sees Nothing.
            Return Nothing
        End Get
        Set(ByVal value As IItemTax)
            ' Only writes reach this Throw, and the message names the interface type that cannot
            ' be stored.
            Throw NotMapped(GetType(IItemTax))
        End Set
    End Property

    Private Property IItem_QuantityDiscount() As IQuantityDiscount Implements IItem.QuantityDiscount
        Get
            Return Nothing
        End Get
        Set(ByVal value As IQuantityDiscount)
            Throw NotMapped(GetType(IQuantityDiscount))
        End Set
    End Property

    Private Property IItem_SaleSchedule() As ISchedule Implements IItem.SaleSchedule
        Get
            Return Nothing
        End Get
        Set(ByVal value As ISchedule)
            Throw NotMapped(GetType(ISchedule))
        End Set
    End Property

    Private Property IItem_BlockSalesSchedule() As ISchedule Implements IItem.BlockSalesSchedule
        Get
            Return Nothing
        End Get
        Set(ByVal value As ISchedule)
            Throw NotMapped(GetType(ISchedule))
        End Set
    End Property

    ''' <summary>
    ''' Builds the exception without throwing it, so each setter's own Throw raises it. For the tax
    ''' setter the message ends with "does not map IItemTax."
    ''' </summary>
    Private Shared Function NotMapped(ByVal entityType As Type) As NotSupportedException
        Return New NotSupportedException(String.Format("The {0} data gateway does not map {1}.", Pos2009DataGateway.PosDataContextName, entityType.Name))
    End Function

    Private ReadOnly Property IItem_Aliases() As ICollection(Of IItemAlias) Implements IItem.Aliases
        Get
            ' Created on first read and cached, so every later read returns the same wrapper
            ' object, built over the EntitySet held in _Aliases.
            If Me.__Aliases Is Nothing Then Me.__Aliases = New RALVELIX.Data.ListCastWrapper(Of ItemAlias, IItemAlias)(Me.Aliases)
            Return Me.__Aliases
        End Get
    End Property

    Private ReadOnly Property IItem_Suppliers() As ICollection(Of ISupplierListEntry) Implements IItem.Suppliers
        Get
            ' Same lazy caching for supplier entries, built over the EntitySet held in _Suppliers.
            If Me.__Suppliers Is Nothing Then Me.__Suppliers = New RALVELIX.Data.ListCastWrapper(Of SupplierList, ISupplierListEntry)(Me.Suppliers)
            Return Me.__Suppliers
        End Get
    End Property

    Public ReadOnly Property ItemTypeText() As String Implements IItem.ItemTypeText
        Get
            ' Enum ToString gives the member name, or the number as text when the stored value has
            ' no named member.
            Return Me.ItemType.ToString()
        End Get
    End Property

    ''' <summary>
    ''' The share of the price that is profit; Nothing while the price is 0.
    ''' </summary>
    Public ReadOnly Property ProfitMargin() As Decimal? Implements IItem.ProfitMargin
        Get
            ' This guard prevents the DivideByZeroException that a Decimal division by 0 would
            ' throw.
            If Me.Price = 0D Then Return Nothing
            ' A percentage of the price: price 10.00 and cost 7.50 give (10.00 - 7.50) / 10.00 *
            ' 100 = 25. A cost of 12.00 gives -20.
            Return (Me.Price - Me.Cost) / Me.Price * 100D
        End Get
    End Property
#End Region

#Region "Mapped Members"
    <Column(Name:="ID", Storage:="_Id", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property Id() As Integer
        Get
            ' IEntity_Id and IEntity_IsNew both read this value, so they change only when LINQ to
            ' SQL writes the identity.
            Return Me._Id
        End Get
    End Property

    ''' <summary>
    ''' The rowversion is the only column compared for concurrency.
    ''' </summary>
    <Column(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, DbType:="rowversion", CanBeNull:=True, IsDbGenerated:=True, IsVersion:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private ReadOnly Property DBTimeStamp() As Binary
        Get
            ' AutoSync.Always refreshes this after every insert and update, so the next update of
            ' the same object is compared against the newest value.
            Return Me._DBTimeStamp
        End Get
    End Property

    <Column(Storage:="_LastUpdated", DbType:="DateTime NOT NULL", IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property LastUpdated() As Date
        Get
            ' Filled only by the database; a new item shows the Date default until the row is read
            ' back.
            Return Me._LastUpdated
        End Get
    End Property

    <Column(Storage:="_ItemLookupCode", DbType:="NVarChar(25) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property ItemLookupCode() As String Implements IItem.ItemLookupCode
        Get
            Return Me._ItemLookupCode
        End Get
        Set(ByVal value As String)
            ' SetValue takes the field by reference, so the write lands in _ItemLookupCode itself,
            ' and events fire only when the value differs.
            Me.SetValue(Me._ItemLookupCode, value, "ItemLookupCode")
        End Set
    End Property

    <Column(Storage:="_Description", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property Description() As String Implements IItem.Description
        Get
            Return Me._Description
        End Get
        Set(ByVal value As String)
            Me.SetValue(Me._Description, value, "Description")
        End Set
    End Property

    ''' <summary>
    ''' NText columns state no length in the mapping. The NVarChar columns do, but no setter here
    ''' checks a string's length before writing it.
    ''' </summary>
    <Column(Storage:="_ExtendedDescription", DbType:="NText NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property ExtendedDescription() As String Implements IItem.ExtendedDescription
        Get
            Return Me._ExtendedDescription
        End Get
        Set(ByVal value As String)
            Me.SetValue(Me._ExtendedDescription, value, "ExtendedDescription")
        End Set
    End Property

    <Column(Storage:="_SubDescription1", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property SubDescription1() As String Implements IItem.SubDescription1
        Get
            Return Me._SubDescription1
        End Get
        Set(ByVal value As String)
            Me.SetValue(Me._SubDescription1, value, "SubDescription1")
        End Set
    End Property

    <Column(Storage:="_SubDescription2", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property SubDescription2() As String Implements IItem.SubDescription2
        Get
            Return Me._SubDescription2
        End Get
        Set(ByVal value As String)
            Me.SetValue(Me._SubDescription2, value, "SubDescription2")
        End Set
    End Property

    <Column(Storage:="_SubDescription3", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property SubDescription3() As String Implements IItem.SubDescription3
        Get
            Return Me._SubDescription3
        End Get
        Set(ByVal value As String)
            Me.SetValue(Me._SubDescription3, value, "SubDescription3")
        End Set
    End Property

    ''' <summary>
    ''' SmallInt maps to Short; the setter stores any Short without checking it against a list of
    ''' formats.
    ''' </summary>
    <Column(Storage:="_BarcodeFormat", DbType:="SmallInt NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property BarcodeFormat() As Short Implements IItem.BarcodeFormat
        Get
            Return Me._BarcodeFormat
        End Get
        Set(ByVal value As Short)
            Me.SetValue(Me._BarcodeFormat, value, "BarcodeFormat")
        End Set
    End Property

    <Column(Storage:="_BinLocation", DbType:="NVarChar(20) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property BinLocation() As String Implements IItem.BinLocation
        Get
            Return Me._BinLocation
        End Get
        Set(ByVal value As String)
            Me.SetValue(Me._BinLocation, value, "BinLocation")
        End Set
    End Property

    <Column(Storage:="_BlockSalesAfterDate", DbType:="DateTime", UpdateCheck:=UpdateCheck.Never)> _
    Public Property BlockSalesAfterDate() As Date? Implements IItem.BlockSalesAfterDate
        Get
            Return Me._BlockSalesAfterDate
        End Get
        Set(ByVal value As Date?)
            ' A Nothing date compares equal to a Nothing field in SetValue, so clearing an already
            ' empty date raises no events.
            Me.SetValue(Me._BlockSalesAfterDate, value, "BlockSalesAfterDate")
        End Set
    End Property

    <Column(Storage:="_BlockSalesBeforeDate", DbType:="DateTime", UpdateCheck:=UpdateCheck.Never)> _
    Public Property BlockSalesBeforeDate() As Date? Implements IItem.BlockSalesBeforeDate
        Get
            Return Me._BlockSalesBeforeDate
        End Get
        Set(ByVal value As Date?)
            Me.SetValue(Me._BlockSalesBeforeDate, value, "BlockSalesBeforeDate")
        End Set
    End Property

    <Column(Storage:="_BlockSalesReason", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property BlockSalesReason() As String Implements IItem.BlockSalesReason
        Get
            Return Me._BlockSalesReason
        End Get
        Set(ByVal value As String)
            Me.SetValue(Me._BlockSalesReason, value, "BlockSalesReason")
        End Set
    End Property

    <Column(Storage:="_BlockSalesType", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property BlockSalesType() As BlockSalesType Implements IItem.BlockSalesType
        Get
            Return Me._BlockSalesType
        End Get
        Set(ByVal value As BlockSalesType)
            ' The enum is stored in an Int column as its underlying value.
            Me.SetValue(Me._BlockSalesType, value, "BlockSalesType")
        End Set
    End Property

    <Column(Storage:="_BuydownPrice", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property BuydownPrice() As Decimal Implements IItem.BuydownPrice
        Get
            Return Me._BuydownPrice
        End Get
        Set(ByVal value As Decimal)
            Me.SetValue(Me._BuydownPrice, value, "BuydownPrice")
        End Set
    End Property

    <Column(Storage:="_BuydownQuantity", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property BuydownQuantity() As Double Implements IItem.BuydownQuantity
        Get
            Return Me._BuydownQuantity
        End Get
        Set(ByVal value As Double)
            Me.SetValue(Me._BuydownQuantity, value, "BuydownQuantity")
        End Set
    End Property

    ''' <summary>
    ''' The column is ParentQuantity while the property is ChildQuantity. LINQ queries use the
    ''' property name, and the generated SQL uses the column name.
    ''' </summary>
    <Column(Name:="ParentQuantity", Storage:="_ChildQuantity", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property ChildQuantity() As Double Implements IItem.ChildQuantity
        Get
            Return Me._ChildQuantity
        End Get
        Set(ByVal value As Double)
            Me.SetValue(Me._ChildQuantity, value, "ChildQuantity")
        End Set
    End Property

    <Column(Storage:="_CommissionAmount", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property CommissionAmount() As Decimal Implements IItem.CommissionAmount
        Get
            Return Me._CommissionAmount
        End Get
        Set(ByVal value As Decimal)
            Me.SetValue(Me._CommissionAmount, value, "CommissionAmount")
        End Set
    End Property

    <Column(Storage:="_CommissionMaximum", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property CommissionMaximum() As Decimal Implements IItem.CommissionMaximum
        Get
            Return Me._CommissionMaximum
        End Get
        Set(ByVal value As Decimal)
            Me.SetValue(Me._CommissionMaximum, value, "CommissionMaximum")
        End Set
    End Property

    <Column(Storage:="_CommissionMode", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property CommissionMode() As CommissionMode Implements IItem.CommissionMode
        Get
            Return Me._CommissionMode
        End Get
        Set(ByVal value As CommissionMode)
            Me.SetValue(Me._CommissionMode, value, "CommissionMode")
        End Set
    End Property

    ''' <summary>
    ''' Real columns map to Single, which holds about seven significant digits.
    ''' </summary>
    <Column(Storage:="_CommissionPercentProfit", DbType:="Real NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property CommissionPercentProfit() As Single Implements IItem.CommissionPercentProfit
        Get
            Return Me._CommissionPercentProfit
        End Get
        Set(ByVal value As Single)
            Me.SetValue(Me._CommissionPercentProfit, value, "CommissionPercentProfit")
        End Set
    End Property

    <Column(Storage:="_CommissionPercentSale", DbType:="Real NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property CommissionPercentSale() As Single Implements IItem.CommissionPercentSale
        Get
            Return Me._CommissionPercentSale
        End Get
        Set(ByVal value As Single)
            Me.SetValue(Me._CommissionPercentSale, value, "CommissionPercentSale")
        End Set
    End Property

    <Column(Storage:="_Consignment", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Consignment() As Boolean Implements IItem.Consignment
        Get
            Return Me._Consignment
        End Get
        Set(ByVal value As Boolean)
            Me.SetValue(Me._Consignment, value, "Consignment")
        End Set
    End Property

    <Column(Storage:="_Content", DbType:="NText NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property Content() As String Implements IItem.Content
        Get
            Return Me._Content
        End Get
        Set(ByVal value As String)
            Me.SetValue(Me._Content, value, "Content")
        End Set
    End Property

    <Column(Storage:="_Cost", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Cost() As Decimal Implements IItem.Cost
        Get
            Return Me._Cost
        End Get
        Set(ByVal value As Decimal)
            ' Cost feeds ProfitMargin, but only the Cost change event is raised; listeners get no
            ' event for ProfitMargin.
            Me.SetValue(Me._Cost, value, "Cost")
        End Set
    End Property

    <Column(Storage:="_DateCreated", DbType:="DateTime", UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property DateCreated() As Date? Implements IItem.DateCreated
        Get
            ' No setter, so a new item sends NULL for this column on insert, while loaded rows
            ' keep their stored date.
            Return Me._DateCreated
        End Get
    End Property

    <Column(Storage:="_DoNotOrder", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property DoNotOrder() As Boolean Implements IItem.DoNotOrder
        Get
            Return Me._DoNotOrder
        End Get
        Set(ByVal value As Boolean)
            Me.SetValue(Me._DoNotOrder, value, "DoNotOrder")
        End Set
    End Property

    <Column(Storage:="_FoodStampable", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property FoodStampable() As Boolean Implements IItem.FoodStampable
        Get
            Return Me._FoodStampable
        End Get
        Set(ByVal value As Boolean)
            Me.SetValue(Me._FoodStampable, value, "FoodStampable")
        End Set
    End Property

    <Column(Name:="HQID", Storage:="_HQId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property HQId() As Integer Implements IItem.HQId
        Get
            ' No setter: new items insert the field's default 0, and only loaded rows carry
            ' another value.
            Return Me._HQId
        End Get
    End Property

    <Column(Storage:="_Inactive", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Inactive() As Boolean Implements IItem.Inactive
        Get
            Return Me._Inactive
        End Get
        Set(ByVal value As Boolean)
            Me.SetValue(Me._Inactive, value, "Inactive")
        End Set
    End Property

    <Column(Storage:="_ItemNotDiscountable", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property ItemNotDiscountable() As Boolean Implements IItem.ItemNotDiscountable
        Get
            Return Me._ItemNotDiscountable
        End Get
        Set(ByVal value As Boolean)
            Me.SetValue(Me._ItemNotDiscountable, value, "ItemNotDiscountable")
        End Set
    End Property

    <Column(Storage:="_ItemType", DbType:="SmallInt NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property ItemType() As ItemType Implements IItem.ItemType
        Get
            Return Me._ItemType
        End Get
        Set(ByVal value As ItemType)
            ' Stored as SmallInt. ItemTypeText reads the same value as the enum's name.
            Me.SetValue(Me._ItemType, value, "ItemType")
        End Set
    End Property

    <Column(Storage:="_LastCost", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property LastCost() As Decimal Implements IItem.LastCost
        Get
            ' LastCost, LastReceived and LastSold have no setters; their values come only from the
            ' row as loaded.
            Return Me._LastCost
        End Get
    End Property

    <Column(Storage:="_LastReceived", DbType:="DateTime", UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property LastReceived() As Date? Implements IItem.LastReceived
        Get
            Return Me._LastReceived
        End Get
    End Property

    <Column(Storage:="_LastSold", DbType:="DateTime", UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property LastSold() As Date? Implements IItem.LastSold
        Get
            Return Me._LastSold
        End Get
    End Property

    ''' <summary>
    ''' The column is MSRP while the property is Msrp; queries use the property name.
    ''' </summary>
    <Column(Name:="MSRP", Storage:="_Msrp", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Msrp() As Decimal Implements IItem.Msrp
        Get
            Return Me._Msrp
        End Get
        Set(ByVal value As Decimal)
            Me.SetValue(Me._Msrp, value, "Msrp")
        End Set
    End Property

    <Column(Storage:="_Notes", DbType:="NText NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property Notes() As String Implements IItem.Notes
        Get
            Return Me._Notes
        End Get
        Set(ByVal value As String)
            Me.SetValue(Me._Notes, value, "Notes")
        End Set
    End Property

    <Column(Storage:="_PictureName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property PictureName() As String Implements IItem.PictureName
        Get
            Return Me._PictureName
        End Get
        Set(ByVal value As String)
            Me.SetValue(Me._PictureName, value, "PictureName")
        End Set
    End Property

    <Column(Storage:="_Price", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Price() As Decimal Implements IItem.Price
        Get
            Return Me._Price
        End Get
        Set(ByVal value As Decimal)
            ' Price feeds ProfitMargin: setting it to 0 makes the margin Nothing. No event is
            ' raised for ProfitMargin itself.
            Me.SetValue(Me._Price, value, "Price")
        End Set
    End Property

    <Column(Storage:="_PriceA", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property PriceA() As Decimal Implements IItem.PriceA
        Get
            Return Me._PriceA
        End Get
        Set(ByVal value As Decimal)
            Me.SetValue(Me._PriceA, value, "PriceA")
        End Set
    End Property

    <Column(Storage:="_PriceB", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property PriceB() As Decimal Implements IItem.PriceB
        Get
            Return Me._PriceB
        End Get
        Set(ByVal value As Decimal)
            Me.SetValue(Me._PriceB, value, "PriceB")
        End Set
    End Property

    <Column(Storage:="_PriceC", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property PriceC() As Decimal Implements IItem.PriceC
        Get
            Return Me._PriceC
        End Get
        Set(ByVal value As Decimal)
            Me.SetValue(Me._PriceC, value, "PriceC")
        End Set
    End Property

    <Column(Storage:="_PriceLowerBound", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property PriceLowerBound() As Decimal Implements IItem.PriceLowerBound
        Get
            Return Me._PriceLowerBound
        End Get
        Set(ByVal value As Decimal)
            Me.SetValue(Me._PriceLowerBound, value, "PriceLowerBound")
        End Set
    End Property

    <Column(Storage:="_PriceMustBeEntered", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property PriceMustBeEntered() As Boolean Implements IItem.PriceMustBeEntered
        Get
            Return Me._PriceMustBeEntered
        End Get
        Set(ByVal value As Boolean)
            Me.SetValue(Me._PriceMustBeEntered, value, "PriceMustBeEntered")
        End Set
    End Property

    <Column(Storage:="_PriceUpperBound", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property PriceUpperBound() As Decimal Implements IItem.PriceUpperBound
        Get
            Return Me._PriceUpperBound
        End Get
        Set(ByVal value As Decimal)
            Me.SetValue(Me._PriceUpperBound, value, "PriceUpperBound")
        End Set
    End Property

    <Column(Storage:="_Quantity", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property Quantity() As Double Implements IItem.Quantity
        Get
            ' Stock quantities have no setter, so changes made through this class never alter
            ' them.
            Return Me._Quantity
        End Get
    End Property

    <Column(Storage:="_QuantityCommitted", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property QuantityCommitted() As Double Implements IItem.QuantityCommitted
        Get
            Return Me._QuantityCommitted
        End Get
    End Property

    <Column(Storage:="_QuantityEntryNotAllowed", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property QuantityEntryNotAllowed() As Boolean Implements IItem.QuantityEntryNotAllowed
        Get
            Return Me._QuantityEntryNotAllowed
        End Get
        Set(ByVal value As Boolean)
            Me.SetValue(Me._QuantityEntryNotAllowed, value, "QuantityEntryNotAllowed")
        End Set
    End Property

    <Column(Storage:="_ReorderPoint", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property ReorderPoint() As Double Implements IItem.ReorderPoint
        Get
            Return Me._ReorderPoint
        End Get
        Set(ByVal value As Double)
            Me.SetValue(Me._ReorderPoint, value, "ReorderPoint")
        End Set
    End Property

    <Column(Storage:="_ReplacementCost", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property ReplacementCost() As Decimal Implements IItem.ReplacementCost
        Get
            Return Me._ReplacementCost
        End Get
        Set(ByVal value As Decimal)
            Me.SetValue(Me._ReplacementCost, value, "ReplacementCost")
        End Set
    End Property

    <Column(Storage:="_RestockLevel", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property RestockLevel() As Double Implements IItem.RestockLevel
        Get
            Return Me._RestockLevel
        End Get
        Set(ByVal value As Double)
            Me.SetValue(Me._RestockLevel, value, "RestockLevel")
        End Set
    End Property

    <Column(Storage:="_SaleEndDate", DbType:="DateTime", UpdateCheck:=UpdateCheck.Never)> _
    Public Property SaleEndDate() As Date? Implements IItem.SaleEndDate
        Get
            Return Me._SaleEndDate
        End Get
        Set(ByVal value As Date?)
            Me.SetValue(Me._SaleEndDate, value, "SaleEndDate")
        End Set
    End Property

    <Column(Storage:="_SalePrice", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property SalePrice() As Decimal Implements IItem.SalePrice
        Get
            Return Me._SalePrice
        End Get
        Set(ByVal value As Decimal)
            ' A change here touches only the sale price; the sale dates and SaleType are separate
            ' properties with their own events.
            Me.SetValue(Me._SalePrice, value, "SalePrice")
        End Set
    End Property

    <Column(Storage:="_SaleStartDate", DbType:="DateTime", UpdateCheck:=UpdateCheck.Never)> _
    Public Property SaleStartDate() As Date? Implements IItem.SaleStartDate
        Get
            Return Me._SaleStartDate
        End Get
        Set(ByVal value As Date?)
            Me.SetValue(Me._SaleStartDate, value, "SaleStartDate")
        End Set
    End Property

    <Column(Storage:="_SaleType", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property SaleType() As SaleType Implements IItem.SaleType
        Get
            Return Me._SaleType
        End Get
        Set(ByVal value As SaleType)
            Me.SetValue(Me._SaleType, value, "SaleType")
        End Set
    End Property

    <Column(Storage:="_SerialNumberCount", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property SerialNumberCount() As Integer Implements IItem.SerialNumberCount
        Get
            Return Me._SerialNumberCount
        End Get
        Set(ByVal value As Integer)
            Me.SetValue(Me._SerialNumberCount, value, "SerialNumberCount")
        End Set
    End Property

    <Column(Name:="SubCategoryID", Storage:="_SubcategoryId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property SubcategoryId() As Integer Implements IItem.SubcategoryId
        Get
            ' Maps to the column SubCategoryID; no association is mapped for it, so only the
            ' number is kept.
            Return Me._SubcategoryId
        End Get
        Set(ByVal value As Integer)
            Me.SetValue(Me._SubcategoryId, value, "SubcategoryId")
        End Set
    End Property

    <Column(Name:="TagAlongQuantity", Storage:="_TagalongQuantity", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property TagalongQuantity() As Double Implements IItem.TagalongQuantity
        Get
            ' Maps to the column TagAlongQuantity; queries use the property name.
            Return Me._TagalongQuantity
        End Get
        Set(ByVal value As Double)
            Me.SetValue(Me._TagalongQuantity, value, "TagalongQuantity")
        End Set
    End Property

    <Column(Storage:="_TareWeight", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property TareWeight() As Double Implements IItem.TareWeight
        Get
            Return Me._TareWeight
        End Get
        Set(ByVal value As Double)
            Me.SetValue(Me._TareWeight, value, "TareWeight")
        End Set
    End Property

    <Column(Storage:="_TareWeightPercent", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property TareWeightPercent() As Double Implements IItem.TareWeightPercent
        Get
            Return Me._TareWeightPercent
        End Get
        Set(ByVal value As Double)
            Me.SetValue(Me._TareWeightPercent, value, "TareWeightPercent")
        End Set
    End Property

    <Column(Storage:="_Taxable", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Taxable() As Boolean Implements IItem.Taxable
        Get
            Return Me._Taxable
        End Get
        Set(ByVal value As Boolean)
            Me.SetValue(Me._Taxable, value, "Taxable")
        End Set
    End Property

    <Column(Storage:="_UnitOfMeasure", DbType:="NVarChar(4) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property UnitOfMeasure() As String Implements IItem.UnitOfMeasure
        Get
            Return Me._UnitOfMeasure
        End Get
        Set(ByVal value As String)
            Me.SetValue(Me._UnitOfMeasure, value, "UnitOfMeasure")
        End Set
    End Property

    <Column(Storage:="_UsuallyShip", DbType:="NVarChar(255) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property UsuallyShip() As String Implements IItem.UsuallyShip
        Get
            Return Me._UsuallyShip
        End Get
        Set(ByVal value As String)
            Me.SetValue(Me._UsuallyShip, value, "UsuallyShip")
        End Set
    End Property

    <Column(Storage:="_WebItem", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property WebItem() As Boolean Implements IItem.WebItem
        Get
            Return Me._WebItem
        End Get
        Set(ByVal value As Boolean)
            Me.SetValue(Me._WebItem, value, "WebItem")
        End Set
    End Property

    <Column(Storage:="_Weight", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Weight() As Double Implements IItem.Weight
        Get
            Return Me._Weight
        End Get
        Set(ByVal value As Double)
            Me.SetValue(Me._Weight, value, "Weight")
        End Set
    End Property
    <Column(Name:="CategoryID", Storage:="_CategoryId", DbType:="Int", UpdateCheck:=UpdateCheck.Never)> _
    Private ReadOnly Property CategoryId() As Integer?
        Get
            ' Private and read-only, so only the Category setter changes this key; Nothing is
            ' stored as NULL.
            Return Me._CategoryId
        End Get
    End Property

    <Association(Name:="Category_Item", Storage:="_Category", ThisKey:="CategoryId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property Category() As Category
        Get
            Return Me._Category.Entity
        End Get
        Set(ByVal value As Category)
            ' Only this side and the key change: unlike ItemMessage, no collection on the Category
            ' is touched. The second test lets a first assignment of Nothing on a new item still
            ' run.
            If (Object.Equals(Me._Category.Entity, value) = False) OrElse (Me._Category.HasLoadedOrAssignedValue = False) Then
                Me.SendPropertyChanging()
                Me._Category.Entity = value
                ' CType(Nothing, Integer?) keeps the If result nullable. Without it, If would be
                ' typed Integer and clearing the category would store 0 instead of Nothing.
                Me._CategoryId = If(value Is Nothing, CType(Nothing, Integer?), value.Id)
                Me.SendPropertyChanged("Category")
            End If
        End Set
    End Property

    <Column(Name:="DepartmentID", Storage:="_DepartmentId", DbType:="Int", UpdateCheck:=UpdateCheck.Never)> _
    Private ReadOnly Property DepartmentId() As Integer?
        Get
            Return Me._DepartmentId
        End Get
    End Property

    <Association(Name:="Department_Item", Storage:="_Department", ThisKey:="DepartmentId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property Department() As Department
        Get
            Return Me._Department.Entity
        End Get
        Set(ByVal value As Department)
            If (Object.Equals(Me._Department.Entity, value) = False) OrElse (Me._Department.HasLoadedOrAssignedValue = False) Then
                Me.SendPropertyChanging()
                Me._Department.Entity = value
                ' Same nullable pattern as Category, so clearing the department stores NULL,
                ' unlike Category.vb, whose key falls back to 0.
                Me._DepartmentId = If(value Is Nothing, CType(Nothing, Integer?), value.Id)
                Me.SendPropertyChanged("Department")
            End If
        End Set
    End Property

    <Column(Name:="MessageID", Storage:="_MessageId", DbType:="Int", UpdateCheck:=UpdateCheck.Never)> _
    Private ReadOnly Property MessageId() As Integer?
        Get
            Return Me._MessageId
        End Get
    End Property

    ''' <summary>
    ''' Both sides are kept in step: the item leaves the old message's Items and joins the new one's.
    ''' </summary>
    <Association(Name:="ItemMessage_Item", Storage:="_ItemMessage", ThisKey:="MessageId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property ItemMessage() As ItemMessage
        Get
            Return Me._ItemMessage.Entity
        End Get
        Set(ByVal value As ItemMessage)
            ' Reading Entity may load the current message on an attached item before the
            ' comparison.
            Dim previousValue As ItemMessage = Me._ItemMessage.Entity
            If (Object.Equals(previousValue, value) = False) OrElse (Me._ItemMessage.HasLoadedOrAssignedValue = False) Then
                Me.SendPropertyChanging()
                If previousValue IsNot Nothing Then
                    ' The link is cleared before the old message's Remove. If that removal calls
                    ' back into this setter, the equality check sees Nothing against Nothing and
                    ' stops.
                    Me._ItemMessage.Entity = Nothing
                    previousValue.Items.Remove(Me)
                End If
                Me._ItemMessage.Entity = value
                If value IsNot Nothing Then
                    ' Adds this item to the new message's Items so both sides agree without
                    ' waiting for a reload.
                    value.Items.Add(Me)
                    ' Copies the message's current Id; a message not yet inserted gives 0.
                    Me._MessageId = value.Id
                Else
                    ' The key is nullable here, so having no message is stored as NULL rather than
                    ' 0.
                    Me._MessageId = Nothing
                End If
                Me.SendPropertyChanged("ItemMessage")
            End If
        End Set
    End Property

    <Column(Name:="SupplierID", Storage:="_SupplierId", DbType:="Int", UpdateCheck:=UpdateCheck.Never)> _
    Private ReadOnly Property SupplierId() As Integer?
        Get
            Return Me._SupplierId
        End Get
    End Property

    <Association(Name:="Supplier_Item", Storage:="_PrimarySupplier", ThisKey:="SupplierId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property PrimarySupplier() As Supplier
        Get
            Return Me._PrimarySupplier.Entity
        End Get
        Set(ByVal value As Supplier)
            If (Object.Equals(Me._PrimarySupplier.Entity, value) = False) OrElse (Me._PrimarySupplier.HasLoadedOrAssignedValue = False) Then
                Me.SendPropertyChanging()
                Me._PrimarySupplier.Entity = value
                ' As with Category, only this reference and SupplierId change; the supplier's own
                ' collections are not touched here.
                Me._SupplierId = If(value Is Nothing, CType(Nothing, Integer?), value.Id)
                Me.SendPropertyChanged("PrimarySupplier")
            End If
        End Set
    End Property

    <Column(Name:="ParentItem", Storage:="_ParentItemId", DbType:="Int", UpdateCheck:=UpdateCheck.Never)> _
    Private ReadOnly Property ParentItemId() As Integer?
        Get
            ' The column ParentItem holds the parent row's Id, so it names a key, not an object.
            Return Me._ParentItemId
        End Get
    End Property

    <Association(Name:="Item_ParentItem", Storage:="_ParentItem", ThisKey:="ParentItemId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property ParentItem() As Item
        Get
            Return Me._ParentItem.Entity
        End Get
        Set(ByVal value As Item)
            If (Object.Equals(Me._ParentItem.Entity, value) = False) OrElse (Me._ParentItem.HasLoadedOrAssignedValue = False) Then
                Me.SendPropertyChanging()
                Me._ParentItem.Entity = value
                ' An item not yet inserted has Id 0, so linking to one stores 0 until the key is
                ' set again.
                Me._ParentItemId = If(value Is Nothing, CType(Nothing, Integer?), value.Id)
                Me.SendPropertyChanged("ParentItem")
            End If
        End Set
    End Property

    <Column(Name:="TagAlongItem", Storage:="_TagalongItemId", DbType:="Int", UpdateCheck:=UpdateCheck.Never)> _
    Private ReadOnly Property TagalongItemId() As Integer?
        Get
            ' The column TagAlongItem holds the tag-along row's Id.
            Return Me._TagalongItemId
        End Get
    End Property

    <Association(Name:="Item_TagalongItem", Storage:="_TagalongItem", ThisKey:="TagalongItemId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property TagalongItem() As Item
        Get
            Return Me._TagalongItem.Entity
        End Get
        Set(ByVal value As Item)
            If (Object.Equals(Me._TagalongItem.Entity, value) = False) OrElse (Me._TagalongItem.HasLoadedOrAssignedValue = False) Then
                Me.SendPropertyChanging()
                Me._TagalongItem.Entity = value
                Me._TagalongItemId = If(value Is Nothing, CType(Nothing, Integer?), value.Id)
                Me.SendPropertyChanged("TagalongItem")
            End If
        End Set
    End Property

    <Association(Name:="Item_ItemAlias", Storage:="_Aliases", ThisKey:="Id", OtherKey:="ItemId")> _
    Public Property Aliases() As EntitySet(Of ItemAlias)
        Get
            Return Me._Aliases
        End Get
        Set(ByVal value As EntitySet(Of ItemAlias))
            ' Assign replaces the set's contents with value's entities but keeps this EntitySet
            ' object, so the cached IItem.Aliases wrapper stays tied to it. Removed and added
            ' aliases pass through the detach and attach callbacks.
            Me._Aliases.Assign(value)
        End Set
    End Property

    <Association(Name:="Item_SupplierList", Storage:="_Suppliers", ThisKey:="Id", OtherKey:="ItemId")> _
    Public Property Suppliers() As EntitySet(Of SupplierList)
        Get
            Return Me._Suppliers
        End Get
        Set(ByVal value As EntitySet(Of SupplierList))
            ' Same as Aliases: the EntitySet object is kept and only its contents change, so the
            ' cached IItem.Suppliers wrapper stays tied to it.
            Me._Suppliers.Assign(value)
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Writes a column's field and raises the change events, only when the value differs.
    ''' </summary>
    Private Sub SetValue(Of T)(ByRef field As T, ByVal value As T, ByVal propertyName As String)
        ' Object.Equals boxes both sides and uses the type's Equals. Decimal 9.99 and 9.990 count
        ' as equal, so nothing is raised; two Nothing dates are equal; doubles must match exactly.
        If Object.Equals(field, value) = False Then
            ' The changing event goes first so the change tracker can keep the original value
            ' before the field is overwritten.
            Me.SendPropertyChanging()
            field = value
            ' The name passed in must match the property name, since listeners find the property
            ' by it.
            Me.SendPropertyChanged(propertyName)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanging()
        ' One shared args object with an empty name serves every changing notification.
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

    Private Sub attach_Aliases(ByVal entity As ItemAlias)
        ' Only the changing event is raised, so the change tracker records this item before the
        ' collection changes; no PropertyChanged follows.
        Me.SendPropertyChanging()
        ' Points the added alias back at this item, so both ends of the association agree.
        entity.Item = Me
    End Sub

    Private Sub detach_Aliases(ByVal entity As ItemAlias)
        Me.SendPropertyChanging()
        ' Clears the removed alias's back reference, so it no longer points at this item.
        entity.Item = Nothing
    End Sub

    Private Sub attach_Suppliers(ByVal entity As SupplierList)
        Me.SendPropertyChanging()
        ' Points the added supplier entry back at this item.
        entity.Item = Me
    End Sub

    Private Sub detach_Suppliers(ByVal entity As SupplierList)
        Me.SendPropertyChanging()
        ' Clears the removed supplier entry's back reference to this item.
        entity.Item = Nothing
    End Sub

End Class
