''' <summary>
''' An inventory item with its prices, quantities, groups, suppliers and aliases.
''' </summary>
Public Interface IItem
    Inherits IEntity
    ''' <summary>
    ''' Aliases cannot be replaced, but entries can be added or removed through ICollection. Each
    ''' IItemAlias also points back to its item through Item.
    ''' </summary>
    ReadOnly Property Aliases() As ICollection(Of IItemAlias)
    Property BarcodeFormat() As Short
    Property BinLocation() As String
    ''' <summary>
    ''' Both block dates are nullable, so Nothing leaves that side of the range unset.
    ''' BlockSalesSchedule and BlockSalesType are separate properties that sit beside them.
    ''' </summary>
    Property BlockSalesAfterDate() As Date?
    Property BlockSalesBeforeDate() As Date?
    Property BlockSalesReason() As String
    Property BlockSalesSchedule() As ISchedule
    Property BlockSalesType() As BlockSalesType
    ''' <summary>
    ''' Money fields such as BuydownPrice, Cost and Price are Decimal, while quantities such as
    ''' BuydownQuantity and ChildQuantity are Double, so quantities can be fractional.
    ''' </summary>
    Property BuydownPrice() As Decimal
    Property BuydownQuantity() As Double
    Property Category() As ICategory
    Property ChildQuantity() As Double
    Property CommissionAmount() As Decimal
    Property CommissionMaximum() As Decimal
    Property CommissionMode() As CommissionMode
    Property CommissionPercentProfit() As Single
    Property CommissionPercentSale() As Single
    Property Consignment() As Boolean
    Property Content() As String
    Property Cost() As Decimal
    ReadOnly Property DateCreated() As Date?
    Property Department() As IDepartment
    Property Description() As String
    Property DoNotOrder() As Boolean
    Property ExtendedDescription() As String
    Property FoodStampable() As Boolean
    ''' <summary>
    ''' IItem has HQId but does not inherit IHQEntity, so an IItem cannot be passed where an
    ''' IHQEntity is expected.
    ''' </summary>
    ReadOnly Property HQId() As Integer
    Property Inactive() As Boolean
    Property ItemLookupCode() As String
    Property ItemNotDiscountable() As Boolean
    Property ItemTax() As IItemTax
    Property ItemType() As ItemType
    ''' <summary>
    ''' ItemTypeText is read-only and sits beside the settable ItemType; only ItemType can be
    ''' written.
    ''' </summary>
    ReadOnly Property ItemTypeText() As String
    ''' <summary>
    ''' LastCost, LastReceived, LastSold, Quantity and QuantityCommitted have no setters, so stock
    ''' and history figures cannot be written through this interface.
    ''' </summary>
    ReadOnly Property LastCost() As Decimal
    ReadOnly Property LastReceived() As Date?
    ReadOnly Property LastSold() As Date?
    Property Message() As IItemMessage
    Property Msrp() As Decimal
    Property Notes() As String
    ''' <summary>
    ''' ParentItem and TagalongItem reference other IItem values, and nothing in the interface stops
    ''' a chain of them from leading back to the same item.
    ''' </summary>
    Property ParentItem() As IItem
    Property PictureName() As String
    Property Price() As Decimal
    Property PriceA() As Decimal
    Property PriceB() As Decimal
    Property PriceC() As Decimal
    Property PriceLowerBound() As Decimal
    Property PriceMustBeEntered() As Boolean
    Property PriceUpperBound() As Decimal
    Property PrimarySupplier() As ISupplier
    ''' <summary>
    ''' ProfitMargin is a nullable Decimal, so readers must handle Nothing before doing arithmetic
    ''' with it.
    ''' </summary>
    ReadOnly Property ProfitMargin() As Decimal?
    ReadOnly Property Quantity() As Double
    ReadOnly Property QuantityCommitted() As Double
    Property QuantityDiscount() As IQuantityDiscount
    Property QuantityEntryNotAllowed() As Boolean
    Property ReorderPoint() As Double
    Property ReplacementCost() As Decimal
    Property RestockLevel() As Double
    ''' <summary>
    ''' SaleStartDate and SaleEndDate are nullable. SalePrice, SaleSchedule and SaleType are
    ''' separate properties that sit beside them.
    ''' </summary>
    Property SaleEndDate() As Date?
    Property SalePrice() As Decimal
    Property SaleSchedule() As ISchedule
    Property SaleStartDate() As Date?
    Property SaleType() As SaleType
    Property SerialNumberCount() As Integer
    ''' <summary>
    ''' SubcategoryId is a bare Integer id, whereas Category and Department are entity references.
    ''' </summary>
    Property SubcategoryId() As Integer
    Property SubDescription1() As String
    Property SubDescription2() As String
    Property SubDescription3() As String
    ''' <summary>
    ''' Suppliers holds ISupplierListEntry rows, each pairing a supplier with its cost for this
    ''' item. PrimarySupplier is a separate ISupplier reference.
    ''' </summary>
    ReadOnly Property Suppliers() As ICollection(Of ISupplierListEntry)
    Property TagalongItem() As IItem
    Property TagalongQuantity() As Double
    Property TareWeight() As Double
    Property TareWeightPercent() As Double
    Property Taxable() As Boolean
    Property UnitOfMeasure() As String
    Property UsuallyShip() As String
    Property WebItem() As Boolean
    Property Weight() As Double
End Interface
