Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("RALVELIX.Common.Forms.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property About() As String
            Get
                Return ResourceManager.GetString("About", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property AutomaticSortModeInvalidOperationException() As String
            Get
                Return ResourceManager.GetString("AutomaticSortModeInvalidOperationException", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Blanks() As String
            Get
                Return ResourceManager.GetString("Blanks", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property CanadaProvinceCode_Alberta() As String
            Get
                Return ResourceManager.GetString("CanadaProvinceCode_Alberta", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property CanadaProvinceCode_BritishColumbia() As String
            Get
                Return ResourceManager.GetString("CanadaProvinceCode_BritishColumbia", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property CanadaProvinceCode_Manitoba() As String
            Get
                Return ResourceManager.GetString("CanadaProvinceCode_Manitoba", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property CanadaProvinceCode_NewBrunswick() As String
            Get
                Return ResourceManager.GetString("CanadaProvinceCode_NewBrunswick", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property CanadaProvinceCode_Newfoundland() As String
            Get
                Return ResourceManager.GetString("CanadaProvinceCode_Newfoundland", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property CanadaProvinceCode_NorthwestTerritories() As String
            Get
                Return ResourceManager.GetString("CanadaProvinceCode_NorthwestTerritories", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property CanadaProvinceCode_NovaScotia() As String
            Get
                Return ResourceManager.GetString("CanadaProvinceCode_NovaScotia", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property CanadaProvinceCode_Nunavut() As String
            Get
                Return ResourceManager.GetString("CanadaProvinceCode_Nunavut", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property CanadaProvinceCode_Ontario() As String
            Get
                Return ResourceManager.GetString("CanadaProvinceCode_Ontario", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property CanadaProvinceCode_PrinceEdwardIsland() As String
            Get
                Return ResourceManager.GetString("CanadaProvinceCode_PrinceEdwardIsland", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property CanadaProvinceCode_Quebec() As String
            Get
                Return ResourceManager.GetString("CanadaProvinceCode_Quebec", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property CanadaProvinceCode_Saskatchewan() As String
            Get
                Return ResourceManager.GetString("CanadaProvinceCode_Saskatchewan", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property CanadaProvinceCode_Yukon() As String
            Get
                Return ResourceManager.GetString("CanadaProvinceCode_Yukon", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property CanadaProvinceName_Alberta() As String
            Get
                Return ResourceManager.GetString("CanadaProvinceName_Alberta", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property CanadaProvinceName_BritishColumbia() As String
            Get
                Return ResourceManager.GetString("CanadaProvinceName_BritishColumbia", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property CanadaProvinceName_Manitoba() As String
            Get
                Return ResourceManager.GetString("CanadaProvinceName_Manitoba", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property CanadaProvinceName_NewBrunswick() As String
            Get
                Return ResourceManager.GetString("CanadaProvinceName_NewBrunswick", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property CanadaProvinceName_Newfoundland() As String
            Get
                Return ResourceManager.GetString("CanadaProvinceName_Newfoundland", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property CanadaProvinceName_NorthwestTerritories() As String
            Get
                Return ResourceManager.GetString("CanadaProvinceName_NorthwestTerritories", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property CanadaProvinceName_NovaScotia() As String
            Get
                Return ResourceManager.GetString("CanadaProvinceName_NovaScotia", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property CanadaProvinceName_Nunavut() As String
            Get
                Return ResourceManager.GetString("CanadaProvinceName_Nunavut", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property CanadaProvinceName_Ontario() As String
            Get
                Return ResourceManager.GetString("CanadaProvinceName_Ontario", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property CanadaProvinceName_PrinceEdwardIsland() As String
            Get
                Return ResourceManager.GetString("CanadaProvinceName_PrinceEdwardIsland", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property CanadaProvinceName_Quebec() As String
            Get
                Return ResourceManager.GetString("CanadaProvinceName_Quebec", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property CanadaProvinceName_Saskatchewan() As String
            Get
                Return ResourceManager.GetString("CanadaProvinceName_Saskatchewan", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property CanadaProvinceName_Yukon() As String
            Get
                Return ResourceManager.GetString("CanadaProvinceName_Yukon", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property CancelButton() As String
            Get
                Return ResourceManager.GetString("CancelButton", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ClearFilterFromButtonText() As String
            Get
                Return ResourceManager.GetString("ClearFilterFromButtonText", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ClearFilterFromButtonToolTip() As String
            Get
                Return ResourceManager.GetString("ClearFilterFromButtonToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ClearFilterFromText() As String
            Get
                Return ResourceManager.GetString("ClearFilterFromText", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ClearFilterImage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ClearFilterImage", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Copyright() As String
            Get
                Return ResourceManager.GetString("Copyright", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property CurrentCountGreaterThanUnfilteredCountText() As String
            Get
                Return ResourceManager.GetString("CurrentCountGreaterThanUnfilteredCountText", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property DataGridViewIsNullText() As String
            Get
                Return ResourceManager.GetString("DataGridViewIsNullText", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property DataGridViewOrOwningColumnIsNullMessage() As String
            Get
                Return ResourceManager.GetString("DataGridViewOrOwningColumnIsNullMessage", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property DataSourceNullInvalidOperationException() As String
            Get
                Return ResourceManager.GetString("DataSourceNullInvalidOperationException", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Delete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Delete", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Disabled_Delete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Disabled_Delete", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Disabled_Magnifiyingglass() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Disabled_Magnifiyingglass", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DownArrowImage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DownArrowImage", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DownArrowImage_Disabled() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DownArrowImage_Disabled", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property DropDownListBoxParentMessage() As String
            Get
                Return ResourceManager.GetString("DropDownListBoxParentMessage", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FilterImage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FilterImage", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property InputValidationText() As String
            Get
                Return ResourceManager.GetString("InputValidationText", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property InvalidDataSourceMessage() As String
            Get
                Return ResourceManager.GetString("InvalidDataSourceMessage", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property InvalidExpressionText() As String
            Get
                Return ResourceManager.GetString("InvalidExpressionText", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property LoadingText1() As String
            Get
                Return ResourceManager.GetString("LoadingText1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property LoadingText2() As String
            Get
                Return ResourceManager.GetString("LoadingText2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property LoadingText3() As String
            Get
                Return ResourceManager.GetString("LoadingText3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property LoadingText4() As String
            Get
                Return ResourceManager.GetString("LoadingText4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Login() As String
            Get
                Return ResourceManager.GetString("Login", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property LogonIncorrect() As String
            Get
                Return ResourceManager.GetString("LogonIncorrect", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property LookupHeader() As String
            Get
                Return ResourceManager.GetString("LookupHeader", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property MagnifiyingGlass() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MagnifiyingGlass", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property NegativeValueMessage() As String
            Get
                Return ResourceManager.GetString("NegativeValueMessage", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property NonBlanks() As String
            Get
                Return ResourceManager.GetString("NonBlanks", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property NumberOfEntries() As String
            Get
                Return ResourceManager.GetString("NumberOfEntries", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property OkButton() As String
            Get
                Return ResourceManager.GetString("OkButton", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property RALVELIXFullLogo_NoBackground() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RALVELIXFullLogo_NoBackground", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property RALVELIXLogin() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RALVELIXLogin", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SelectAll() As String
            Get
                Return ResourceManager.GetString("SelectAll", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SelectedColumnIndexGreaterThanDataGridViewColumns() As String
            Get
                Return ResourceManager.GetString("SelectedColumnIndexGreaterThanDataGridViewColumns", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SelectText() As String
            Get
                Return ResourceManager.GetString("SelectText", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ShowHideColumnsText() As String
            Get
                Return ResourceManager.GetString("ShowHideColumnsText", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SingleEntry() As String
            Get
                Return ResourceManager.GetString("SingleEntry", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SortAscendingButtonText() As String
            Get
                Return ResourceManager.GetString("SortAscendingButtonText", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SortAscendingButtonToolTip() As String
            Get
                Return ResourceManager.GetString("SortAscendingButtonToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property SortAscendingImage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SortAscendingImage", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SortDecendingButtonText() As String
            Get
                Return ResourceManager.GetString("SortDecendingButtonText", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SortDescendingButtonToolTip() As String
            Get
                Return ResourceManager.GetString("SortDescendingButtonToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property SortDescendingImage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SortDescendingImage", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property TestFile() As String
            Get
                Return ResourceManager.GetString("TestFile", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property TextSeperator() As String
            Get
                Return ResourceManager.GetString("TextSeperator", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property UpArrowImage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("UpArrowImage", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property UpArrowImage_Disabled() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("UpArrowImage_Disabled", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UserNameCannotBeEmpty() As String
            Get
                Return ResourceManager.GetString("UserNameCannotBeEmpty", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Alabama() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Alabama", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Alaska() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Alaska", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Arizona() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Arizona", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Arkansas() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Arkansas", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_California() As String
            Get
                Return ResourceManager.GetString("UsStateCode_California", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Colorado() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Colorado", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Connecticut() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Connecticut", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Delaware() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Delaware", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_DistrictOfColumbia() As String
            Get
                Return ResourceManager.GetString("UsStateCode_DistrictOfColumbia", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Florida() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Florida", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Georgia() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Georgia", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Hawaii() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Hawaii", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Idaho() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Idaho", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Illinois() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Illinois", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Indiana() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Indiana", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Iowa() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Iowa", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Kansas() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Kansas", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Kentucky() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Kentucky", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Louisiana() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Louisiana", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Maine() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Maine", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Maryland() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Maryland", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Massachusetts() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Massachusetts", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Michigan() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Michigan", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Minnesota() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Minnesota", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Mississippi() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Mississippi", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Missouri() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Missouri", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Montana() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Montana", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Nebraska() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Nebraska", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Nevada() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Nevada", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_NewHampshire() As String
            Get
                Return ResourceManager.GetString("UsStateCode_NewHampshire", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_NewJersey() As String
            Get
                Return ResourceManager.GetString("UsStateCode_NewJersey", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_NewMexico() As String
            Get
                Return ResourceManager.GetString("UsStateCode_NewMexico", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_NewYork() As String
            Get
                Return ResourceManager.GetString("UsStateCode_NewYork", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_NorthCarolina() As String
            Get
                Return ResourceManager.GetString("UsStateCode_NorthCarolina", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_NorthDakota() As String
            Get
                Return ResourceManager.GetString("UsStateCode_NorthDakota", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Ohio() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Ohio", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Oklahoma() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Oklahoma", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Oregon() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Oregon", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Pennsylvania() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Pennsylvania", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_RhodeIsland() As String
            Get
                Return ResourceManager.GetString("UsStateCode_RhodeIsland", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_SouthCarolina() As String
            Get
                Return ResourceManager.GetString("UsStateCode_SouthCarolina", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_SouthDakota() As String
            Get
                Return ResourceManager.GetString("UsStateCode_SouthDakota", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Tennessee() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Tennessee", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Texas() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Texas", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Utah() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Utah", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Vermont() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Vermont", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Virginia() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Virginia", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Washington() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Washington", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_WestVirginia() As String
            Get
                Return ResourceManager.GetString("UsStateCode_WestVirginia", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Wisconsin() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Wisconsin", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateCode_Wyoming() As String
            Get
                Return ResourceManager.GetString("UsStateCode_Wyoming", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Alabama() As String
            Get
                Return ResourceManager.GetString("UsStateName_Alabama", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Alaska() As String
            Get
                Return ResourceManager.GetString("UsStateName_Alaska", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Arizona() As String
            Get
                Return ResourceManager.GetString("UsStateName_Arizona", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Arkansas() As String
            Get
                Return ResourceManager.GetString("UsStateName_Arkansas", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_California() As String
            Get
                Return ResourceManager.GetString("UsStateName_California", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Colorado() As String
            Get
                Return ResourceManager.GetString("UsStateName_Colorado", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Connecticut() As String
            Get
                Return ResourceManager.GetString("UsStateName_Connecticut", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Delaware() As String
            Get
                Return ResourceManager.GetString("UsStateName_Delaware", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_DistrictOfColumbia() As String
            Get
                Return ResourceManager.GetString("UsStateName_DistrictOfColumbia", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Florida() As String
            Get
                Return ResourceManager.GetString("UsStateName_Florida", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Georgia() As String
            Get
                Return ResourceManager.GetString("UsStateName_Georgia", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Hawaii() As String
            Get
                Return ResourceManager.GetString("UsStateName_Hawaii", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Idaho() As String
            Get
                Return ResourceManager.GetString("UsStateName_Idaho", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Illinois() As String
            Get
                Return ResourceManager.GetString("UsStateName_Illinois", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Indiana() As String
            Get
                Return ResourceManager.GetString("UsStateName_Indiana", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Iowa() As String
            Get
                Return ResourceManager.GetString("UsStateName_Iowa", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Kansas() As String
            Get
                Return ResourceManager.GetString("UsStateName_Kansas", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Kentucky() As String
            Get
                Return ResourceManager.GetString("UsStateName_Kentucky", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Louisiana() As String
            Get
                Return ResourceManager.GetString("UsStateName_Louisiana", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Maine() As String
            Get
                Return ResourceManager.GetString("UsStateName_Maine", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Maryland() As String
            Get
                Return ResourceManager.GetString("UsStateName_Maryland", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Massachusetts() As String
            Get
                Return ResourceManager.GetString("UsStateName_Massachusetts", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Michigan() As String
            Get
                Return ResourceManager.GetString("UsStateName_Michigan", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Minnesota() As String
            Get
                Return ResourceManager.GetString("UsStateName_Minnesota", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Mississippi() As String
            Get
                Return ResourceManager.GetString("UsStateName_Mississippi", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Missouri() As String
            Get
                Return ResourceManager.GetString("UsStateName_Missouri", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Montana() As String
            Get
                Return ResourceManager.GetString("UsStateName_Montana", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Nebraska() As String
            Get
                Return ResourceManager.GetString("UsStateName_Nebraska", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Nevada() As String
            Get
                Return ResourceManager.GetString("UsStateName_Nevada", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_NewHampshire() As String
            Get
                Return ResourceManager.GetString("UsStateName_NewHampshire", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_NewJersey() As String
            Get
                Return ResourceManager.GetString("UsStateName_NewJersey", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_NewMexico() As String
            Get
                Return ResourceManager.GetString("UsStateName_NewMexico", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_NewYork() As String
            Get
                Return ResourceManager.GetString("UsStateName_NewYork", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_NorthCarolina() As String
            Get
                Return ResourceManager.GetString("UsStateName_NorthCarolina", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_NorthDakota() As String
            Get
                Return ResourceManager.GetString("UsStateName_NorthDakota", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Ohio() As String
            Get
                Return ResourceManager.GetString("UsStateName_Ohio", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Oklahoma() As String
            Get
                Return ResourceManager.GetString("UsStateName_Oklahoma", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Oregon() As String
            Get
                Return ResourceManager.GetString("UsStateName_Oregon", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Pennsylvania() As String
            Get
                Return ResourceManager.GetString("UsStateName_Pennsylvania", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_RhodeIsland() As String
            Get
                Return ResourceManager.GetString("UsStateName_RhodeIsland", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_SouthCarolina() As String
            Get
                Return ResourceManager.GetString("UsStateName_SouthCarolina", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_SouthDakota() As String
            Get
                Return ResourceManager.GetString("UsStateName_SouthDakota", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Tennessee() As String
            Get
                Return ResourceManager.GetString("UsStateName_Tennessee", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Texas() As String
            Get
                Return ResourceManager.GetString("UsStateName_Texas", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Utah() As String
            Get
                Return ResourceManager.GetString("UsStateName_Utah", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Vermont() As String
            Get
                Return ResourceManager.GetString("UsStateName_Vermont", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Virginia() As String
            Get
                Return ResourceManager.GetString("UsStateName_Virginia", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Washington() As String
            Get
                Return ResourceManager.GetString("UsStateName_Washington", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_WestVirginia() As String
            Get
                Return ResourceManager.GetString("UsStateName_WestVirginia", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Wisconsin() As String
            Get
                Return ResourceManager.GetString("UsStateName_Wisconsin", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property UsStateName_Wyoming() As String
            Get
                Return ResourceManager.GetString("UsStateName_Wyoming", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Validation() As String
            Get
                Return ResourceManager.GetString("Validation", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ValueCannotBeConvertedToCurrencyMessage() As String
            Get
                Return ResourceManager.GetString("ValueCannotBeConvertedToCurrencyMessage", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ValueCannotBeConvertedToNumberMessage() As String
            Get
                Return ResourceManager.GetString("ValueCannotBeConvertedToNumberMessage", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ValueCannotBeConvertedToPercentMessage() As String
            Get
                Return ResourceManager.GetString("ValueCannotBeConvertedToPercentMessage", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Version() As String
            Get
                Return ResourceManager.GetString("Version", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property XOfYRecordsFoundText() As String
            Get
                Return ResourceManager.GetString("XOfYRecordsFoundText", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
