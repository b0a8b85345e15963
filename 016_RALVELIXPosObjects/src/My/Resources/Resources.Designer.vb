Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property _2of5() As String
            Get
                Return ResourceManager.GetString("_2of5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _3of9() As String
            Get
                Return ResourceManager.GetString("_3of9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _3of9Extended() As String
            Get
                Return ResourceManager.GetString("_3of9Extended", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccountAdjustmentReasonCode() As String
            Get
                Return ResourceManager.GetString("AccountAdjustmentReasonCode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccountNumber() As String
            Get
                Return ResourceManager.GetString("AccountNumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccountNumberCannotBeBlank() As String
            Get
                Return ResourceManager.GetString("AccountNumberCannotBeBlank", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccountNumberMustBeUnique() As String
            Get
                Return ResourceManager.GetString("AccountNumberMustBeUnique", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccountTypes() As String
            Get
                Return ResourceManager.GetString("AccountTypes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AddAlias() As String
            Get
                Return ResourceManager.GetString("AddAlias", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AddSubstitute() As String
            Get
                Return ResourceManager.GetString("AddSubstitute", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AddSupplier() As String
            Get
                Return ResourceManager.GetString("AddSupplier", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AliasExistsMessage() As String
            Get
                Return ResourceManager.GetString("AliasExistsMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AliasHeader() As String
            Get
                Return ResourceManager.GetString("AliasHeader", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AliasNotUniqueMessage() As String
            Get
                Return ResourceManager.GetString("AliasNotUniqueMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AutoGenCountCannotBeBlank() As String
            Get
                Return ResourceManager.GetString("AutoGenCountCannotBeBlank", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AutoGenerateAccountNumberPrompt() As String
            Get
                Return ResourceManager.GetString("AutoGenerateAccountNumberPrompt", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BackOrdered() As String
            Get
                Return ResourceManager.GetString("BackOrdered", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BlankAliasMessage() As String
            Get
                Return ResourceManager.GetString("BlankAliasMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BlankItemLookupCodeMessage() As String
            Get
                Return ResourceManager.GetString("BlankItemLookupCodeMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BracketedNone() As String
            Get
                Return ResourceManager.GetString("BracketedNone", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CancelButton() As String
            Get
                Return ResourceManager.GetString("CancelButton", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Cashiers() As String
            Get
                Return ResourceManager.GetString("Cashiers", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Category() As String
            Get
                Return ResourceManager.GetString("Category", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CategoryList() As String
            Get
                Return ResourceManager.GetString("CategoryList", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ChildItemQuantity() As String
            Get
                Return ResourceManager.GetString("ChildItemQuantity", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ChildItemQuantityCannotBeZeroMessage() As String
            Get
                Return ResourceManager.GetString("ChildItemQuantityCannotBeZeroMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CircularParentItem() As String
            Get
                Return ResourceManager.GetString("CircularParentItem", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CircularTagAlongItem() As String
            Get
                Return ResourceManager.GetString("CircularTagAlongItem", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CloseButton() As String
            Get
                Return ResourceManager.GetString("CloseButton", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Closed() As String
            Get
                Return ResourceManager.GetString("Closed", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Closed_PO() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Closed_PO", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Codabar() As String
            Get
                Return ResourceManager.GetString("Codabar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Code128A() As String
            Get
                Return ResourceManager.GetString("Code128A", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Code128B() As String
            Get
                Return ResourceManager.GetString("Code128B", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Code128C() As String
            Get
                Return ResourceManager.GetString("Code128C", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Code93() As String
            Get
                Return ResourceManager.GetString("Code93", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CodeCannotBeBlank() As String
            Get
                Return ResourceManager.GetString("CodeCannotBeBlank", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CodeColumn() As String
            Get
                Return ResourceManager.GetString("CodeColumn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CodeMustBeUnique() As String
            Get
                Return ResourceManager.GetString("CodeMustBeUnique", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CreateFromBillingInformation() As String
            Get
                Return ResourceManager.GetString("CreateFromBillingInformation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomerDiscountReasonCode() As String
            Get
                Return ResourceManager.GetString("CustomerDiscountReasonCode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomerProperties() As String
            Get
                Return ResourceManager.GetString("CustomerProperties", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Customers() As String
            Get
                Return ResourceManager.GetString("Customers", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DashSeperator() As String
            Get
                Return ResourceManager.GetString("DashSeperator", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DatabaseConnectionError() As String
            Get
                Return ResourceManager.GetString("DatabaseConnectionError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DefaultFindGridName() As String
            Get
                Return ResourceManager.GetString("DefaultFindGridName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DefaultLookupGridName() As String
            Get
                Return ResourceManager.GetString("DefaultLookupGridName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Delete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Delete", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DeleteAlias() As String
            Get
                Return ResourceManager.GetString("DeleteAlias", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteCategory() As String
            Get
                Return ResourceManager.GetString("DeleteCategory", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteCategoryPrompt() As String
            Get
                Return ResourceManager.GetString("DeleteCategoryPrompt", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteDepartment() As String
            Get
                Return ResourceManager.GetString("DeleteDepartment", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteDepartmentPrompt() As String
            Get
                Return ResourceManager.GetString("DeleteDepartmentPrompt", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteEntryMessage() As String
            Get
                Return ResourceManager.GetString("DeleteEntryMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteItemSubstitute() As String
            Get
                Return ResourceManager.GetString("DeleteItemSubstitute", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteItemSupplier() As String
            Get
                Return ResourceManager.GetString("DeleteItemSupplier", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteSerialNumber() As String
            Get
                Return ResourceManager.GetString("DeleteSerialNumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteShippingAddress() As String
            Get
                Return ResourceManager.GetString("DeleteShippingAddress", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Department() As String
            Get
                Return ResourceManager.GetString("Department", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DepartmentAndCategoryList() As String
            Get
                Return ResourceManager.GetString("DepartmentAndCategoryList", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DepartmentList() As String
            Get
                Return ResourceManager.GetString("DepartmentList", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DepartmentNameAndCodeMustBeUnique() As String
            Get
                Return ResourceManager.GetString("DepartmentNameAndCodeMustBeUnique", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DescriptionCannotBeBlank() As String
            Get
                Return ResourceManager.GetString("DescriptionCannotBeBlank", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DescriptionColumn() As String
            Get
                Return ResourceManager.GetString("DescriptionColumn", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Disabled_Delete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Disabled_Delete", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Disabled_Magnifiyingglass() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Disabled_Magnifiyingglass", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DropReasonCode() As String
            Get
                Return ResourceManager.GetString("DropReasonCode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DuplicateSerialNumbers() As String
            Get
                Return ResourceManager.GetString("DuplicateSerialNumbers", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DuplicateSerialNumbersMessage() As String
            Get
                Return ResourceManager.GetString("DuplicateSerialNumbersMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EAN13() As String
            Get
                Return ResourceManager.GetString("EAN13", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EAN8() As String
            Get
                Return ResourceManager.GetString("EAN8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ExtendedCode93() As String
            Get
                Return ResourceManager.GetString("ExtendedCode93", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Fax() As String
            Get
                Return ResourceManager.GetString("Fax", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Find() As String
            Get
                Return ResourceManager.GetString("Find", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FindCustomers() As String
            Get
                Return ResourceManager.GetString("FindCustomers", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FindItems() As String
            Get
                Return ResourceManager.GetString("FindItems", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Gasoline() As String
            Get
                Return ResourceManager.GetString("Gasoline", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InactiveFilter() As String
            Get
                Return ResourceManager.GetString("InactiveFilter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Interleaved2of5() As String
            Get
                Return ResourceManager.GetString("Interleaved2of5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidItemTypeForItem() As String
            Get
                Return ResourceManager.GetString("InvalidItemTypeForItem", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidMinOrder() As String
            Get
                Return ResourceManager.GetString("InvalidMinOrder", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidMpq() As String
            Get
                Return ResourceManager.GetString("InvalidMpq", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidProfitMargint100Percent() As String
            Get
                Return ResourceManager.GetString("InvalidProfitMargint100Percent", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidStartdate() As String
            Get
                Return ResourceManager.GetString("InvalidStartdate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InventoryTransferInTitle() As String
            Get
                Return ResourceManager.GetString("InventoryTransferInTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InventoryTransferOutTitle() As String
            Get
                Return ResourceManager.GetString("InventoryTransferOutTitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property IPML() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("IPML", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ItemLookupCodeCannotBeBlank() As String
            Get
                Return ResourceManager.GetString("ItemLookupCodeCannotBeBlank", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ItemLookupCodeNotUniqueMessage() As String
            Get
                Return ResourceManager.GetString("ItemLookupCodeNotUniqueMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ItemLookupTitle() As String
            Get
                Return ResourceManager.GetString("ItemLookupTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ItemMessages() As String
            Get
                Return ResourceManager.GetString("ItemMessages", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ItemProperties() As String
            Get
                Return ResourceManager.GetString("ItemProperties", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Items() As String
            Get
                Return ResourceManager.GetString("Items", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ItemsAll() As String
            Get
                Return ResourceManager.GetString("ItemsAll", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Kit() As String
            Get
                Return ResourceManager.GetString("Kit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Local() As String
            Get
                Return ResourceManager.GetString("Local", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Local1() As String
            Get
                Return ResourceManager.GetString("Local1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Lookup() As String
            Get
                Return ResourceManager.GetString("Lookup", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property magnifiyingglass() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("magnifiyingglass", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Main() As String
            Get
                Return ResourceManager.GetString("Main", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ManualAdjustmentReasonCode() As String
            Get
                Return ResourceManager.GetString("ManualAdjustmentReasonCode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSI() As String
            Get
                Return ResourceManager.GetString("MSI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NameCannotBeBlank() As String
            Get
                Return ResourceManager.GetString("NameCannotBeBlank", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NewReasonCodeDefaultValue() As String
            Get
                Return ResourceManager.GetString("NewReasonCodeDefaultValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NewSearch() As String
            Get
                Return ResourceManager.GetString("NewSearch", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NewSearchConfirm() As String
            Get
                Return ResourceManager.GetString("NewSearchConfirm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NoFieldChecked() As String
            Get
                Return ResourceManager.GetString("NoFieldChecked", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property None() As String
            Get
                Return ResourceManager.GetString("None", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NonInventory() As String
            Get
                Return ResourceManager.GetString("NonInventory", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NoSaleReasonCode() As String
            Get
                Return ResourceManager.GetString("NoSaleReasonCode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NotApplicable() As String
            Get
                Return ResourceManager.GetString("NotApplicable", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NumberOfEntries() As String
            Get
                Return ResourceManager.GetString("NumberOfEntries", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Offline() As String
            Get
                Return ResourceManager.GetString("Offline", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OkButton() As String
            Get
                Return ResourceManager.GetString("OkButton", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property One() As String
            Get
                Return ResourceManager.GetString("One", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Open() As String
            Get
                Return ResourceManager.GetString("Open", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Open_PO() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Open_PO", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property OrderHasBeenPlaced() As String
            Get
                Return ResourceManager.GetString("OrderHasBeenPlaced", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OrderNotYetPlaced() As String
            Get
                Return ResourceManager.GetString("OrderNotYetPlaced", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Partial_PO() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Partial_PO", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PayoutReasonCode() As String
            Get
                Return ResourceManager.GetString("PayoutReasonCode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Phone() As String
            Get
                Return ResourceManager.GetString("Phone", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PostNet() As String
            Get
                Return ResourceManager.GetString("PostNet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PriceA() As String
            Get
                Return ResourceManager.GetString("PriceA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PriceB() As String
            Get
                Return ResourceManager.GetString("PriceB", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PriceC() As String
            Get
                Return ResourceManager.GetString("PriceC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PurchaseOrderEditFormTitle() As String
            Get
                Return ResourceManager.GetString("PurchaseOrderEditFormTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ReadonlyDataLayerError() As String
            Get
                Return ResourceManager.GetString("ReadonlyDataLayerError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ReasonCodeMustBeUniqueError() As String
            Get
                Return ResourceManager.GetString("ReasonCodeMustBeUniqueError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ReasonCodePropertiesTitle() As String
            Get
                Return ResourceManager.GetString("ReasonCodePropertiesTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ReasonCodes() As String
            Get
                Return ResourceManager.GetString("ReasonCodes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RestockLevelMustBeGreaterThanReorderPoint() As String
            Get
                Return ResourceManager.GetString("RestockLevelMustBeGreaterThanReorderPoint", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ReturnToMainReasonCode() As String
            Get
                Return ResourceManager.GetString("ReturnToMainReasonCode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ReturnToOfflineReasonCode() As String
            Get
                Return ResourceManager.GetString("ReturnToOfflineReasonCode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RmsNotInstalledErrorMessage() As String
            Get
                Return ResourceManager.GetString("RmsNotInstalledErrorMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SalesReps() As String
            Get
                Return ResourceManager.GetString("SalesReps", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SearchResults() As String
            Get
                Return ResourceManager.GetString("SearchResults", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectConfigurationQuery() As String
            Get
                Return ResourceManager.GetString("SelectConfigurationQuery", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectCustomerPurchaseHistoryQuery() As String
            Get
                Return ResourceManager.GetString("SelectCustomerPurchaseHistoryQuery", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectCustomerQuery() As String
            Get
                Return ResourceManager.GetString("SelectCustomerQuery", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectItemQuery() As String
            Get
                Return ResourceManager.GetString("SelectItemQuery", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectLocalStoreInformationQuery() As String
            Get
                Return ResourceManager.GetString("SelectLocalStoreInformationQuery", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectReadonlyCustomerQuery() As String
            Get
                Return ResourceManager.GetString("SelectReadonlyCustomerQuery", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectReadOnlyItemQuery() As String
            Get
                Return ResourceManager.GetString("SelectReadOnlyItemQuery", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SerialEntryAvailableStatusText() As String
            Get
                Return ResourceManager.GetString("SerialEntryAvailableStatusText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SerialEntryOfflineStatusText() As String
            Get
                Return ResourceManager.GetString("SerialEntryOfflineStatusText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SerialEntrySoldStatusText() As String
            Get
                Return ResourceManager.GetString("SerialEntrySoldStatusText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SerialEntryTransferredStatusText() As String
            Get
                Return ResourceManager.GetString("SerialEntryTransferredStatusText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Serialized() As String
            Get
                Return ResourceManager.GetString("Serialized", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SerialNumber1CannotBeBlank() As String
            Get
                Return ResourceManager.GetString("SerialNumber1CannotBeBlank", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SerialNumber2CannotBeBlank() As String
            Get
                Return ResourceManager.GetString("SerialNumber2CannotBeBlank", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SerialNumber3CannotBeBlank() As String
            Get
                Return ResourceManager.GetString("SerialNumber3CannotBeBlank", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ShippingAddressInformation() As String
            Get
                Return ResourceManager.GetString("ShippingAddressInformation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SingleEntry() As String
            Get
                Return ResourceManager.GetString("SingleEntry", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Standard() As String
            Get
                Return ResourceManager.GetString("Standard", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubstituteExistsForItemMessage() As String
            Get
                Return ResourceManager.GetString("SubstituteExistsForItemMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubstituteExistsMessage() As String
            Get
                Return ResourceManager.GetString("SubstituteExistsMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Supplier() As String
            Get
                Return ResourceManager.GetString("Supplier", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Suppliers() As String
            Get
                Return ResourceManager.GetString("Suppliers", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SupplierSetForItemMessage() As String
            Get
                Return ResourceManager.GetString("SupplierSetForItemMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TagAlongQuantity() As String
            Get
                Return ResourceManager.GetString("TagAlongQuantity", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TagAlongQuantityCannotBeZeroMessage() As String
            Get
                Return ResourceManager.GetString("TagAlongQuantityCannotBeZeroMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TaxChangeReasonCode() As String
            Get
                Return ResourceManager.GetString("TaxChangeReasonCode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToLabel() As String
            Get
                Return ResourceManager.GetString("ToLabel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TransferFrom() As String
            Get
                Return ResourceManager.GetString("TransferFrom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TransferMainToOfflineReasonCode() As String
            Get
                Return ResourceManager.GetString("TransferMainToOfflineReasonCode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Two() As String
            Get
                Return ResourceManager.GetString("Two", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UPCA() As String
            Get
                Return ResourceManager.GetString("UPCA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UpdateConfigurationQuery() As String
            Get
                Return ResourceManager.GetString("UpdateConfigurationQuery", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ValueIsNotAValidDiscount() As String
            Get
                Return ResourceManager.GetString("ValueIsNotAValidDiscount", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VariableProperties() As String
            Get
                Return ResourceManager.GetString("VariableProperties", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Voucher() As String
            Get
                Return ResourceManager.GetString("Voucher", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Weighted() As String
            Get
                Return ResourceManager.GetString("Weighted", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
