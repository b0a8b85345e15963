Imports System.ComponentModel
Imports RALVELIX.Data
Imports RALVELIX.PosObjects.ReadOnly
Imports RALVELIX.RmsInterop

''' <summary>
'''   Represents a inventory item to sell.
''' </summary>
<Serializable()> _
<DefaultProperty("ItemLookupCode")> _
Public Class Item
  Inherits BusinessObjectBase(Of Item)
  Implements ICopyable
  Implements IItemBase

#Region " Business & Validation Rules "

  Protected Overrides Sub AddBusinessRules()
    MyBase.AddBusinessRules()

    ValidationRules.AddRule(AddressOf RALVELIX.Data.Validation.CommonRules.StringMaxLength, New RALVELIX.Data.Validation.MaxLengthRuleArgs("BinLocation", 20))
    ValidationRules.AddRule(AddressOf RALVELIX.Data.Validation.CommonRules.StringMaxLength, New RALVELIX.Data.Validation.MaxLengthRuleArgs("BlockSalesReason", 30))
    ValidationRules.AddRule(AddressOf RALVELIX.Data.Validation.CommonRules.StringMaxLength, New RALVELIX.Data.Validation.MaxLengthRuleArgs("Content", 1073741823))

    ValidationRules.AddRule(AddressOf RALVELIX.Data.Validation.CommonRules.StringRequired, _
            New RALVELIX.Data.Validation.RuleArgs("Description"))
    ValidationRules.AddRule(AddressOf RALVELIX.Data.Validation.CommonRules.StringMaxLength, New RALVELIX.Data.Validation.MaxLengthRuleArgs("Description", 30))

    ValidationRules.AddRule(AddressOf RALVELIX.Data.Validation.CommonRules.StringMaxLength, New RALVELIX.Data.Validation.MaxLengthRuleArgs("ExtendedDescription", 1073741823))

    ValidationRules.AddRule(AddressOf RALVELIX.Data.Validation.CommonRules.StringRequired, _
            New RALVELIX.Data.Validation.RuleArgs("ItemLookupCode"))
    ValidationRules.AddRule(AddressOf RALVELIX.Data.Validation.CommonRules.StringMaxLength, New RALVELIX.Data.Validation.MaxLengthRuleArgs("ItemLookupCode", 25))

    ValidationRules.AddRule(AddressOf RALVELIX.Data.Validation.CommonRules.StringMaxLength, New RALVELIX.Data.Validation.MaxLengthRuleArgs("Notes", 1073741823))
    ValidationRules.AddRule(AddressOf RALVELIX.Data.Validation.CommonRules.StringMaxLength, New RALVELIX.Data.Validation.MaxLengthRuleArgs("PictureName", 50))

    ValidationRules.AddRule(AddressOf RALVELIX.Data.Validation.CommonRules.MinValue(Of Integer), _
            New RALVELIX.Data.Validation.ValueRuleArgs(Of Integer)("SerialNumberCount", 0))
    ValidationRules.AddRule(AddressOf RALVELIX.Data.Validation.CommonRules.MaxValue(Of Integer), _
            New RALVELIX.Data.Validation.ValueRuleArgs(Of Integer)("SerialNumberCount", 3))

    ValidationRules.AddRule(AddressOf RALVELIX.Data.Validation.CommonRules.StringMaxLength, New RALVELIX.Data.Validation.MaxLengthRuleArgs("SubDescription1", 30))
    ValidationRules.AddRule(AddressOf RALVELIX.Data.Validation.CommonRules.StringMaxLength, New RALVELIX.Data.Validation.MaxLengthRuleArgs("SubDescription2", 30))
    ValidationRules.AddRule(AddressOf RALVELIX.Data.Validation.CommonRules.StringMaxLength, New RALVELIX.Data.Validation.MaxLengthRuleArgs("SubDescription3", 30))

    ValidationRules.AddRule(AddressOf RALVELIX.Data.Validation.CommonRules.StringMaxLength, New RALVELIX.Data.Validation.MaxLengthRuleArgs("UnitOfMeasure", 4))

    ValidationRules.AddRule(AddressOf RALVELIX.Data.Validation.CommonRules.StringMaxLength, New RALVELIX.Data.Validation.MaxLengthRuleArgs("UsuallyShip", 255))
  End Sub

#End Region


#Region " Constructors "

  '*** DO NOT EDIT ***
  <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", _
    "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId:="4#hqid", _
    Justification:="Design choice.")> _
  Protected Friend Sub New(ByVal blockSalesScheduleID As Integer, ByVal categoryID As Integer, ByVal dateCreated As Nullable(Of Date), _
                      ByVal departmentID As Integer, ByVal hqid As Integer, ByVal id As Integer, ByVal lastCost As Decimal, _
                      ByVal lastCounted As Nullable(Of Date), ByVal lastReceived As Nullable(Of Date), ByVal lastSold As Nullable(Of Date), ByVal lastUpdated As Date, _
                      ByVal messageID As Integer, ByVal parentItemID As Integer, ByVal primarySupplierID As Integer, _
                      ByVal quantityDiscountID As Integer, ByVal saleScheduleID As Integer, ByVal serialNumberCount As Integer, _
                      ByVal subcategoryID As Integer, ByVal tagalongItemID As Integer, ByVal taxID As Integer)

    m_BlockSalesScheduleID = blockSalesScheduleID
    m_CategoryID = categoryID
    m_Content = String.Empty
    m_DepartmentID = departmentID
    m_DateCreated = dateCreated
    m_Description = String.Empty
    m_ExtendedDescription = String.Empty
    m_HQID = hqid
    m_ID = id
    m_ItemLookupCode = String.Empty
    m_LastCost = lastCost
    m_LastCounted = lastCounted
    m_LastReceived = lastReceived
    m_LastSold = lastSold
    m_LastUpdated = lastUpdated
    m_MessageID = messageID
    m_Notes = String.Empty
    m_ParentItemID = parentItemID
    m_PictureName = String.Empty
    m_PrimarySupplierID = primarySupplierID
    m_QuantityDiscountID = quantityDiscountID
    m_SaleScheduleID = saleScheduleID
    m_SerialNumberCount = serialNumberCount
    m_SubcategoryID = subcategoryID
    m_SubDescription1 = String.Empty
    m_SubDescription2 = String.Empty
    m_SubDescription3 = String.Empty
    m_TagalongItemID = tagalongItemID
    m_TaxID = taxID
    m_UnitOfMeasure = String.Empty
    m_UsuallyShip = String.Empty

  End Sub

  ''' <summary>
  ''' Initializes a new item, marked as new.
  ''' </summary>
  Public Sub New()
    Me.New(0, 0, DateTime.Now, 0, 0, 0, 0D, Nothing, Nothing, Nothing, DateTime.Now, 0, 0, 0, 0, 0, 0, 0, 0, 0)
    MarkNew()
  End Sub

#End Region


#Region " Shared Methods "

  Public Function Copy() As Object Implements Data.ICopyable.Copy
    Dim copiedItem As Item = Me.Clone

    ' don't duplicate the children
    copiedItem.Aliases.Clear()

    ' remove copied identifying properties
    copiedItem.m_DateCreated = Nothing
    copiedItem.m_ID = Nothing
    copiedItem.m_ItemLookupCode = String.Empty

    ' remove other copied properties
    copiedItem.m_LastCost = Nothing
    copiedItem.m_LastCounted = Nothing
    copiedItem.m_LastReceived = Nothing
    copiedItem.m_LastSold = Nothing
    copiedItem.m_LastUpdated = DateTime.Now
    copiedItem.m_Quantity = Nothing
    copiedItem.m_QuantityCommitted = Nothing

    ' set it to new
    copiedItem.MarkNew()

    Return copiedItem
  End Function

  Public Overrides Function GetIdValue() As Integer
    Return Me.ID
  End Function

  Public Overridable Function GetReadOnlyVersion() As ReadOnlyItem
    Return New ReadOnlyItem(Me.Cost, Me.Description, Me.ID, Me.Inactive, Me.ItemLookupCode, Me.ItemType, _
                            Me.Price, Me.Quantity, Me.QuantityCommitted, Me.QuantityDiscountID, _
                            Me.SalePrice, Me.SaleScheduleID)
  End Function

#End Region


#Region " Members "

#Region " Constants "

#End Region

#Region " Fields "

  Private m_Aliases As New ItemAliasCollection(Me)
  Private m_BarcodeFormat As BarcodeType
  Private m_BinLocation As String = String.Empty
  Private m_BlockSalesAfterDate As Nullable(Of Date)
  Private m_BlockSalesBeforeDate As Nullable(Of Date)
  Private m_BlockSalesReason As String = String.Empty
  Private m_BlockSalesScheduleID As Integer
  Private m_BlockSalesType As BlockSalesType
  Private m_BuydownPrice As Decimal
  Private m_BuydownQuantity As Double
  Private m_CategoryID As Integer
  Private m_ComissionAmount As Decimal
  Private m_ComissionMaximum As Decimal
  Private m_ComissionMode As CommissionMode
  Private m_CommissionPercentProfit As Double
  Private m_CommissionPercentSale As Double
  Private m_Consignment As Boolean
  Private m_Content As String
  Private m_Cost As Decimal
  Private m_DateCreated As Nullable(Of Date)
  Private m_DepartmentID As Integer
  Private m_Description As String
  Private m_DoNotOrder As Boolean
  Private m_ExtendedDescription As String
  Private m_FoodStampable As Boolean
  Private m_HQID As Integer
  Private m_ID As Integer
  Private m_Inactive As Boolean
  Private m_ItemLookupCode As String
  Private m_ItemNotDiscountable As Boolean
  Private m_ItemType As ItemType
  Private m_LastCost As Decimal
  Private m_LastCounted As Nullable(Of Date)
  Private m_LastReceived As Nullable(Of Date)
  Private m_LastSold As Nullable(Of Date)
  Private m_LastUpdated As Date
  Private m_MessageID As Integer
  Private m_MSRP As Decimal
  Private m_Notes As String
  Private m_ParentItemID As Integer
  Private m_ChildQuantity As Double
  Private m_PictureName As String
  Private m_Price As Decimal
  Private m_PriceA As Decimal
  Private m_PriceB As Decimal
  Private m_PriceC As Decimal
  Private m_PriceLowerBound As Decimal
  Private m_PriceMustBeEntered As Boolean
  Private m_PriceUpperBound As Decimal
  Private m_PrimarySupplierID As Integer
  Private m_Quantity As Double
  Private m_QuantityCommitted As Double
  Private m_QuantityDiscountID As Integer
  Private m_QuantityEntryNotAllowed As Boolean
  Private m_ReorderPoint As Double
  Private m_ReplacementCost As Decimal
  Private m_RestockLevel As Double
  Private m_SaleEndDate As Nullable(Of DateTime)
  Private m_SalePrice As Decimal
  Private m_SaleScheduleID As Integer
  Private m_SaleStartDate As Nullable(Of DateTime)
  Private m_SaleType As SaleType
  Private m_SerialNumberCount As Integer
  Private m_SubcategoryID As Integer
  Private m_SubDescription1 As String
  Private m_SubDescription2 As String
  Private m_SubDescription3 As String
  Private m_TagalongItemID As Integer
  Private m_TagalongQuantity As Double
  Private m_TareWeight As Double
  Private m_TareWeightPercent As Double
  Private m_Taxable As Boolean
  Private m_TaxID As Integer
  Private m_UnitOfMeasure As String
  Private m_UsuallyShip As String
  Private m_WebItem As Boolean
  Private m_Weight As Double

#End Region

#Region " Properties "

  Public Overridable ReadOnly Property Aliases() As ItemAliasCollection
    Get
      Return m_Aliases
    End Get
  End Property

  Public Overridable Property BarcodeFormat() As BarcodeType
    Get
      Return m_BarcodeFormat
    End Get
    Set(ByVal value As BarcodeType)
      SetProperty("BarcodeFormat", m_BarcodeFormat, value)
    End Set
  End Property

  Public Overridable Property BinLocation() As String
    Get
      Return m_BinLocation
    End Get
    Set(value As String)
      If value Is Nothing Then
        value = String.Empty
      End If
      SetProperty("BinLocation", m_BinLocation, value)
    End Set
  End Property

  Public Overridable Property BlockSalesAfterDate() As Nullable(Of Date)
    Get
      Return m_BlockSalesAfterDate
    End Get
    Set(ByVal value As Nullable(Of Date))
      SetProperty("BlockSalesAfterDate", m_BlockSalesAfterDate, value)
    End Set
  End Property

  Public Overridable Property BlockSalesBeforeDate() As Nullable(Of Date)
    Get
      Return m_BlockSalesBeforeDate
    End Get
    Set(ByVal value As Nullable(Of Date))
      SetProperty("BlockSalesBeforeDate", m_BlockSalesBeforeDate, value)
    End Set
  End Property

  Public Overridable Property BlockSalesReason() As String
    Get
      Return m_BlockSalesReason
    End Get
    Set(value As String)
      If value Is Nothing Then
        value = String.Empty
      End If
      SetProperty("BlockSalesReason", m_BlockSalesReason, value)
    End Set
  End Property

  Public Overridable Property BlockSalesScheduleId() As Integer
    Get
      Return m_BlockSalesScheduleID
    End Get
    Set(ByVal value As Integer)
      If value < 0 Then
        value = 0
      End If
      SetProperty("BlockSalesScheduleId", m_BlockSalesScheduleID, value)
    End Set
  End Property

  Public Overridable Property BlockSalesType() As BlockSalesType
    Get
      Return m_BlockSalesType
    End Get
    Set(ByVal value As BlockSalesType)
      SetProperty("BlockSalesType", m_BlockSalesType, value)
    End Set
  End Property

  Public Overridable Property BuydownPrice() As Decimal
    Get
      Return m_BuydownPrice
    End Get
    Set(ByVal value As Decimal)
      SetProperty("BuyDownPrice", m_BuydownPrice, value)
    End Set
  End Property

  Public Overridable Property BuydownQuantity() As Double
    Get
      Return m_BuydownQuantity
    End Get
    Set(ByVal value As Double)
      SetProperty("BuyDownQuantity", m_BuydownQuantity, value)
    End Set
  End Property

  Public Overridable Property CategoryId() As Integer
    Get
      Return m_CategoryID
    End Get
    Set(ByVal value As Integer)
      If value < 0 Then
        value = 0
      End If
      SetProperty("CategoryID", m_CategoryID, value)
    End Set
  End Property

  Public Overridable Property ChildQuantity() As Double
    Get
      Return m_ChildQuantity
    End Get
    Set(ByVal value As Double)
      SetProperty("ChildQuantity", m_ChildQuantity, value)
    End Set
  End Property

  Public Overridable Property CommissionAmount() As Decimal
    Get
      Return m_ComissionAmount
    End Get
    Set(ByVal value As Decimal)
      SetProperty("CommissionAmount", m_ComissionAmount, value)
    End Set
  End Property

  Public Overridable Property CommissionMaximum() As Decimal
    Get
      Return m_ComissionMaximum
    End Get
    Set(ByVal value As Decimal)
      SetProperty("CommissionMaximum", m_ComissionMaximum, value)
    End Set
  End Property

  Public Overridable Property CommissionMode() As CommissionMode
    Get
      Return m_ComissionMode
    End Get
    Set(ByVal value As CommissionMode)
      SetProperty("CommissionMode", m_ComissionMode, value)
    End Set
  End Property

  Public Overridable Property CommissionPercentProfit() As Double
    Get
      Return m_CommissionPercentProfit
    End Get
    Set(ByVal value As Double)
      SetProperty("CommissionPercentProfit", m_CommissionPercentProfit, value)
    End Set
  End Property

  Public Overridable Property CommissionPercentSale() As Double
    Get
      Return m_CommissionPercentSale
    End Get
    Set(ByVal value As Double)
      SetProperty("CommissionPercentSale", m_CommissionPercentSale, value)
    End Set
  End Property

  Public Overridable Property Consignment() As Boolean
    Get
      Return m_Consignment
    End Get
    Set(ByVal value As Boolean)
      SetProperty("Consignment", m_Consignment, value)
    End Set
  End Property

  Public Overridable Property Content() As String
    Get
      Return m_Content
    End Get
    Set(value As String)
      If value Is Nothing Then
        value = String.Empty
      End If
      SetProperty("Content", m_Content, value)
    End Set
  End Property

  Public Overridable Property Cost() As Decimal
    Get
      Return m_Cost
    End Get
    Set(ByVal value As Decimal)
      SetProperty("Cost", m_Cost, value)
      Me.OnPropertyChanged("ProfitMargin")
    End Set
  End Property

  Public Overridable ReadOnly Property DateCreated() As Nullable(Of Date)
    Get
      Return m_DateCreated
    End Get
  End Property

  Public Overridable Property DepartmentId() As Integer
    Get
      Return m_DepartmentID
    End Get
    Set(ByVal value As Integer)
      If value < 0 Then
        value = 0
      End If
      SetProperty("DepartmentId", m_DepartmentID, value)
    End Set
  End Property

  Public Overridable Property Description() As String Implements IItemBase.Description
    Get
      Return m_Description
    End Get
    Set(value As String)
      If value Is Nothing Then
        value = String.Empty
      End If
      SetProperty("Description", m_Description, value)
    End Set
  End Property

  Public Overridable Property DoNotOrder() As Boolean
    Get
      Return m_DoNotOrder
    End Get
    Set(ByVal value As Boolean)
      SetProperty("DoNotOrder", m_DoNotOrder, value)
    End Set
  End Property

  Public Overridable Property ExtendedDescription() As String
    Get
      Return m_ExtendedDescription
    End Get
    Set(value As String)
      If value Is Nothing Then
        value = String.Empty
      End If
      SetProperty("ExtendedDescription", m_ExtendedDescription, value)
    End Set
  End Property

  <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", _
    "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId:="Stampable", _
    Justification:="Correct spelling.")> _
  Public Overridable Property FoodStampable() As Boolean
    Get
      Return m_FoodStampable
    End Get
    Set(ByVal value As Boolean)
      SetProperty("FoodStampable", m_FoodStampable, value)
    End Set
  End Property

  Public Overridable ReadOnly Property HQID() As Integer
    Get
      Return m_HQID
    End Get
  End Property

  Public Overridable ReadOnly Property ID() As Integer
    Get
      Return m_ID
    End Get
  End Property

  Public Overridable Property Inactive() As Boolean
    Get
      Return m_Inactive
    End Get
    Set(ByVal value As Boolean)
      SetProperty("Inactive", m_Inactive, value)
    End Set
  End Property

  <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1033:InterfaceMethodsShouldBeCallableByChildTypes", Justification:="Derived classes have access to this by property ItemType.")> _
  Private ReadOnly Property IItemBase_ItemType() As ItemType Implements IItemBase.ItemType
    Get
      Return Me.ItemType
    End Get
  End Property

  Public Overrides ReadOnly Property IsValid() As Boolean
    Get
      If MyBase.IsValid = False OrElse m_Aliases.IsValid = False Then
        Return False
      End If

      Return True
    End Get
  End Property

  Public Overridable Property ItemLookupCode() As String Implements IItemBase.ItemLookupCode
    Get
      Return m_ItemLookupCode
    End Get
    Set(value As String)
      If value Is Nothing Then
        value = String.Empty
      End If
      SetProperty("ItemLookupCode", m_ItemLookupCode, value)
    End Set
  End Property

  Public Overridable Property ItemNotDiscountable() As Boolean
    Get
      Return m_ItemNotDiscountable
    End Get
    Set(ByVal value As Boolean)
      SetProperty("ItemNotDiscountable", m_ItemNotDiscountable, value)
    End Set
  End Property

  Public Overridable Property ItemType() As ItemType
    Get
      Return m_ItemType
    End Get
    Set(ByVal value As ItemType)
      If value = ItemType.Assembly OrElse value = ItemType.LotMatrix OrElse value = ItemType.Matrix Then
        Throw New ArgumentException(My.Resources.InvalidItemTypeForItem, "value")
      End If

      SetProperty("ItemType", m_ItemType, value)
    End Set
  End Property

  Public Overridable ReadOnly Property ItemTypeText() As String Implements IItemBase.ItemTypeText
    Get
      Select Case Me.ItemType
        Case PosObjects.ItemType.Assembly
          Return "A"
        Case PosObjects.ItemType.Gasoline
          Return "G"
        Case PosObjects.ItemType.Kit
          Return "K"
        Case PosObjects.ItemType.LotMatrix
          Return "LM"
        Case PosObjects.ItemType.Matrix
          Return "M"
        Case PosObjects.ItemType.NonInventory
          Return "NI"
        Case PosObjects.ItemType.Serialized
          Return "S/N"
        Case PosObjects.ItemType.Voucher
          Return "V"
        Case PosObjects.ItemType.Weighed
          Return "W"
        Case Else
          Return String.Empty
      End Select
    End Get
  End Property

  Public Overridable ReadOnly Property LastCost() As Decimal
    Get
      Return m_LastCost
    End Get
  End Property

  Public Overridable ReadOnly Property LastCounted() As Nullable(Of Date)
    Get
      Return m_LastCounted
    End Get
  End Property

  Public Overridable ReadOnly Property LastReceived() As Nullable(Of Date)
    Get
      Return m_LastReceived
    End Get
  End Property

  Public Overridable ReadOnly Property LastSold() As Nullable(Of Date)
    Get
      Return m_LastSold
    End Get
  End Property

  Public Overridable ReadOnly Property LastUpdated() As Date
    Get
      Return m_LastUpdated
    End Get
  End Property

  Public Overridable Property MessageId() As Integer
    Get
      Return m_MessageID
    End Get
    Set(ByVal value As Integer)
      If value < 0 Then
        value = 0
      End If
      SetProperty("MessageId", m_MessageID, value)
    End Set
  End Property

  Public Overrides ReadOnly Property Modified() As Boolean
    Get
      If MyBase.Modified = False AndAlso Me.Aliases.IsDirty = False Then
        Return False
      End If

      Return True
    End Get
  End Property

  Public Overridable Property Msrp() As Decimal
    Get
      Return m_MSRP
    End Get
    Set(ByVal value As Decimal)
      SetProperty("MSRP", m_MSRP, value)
    End Set
  End Property

  Public Overridable Property Notes() As String
    Get
      Return m_Notes
    End Get
    Set(value As String)
      If value Is Nothing Then
        value = String.Empty
      End If
      SetProperty("Notes", m_Notes, value)
    End Set
  End Property

  Public Overridable Property ParentItemId() As Integer
    Get
      Return m_ParentItemID
    End Get
    Set(ByVal value As Integer)
      If value < 0 Then
        value = 0
      End If
      SetProperty("ParentItemId", m_ParentItemID, value)
    End Set
  End Property

  Public Overridable Property PictureName() As String
    Get
      Return m_PictureName
    End Get
    Set(value As String)
      If value Is Nothing Then
        value = String.Empty
      End If
      SetProperty("PictureName", m_PictureName, value)
    End Set
  End Property

  Public Overridable Property Price() As Decimal
    Get
      Return m_Price
    End Get
    Set(ByVal value As Decimal)
      SetProperty("Price", m_Price, value)
      Me.OnPropertyChanged("ProfitMargin")
    End Set
  End Property

  Public Overridable Property PriceA() As Decimal
    Get
      Return m_PriceA
    End Get
    Set(ByVal value As Decimal)
      SetProperty("PriceA", m_PriceA, value)
    End Set
  End Property

  Public Overridable Property PriceB() As Decimal
    Get
      Return m_PriceB
    End Get
    Set(ByVal value As Decimal)
      SetProperty("PriceB", m_PriceB, value)
    End Set
  End Property

  Public Overridable Property PriceC() As Decimal
    Get
      Return m_PriceC
    End Get
    Set(ByVal value As Decimal)
      SetProperty("PriceC", m_PriceC, value)
    End Set
  End Property

  Public Overridable Property PriceLowerBound() As Decimal
    Get
      Return m_PriceLowerBound
    End Get
    Set(ByVal value As Decimal)
      SetProperty("PriceLowerBound", m_PriceLowerBound, value)
    End Set
  End Property

  Public Overridable Property PriceMustBeEntered() As Boolean
    Get
      Return m_PriceMustBeEntered
    End Get
    Set(ByVal value As Boolean)
      SetProperty("PriceMustBeEntered", m_PriceMustBeEntered, value)
    End Set
  End Property

  Public Overridable Property PriceUpperBound() As Decimal
    Get
      Return m_PriceUpperBound
    End Get
    Set(ByVal value As Decimal)
      SetProperty("PriceUpperBound", m_PriceUpperBound, value)
    End Set
  End Property

  Public Overridable Property PrimarySupplierId() As Integer
    Get
      Return m_PrimarySupplierID
    End Get
    Set(ByVal value As Integer)
      If value < 0 Then
        value = 0
      End If
      SetProperty("PrimarySupplierId", m_PrimarySupplierID, value)
    End Set
  End Property

  Public Overridable ReadOnly Property ProfitMargin() As Nullable(Of Double)
    Get
      If Me.Price = 0 Then
        Return Nothing

      ElseIf Me.Cost = 0 AndAlso Me.Price <> 0 Then
        Return 100.0

      Else
        Return (Me.Price - Me.Cost) / Me.Price * 100
      End If
    End Get
  End Property

  Public Overridable Property Quantity() As Double
    Get
      Return m_Quantity
    End Get
    Set(ByVal value As Double)
      SetProperty("Quantity", m_Quantity, value)
      Me.OnPropertyChanged("QuantityAvailable")
    End Set
  End Property

  Public Overridable ReadOnly Property QuantityAvailable() As Double
    Get
      Return Quantity - QuantityCommitted
    End Get
  End Property

  Public Overridable Property QuantityCommitted() As Double
    Get
      Return m_QuantityCommitted
    End Get
    Set(ByVal value As Double)
      SetProperty("QuantityCommitted", m_QuantityCommitted, value)
      Me.OnPropertyChanged("QuantityAvailable")
    End Set
  End Property

  Public Overridable Property QuantityDiscountId() As Integer
    Get
      Return m_QuantityDiscountID
    End Get
    Set(ByVal value As Integer)
      If value < 0 Then
        value = 0
      End If
      SetProperty("QuantityDiscountId", m_QuantityDiscountID, value)
    End Set
  End Property

  Public Overridable Property QuantityEntryNotAllowed() As Boolean
    Get
      Return m_QuantityEntryNotAllowed
    End Get
    Set(ByVal value As Boolean)
      SetProperty("QuantityEntryNotAllowed", m_QuantityEntryNotAllowed, value)
    End Set
  End Property

  Public Overridable Property ReorderPoint() As Double
    Get
      Return m_ReorderPoint
    End Get
    Set(ByVal value As Double)
      SetProperty("ReorderPoint", m_ReorderPoint, value)
    End Set
  End Property

  Public Overridable Property ReplacementCost() As Decimal
    Get
      Return m_ReplacementCost
    End Get
    Set(ByVal value As Decimal)
      SetProperty("ReplacementCost", m_ReplacementCost, value)
    End Set
  End Property

  Public Overridable Property RestockLevel() As Double
    Get
      Return m_RestockLevel
    End Get
    Set(ByVal value As Double)
      SetProperty("RestockLevel", m_RestockLevel, value)
    End Set
  End Property

  Public Overridable Property SaleEndDate() As Nullable(Of Date)
    Get
      Return m_SaleEndDate
    End Get
    Set(ByVal value As Nullable(Of Date))
      SetProperty("SaleEndDate", m_SaleEndDate, value)
    End Set
  End Property

  Public Overridable Property SalePrice() As Decimal
    Get
      Return m_SalePrice
    End Get
    Set(ByVal value As Decimal)
      SetProperty("SalePrice", m_SalePrice, value)
    End Set
  End Property

  Public Overridable Property SaleScheduleId() As Integer
    Get
      Return m_SaleScheduleID
    End Get
    Set(ByVal value As Integer)
      If value < 0 Then
        value = 0
      End If
      SetProperty("SaleScheduleId", m_SaleScheduleID, value)
    End Set
  End Property

  Public Overridable Property SaleStartDate() As Nullable(Of Date)
    Get
      Return m_SaleStartDate
    End Get
    Set(ByVal value As Nullable(Of Date))
      SetProperty("SaleStartDate", m_SaleStartDate, value)
    End Set
  End Property

  Public Overridable Property SaleType() As SaleType
    Get
      Return m_SaleType
    End Get
    Set(ByVal value As SaleType)
      SetProperty("SaleType", m_SaleType, value)
    End Set
  End Property

  Public Overridable Property SerialNumberCount() As Integer
    Get
      Return m_SerialNumberCount
    End Get
    Set(ByVal value As Integer)
      SetProperty("SerialNumberCount", m_SerialNumberCount, value)
    End Set
  End Property

  Public Property SubCategoryId() As Integer
    Get
      Return m_SubcategoryID
    End Get
    Set(ByVal value As Integer)
      SetProperty("SubCategoryId", m_SubcategoryID, value)
    End Set
  End Property

  Public Overridable Property SubDescription1() As String
    Get
      Return m_SubDescription1
    End Get
    Set(value As String)
      If value Is Nothing Then
        value = String.Empty
      End If
      SetProperty("SubDescription1", m_SubDescription1, value)
    End Set
  End Property

  Public Overridable Property SubDescription2() As String
    Get
      Return m_SubDescription2
    End Get
    Set(value As String)
      If value Is Nothing Then
        value = String.Empty
      End If
      SetProperty("SubDescription2", m_SubDescription2, value)
    End Set
  End Property

  Public Overridable Property SubDescription3() As String
    Get
      Return m_SubDescription3
    End Get
    Set(value As String)
      If value Is Nothing Then
        value = String.Empty
      End If
      SetProperty("SubDescription3", m_SubDescription3, value)
    End Set
  End Property

  Public Overridable Property TagalongItemId() As Integer
    Get
      Return m_TagalongItemID
    End Get
    Set(ByVal value As Integer)
      If value < 0 Then
        value = 0
      End If
      SetProperty("TagAlongItemId", m_TagalongItemID, value)
    End Set
  End Property

  Public Overridable Property TagalongQuantity() As Double
    Get
      Return m_TagalongQuantity
    End Get
    Set(ByVal value As Double)
      SetProperty("TagAlongQuantity", m_TagalongQuantity, value)
    End Set
  End Property

  Public Overridable Property TareWeight() As Double
    Get
      Return m_TareWeight
    End Get
    Set(ByVal value As Double)
      SetProperty("TareWeight", m_TareWeight, value)
    End Set
  End Property

  Public Overridable Property TareWeightPercent() As Double
    Get
      Return m_TareWeightPercent
    End Get
    Set(ByVal value As Double)
      SetProperty("TareWeightPercent", m_TareWeightPercent, value)
    End Set
  End Property

  Public Overridable Property Taxable() As Boolean
    Get
      Return m_Taxable
    End Get
    Set(ByVal value As Boolean)
      SetProperty("Taxable", m_Taxable, value)
    End Set
  End Property

  Public Overridable Property TaxId() As Integer
    Get
      Return m_TaxID
    End Get
    Set(ByVal value As Integer)
      If value < 0 Then
        value = 0
      End If
      SetProperty("TaxId", m_TaxID, value)
    End Set
  End Property

  Public Overridable Property UnitOfMeasure() As String
    Get
      Return m_UnitOfMeasure
    End Get
    Set(value As String)
      If value Is Nothing Then
        value = String.Empty
      End If
      SetProperty("UnitOfMeasure", m_UnitOfMeasure, value)
    End Set
  End Property

  Public Overridable Property UsuallyShip() As String
    Get
      Return m_UsuallyShip
    End Get
    Set(value As String)
      If value Is Nothing Then
        value = String.Empty
      End If
      SetProperty("UsuallyShip", m_UsuallyShip, value)
    End Set
  End Property

  Public Overridable Property WebItem() As Boolean
    Get
      Return m_WebItem
    End Get
    Set(ByVal value As Boolean)
      SetProperty("WebItem", m_WebItem, value)
    End Set
  End Property

  Public Overridable Property Weight() As Double
    Get
      Return m_Weight
    End Get
    Set(ByVal value As Double)
      SetProperty("Weight", m_Weight, value)
    End Set
  End Property

#End Region

#Region " Methods "

  Public Sub SetProfitMargin(ByVal percent As Double)
    If percent = 100 AndAlso Me.Cost <> 0 Then
      Throw New ArgumentOutOfRangeException("percent", My.Resources.InvalidProfitMargint100Percent)
    End If

    If Me.Cost = 0 AndAlso (Me.Price = 0 OrElse percent = 100) Then
      Me.OnPropertyChanged("ProfitMargin")
      Return
    End If

    Me.Price = CDec(Convert.ToDouble(Me.Cost) / (1 - percent / 100))
  End Sub

  Public Overloads Overrides Function ToString() As String
    Return ItemLookupCode
  End Function


#End Region

#End Region

End Class
