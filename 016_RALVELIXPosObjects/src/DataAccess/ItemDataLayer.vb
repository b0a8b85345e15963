' Reads and writes Item rows, turning each record into an Item and supplying the SQL text that the
' base data layer runs to select, insert, update and delete. GenerateDataMappings builds one
' shared table that links Item property paths, including joined Category, Department and Supplier
' fields, to SQL columns for filtering. The overridden On... hooks wrap the base operations so
' that item aliases are loaded or saved along with the item, and an item-defined quantity discount
' is deleted with its item. Two child data layers are created on demand over this layer's
' connection and disposed with it.
Imports System
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Data

Imports RALVELIX.Common
Imports RALVELIX.Data

Namespace DataAccess

	''' <summary>
	''' Data layer for Item objects; the base class runs the commands and calls Map and the On...
	''' hooks defined here, while this class adds lookup by ItemLookupCode and the handling of
	''' aliases and quantity discounts.
	''' </summary>
	Public Class ItemDataLayer
		Inherits EditableBusinessObjectDataLayerBase(Of Item)

		''' <summary>
		''' This data layer handles item alias objects.
		''' </summary>
		Private m_ItemAliasDataLayer As ItemAliasDataLayer

		''' <summary>
		''' This data layer handles quantity discounts.
		''' </summary>
		Private m_QuantityDiscountDataLayer As QuantityDiscountDataLayer

		''' <summary>
		''' Data mappings from business objects & database records.
		''' </summary>
		Private Shared m_DataMappings As DataMappingCollection

		''' <summary>
		''' Shortcut that sets disposeOfConnection to True, so this layer disposes of the connection
		''' it is given.
		''' </summary>
		Public Sub New(ByVal connection As DatabaseConnection)
			Me.New(connection, True)
		End Sub

		''' <summary>
		''' Builds the underlying IDbConnection from the DatabaseConnection through
		''' CreateDbConnection, then hands it to the IDbConnection constructor.
		''' </summary>
		Public Sub New(ByVal connection As DatabaseConnection, ByVal disposeOfConnection As Boolean)
			Me.New(connection.CreateDbConnection, disposeOfConnection)
		End Sub

		''' <summary>
		''' Shortcut that sets disposeOfConnection to True, so this layer disposes of the connection
		''' it is given.
		''' </summary>
		Public Sub New(ByVal connection As IDbConnection)
			Me.New(connection, True)
		End Sub

		''' <summary>
		''' Every constructor ends here; the connection and the disposal flag go to the base class,
		''' and the child data layers later reuse that same connection.
		''' </summary>
		Public Sub New(ByVal connection As IDbConnection, ByVal disposeOfConnection As Boolean)
			MyBase.New(connection, disposeOfConnection)
		End Sub

		''' <summary>
		''' Returns true if the specified object exists in the database.
		''' </summary>
		Public Overloads Function BusinessObjectExists(ByVal itemLookupCode As String) As Boolean
			' Loads the whole item through GetSingle, aliases included, rather than checking only
			' the ID, so the cost is two queries when the item exists and one when it doesn't.
			Dim result As Item = GetSingle(itemLookupCode)
			If result Is Nothing Then
				Return False
			End If
			Return True
		End Function

		''' <summary>
		''' Generate the data mappings used between this data layer and business objects.
		''' </summary>
		Public Shared Function GenerateDataMappings() As DataMappingCollection
			' The mappings are built on the first call and then kept in a Shared field, so every
			' instance of this layer uses one read-only collection.
			If m_DataMappings Is Nothing Then
				' The name "Id" passed here is the same key as the mapping for [Item].[ID] further
				' down.
				Dim results As New DataMappingCollection("Id")

				' Each key is an Item property path and each value is a qualified column;
				' FilterType sets how the column can be filtered, and entries without one take the
				' overload's default.
				results.Add("BarcodeFormat", "[Item].[BarcodeFormat]", FilterType.Common)
				results.Add("BinLocation", "[Item].[BinLocation]", FilterType.Common)
				results.Add("BlockSalesAfterDate", "[Item].[BlockSalesAfterDate]", FilterType.Date)
				results.Add("BlockSalesBeforeDate", "[Item].[BlockSalesBeforeDate]", FilterType.Date)
				results.Add("BlockSalesReason", "[Item].[BlockSalesReason]", FilterType.Common)
				results.Add("BlockSalesScheduleId", "[Item].[BlockSalesScheduleID]")
				results.Add("BlockSalesType", "[Item].[BlockSalesType]")
				results.Add("BuydownPrice", "[Item].[BuydownPrice]")
				results.Add("BuydownQuantity", "[Item].[BuydownQuantity]")
				' Dotted keys point at the Category, Department and Supplier tables, so any query
				' filtered on them needs a select that joins those tables.
				results.Add("Category.Code", "[Category].[Code]", FilterType.Common, True)
				results.Add("Category.Name", "[Category].[Name]", FilterType.Common, True)
				results.Add("CategoryId", "[Item].[CategoryID]")
				' Some property names differ from their column names: ChildQuantity is stored in
				' ParentQuantity, PrimarySupplierId in SupplierID, ParentItemId in ParentItem and
				' TagalongItemId in TagAlongItem.
				results.Add("ChildQuantity", "[Item].[ParentQuantity]")
				results.Add("CommissionAmount", "[Item].[CommissionAmount]")
				results.Add("CommissionMaximum", "[Item].[CommissionMaximum]")
				results.Add("CommissionMode", "[Item].[CommissionMode]")
				results.Add("CommissionPercentProfit", "[Item].[CommissionPercentProfit]")
				results.Add("CommissionPercentSale", "[Item].[CommissionPercentSale]")
				results.Add("Consignment", "[Item].[Consignment]", FilterType.YesNo)
				results.Add("Content", "[Item].[Content]", FilterType.Common)
				results.Add("Cost", "[Item].[Cost]")
				' The entries passed True are the joined columns plus ID, HQID, DateCreated and
				' LastUpdated, and the insert and update commands never set any of these from
				' parameters.
				results.Add("DateCreated", "[Item].[DateCreated]", FilterType.Date, True)
				results.Add("Department.Code", "[Department].[Code]", FilterType.Common, True)
				results.Add("Department.Name", "[Department].[Name]", FilterType.Common, True)
				results.Add("DepartmentId", "[Item].[DepartmentID]")
				results.Add("Description", "[Item].[Description]", FilterType.Common)
				results.Add("DoNotOrder", "[Item].[DoNotOrder]", FilterType.YesNo)
				results.Add("ExtendedDescription", "[Item].[ExtendedDescription]", FilterType.Common)
				results.Add("FoodStampable", "[Item].[FoodStampable]", FilterType.YesNo)
				results.Add("HqId", "[Item].[HQID]", FilterType.Id, True)
				results.Add("Id", "[Item].[ID]", FilterType.Id, True)
				results.Add("Inactive", "[Item].[Inactive]", FilterType.YesNo)
				results.Add("ItemLookupCode", "[Item].[ItemLookupCode]", FilterType.Common)
				results.Add("ItemNotDiscountable", "[Item].[ItemNotDiscountable]", FilterType.YesNo)
				results.Add("ItemType", "[Item].[ItemType]", FilterType.Id)
				results.Add("LastCost", "[Item].[LastCost]")
				results.Add("LastCounted", "[Item].[LastCounted]", FilterType.Date)
				results.Add("LastReceived", "[Item].[LastReceived]", FilterType.Date)
				results.Add("LastSold", "[Item].[LastSold]", FilterType.Date)
				results.Add("LastUpdated", "[Item].[LastUpdated]", FilterType.Date, True)
				results.Add("MessageId", "[Item].[MessageID]")
				results.Add("Msrp", "[Item].[MSRP]")
				results.Add("Notes", "[Item].[Notes]", FilterType.Common)
				results.Add("ParentItemId", "[Item].[ParentItem]")
				results.Add("PictureName", "[Item].[PictureName]", FilterType.Common)
				results.Add("Price", "[Item].[Price]")
				results.Add("PriceA", "[Item].[PriceA]")
				results.Add("PriceB", "[Item].[PriceB]")
				results.Add("PriceC", "[Item].[PriceC]")
				results.Add("PriceLowerBound", "[Item].[PriceLowerBound]")
				results.Add("PriceMustBeEntered", "[Item].[PriceMustBeEntered]", FilterType.YesNo)
				results.Add("PriceUpperBound", "[Item].[PriceUpperBound]")
				results.Add("PrimarySupplierId", "[Item].SupplierID")
				results.Add("Quantity", "[Item].[Quantity]")
				results.Add("QuantityCommitted", "[Item].[QuantityCommitted]")
				results.Add("QuantityDiscountId", "[Item].QuantityDiscountID")
				results.Add("QuantityEntryNotAllowed", "[Item].[QuantityEntryNotAllowed]", FilterType.YesNo)
				results.Add("ReorderPoint", "[Item].[ReorderPoint]")
				results.Add("ReplacementCost", "[Item].[ReplacementCost]")
				results.Add("RestockLevel", "[Item].[RestockLevel]")
				results.Add("SaleEndDate", "[Item].[SaleEndDate]", FilterType.Date)
				results.Add("SalePrice", "[Item].[SalePrice]")
				results.Add("SaleScheduleId", "[Item].[SaleScheduleID]")
				results.Add("SaleStartDate", "[Item].[SaleStartDate]", FilterType.Date)
				results.Add("SaleType", "[Item].[SaleType]")
				results.Add("SerialNumberCount", "[Item].[SerialNumberCount]")
				results.Add("Supplier.Code", "[Supplier].[Code]", FilterType.Common, True)
				results.Add("Supplier.SupplierName", "[Supplier].[SupplierName]", FilterType.Common, True)
				results.Add("SubCategoryId", "[Item].[SubCategoryID]")
				results.Add("SubDescription1", "[Item].SubDescription1", FilterType.Common)
				results.Add("SubDescription2", "[Item].SubDescription2", FilterType.Common)
				results.Add("SubDescription3", "[Item].SubDescription3", FilterType.Common)
				results.Add("TagalongItemId", "[Item].[TagAlongItem]")
				results.Add("TagalongQuantity", "[Item].[TagAlongQuantity]")
				results.Add("TareWeight", "[Item].[TareWeight]")
				results.Add("TareWeightPercent", "[Item].[TareWeightPercent]")
				results.Add("Taxable", "[Item].Taxable", FilterType.YesNo)
				results.Add("TaxId", "[Item].TaxID")
				results.Add("UnitOfMeasure", "[Item].[UnitOfMeasure]", FilterType.Common)
				results.Add("UsuallyShip", "[Item].[UsuallyShip]", FilterType.Common)
				results.Add("WebItem", "[Item].WebItem", FilterType.YesNo)
				results.Add("Weight", "[Item].[Weight]")
				' Only the read-only copy is kept, so callers can't add to or change the shared
				' mappings.
				m_DataMappings = results.GetReadOnlyCopy
			End If
			Return m_DataMappings
		End Function

		''' <summary>
		''' Returns the ID for a lookup code, or 0 when no row matches; because 0 stands for "not
		''' found", a caller can't tell it apart from an item whose ID really is 0.
		''' </summary>
		Public Overridable Function GetItemId(ByVal itemLookupCode As String) As Integer
			' Remembers whether the connection was already open, so that the Finally block closes
			' it only if this method opened it and leaves a caller's open connection alone.
			Dim connectionWasOpen As Boolean = ConnectionOpen
			If Not connectionWasOpen Then Connection.Open()
			Try
				Using command As IDbCommand = Connection.CreateCommand
					command.CommandText = "SELECT [ID] FROM [Item] WHERE [ItemLookupCode] = @ItemLookupCode"
					' The @-parameter text is passed through ReplaceSqlServerVariables for every
					' connection type except MSAccess.
					If ConnectionType <> Data.ConnectionType.MSAccess Then
						command.CommandText = ReplaceSqlServerVariables(command.CommandText)
					End If
					AddParameter(command, itemLookupCode, "@ItemLookupCode")
					' Enlisting in the layer's current transaction lets the lookup see rows
					' written earlier in that same transaction.
					command.Transaction = Transaction
					' With SingleRow, only the first matching row is read, so if the lookup code
					' appears on several items, the ID of whichever row the database returns first
					' is used.
					Using reader As IDataReader = command.ExecuteReader(CommandBehavior.SingleRow)
						If reader.Read() Then
							' Returning from inside the Using and Try blocks still disposes of the
							' reader and the command and runs the Finally block that closes the
							' connection.
							Return CType(reader.Item("ID"), Integer)
						End If
					End Using
				End Using
			Finally
				If Not connectionWasOpen Then Connection.Close()
			End Try
			Return 0
		End Function

		Public Overridable Overloads Function GetSingle(ByVal itemLookupCode As String) As Item
			' A Nothing code becomes an empty string, so the lookup searches for items with an
			' empty ItemLookupCode instead of failing on a null parameter.
			If itemLookupCode Is Nothing Then itemLookupCode = String.Empty
			' Fetches the item in two steps: the code is resolved to an ID first, then the item is
			' loaded by ID through the base GetSingle.
			Dim itemId As Integer = GetItemId(itemLookupCode)
			If itemId = 0 Then Return Nothing
			Return GetSingle(itemId)
		End Function

		Public Overridable Overloads Function ListBusinessObjects(ByVal showInactive As Boolean) As Collection(Of Item)
			' When inactive items are hidden, the list is built through Query with a filter of
			' Inactive = False; otherwise the base method lists every item.
			If showInactive = False Then
				Return Query(New DataFilter(DataMappings("Inactive"), False))
			Else
				Return MyBase.ListBusinessObjects()
			End If
		End Function

		''' <summary>
		''' Builds an Item from one row of the select query, so the column names read here must
		''' match what SelectCommand returns, for example ParentItemID and TagAlongItemID rather
		''' than the table's ParentItem and TagAlongItem.
		''' </summary>
		Protected Overloads Overrides Function Map(ByVal record As IDataRecord) As Item
			' These three dates may be NULL in the database, so they are gathered as nullable
			' values before the constructor runs.
			Dim lastCounted As Date? = Nothing
			Dim lastReceived As Date? = Nothing
			Dim lastSold As Date? = Nothing

			Dim value As Object
			value = record("LastCounted")
			' A NULL column becomes Nothing in the Date? and is never cast; a value is cast to
			' Date.
			If IsDBNull(value) = False Then lastCounted = CType(value, Date)
			value = record("LastReceived")
			If IsDBNull(value) = False Then lastReceived = CType(value, Date)
			value = record("LastSold")
			If IsDBNull(value) = False Then lastSold = CType(value, Date)

			' The constructor takes the IDs, audit dates and other values that are set only when
			' the object is built; all other fields are set through properties below.
			Dim retVal As New Item(CType(record("BlockSalesScheduleID"), Integer), _
								   CType(record("CategoryID"), Integer), _
								   CType(record("DateCreated"), Date), _
								   CType(record("DepartmentID"), Integer), _
								   CType(record("HQID"), Integer), _
								   CType(record("ID"), Integer), _
								   CType(record("LastCost"), Decimal), _
								   lastCounted, _
								   lastReceived, _
								   lastSold, _
								   CType(record("LastUpdated"), Date), _
								   CType(record("MessageID"), Integer), _
								   CType(record("ParentItemID"), Integer), _
								   CType(record("SupplierID"), Integer), _
								   CType(record("QuantityDiscountID"), Integer), _
								   CType(record("SaleScheduleID"), Integer), _
								   CType(record("SerialNumberCount"), Integer), _
								   CType(record("SubCategoryID"), Integer), _
								   CType(record("TagAlongItemID"), Integer), _
								   CType(record("TaxID"), Integer))

			value = record("BarcodeFormat")
			' The column is cast to Integer first and then to the BarcodeType enum; ItemType is
			' converted the same way.
			retVal.BarcodeFormat = CType(CType(record("BarcodeFormat"), Integer), BarcodeType)
			retVal.BinLocation = CType(record("BinLocation"), String)
			value = record("BlockSalesAfterDate")
			' The block-sales and sale dates are set only when the column holds a value, so a NULL
			' leaves the property at whatever value Item gives it by default.
			If IsDBNull(value) = False Then retVal.BlockSalesAfterDate = CType(value, Date)
			value = record("BlockSalesBeforeDate")
			If IsDBNull(value) = False Then retVal.BlockSalesBeforeDate = CType(value, Date)
			' Columns read with a direct CType, like this one, expect a value; a DBNull in any of
			' them makes the cast throw an InvalidCastException.
			retVal.BlockSalesReason = CType(record("BlockSalesReason"), String)
			retVal.BlockSalesType = CType(record("BlockSalesType"), BlockSalesType)
			retVal.BuydownPrice = CType(record("BuyDownPrice"), Decimal)
			retVal.BuydownQuantity = CType(record("BuyDownQuantity"), Double)
			retVal.ChildQuantity = CType(record("ParentQuantity"), Double)
			retVal.CommissionAmount = CType(record("CommissionAmount"), Decimal)
			retVal.CommissionMaximum = CType(record("CommissionMaximum"), Decimal)
			retVal.CommissionMode = CType(record("CommissionMode"), CommissionMode)
			retVal.CommissionPercentProfit = CType(record("CommissionPercentProfit"), Double)
			retVal.CommissionPercentSale = CType(record("CommissionPercentSale"), Double)
			retVal.Consignment = CType(record("Consignment"), Boolean)
			retVal.Content = CType(record("Content"), String)
			retVal.Cost = CType(record("Cost"), Decimal)
			retVal.Description = CType(record("Description"), String)
			retVal.DoNotOrder = CType(record("DoNotOrder"), Boolean)
			retVal.ExtendedDescription = CType(record("ExtendedDescription"), String)
			retVal.FoodStampable = CType(record("FoodStampable"), Boolean)
			retVal.Inactive = CType(record("Inactive"), Boolean)
			retVal.ItemLookupCode = CType(record("ItemLookupCode"), String)
			retVal.ItemNotDiscountable = CType(record("ItemNotDiscountable"), Boolean)
			retVal.ItemType = CType(CType(record("ItemType"), Integer), ItemType)
			retVal.Msrp = CType(record("MSRP"), Decimal)
			value = record("Notes")
			' Notes is the only text column with NULL handling; a NULL becomes an empty string, so
			' the property never holds Nothing because of the database.
			If IsDBNull(value) Then retVal.Notes = String.Empty Else retVal.Notes = CType(value, String)
			retVal.PictureName = CType(record("PictureName"), String)
			retVal.Price = CType(record("Price"), Decimal)
			retVal.PriceA = CType(record("PriceA"), Decimal)
			retVal.PriceB = CType(record("PriceB"), Decimal)
			retVal.PriceC = CType(record("PriceC"), Decimal)
			retVal.PriceLowerBound = CType(record("PriceLowerBound"), Decimal)
			retVal.PriceMustBeEntered = CType(record("PriceMustBeEntered"), Boolean)
			retVal.PriceUpperBound = CType(record("PriceUpperBound"), Decimal)
			retVal.Quantity = CType(record("Quantity"), Double)
			retVal.QuantityCommitted = CType(record("QuantityCommitted"), Double)
			retVal.QuantityEntryNotAllowed = CType(record("QuantityEntryNotAllowed"), Boolean)
			retVal.ReorderPoint = CType(record("ReorderPoint"), Double)
			retVal.ReplacementCost = CType(record("ReplacementCost"), Decimal)
			retVal.RestockLevel = CType(record("RestockLevel"), Double)
			value = record("SaleEndDate")
			If IsDBNull(value) = False Then retVal.SaleEndDate = CType(value, Date)
			retVal.SalePrice = CType(record("SalePrice"), Decimal)
			value = record("SaleStartDate")
			If IsDBNull(value) = False Then retVal.SaleStartDate = CType(value, Date)
			retVal.SaleType = CType(record("SaleType"), SaleType)
			retVal.SubDescription1 = CType(record("SubDescription1"), String)
			retVal.SubDescription2 = CType(record("SubDescription2"), String)
			retVal.SubDescription3 = CType(record("SubDescription3"), String)
			retVal.TagalongQuantity = CType(record("TagAlongQuantity"), Double)
			retVal.TareWeight = CType(record("TareWeight"), Double)
			retVal.TareWeightPercent = CType(record("TareWeightPercent"), Double)
			retVal.Taxable = CType(record("Taxable"), Boolean)
			retVal.UnitOfMeasure = CType(record("UnitOfMeasure"), String)
			retVal.UsuallyShip = CType(record("UsuallyShip"), String)
			retVal.WebItem = CType(record("WebItem"), Boolean)
			retVal.Weight = CType(record("Weight"), Double)

			Return retVal
		End Function

		''' <summary>
		''' Deals with the item's dependent data before the base class deletes the Item row, so
		''' nothing the hooks use has been removed yet when they run.
		''' </summary>
		Protected Overrides Function OnDeleteBusinessObject(ByVal item As Item) As Item
			' The whole alias collection is passed to the alias layer's save, which writes out
			' whatever state the alias objects carry.
			ItemAliasDataLayer.SaveBusinessObject(item.Aliases)
			' A QuantityDiscountId of 0 means the item has no discount, and the discount lookup is
			' skipped.
			If item.QuantityDiscountId <> 0 Then
				Dim discount As QuantityDiscount = QuantityDiscountDataLayer.GetSingle(item.QuantityDiscountId)
				' Only an ItemDefined discount is deleted with the item; any other discount type
				' is left in place, because other items may use it.
				If discount.DiscountType = QuantityDiscountType.ItemDefined Then
					' Delete only marks the discount, and the SaveBusinessObject call that follows
					' writes the removal to the database.
					discount.Delete()
					QuantityDiscountDataLayer.SaveBusinessObject(discount)
				End If
			End If
			Return MyBase.OnDeleteBusinessObject(item)
		End Function

		Protected Overrides Function OnInsertBusinessObject(ByVal item As Item) As Item
			' The base insert must run first, since the new item's ID is needed before its aliases
			' can be saved against it.
			Dim result As Item = MyBase.OnInsertBusinessObject(item)
			' Copies the aliases from the object the caller passed onto the object the base insert
			' returned, so they are saved along with the new row.
			result.Aliases.AddRange(item.Aliases)
			ItemAliasDataLayer.SaveBusinessObject(result.Aliases)
			' Loads the item again by its new ID, so the caller gets values set by the database
			' and the aliases as they were stored.
			Return MyBase.GetSingle(result.Id)
		End Function

		Protected Overrides Function OnQuery(ByVal query As DataQuery) As BusinessObjectCollection(Of Item)
			' Any Nothing from the base query is passed on as is, and the alias loading is
			' skipped.
			Dim result As BusinessObjectCollection(Of Item) = MyBase.OnQuery(query)
			If result Is Nothing Then Return Nothing
			For Each item As Item In result
				' Runs one alias query for each item returned, so listing N items makes N + 1
				' database calls.
				item.Aliases.AddRange(ItemAliasDataLayer.ListAliasesForItem(item.Id))
			Next
			Return result
		End Function

		Protected Overrides Function OnUpdateBusinessObject(ByVal item As Item) As Item
			' Aliases are saved before the Item row is updated, and the collection's
			' ReturnAllBusinessObjects result is passed here, not the collection itself as in
			' insert and delete.
			ItemAliasDataLayer.SaveBusinessObject(item.Aliases.ReturnAllBusinessObjects)
			Return MyBase.OnUpdateBusinessObject(item)
		End Function

		Public Overrides ReadOnly Property DataMappings() As DataMappingCollection
			Get
				' Builds the shared mappings on first use, so the property works even if
				' GenerateDataMappings was never called.
				If m_DataMappings Is Nothing Then GenerateDataMappings()
				Return m_DataMappings
			End Get
		End Property

		Protected Overrides ReadOnly Property DeleteCommand() As String
			Get
				' Deletes only the Item row by ID; aliases and item-defined discounts are handled
				' in OnDeleteBusinessObject before this command runs.
				Return "DELETE FROM [Item] WHERE [ID] = @ID"
			End Get
		End Property

		Protected Overrides ReadOnly Property InsertCommand() As String
			Get
				' The parameter names follow the Item property names rather than the column names,
				' for example @ChildQuantity for ParentQuantity, @PrimarySupplierID for SupplierID
				' and @TagAlongItemID for TagAlongItem; ID, HQID, DateCreated and LastUpdated are
				' not in the column list, so the table supplies those values.
				Return _
				   "INSERT INTO" & _
				   " [Item]" & _
				   " ([BarcodeFormat]," & _
				   " [BinLocation]," & _
				   " [BlockSalesAfterDate]," & _
				   " [BlockSalesBeforeDate]," & _
				   " [BlockSalesReason]," & _
				   " [BlockSalesScheduleID]," & _
				   " [BlockSalesType]," & _
				   " [BuydownPrice]," & _
				   " [BuydownQuantity]," & _
				   " [CategoryID]," & _
				   " [ParentQuantity]," & _
				   " [CommissionAmount]," & _
				   " [CommissionMaximum]," & _
				   " [CommissionMode]," & _
				   " [CommissionPercentProfit]," & _
				   " [CommissionPercentSale]," & _
				   " [Consignment]," & _
				   " [Content]," & _
				   " [Cost]," & _
				   " [DepartmentID]," & _
				   " [Description]," & _
				   " [DoNotOrder]," & _
				   " [ExtendedDescription]," & _
				   " [FoodStampable]," & _
				   " [Inactive]," & _
				   " [ItemLookupCode]," & _
				   " [ItemNotDiscountable]," & _
				   " [ItemType]," & _
				   " [LastCost]," & _
				   " [LastCounted]," & _
				   " [LastReceived]," & _
				   " [LastSold]," & _
				   " [MessageID]," & _
				   " [MSRP]," & _
				   " [Notes]," & _
				   " [ParentItem]," & _
				   " [PictureName]," & _
				   " [Price]," & _
				   " [PriceA]," & _
				   " [PriceB]," & _
				   " [PriceC]," & _
				   " [PriceLowerBound]," & _
				   " [PriceMustBeEntered]," & _
				   " [PriceUpperBound]," & _
				   " [SupplierID]," & _
				   " [Quantity]," & _
				   " [QuantityCommitted]," & _
				   " [QuantityDiscountID]," & _
				   " [QuantityEntryNotAllowed]," & _
				   " [ReorderPoint]," & _
				   " [ReplacementCost]," & _
				   " [RestockLevel]," & _
				   " [SaleEndDate]," & _
				   " [SalePrice]," & _
				   " [SaleScheduleID]," & _
				   " [SaleStartDate]," & _
				   " [SaleType]," & _
				   " [SerialNumberCount]," & _
				   " [SubcategoryID]," & _
				   " [SubDescription1]," & _
				   " [SubDescription2]," & _
				   " [SubDescription3]," & _
				   " [TagAlongItem]," & _
				   " [TagAlongQuantity]," & _
				   " [TareWeight]," & _
				   " [TareWeightPercent]," & _
				   " [Taxable]," & _
				   " [TaxID]," & _
				   " [UnitOfMeasure]," & _
				   " [UsuallyShip]," & _
				   " [WebItem]," & _
				   " [Weight])" & _
				   " VALUES" & _
				   " (@BarcodeFormat," & _
				   " @BinLocation," & _
				   " @BlockSalesAfterDate," & _
				   " @BlockSalesBeforeDate," & _
				   " @BlockSalesReason," & _
				   " @BlockSalesScheduleID," & _
				   " @BlockSalesType," & _
				   " @BuydownPrice," & _
				   " @BuydownQuantity," & _
				   " @CategoryID," & _
				   " @ChildQuantity," & _
				   " @CommissionAmount," & _
				   " @CommissionMaximum," & _
				   " @CommissionMode," & _
				   " @CommissionPercentProfit," & _
				   " @CommissionPercentSale," & _
				   " @Consignment," & _
				   " @Content," & _
				   " @Cost," & _
				   " @DepartmentID," & _
				   " @Description," & _
				   " @DoNotOrder," & _
				   " @ExtendedDescription," & _
				   " @FoodStampable," & _
				   " @Inactive," & _
				   " @ItemLookupCode," & _
				   " @ItemNotDiscountable," & _
				   " @ItemType," & _
				   " @LastCost," & _
				   " @LastCounted," & _
				   " @LastReceived," & _
				   " @LastSold," & _
				   " @MessageID," & _
				   " @MSRP," & _
				   " @Notes," & _
				   " @ParentItemID," & _
				   " @PictureName," & _
				   " @Price," & _
				   " @PriceA," & _
				   " @PriceB," & _
				   " @PriceC," & _
				   " @PriceLowerBound," & _
				   " @PriceMustBeEntered," & _
				   " @PriceUpperBound," & _
				   " @PrimarySupplierID," & _
				   " @Quantity," & _
				   " @QuantityCommitted," & _
				   " @QuantityDiscountID," & _
				   " @QuantityEntryNotAllowed," & _
				   " @ReorderPoint," & _
				   " @ReplacementCost," & _
				   " @RestockLevel," & _
				   " @SaleEndDate," & _
				   " @SalePrice," & _
				   " @SaleScheduleID," & _
				   " @SaleStartDate," & _
				   " @SaleType," & _
				   " @SerialNumberCount," & _
				   " @SubCategoryID," & _
				   " @SubDescription1," & _
				   " @SubDescription2," & _
				   " @SubDescription3," & _
				   " @TagAlongItemID," & _
				   " @TagAlongQuantity," & _
				   " @TareWeight," & _
				   " @TareWeightPercent," & _
				   " @Taxable," & _
				   " @TaxID," & _
				   " @UnitOfMeasure," & _
				   " @UsuallyShip," & _
				   " @WebItem," & _
				   " @Weight)"
			End Get
		End Property

		Protected Overridable ReadOnly Property ItemAliasDataLayer() As ItemAliasDataLayer
			Get
				' The alias layer is created on first use over this layer's connection; passing
				' False means it never disposes of a connection it doesn't own.
				If m_ItemAliasDataLayer Is Nothing Then
					m_ItemAliasDataLayer = New ItemAliasDataLayer(Connection, False)
					' Registering it here means it is disposed along with this data layer.
					AddDisposableItem(m_ItemAliasDataLayer)
				End If
				Return m_ItemAliasDataLayer
			End Get
		End Property

		Protected Overridable ReadOnly Property QuantityDiscountDataLayer() As QuantityDiscountDataLayer
			Get
				' Created on first use, over the shared connection, in the same way as the alias
				' layer.
				If m_QuantityDiscountDataLayer Is Nothing Then
					m_QuantityDiscountDataLayer = New QuantityDiscountDataLayer(Connection, False)
					' Registering it here means it is disposed along with this data layer.
					AddDisposableItem(m_QuantityDiscountDataLayer)
				End If
				Return m_QuantityDiscountDataLayer
			End Get
		End Property

		Protected Overrides ReadOnly Property SelectCommand() As String
			Get
				' The select text comes from the project's resources, and it must return every
				' column that Map reads, including the joined Category, Department and Supplier
				' columns that the dotted mappings filter on.
				Return My.Resources.SelectItemQuery
			End Get
		End Property

		Protected Overrides ReadOnly Property UpdatedCommand() As String
			Get
				' LastUpdated is set on the server by GETDATE() instead of from a parameter, so
				' the time comes from the database server's clock; the row is matched on @ID, and
				' the same property-named parameters are used as in the insert.
				Return _
				   "UPDATE" & _
				   " [ITEM]" & _
				   " SET" & _
				   " [BarcodeFormat] = @BarcodeFormat," & _
				   " [BinLocation] = @BinLocation," & _
				   " [BlockSalesAfterDate] = @BlockSalesAfterDate," & _
				   " [BlockSalesBeforeDate] = @BlockSalesBeforeDate," & _
				   " [BlockSalesReason] = @BlockSalesReason," & _
				   " [BlockSalesScheduleID] = @BlockSalesScheduleID," & _
				   " [BlockSalesType] = @BlockSalesType," & _
				   " [BuydownPrice] = @BuydownPrice," & _
				   " [BuydownQuantity] = @BuydownQuantity," & _
				   " [CategoryID] = @CategoryID," & _
				   " [ParentQuantity] = @ChildQuantity," & _
				   " [CommissionAmount] = @CommissionAmount," & _
				   " [CommissionMaximum] = @CommissionMaximum," & _
				   " [CommissionMode] = @CommissionMode," & _
				   " [CommissionPercentProfit] = @CommissionPercentProfit," & _
				   " [CommissionPercentSale] = @CommissionPercentSale," & _
				   " [Consignment] = @Consignment," & _
				   " [Content] = @Content," & _
				   " [Cost] = @Cost," & _
				   " [DepartmentID] = @DepartmentID," & _
				   " [Description] = @Description," & _
				   " [DoNotOrder] = @DoNotOrder," & _
				   " [ExtendedDescription] = @ExtendedDescription," & _
				   " [FoodStampable] = @FoodStampable," & _
				   " [Inactive] = @Inactive," & _
				   " [ItemLookupCode] = @ItemLookupCode," & _
				   " [ItemNotDiscountable] = @ItemNotDiscountable," & _
				   " [ItemType] = @ItemType," & _
				   " [LastCost] = @LastCost," & _
				   " [LastCounted] = @LastCounted," & _
				   " [LastReceived] = @LastReceived," & _
				   " [LastSold] = @LastSold," & _
				   " [LastUpdated] = GETDATE()," & _
				   " [MessageID] = @MessageID," & _
				   " [MSRP] = @MSRP," & _
				   " [Notes] = @Notes," & _
				   " [ParentItem] = @ParentItemID," & _
				   " [PictureName] = @PictureName," & _
				   " [Price] = @Price," & _
				   " [PriceA] = @PriceA," & _
				   " [PriceB] = @PriceB," & _
				   " [PriceC] = @PriceC," & _
				   " [PriceLowerBound] = @PriceLowerBound," & _
				   " [PriceMustBeEntered] = @PriceMustBeEntered," & _
				   " [PriceUpperBound] = @PriceUpperBound," & _
				   " [SupplierID] = @PrimarySupplierID," & _
					"[Quantity] = @Quantity," & _
					" [QuantityCommitted] = @QuantityCommitted," & _
					" [QuantityDiscountID] = @QuantityDiscountID," & _
					" [QuantityEntryNotAllowed] = @QuantityEntryNotAllowed," & _
					" [ReorderPoint] = @ReorderPoint," & _
					" [ReplacementCost] = @ReplacementCost," & _
					" [RestockLevel] = @RestockLevel," & _
					" [SaleEndDate] = @SaleEndDate," & _
					" [SalePrice] = @SalePrice," & _
					" [SaleScheduleID] = @SaleScheduleID," & _
					" [SaleStartDate] = @SaleStartDate," & _
					" [SaleType] = @SaleType," & _
					" [SerialNumberCount] = @SerialNumberCount," & _
					" [SubcategoryID] = @SubCategoryID," & _
					" [SubDescription1] = @SubDescription1," & _
					" [SubDescription2] = @SubDescription2," & _
					" [SubDescription3] = @SubDescription3," & _
					" [TagAlongItem] = @TagAlongItemID," & _
					" [TagAlongQuantity] = @TagAlongQuantity," & _
					" [TareWeight] = @TareWeight," & _
					" [TareWeightPercent] = @TareWeightPercent," & _
					" [Taxable] = @Taxable," & _
					" [TaxID] = @TaxID," & _
					" [UnitOfMeasure] = @UnitOfMeasure," & _
					" [UsuallyShip] = @UsuallyShip," & _
					" [WebItem] = @WebItem," & _
					" [Weight] = @Weight" & _
					" WHERE" & _
					" [ID] = @ID"
			End Get
		End Property

	End Class

End Namespace
