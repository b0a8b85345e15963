Namespace My.Resources
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '<summary>
        '  Returns the cached ResourceManager instance used by this class.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("RALVELIX.Pos.Editors.RmsStyle.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '<summary>
        '  Overrides the current thread's CurrentUICulture property for all
        '  resource lookups using this strongly typed resource class.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Account number cannot be blank.".
        '</summary>
        Friend ReadOnly Property AccountNumberCannotBeBlankMessage() As String
            Get
                Return ResourceManager.GetString("AccountNumberCannotBeBlankMessage", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Account number must be unique".
        '</summary>
        Friend ReadOnly Property AccountNumberMustBeUniqueMessage() As String
            Get
                Return ResourceManager.GetString("AccountNumberMustBeUniqueMessage", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Change Account Number".
        '</summary>
        Friend ReadOnly Property AccountNumberPromptTitle() As String
            Get
                Return ResourceManager.GetString("AccountNumberPromptTitle", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Description".
        '</summary>
        Friend ReadOnly Property AccountTypeLookup_DescriptionColumnHeader() As String
            Get
                Return ResourceManager.GetString("AccountTypeLookup_DescriptionColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "ID".
        '</summary>
        Friend ReadOnly Property AccountTypeLookup_IdColumnHeader() As String
            Get
                Return ResourceManager.GetString("AccountTypeLookup_IdColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Interest Rate (%)".
        '</summary>
        Friend ReadOnly Property AccountTypeLookup_InterestRateColumnHeader() As String
            Get
                Return ResourceManager.GetString("AccountTypeLookup_InterestRateColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Account Types".
        '</summary>
        Friend ReadOnly Property AccountTypeLookupTitle() As String
            Get
                Return ResourceManager.GetString("AccountTypeLookupTitle", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Add Alias".
        '</summary>
        Friend ReadOnly Property AddAliasPromptTitle() As String
            Get
                Return ResourceManager.GetString("AddAliasPromptTitle", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Add Substitute".
        '</summary>
        Friend ReadOnly Property AddSubstitutePrompTitle() As String
            Get
                Return ResourceManager.GetString("AddSubstitutePrompTitle", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Add Supplier".
        '</summary>
        Friend ReadOnly Property AddSupplierPromptTitle() As String
            Get
                Return ResourceManager.GetString("AddSupplierPromptTitle", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Alias exists for item.".
        '</summary>
        Friend ReadOnly Property AliasExistsMessage() As String
            Get
                Return ResourceManager.GetString("AliasExistsMessage", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Alias is not unique.".
        '</summary>
        Friend ReadOnly Property AliasNotUniqueMessage() As String
            Get
                Return ResourceManager.GetString("AliasNotUniqueMessage", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Generate account number?".
        '</summary>
        Friend ReadOnly Property AutoGenerateAccountNumberPrompt() As String
            Get
                Return ResourceManager.GetString("AutoGenerateAccountNumberPrompt", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "2 of 5".
        '</summary>
        Friend ReadOnly Property BarcodeType_2of5() As String
            Get
                Return ResourceManager.GetString("BarcodeType_2of5", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "3 of 9".
        '</summary>
        Friend ReadOnly Property BarcodeType_3of9() As String
            Get
                Return ResourceManager.GetString("BarcodeType_3of9", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "3 of 9 extended".
        '</summary>
        Friend ReadOnly Property BarcodeType_3of9Extended() As String
            Get
                Return ResourceManager.GetString("BarcodeType_3of9Extended", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Codabar".
        '</summary>
        Friend ReadOnly Property BarcodeType_Codabar() As String
            Get
                Return ResourceManager.GetString("BarcodeType_Codabar", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Code128A".
        '</summary>
        Friend ReadOnly Property BarcodeType_Code128A() As String
            Get
                Return ResourceManager.GetString("BarcodeType_Code128A", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Code128B".
        '</summary>
        Friend ReadOnly Property BarcodeType_Code128B() As String
            Get
                Return ResourceManager.GetString("BarcodeType_Code128B", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Code128C".
        '</summary>
        Friend ReadOnly Property BarcodeType_Code128C() As String
            Get
                Return ResourceManager.GetString("BarcodeType_Code128C", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Code93".
        '</summary>
        Friend ReadOnly Property BarcodeType_Code93() As String
            Get
                Return ResourceManager.GetString("BarcodeType_Code93", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "EAN13".
        '</summary>
        Friend ReadOnly Property BarcodeType_EAN13() As String
            Get
                Return ResourceManager.GetString("BarcodeType_EAN13", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "EAN8".
        '</summary>
        Friend ReadOnly Property BarcodeType_EAN8() As String
            Get
                Return ResourceManager.GetString("BarcodeType_EAN8", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Extended_Code93".
        '</summary>
        Friend ReadOnly Property BarcodeType_ExtendedCode93() As String
            Get
                Return ResourceManager.GetString("BarcodeType_ExtendedCode93", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Interleaved 2 of 5".
        '</summary>
        Friend ReadOnly Property BarcodeType_Interleaved2of5() As String
            Get
                Return ResourceManager.GetString("BarcodeType_Interleaved2of5", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "MSI".
        '</summary>
        Friend ReadOnly Property BarcodeType_MSI() As String
            Get
                Return ResourceManager.GetString("BarcodeType_MSI", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Postnet".
        '</summary>
        Friend ReadOnly Property BarcodeType_PostNet() As String
            Get
                Return ResourceManager.GetString("BarcodeType_PostNet", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "UPCA".
        '</summary>
        Friend ReadOnly Property BarcodeType_UPCA() As String
            Get
                Return ResourceManager.GetString("BarcodeType_UPCA", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Blank alias is not allowed.".
        '</summary>
        Friend ReadOnly Property BlankAliasMessage() As String
            Get
                Return ResourceManager.GetString("BlankAliasMessage", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "[None]".
        '</summary>
        Friend ReadOnly Property BracketedNoneLabel() As String
            Get
                Return ResourceManager.GetString("BracketedNoneLabel", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Cancel".
        '</summary>
        Friend ReadOnly Property CancelButtonLabel() As String
            Get
                Return ResourceManager.GetString("CancelButtonLabel", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Name".
        '</summary>
        Friend ReadOnly Property CashierLookup_NameColumnHeader() As String
            Get
                Return ResourceManager.GetString("CashierLookup_NameColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Number".
        '</summary>
        Friend ReadOnly Property CashierLookup_NumberColumnHeader() As String
            Get
                Return ResourceManager.GetString("CashierLookup_NumberColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Phone".
        '</summary>
        Friend ReadOnly Property CashierLookup_PhoneNumberColumnHeader() As String
            Get
                Return ResourceManager.GetString("CashierLookup_PhoneNumberColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Cashiers".
        '</summary>
        Friend ReadOnly Property CashierLookup_Title() As String
            Get
                Return ResourceManager.GetString("CashierLookup_Title", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Code".
        '</summary>
        Friend ReadOnly Property CategoryLookup_CodeColumnHeader() As String
            Get
                Return ResourceManager.GetString("CategoryLookup_CodeColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Name".
        '</summary>
        Friend ReadOnly Property CategoryLookup_NameColumnHeader() As String
            Get
                Return ResourceManager.GetString("CategoryLookup_NameColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Categories".
        '</summary>
        Friend ReadOnly Property CategoryLookup_Title() As String
            Get
                Return ResourceManager.GetString("CategoryLookup_Title", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Child Item Quantity Cannot be Zero".
        '</summary>
        Friend ReadOnly Property ChildItemQuantityCannotBeZeroMessage() As String
            Get
                Return ResourceManager.GetString("ChildItemQuantityCannotBeZeroMessage", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Child Item Quantity".
        '</summary>
        Friend ReadOnly Property ChildItemQuantityPromptTitle() As String
            Get
                Return ResourceManager.GetString("ChildItemQuantityPromptTitle", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Parent item has a circular item relationship.".
        '</summary>
        Friend ReadOnly Property CircularParentItemMessage() As String
            Get
                Return ResourceManager.GetString("CircularParentItemMessage", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Tag-along item has a circular item relationship.".
        '</summary>
        Friend ReadOnly Property CircularTagAlongItemMessage() As String
            Get
                Return ResourceManager.GetString("CircularTagAlongItemMessage", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property ClearSelectionImage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ClearSelectionImage", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property ClearSelectionImage_Disabled() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ClearSelectionImage_Disabled", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Code cannot be blank".
        '</summary>
        Friend ReadOnly Property CodeCannotBeBlank() As String
            Get
                Return ResourceManager.GetString("CodeCannotBeBlank", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Create ship-to from customer?".
        '</summary>
        Friend ReadOnly Property CreateShipToFromCustomerPrompt() As String
            Get
                Return ResourceManager.GetString("CreateShipToFromCustomerPrompt", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Account".
        '</summary>
        Friend ReadOnly Property CustomerLookup_AccountNumberColumnHeader() As String
            Get
                Return ResourceManager.GetString("CustomerLookup_AccountNumberColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Account".
        '</summary>
        Friend ReadOnly Property CustomerLookup_AccountNumberColumnToolTip() As String
            Get
                Return ResourceManager.GetString("CustomerLookup_AccountNumberColumnToolTip", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Company".
        '</summary>
        Friend ReadOnly Property CustomerLookup_CompanyNameColumnHeader() As String
            Get
                Return ResourceManager.GetString("CustomerLookup_CompanyNameColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "First Name".
        '</summary>
        Friend ReadOnly Property CustomerLookup_FirstNameColumnHeader() As String
            Get
                Return ResourceManager.GetString("CustomerLookup_FirstNameColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Last Name".
        '</summary>
        Friend ReadOnly Property CustomerLookup_LastNameColumnHeader() As String
            Get
                Return ResourceManager.GetString("CustomerLookup_LastNameColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Phone Number".
        '</summary>
        Friend ReadOnly Property CustomerLookup_PhoneNumberColumnHeader() As String
            Get
                Return ResourceManager.GetString("CustomerLookup_PhoneNumberColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Customers".
        '</summary>
        Friend ReadOnly Property CustomerLookup_Title() As String
            Get
                Return ResourceManager.GetString("CustomerLookup_Title", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Customer Properties".
        '</summary>
        Friend ReadOnly Property CustomerPropertiesFormTitle() As String
            Get
                Return ResourceManager.GetString("CustomerPropertiesFormTitle", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Database connection error".
        '</summary>
        Friend ReadOnly Property DatabaseConnectionError() As String
            Get
                Return ResourceManager.GetString("DatabaseConnectionError", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Delete Alias".
        '</summary>
        Friend ReadOnly Property DeleteAliasPromptTitle() As String
            Get
                Return ResourceManager.GetString("DeleteAliasPromptTitle", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Are you sure you want to delete this entry?".
        '</summary>
        Friend ReadOnly Property DeleteEntryPrompt() As String
            Get
                Return ResourceManager.GetString("DeleteEntryPrompt", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Delete Serial Number".
        '</summary>
        Friend ReadOnly Property DeleteSerialNumberPromptTitle() As String
            Get
                Return ResourceManager.GetString("DeleteSerialNumberPromptTitle", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Are you sure you want to delete this ship-to?".
        '</summary>
        Friend ReadOnly Property DeleteShipToPrompt() As String
            Get
                Return ResourceManager.GetString("DeleteShipToPrompt", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Delete Ship-to".
        '</summary>
        Friend ReadOnly Property DeleteShipToPromptTitle() As String
            Get
                Return ResourceManager.GetString("DeleteShipToPromptTitle", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Delete Substitute".
        '</summary>
        Friend ReadOnly Property DeleteSubstitutePromptTitle() As String
            Get
                Return ResourceManager.GetString("DeleteSubstitutePromptTitle", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Delete Supplier Entry".
        '</summary>
        Friend ReadOnly Property DeleteSupplierEntryPromptTitle() As String
            Get
                Return ResourceManager.GetString("DeleteSupplierEntryPromptTitle", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Code".
        '</summary>
        Friend ReadOnly Property DepartmentLookup_CodeColumnHeader() As String
            Get
                Return ResourceManager.GetString("DepartmentLookup_CodeColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Name".
        '</summary>
        Friend ReadOnly Property DepartmentLookup_NameColumnHeader() As String
            Get
                Return ResourceManager.GetString("DepartmentLookup_NameColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Departments".
        '</summary>
        Friend ReadOnly Property DepartmentLookup_Title() As String
            Get
                Return ResourceManager.GetString("DepartmentLookup_Title", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Description cannot be blank".
        '</summary>
        Friend ReadOnly Property DescriptionCannotBeBlank() As String
            Get
                Return ResourceManager.GetString("DescriptionCannotBeBlank", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Duplicate serial numbers".
        '</summary>
        Friend ReadOnly Property DuplicateSerialNumbers() As String
            Get
                Return ResourceManager.GetString("DuplicateSerialNumbers", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Duplicate serial numbers entered:
        '{0}
        '
        '{1}  occurrences total.".
        '</summary>
        Friend ReadOnly Property DuplicateSerialNumbersMessage() As String
            Get
                Return ResourceManager.GetString("DuplicateSerialNumbersMessage", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Current discount cannot be greater than 100%".
        '</summary>
        Friend ReadOnly Property InvalidCurrentDiscountMessage() As String
            Get
                Return ResourceManager.GetString("InvalidCurrentDiscountMessage", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Minimum order must be greater than zero".
        '</summary>
        Friend ReadOnly Property InvalidMinimumOrderMessage() As String
            Get
                Return ResourceManager.GetString("InvalidMinimumOrderMessage", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "MPQ must be greater than zero".
        '</summary>
        Friend ReadOnly Property InvalidMpqMessage() As String
            Get
                Return ResourceManager.GetString("InvalidMpqMessage", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Invalid Start Date".
        '</summary>
        Friend ReadOnly Property InvalidStartDate() As String
            Get
                Return ResourceManager.GetString("InvalidStartDate", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Cost".
        '</summary>
        Friend ReadOnly Property ItemLookup_CostColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemLookup_CostColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Description".
        '</summary>
        Friend ReadOnly Property ItemLookup_DescriptionColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemLookup_DescriptionColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "LU code".
        '</summary>
        Friend ReadOnly Property ItemLookup_ItemLookupCodeHeader() As String
            Get
                Return ResourceManager.GetString("ItemLookup_ItemLookupCodeHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Type".
        '</summary>
        Friend ReadOnly Property ItemLookup_ItemTypeColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemLookup_ItemTypeColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Last Updated".
        '</summary>
        Friend ReadOnly Property ItemLookup_LastUpdatedColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemLookup_LastUpdatedColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Price".
        '</summary>
        Friend ReadOnly Property ItemLookup_PriceColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemLookup_PriceColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Qty Avail".
        '</summary>
        Friend ReadOnly Property ItemLookup_QuantityAvailableColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemLookup_QuantityAvailableColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Quantity Available".
        '</summary>
        Friend ReadOnly Property ItemLookup_QuantityAvailableColumnToolTip() As String
            Get
                Return ResourceManager.GetString("ItemLookup_QuantityAvailableColumnToolTip", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Sub Description 1".
        '</summary>
        Friend ReadOnly Property ItemLookup_SubDescription1ColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemLookup_SubDescription1ColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Sub Description 2".
        '</summary>
        Friend ReadOnly Property ItemLookup_SubDescription2ColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemLookup_SubDescription2ColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Sub Description 3".
        '</summary>
        Friend ReadOnly Property ItemLookup_SubDescription3ColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemLookup_SubDescription3ColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Items".
        '</summary>
        Friend ReadOnly Property ItemLookup_Title() As String
            Get
                Return ResourceManager.GetString("ItemLookup_Title", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Item lookup code cannot be blank".
        '</summary>
        Friend ReadOnly Property ItemLookupCodeCannotBeBlank() As String
            Get
                Return ResourceManager.GetString("ItemLookupCodeCannotBeBlank", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Item lookup code must be unique".
        '</summary>
        Friend ReadOnly Property ItemLookupCodeNotUniqueMessage() As String
            Get
                Return ResourceManager.GetString("ItemLookupCodeNotUniqueMessage", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Age Limit".
        '</summary>
        Friend ReadOnly Property ItemMessageLookup_AgeLimitColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemMessageLookup_AgeLimitColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Message".
        '</summary>
        Friend ReadOnly Property ItemMessageLookup_MessageColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemMessageLookup_MessageColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Title".
        '</summary>
        Friend ReadOnly Property ItemMessageLookup_TitleColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemMessageLookup_TitleColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Messages".
        '</summary>
        Friend ReadOnly Property ItemMessagesLookup_Title() As String
            Get
                Return ResourceManager.GetString("ItemMessagesLookup_Title", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Alias".
        '</summary>
        Friend ReadOnly Property ItemPropertiesFormAlias_AliasColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemPropertiesFormAlias_AliasColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "LU Code".
        '</summary>
        Friend ReadOnly Property ItemPropertiesFormItemType_ItemLookupCodeColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemPropertiesFormItemType_ItemLookupCodeColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Type".
        '</summary>
        Friend ReadOnly Property ItemPropertiesFormItemType_TypeColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemPropertiesFormItemType_TypeColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Description".
        '</summary>
        Friend ReadOnly Property ItemPropertiesFormKit_DescriptionColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemPropertiesFormKit_DescriptionColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "LU Code".
        '</summary>
        Friend ReadOnly Property ItemPropertiesFormKit_ItemLookupCodeColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemPropertiesFormKit_ItemLookupCodeColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Price".
        '</summary>
        Friend ReadOnly Property ItemPropertiesFormKit_PriceColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemPropertiesFormKit_PriceColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Qty".
        '</summary>
        Friend ReadOnly Property ItemPropertiesFormKit_QuantityColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemPropertiesFormKit_QuantityColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Price A".
        '</summary>
        Friend ReadOnly Property ItemPropertiesFormQuantityDiscount_PriceAColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemPropertiesFormQuantityDiscount_PriceAColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Price B".
        '</summary>
        Friend ReadOnly Property ItemPropertiesFormQuantityDiscount_PriceBColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemPropertiesFormQuantityDiscount_PriceBColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Price C".
        '</summary>
        Friend ReadOnly Property ItemPropertiesFormQuantityDiscount_PriceCColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemPropertiesFormQuantityDiscount_PriceCColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Price".
        '</summary>
        Friend ReadOnly Property ItemPropertiesFormQuantityDiscount_PriceColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemPropertiesFormQuantityDiscount_PriceColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Quantity".
        '</summary>
        Friend ReadOnly Property ItemPropertiesFormQuantityDiscount_QuantityColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemPropertiesFormQuantityDiscount_QuantityColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Customer Name".
        '</summary>
        Friend ReadOnly Property ItemPropertiesFormSerial_CustomerNameColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemPropertiesFormSerial_CustomerNameColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "SN 1".
        '</summary>
        Friend ReadOnly Property ItemPropertiesFormSerial_SerialNumber1ColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemPropertiesFormSerial_SerialNumber1ColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "SN 2".
        '</summary>
        Friend ReadOnly Property ItemPropertiesFormSerial_SerialNumber2ColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemPropertiesFormSerial_SerialNumber2ColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "SN 3".
        '</summary>
        Friend ReadOnly Property ItemPropertiesFormSerial_SerialNumber3ColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemPropertiesFormSerial_SerialNumber3ColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Status".
        '</summary>
        Friend ReadOnly Property ItemPropertiesFormSerial_StatusColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemPropertiesFormSerial_StatusColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Description".
        '</summary>
        Friend ReadOnly Property ItemPropertiesFormSubstitutes_DescriptionColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemPropertiesFormSubstitutes_DescriptionColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "LU Code".
        '</summary>
        Friend ReadOnly Property ItemPropertiesFormSubstitutes_ItemLookupCodeColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemPropertiesFormSubstitutes_ItemLookupCodeColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Price".
        '</summary>
        Friend ReadOnly Property ItemPropertiesFormSubstitutes_PriceColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemPropertiesFormSubstitutes_PriceColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Cost".
        '</summary>
        Friend ReadOnly Property ItemPropertiesFormSupplier_CostColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemPropertiesFormSupplier_CostColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Cost per Master Pack Quantity".
        '</summary>
        Friend ReadOnly Property ItemPropertiesFormSupplier_CostColumnToolTip() As String
            Get
                Return ResourceManager.GetString("ItemPropertiesFormSupplier_CostColumnToolTip", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "MPQ".
        '</summary>
        Friend ReadOnly Property ItemPropertiesFormSupplier_MasterPackQuantityColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemPropertiesFormSupplier_MasterPackQuantityColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Master Pack Quantity".
        '</summary>
        Friend ReadOnly Property ItemPropertiesFormSupplier_MasterPackQuantityCOlumnToolTip() As String
            Get
                Return ResourceManager.GetString("ItemPropertiesFormSupplier_MasterPackQuantityCOlumnToolTip", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Min Order".
        '</summary>
        Friend ReadOnly Property ItemPropertiesFormSupplier_MinimumOrderColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemPropertiesFormSupplier_MinimumOrderColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Minimum Order".
        '</summary>
        Friend ReadOnly Property ItemPropertiesFormSupplier_MinimumOrderColumnToolTip() As String
            Get
                Return ResourceManager.GetString("ItemPropertiesFormSupplier_MinimumOrderColumnToolTip", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Pri".
        '</summary>
        Friend ReadOnly Property ItemPropertiesFormSupplier_PrimarySupplierColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemPropertiesFormSupplier_PrimarySupplierColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Primary Supplier".
        '</summary>
        Friend ReadOnly Property ItemPropertiesFormSupplier_PrimarySupplierColumnToolTip() As String
            Get
                Return ResourceManager.GetString("ItemPropertiesFormSupplier_PrimarySupplierColumnToolTip", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Reorder Number".
        '</summary>
        Friend ReadOnly Property ItemPropertiesFormSupplier_ReorderNumberColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemPropertiesFormSupplier_ReorderNumberColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Reorder Number".
        '</summary>
        Friend ReadOnly Property ItemPropertiesFormSupplier_ReorderNumberColumnToolTip() As String
            Get
                Return ResourceManager.GetString("ItemPropertiesFormSupplier_ReorderNumberColumnToolTip", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Supplier".
        '</summary>
        Friend ReadOnly Property ItemPropertiesFormSupplier_SupplierNameColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemPropertiesFormSupplier_SupplierNameColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Item Properties".
        '</summary>
        Friend ReadOnly Property ItemPropertiesFormTitle() As String
            Get
                Return ResourceManager.GetString("ItemPropertiesFormTitle", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Code".
        '</summary>
        Friend ReadOnly Property ItemTaxLookup_CodeColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemTaxLookup_CodeColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Description".
        '</summary>
        Friend ReadOnly Property ItemTaxLookup_DescriptionColumnHeader() As String
            Get
                Return ResourceManager.GetString("ItemTaxLookup_DescriptionColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Item Taxes".
        '</summary>
        Friend ReadOnly Property ItemTaxLookup_Title() As String
            Get
                Return ResourceManager.GetString("ItemTaxLookup_Title", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Gasoline".
        '</summary>
        Friend ReadOnly Property ItemType_Gasoline() As String
            Get
                Return ResourceManager.GetString("ItemType_Gasoline", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Kit".
        '</summary>
        Friend ReadOnly Property ItemType_Kit() As String
            Get
                Return ResourceManager.GetString("ItemType_Kit", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Non-Inventory".
        '</summary>
        Friend ReadOnly Property ItemType_NonInventory() As String
            Get
                Return ResourceManager.GetString("ItemType_NonInventory", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Serialized".
        '</summary>
        Friend ReadOnly Property ItemType_Serialized() As String
            Get
                Return ResourceManager.GetString("ItemType_Serialized", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Standard".
        '</summary>
        Friend ReadOnly Property ItemType_Standard() As String
            Get
                Return ResourceManager.GetString("ItemType_Standard", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Voucher".
        '</summary>
        Friend ReadOnly Property ItemType_Voucher() As String
            Get
                Return ResourceManager.GetString("ItemType_Voucher", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Weighted".
        '</summary>
        Friend ReadOnly Property ItemType_Weighted() As String
            Get
                Return ResourceManager.GetString("ItemType_Weighted", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property LookupSelectionImage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LookupSelectionImage", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property LookupSelectionImage_Disabled() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LookupSelectionImage_Disabled", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "(none)".
        '</summary>
        Friend ReadOnly Property None() As String
            Get
                Return ResourceManager.GetString("None", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "N/A".
        '</summary>
        Friend ReadOnly Property NotApplicableAbbreviation() As String
            Get
                Return ResourceManager.GetString("NotApplicableAbbreviation", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Number of Entries".
        '</summary>
        Friend ReadOnly Property NumberOfEntriesLabel() As String
            Get
                Return ResourceManager.GetString("NumberOfEntriesLabel", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "OK".
        '</summary>
        Friend ReadOnly Property OkButtonLabel() As String
            Get
                Return ResourceManager.GetString("OkButtonLabel", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Qty".
        '</summary>
        Friend ReadOnly Property PhysicalInventoryLookup_CalculatedColumnHeader() As String
            Get
                Return ResourceManager.GetString("PhysicalInventoryLookup_CalculatedColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Qty".
        '</summary>
        Friend ReadOnly Property PhysicalInventoryLookup_CalculatedColumnToolTip() As String
            Get
                Return ResourceManager.GetString("PhysicalInventoryLookup_CalculatedColumnToolTip", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Closed".
        '</summary>
        Friend ReadOnly Property PhysicalInventoryLookup_CloseTimeColumnHeader() As String
            Get
                Return ResourceManager.GetString("PhysicalInventoryLookup_CloseTimeColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Time Closed".
        '</summary>
        Friend ReadOnly Property PhysicalInventoryLookup_CloseTimeColumnToolTip() As String
            Get
                Return ResourceManager.GetString("PhysicalInventoryLookup_CloseTimeColumnToolTip", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Description".
        '</summary>
        Friend ReadOnly Property PhysicalInventoryLookup_DescriptionColumnHeader() As String
            Get
                Return ResourceManager.GetString("PhysicalInventoryLookup_DescriptionColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Opened".
        '</summary>
        Friend ReadOnly Property PhysicalInventoryLookup_OpenTimeColumnHeader() As String
            Get
                Return ResourceManager.GetString("PhysicalInventoryLookup_OpenTimeColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Time Opened".
        '</summary>
        Friend ReadOnly Property PhysicalInventoryLookup_OpenTimeColumnToolTip() As String
            Get
                Return ResourceManager.GetString("PhysicalInventoryLookup_OpenTimeColumnToolTip", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Reference".
        '</summary>
        Friend ReadOnly Property PhysicalInventoryLookup_ReferenceNumberColumnHeader() As String
            Get
                Return ResourceManager.GetString("PhysicalInventoryLookup_ReferenceNumberColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Reference Number".
        '</summary>
        Friend ReadOnly Property PhysicalInventoryLookup_ReferenceNumberColumnToolTip() As String
            Get
                Return ResourceManager.GetString("PhysicalInventoryLookup_ReferenceNumberColumnToolTip", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Status".
        '</summary>
        Friend ReadOnly Property PhysicalInventoryLookup_StatusColumnHeader() As String
            Get
                Return ResourceManager.GetString("PhysicalInventoryLookup_StatusColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Physical Inventories".
        '</summary>
        Friend ReadOnly Property PhysicalInventoryLookup_Title() As String
            Get
                Return ResourceManager.GetString("PhysicalInventoryLookup_Title", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Price (A)".
        '</summary>
        Friend ReadOnly Property PriceLevel_PriceA() As String
            Get
                Return ResourceManager.GetString("PriceLevel_PriceA", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Price (B)".
        '</summary>
        Friend ReadOnly Property PriceLevel_PriceB() As String
            Get
                Return ResourceManager.GetString("PriceLevel_PriceB", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Price (C)".
        '</summary>
        Friend ReadOnly Property PriceLevel_PriceC() As String
            Get
                Return ResourceManager.GetString("PriceLevel_PriceC", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Standard".
        '</summary>
        Friend ReadOnly Property PriceLevel_Standard() As String
            Get
                Return ResourceManager.GetString("PriceLevel_Standard", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Last Updated".
        '</summary>
        Friend ReadOnly Property PurchaseOrderLookup_LastUpdatedColumnHeader() As String
            Get
                Return ResourceManager.GetString("PurchaseOrderLookup_LastUpdatedColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Origin".
        '</summary>
        Friend ReadOnly Property PurchaseOrderLookup_OriginColumnHeader() As String
            Get
                Return ResourceManager.GetString("PurchaseOrderLookup_OriginColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "PO Number".
        '</summary>
        Friend ReadOnly Property PurchaseOrderLookup_PurchaseOrderNumberColumnHeader() As String
            Get
                Return ResourceManager.GetString("PurchaseOrderLookup_PurchaseOrderNumberColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Status".
        '</summary>
        Friend ReadOnly Property PurchaseOrderLookup_StatusColumnHeader() As String
            Get
                Return ResourceManager.GetString("PurchaseOrderLookup_StatusColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Supplier name".
        '</summary>
        Friend ReadOnly Property PurchaseOrderLookup_SupplierNameColumnHeader() As String
            Get
                Return ResourceManager.GetString("PurchaseOrderLookup_SupplierNameColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Purchase Orders".
        '</summary>
        Friend ReadOnly Property PurchaseOrderLookup_Title() As String
            Get
                Return ResourceManager.GetString("PurchaseOrderLookup_Title", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Description".
        '</summary>
        Friend ReadOnly Property QuantityDiscountLookup_DescriptionColumnHeader() As String
            Get
                Return ResourceManager.GetString("QuantityDiscountLookup_DescriptionColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Quantity Discounts".
        '</summary>
        Friend ReadOnly Property QuantityDiscountLookup_Title() As String
            Get
                Return ResourceManager.GetString("QuantityDiscountLookup_Title", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Account Adjustment".
        '</summary>
        Friend ReadOnly Property ReasonCode_AccountAdjustment() As String
            Get
                Return ResourceManager.GetString("ReasonCode_AccountAdjustment", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Customer Discount".
        '</summary>
        Friend ReadOnly Property ReasonCode_CustomerDiscount() As String
            Get
                Return ResourceManager.GetString("ReasonCode_CustomerDiscount", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Drop".
        '</summary>
        Friend ReadOnly Property ReasonCode_Drop() As String
            Get
                Return ResourceManager.GetString("ReasonCode_Drop", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Inventory Manual Adjustment".
        '</summary>
        Friend ReadOnly Property ReasonCode_ManualAdjustment() As String
            Get
                Return ResourceManager.GetString("ReasonCode_ManualAdjustment", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "No Sale".
        '</summary>
        Friend ReadOnly Property ReasonCode_NoSale() As String
            Get
                Return ResourceManager.GetString("ReasonCode_NoSale", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Payout".
        '</summary>
        Friend ReadOnly Property ReasonCode_Payout() As String
            Get
                Return ResourceManager.GetString("ReasonCode_Payout", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Return to Main Inventory".
        '</summary>
        Friend ReadOnly Property ReasonCode_ReturnToMain() As String
            Get
                Return ResourceManager.GetString("ReasonCode_ReturnToMain", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Return to Offline Inventory".
        '</summary>
        Friend ReadOnly Property ReasonCode_ReturnToOffline() As String
            Get
                Return ResourceManager.GetString("ReasonCode_ReturnToOffline", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Tax Change".
        '</summary>
        Friend ReadOnly Property ReasonCode_TaxChange() As String
            Get
                Return ResourceManager.GetString("ReasonCode_TaxChange", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Inventory Transfer from Main to Offline".
        '</summary>
        Friend ReadOnly Property ReasonCode_TransferMainToOffline() As String
            Get
                Return ResourceManager.GetString("ReasonCode_TransferMainToOffline", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Code".
        '</summary>
        Friend ReadOnly Property ReasonCodeLookup_CodeColumnHeader() As String
            Get
                Return ResourceManager.GetString("ReasonCodeLookup_CodeColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Description".
        '</summary>
        Friend ReadOnly Property ReasonCodeLookup_DescriptionColumnHeader() As String
            Get
                Return ResourceManager.GetString("ReasonCodeLookup_DescriptionColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "End date".
        '</summary>
        Friend ReadOnly Property ReasonCodeLookup_EndDateColumnHeader() As String
            Get
                Return ResourceManager.GetString("ReasonCodeLookup_EndDateColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Start date".
        '</summary>
        Friend ReadOnly Property ReasonCodeLookup_StartDateColumnHeader() As String
            Get
                Return ResourceManager.GetString("ReasonCodeLookup_StartDateColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Reason Codes".
        '</summary>
        Friend ReadOnly Property ReasonCodeLookup_Title() As String
            Get
                Return ResourceManager.GetString("ReasonCodeLookup_Title", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Type".
        '</summary>
        Friend ReadOnly Property ReasonCodeLookup_TypeColumnHeader() As String
            Get
                Return ResourceManager.GetString("ReasonCodeLookup_TypeColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Reason code must be unique".
        '</summary>
        Friend ReadOnly Property ReasonCodeMustBeUniqueError() As String
            Get
                Return ResourceManager.GetString("ReasonCodeMustBeUniqueError", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Reason Code Properties".
        '</summary>
        Friend ReadOnly Property ReasonCodePropertiesTitle() As String
            Get
                Return ResourceManager.GetString("ReasonCodePropertiesTitle", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Restock level must be greater than reorder point".
        '</summary>
        Friend ReadOnly Property RestockLevelMustBeGreaterThanReorderPoint() As String
            Get
                Return ResourceManager.GetString("RestockLevelMustBeGreaterThanReorderPoint", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string for the error shown when no RMS installation is found.
        '</summary>
        Friend ReadOnly Property RmsNotInstalledErrorMessage() As String
            Get
                Return ResourceManager.GetString("RmsNotInstalledErrorMessage", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Name".
        '</summary>
        Friend ReadOnly Property SalesRepLookup_NameColumnHeader() As String
            Get
                Return ResourceManager.GetString("SalesRepLookup_NameColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Number".
        '</summary>
        Friend ReadOnly Property SalesRepLookup_NumberColumnHeader() As String
            Get
                Return ResourceManager.GetString("SalesRepLookup_NumberColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Phone".
        '</summary>
        Friend ReadOnly Property SalesRepLookup_PhoneNumberColumnHeader() As String
            Get
                Return ResourceManager.GetString("SalesRepLookup_PhoneNumberColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Sales Reps".
        '</summary>
        Friend ReadOnly Property SalesRepLookupTitle() As String
            Get
                Return ResourceManager.GetString("SalesRepLookupTitle", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Code".
        '</summary>
        Friend ReadOnly Property SalesTaxLookup_CodeColumnHeader() As String
            Get
                Return ResourceManager.GetString("SalesTaxLookup_CodeColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Description".
        '</summary>
        Friend ReadOnly Property SalesTaxLookup_DescriptionColumnHeader() As String
            Get
                Return ResourceManager.GetString("SalesTaxLookup_DescriptionColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Partial Dollar".
        '</summary>
        Friend ReadOnly Property SalesTaxLookup_PartialDollarColumnHeader() As String
            Get
                Return ResourceManager.GetString("SalesTaxLookup_PartialDollarColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Tax Rate".
        '</summary>
        Friend ReadOnly Property SalesTaxLookup_TaxRateColumnHeader() As String
            Get
                Return ResourceManager.GetString("SalesTaxLookup_TaxRateColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Sales Taxes".
        '</summary>
        Friend ReadOnly Property SalesTaxLookup_Title() As String
            Get
                Return ResourceManager.GetString("SalesTaxLookup_Title", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "SELECT CustomerId, NameExtended ([Name]), AddressBookPhoneNumber ([PhoneNumber]), AccountNumber 
        'FROM Customer
        'WHERE /NameExtended/ LIKE @Name AND [AccountNumber] LIKE @AccountNumber AND /AddressBookPhoneNumber/ LIKE @PhoneNumber
        'ORDER BY /CustomerType/, /NameExtended/, /AddressBookPhoneNumber/.
        '</summary>
        Friend ReadOnly Property SelectCustomerSubsetQuery() As String
            Get
                Return ResourceManager.GetString("SelectCustomerSubsetQuery", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "SELECT ItemId, LookupCode ([ItemLookupCode]), [DescriptionExtended] ([Description]), [PriceA] ([Price]), [QuantityAvailable] ([Available]), [CostExtended] ([Cost]), [LastUpdatedDate]
        'FROM Item
        'WHERE ([Name] LIKE @Description OR [LookupCode] LIKE @ItemLookupCode) [Registry filters]
        'ORDER BY [Name], [LookupCode].
        '</summary>
        Friend ReadOnly Property SelectItemSubsetQuery() As String
            Get
                Return ResourceManager.GetString("SelectItemSubsetQuery", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Ship-to name cannot be blank".
        '</summary>
        Friend ReadOnly Property ShipToNameCannotBeBlankMessage() As String
            Get
                Return ResourceManager.GetString("ShipToNameCannotBeBlankMessage", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Ship-to Name".
        '</summary>
        Friend ReadOnly Property ShipToPromptTitle() As String
            Get
                Return ResourceManager.GetString("ShipToPromptTitle", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Entry".
        '</summary>
        Friend ReadOnly Property SingleEntryLabel() As String
            Get
                Return ResourceManager.GetString("SingleEntryLabel", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Substitute exists for item.".
        '</summary>
        Friend ReadOnly Property SubstituteExistsForItemMessage() As String
            Get
                Return ResourceManager.GetString("SubstituteExistsForItemMessage", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Name".
        '</summary>
        Friend ReadOnly Property SupplierLookup_CodeColumnHeader() As String
            Get
                Return ResourceManager.GetString("SupplierLookup_CodeColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Contact Name".
        '</summary>
        Friend ReadOnly Property SupplierLookup_ContactNameColumnHeader() As String
            Get
                Return ResourceManager.GetString("SupplierLookup_ContactNameColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Fax Number".
        '</summary>
        Friend ReadOnly Property SupplierLookup_FaxNumberColumnHeader() As String
            Get
                Return ResourceManager.GetString("SupplierLookup_FaxNumberColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Phone Number".
        '</summary>
        Friend ReadOnly Property SupplierLookup_PhoneNumberColumnHeader() As String
            Get
                Return ResourceManager.GetString("SupplierLookup_PhoneNumberColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Supplier Name".
        '</summary>
        Friend ReadOnly Property SupplierLookup_SupplierNameColumnHeader() As String
            Get
                Return ResourceManager.GetString("SupplierLookup_SupplierNameColumnHeader", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Suppliers".
        '</summary>
        Friend ReadOnly Property SupplierLookup_Title() As String
            Get
                Return ResourceManager.GetString("SupplierLookup_Title", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Supplier entry exists for item.".
        '</summary>
        Friend ReadOnly Property SupplierSetForItemMessage() As String
            Get
                Return ResourceManager.GetString("SupplierSetForItemMessage", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Tag-along Item Quantity Cannot be Zero".
        '</summary>
        Friend ReadOnly Property TagAlongQuantityCannotBeZeroMessage() As String
            Get
                Return ResourceManager.GetString("TagAlongQuantityCannotBeZeroMessage", resourceCulture)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized string similar to "Tag-along Item Quantity".
        '</summary>
        Friend ReadOnly Property TagAlongQuantityPromptTitle() As String
            Get
                Return ResourceManager.GetString("TagAlongQuantityPromptTitle", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
