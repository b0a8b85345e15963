' Builds ready-made column sets and cell styles for the application's list and find grids. Each
' column set is a fixed sequence of columns bound by DataPropertyName to properties of the rows a
' grid shows. Every public property getter constructs brand-new column and style objects on each
' call. Some getters return a generator's array directly; others run a generator that stores its
' array in a shared field, then read that field back, so the generator must run first. Cell styles
' are layered: currency starts from numeric, which starts from right-aligned. Most columns use
' Fill sizing, so their on-screen proportions come from FillWeight rather than Width.
Imports RALVELIX.Common.Forms

Namespace Forms

    Public NotInheritable Class StandardColumnArrangments

        ''' <summary>
        ''' Holding fields for the generators written as Subs. Each stays Nothing until its
        ''' generator first runs. Each later call replaces it with a new array, so an array handed
        ''' to an earlier caller, and its columns, are left untouched.
        ''' </summary>
        Private Shared m_ItemFindColumns() As DataGridViewColumn
        ''' <summary>
        ''' Rebuilt on every read of ItemListColumns, so it holds the columns built with the most
        ''' recently requested filtering flag.
        ''' </summary>
        Private Shared m_ItemListColumns() As DataGridViewColumn
        Private Shared m_ItemMessageListColumns() As DataGridViewColumn
        Private Shared m_PurchaseOrderListColumns() As DataGridViewColumn
        Private Shared m_SupplierListColumns() As DataGridViewColumn

        ''' <summary>
        ''' Private so no instance can be created; callers use only the Shared members.
        ''' </summary>
        Private Sub New()

        End Sub

        ''' <summary>
        ''' Three read-only columns whose fill weights total 105. At a grid width of 420 pixels, ID,
        ''' Description and Interest Rate get roughly 60, 260 and 100 pixels (15/105, 65/105 and
        ''' 25/105 of 420).
        ''' </summary>
        Private Shared Function GenerateAccountTypeListColumns() As DataGridViewColumn()
            Dim returnList As New List(Of DataGridViewColumn)

            Dim dgvtxtIdColumn As New DataGridViewTextBoxColumn
            ' With Fill sizing the width is worked out from FillWeight against the other Fill
            ' columns, which is why no Width is set in this method.
            dgvtxtIdColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ' Alignment is set on this column's own DefaultCellStyle rather than on a style shared
            ' with other columns, so it affects only the ID column.
            dgvtxtIdColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvtxtIdColumn.DataPropertyName = "Id"
            dgvtxtIdColumn.FillWeight = 15
            dgvtxtIdColumn.HeaderText = "ID"
            ' Grid code can look columns up by Name, so these strings must keep their exact
            ' spelling, including the dtvtbc prefix that some of them use.
            dgvtxtIdColumn.Name = "dgvtbcID"
            dgvtxtIdColumn.ReadOnly = True
            returnList.Add(dgvtxtIdColumn)

            Dim dgvtxtDescriptionColumn As New DataGridViewTextBoxColumn
            dgvtxtDescriptionColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvtxtDescriptionColumn.DataPropertyName = "Description"
            dgvtxtDescriptionColumn.FillWeight = 65
            dgvtxtDescriptionColumn.HeaderText = "Description"
            dgvtxtDescriptionColumn.Name = "dtvtbcDescription"
            dgvtxtDescriptionColumn.ReadOnly = True
            returnList.Add(dgvtxtDescriptionColumn)

            Dim dgvtxtInterestRateColumn As New DataGridViewTextBoxColumn
            dgvtxtInterestRateColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ' No format string is applied, so the rate shows as the bound value's default text.
            dgvtxtInterestRateColumn.DataPropertyName = "AnnualInterestRate"
            dgvtxtInterestRateColumn.FillWeight = 25
            dgvtxtInterestRateColumn.HeaderText = "Interest Rate %"
            dgvtxtInterestRateColumn.Name = "dtvtbcInterestRate"
            dgvtxtInterestRateColumn.ReadOnly = True
            returnList.Add(dgvtxtInterestRateColumn)

            Return returnList.ToArray
        End Function

        ''' <summary>
        ''' Name takes half the fill width (50 of 100); Number and Telephone take a quarter each.
        ''' All three columns are read-only.
        ''' </summary>
        Private Shared Function GenerateCashierListColumns() As DataGridViewColumn()
            Dim returnList As New List(Of DataGridViewColumn)

            Dim dgvtxtNameColumn As New DataGridViewTextBoxColumn
            dgvtxtNameColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvtxtNameColumn.DataPropertyName = "Name"
            dgvtxtNameColumn.FillWeight = 50
            dgvtxtNameColumn.HeaderText = "Name"
            dgvtxtNameColumn.Name = "dgvtbcName"
            dgvtxtNameColumn.ReadOnly = True
            returnList.Add(dgvtxtNameColumn)

            Dim dgvtxtNumberColumn As New DataGridViewTextBoxColumn
            dgvtxtNumberColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvtxtNumberColumn.DataPropertyName = "Number"
            dgvtxtNumberColumn.FillWeight = 25
            dgvtxtNumberColumn.HeaderText = "Number"
            dgvtxtNumberColumn.Name = "dtvtbcNumber"
            dgvtxtNumberColumn.ReadOnly = True
            returnList.Add(dgvtxtNumberColumn)

            Dim dgvtxtPhoneNumberColumn As New DataGridViewTextBoxColumn
            dgvtxtPhoneNumberColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvtxtPhoneNumberColumn.DataPropertyName = "PhoneNumber"
            dgvtxtPhoneNumberColumn.FillWeight = 25
            dgvtxtPhoneNumberColumn.HeaderText = "Telephone"
            dgvtxtPhoneNumberColumn.Name = "dtvtbcPhoneNumber"
            dgvtxtPhoneNumberColumn.ReadOnly = True
            returnList.Add(dgvtxtPhoneNumberColumn)

            Return returnList.ToArray
        End Function

        ''' <summary>
        ''' AutoSizeMode is left unset on all seven columns, so sizing follows the grid's own
        ''' AutoSizeColumnsMode. With that set to None, each column is a fixed 100 pixels, 700 in
        ''' all.
        ''' </summary>
        Private Shared Function GenerateCustomerFindColumns() As DataGridViewColumn()
            Dim returnList As New List(Of DataGridViewColumn)

            Dim dgvtxtAccountNumberColumn As New DataGridViewTextBoxColumn
            dgvtxtAccountNumberColumn.DataPropertyName = "AccountNumber"
            dgvtxtAccountNumberColumn.HeaderText = "Account Number"
            dgvtxtAccountNumberColumn.Name = "dgvtbcAccountNumber"
            dgvtxtAccountNumberColumn.ReadOnly = True
            dgvtxtAccountNumberColumn.Width = 100
            returnList.Add(dgvtxtAccountNumberColumn)

            Dim dgvtxtLastNameColumn As New DataGridViewTextBoxColumn
            dgvtxtLastNameColumn.DataPropertyName = "LastName"
            dgvtxtLastNameColumn.HeaderText = "Last Name"
            dgvtxtLastNameColumn.Name = "dgvtbcLastName"
            dgvtxtLastNameColumn.ReadOnly = True
            dgvtxtLastNameColumn.Width = 100
            returnList.Add(dgvtxtLastNameColumn)

            Dim dgvtxtFirstNameColumn As New DataGridViewTextBoxColumn
            dgvtxtFirstNameColumn.DataPropertyName = "FirstName"
            dgvtxtFirstNameColumn.HeaderText = "FirstName"
            dgvtxtFirstNameColumn.Name = "dgvtbcFirstName"
            dgvtxtFirstNameColumn.ReadOnly = True
            dgvtxtFirstNameColumn.Width = 100
            returnList.Add(dgvtxtFirstNameColumn)

            Dim dgvtxtCompanyColumn As New DataGridViewTextBoxColumn
            dgvtxtCompanyColumn.DataPropertyName = "Company"
            dgvtxtCompanyColumn.HeaderText = "Company"
            dgvtxtCompanyColumn.Name = "dgvtbcCompany"
            dgvtxtCompanyColumn.ReadOnly = True
            dgvtxtCompanyColumn.Width = 100
            returnList.Add(dgvtxtCompanyColumn)

            Dim dgvtxtCityColumn As New DataGridViewTextBoxColumn
            dgvtxtCityColumn.DataPropertyName = "City"
            dgvtxtCityColumn.HeaderText = "City"
            dgvtxtCityColumn.Name = "dtvtbcCity"
            dgvtxtCityColumn.ReadOnly = True
            dgvtxtCityColumn.Width = 100
            returnList.Add(dgvtxtCityColumn)

            Dim dgvtxtPhoneNumberColumn As New DataGridViewTextBoxColumn
            dgvtxtPhoneNumberColumn.DataPropertyName = "PhoneNumber"
            dgvtxtPhoneNumberColumn.HeaderText = "Telephone"
            dgvtxtPhoneNumberColumn.Name = "dtvtbcPhoneNumber"
            dgvtxtPhoneNumberColumn.ReadOnly = True
            dgvtxtPhoneNumberColumn.Width = 100
            returnList.Add(dgvtxtPhoneNumberColumn)

            Dim dgvtxtEmailColumn As New DataGridViewTextBoxColumn
            dgvtxtEmailColumn.DataPropertyName = "EmailAddress"
            dgvtxtEmailColumn.HeaderText = "Email"
            dgvtxtEmailColumn.Name = "dtvtbcEmail"
            dgvtxtEmailColumn.ReadOnly = True
            dgvtxtEmailColumn.Width = 100
            returnList.Add(dgvtxtEmailColumn)

            Return returnList.ToArray
        End Function

        ''' <summary>
        ''' Uses DataGridViewAutoFilterTextBoxColumn from RALVELIX.Common.Forms, with
        ''' EnableFiltering on every column set from filteringEnabled, so all five offer filtering
        ''' or none do. Each has FillWeight 20, so they split the fill width equally at 20 percent
        ''' each.
        ''' </summary>
        Private Shared Function GenerateCustomerListColumns(ByVal filteringEnabled As Boolean) As DataGridViewColumn()
            Dim returnList As New List(Of DataGridViewColumn)

            Dim dgvtxtAccountNumberColumn As New DataGridViewAutoFilterTextBoxColumn
            dgvtxtAccountNumberColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvtxtAccountNumberColumn.DataPropertyName = "AccountNumber"
            dgvtxtAccountNumberColumn.EnableFiltering = filteringEnabled
            dgvtxtAccountNumberColumn.FillWeight = 20
            dgvtxtAccountNumberColumn.HeaderText = "Account"
            dgvtxtAccountNumberColumn.Name = "dgvtbcAccountNumber"
            ' The tooltip carries the full label because the header text is shortened to
            ' "Account".
            dgvtxtAccountNumberColumn.ToolTipText = "Account Number"
            dgvtxtAccountNumberColumn.Width = 100
            returnList.Add(dgvtxtAccountNumberColumn)

            Dim dgvtxtLastNameColumn As New DataGridViewAutoFilterTextBoxColumn
            dgvtxtLastNameColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvtxtLastNameColumn.DataPropertyName = "LastName"
            dgvtxtLastNameColumn.EnableFiltering = filteringEnabled
            dgvtxtLastNameColumn.FillWeight = 20
            dgvtxtLastNameColumn.HeaderText = "Last Name"
            dgvtxtLastNameColumn.Name = "dtvtbcLastName"
            dgvtxtLastNameColumn.Width = 100
            returnList.Add(dgvtxtLastNameColumn)

            Dim dgvtxtFirstNameColumn As New DataGridViewAutoFilterTextBoxColumn
            dgvtxtFirstNameColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvtxtFirstNameColumn.DataPropertyName = "FirstName"
            dgvtxtFirstNameColumn.EnableFiltering = filteringEnabled
            dgvtxtFirstNameColumn.FillWeight = 20
            dgvtxtFirstNameColumn.HeaderText = "First Name"
            dgvtxtFirstNameColumn.Name = "dgvtbcFirstName"
            dgvtxtFirstNameColumn.Width = 100
            returnList.Add(dgvtxtFirstNameColumn)

            Dim dgvtxtCompanyColumn As New DataGridViewAutoFilterTextBoxColumn
            dgvtxtCompanyColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvtxtCompanyColumn.DataPropertyName = "Company"
            dgvtxtCompanyColumn.EnableFiltering = filteringEnabled
            dgvtxtCompanyColumn.FillWeight = 20
            dgvtxtCompanyColumn.HeaderText = "Company"
            dgvtxtCompanyColumn.Name = "dgvtbcCompany"
            dgvtxtCompanyColumn.Width = 100
            returnList.Add(dgvtxtCompanyColumn)

            Dim dgvtxtPhoneNumberColumn As New DataGridViewAutoFilterTextBoxColumn
            dgvtxtPhoneNumberColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvtxtPhoneNumberColumn.DataPropertyName = "PhoneNumber"
            dgvtxtPhoneNumberColumn.EnableFiltering = filteringEnabled
            dgvtxtPhoneNumberColumn.FillWeight = 20
            dgvtxtPhoneNumberColumn.HeaderText = "Telephone"
            dgvtxtPhoneNumberColumn.Name = "dgvtbcPhoneNumber"
            dgvtxtPhoneNumberColumn.Width = 100
            returnList.Add(dgvtxtPhoneNumberColumn)

            Return returnList.ToArray
        End Function

        ''' <summary>
        ''' Stores its array in m_ItemFindColumns instead of returning it. ItemFindColumns must call
        ''' this before reading the field, since the field is Nothing until the first call.
        ''' </summary>
        Private Shared Sub GenerateItemFindColumns()
            Dim returnList As New List(Of DataGridViewColumn)

            Dim dgvtxtItemLookupCodeColumn As New DataGridViewTextBoxColumn
            dgvtxtItemLookupCodeColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvtxtItemLookupCodeColumn.DataPropertyName = "ItemLookupCode"
            ' The Width values here are starting sizes; once Fill applies, the width comes from
            ' FillWeight.
            dgvtxtItemLookupCodeColumn.FillWeight = 24
            dgvtxtItemLookupCodeColumn.HeaderText = "Item Lookup Code"
            dgvtxtItemLookupCodeColumn.Name = "dgvtbcItemLookupCode"
            dgvtxtItemLookupCodeColumn.ReadOnly = True
            dgvtxtItemLookupCodeColumn.Width = 150
            returnList.Add(dgvtxtItemLookupCodeColumn)

            Dim dgvtxtDescriptionColumn As New DataGridViewTextBoxColumn
            dgvtxtDescriptionColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvtxtDescriptionColumn.DataPropertyName = "Description"
            dgvtxtDescriptionColumn.FillWeight = 33
            dgvtxtDescriptionColumn.HeaderText = "Description"
            dgvtxtDescriptionColumn.Name = "dgvtbcDescription"
            dgvtxtDescriptionColumn.ReadOnly = True
            dgvtxtDescriptionColumn.Width = 205
            returnList.Add(dgvtxtDescriptionColumn)

            Dim dgvtxtPriceColumn As New DataGridViewTextBoxColumn
            ' ColumnHeader sizing makes Price and Quantity just wide enough for their header text,
            ' so their FillWeight of 15 has no effect while this mode holds. The five Fill columns
            ' then share the remaining width in the proportion 24:33:15:15:15, out of 102.
            dgvtxtPriceColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
            dgvtxtPriceColumn.DataPropertyName = "Price"
            ' CurrencyDataGridViewCellStyle returns a new style each time, so this column gets its
            ' own right-aligned "C2" style that shows "0" for null. A price of 12.5 appears as
            ' 12.50 with the current culture's currency symbol.
            dgvtxtPriceColumn.DefaultCellStyle = CurrencyDataGridViewCellStyle
            dgvtxtPriceColumn.FillWeight = 15
            dgvtxtPriceColumn.HeaderText = "Price"
            dgvtxtPriceColumn.Name = "dgvtbcPrice"
            dgvtxtPriceColumn.ReadOnly = True
            dgvtxtPriceColumn.Width = 90
            returnList.Add(dgvtxtPriceColumn)

            Dim dgvtxtQuantityColumn As New DataGridViewTextBoxColumn
            dgvtxtQuantityColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
            dgvtxtQuantityColumn.DataPropertyName = "Quantity"
            ' Only right alignment comes from this style; unlike QuantityAvailable in the item
            ' list, this column gets no format string or NullValue.
            dgvtxtQuantityColumn.DefaultCellStyle = RightAlignedDataGridViewCellStyle
            dgvtxtQuantityColumn.FillWeight = 15
            dgvtxtQuantityColumn.HeaderText = "Quantity"
            dgvtxtQuantityColumn.Name = "dgvtbcQuantity"
            dgvtxtQuantityColumn.ToolTipText = "Quantity"
            dgvtxtQuantityColumn.ReadOnly = True
            dgvtxtQuantityColumn.Width = 90
            returnList.Add(dgvtxtQuantityColumn)

            Dim dgvtxtDepartmentColumn As New DataGridViewTextBoxColumn
            dgvtxtDepartmentColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvtxtDepartmentColumn.DataPropertyName = "Department.Name"
            dgvtxtDepartmentColumn.FillWeight = 15
            dgvtxtDepartmentColumn.HeaderText = "Department"
            dgvtxtDepartmentColumn.Name = "dtvtbcDepartmentName"
            dgvtxtDepartmentColumn.ReadOnly = True
            dgvtxtDepartmentColumn.Width = 90
            returnList.Add(dgvtxtDepartmentColumn)

            Dim dgvtxtCategoryColumn As New DataGridViewTextBoxColumn
            dgvtxtCategoryColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvtxtCategoryColumn.DataPropertyName = "Category.Name"
            dgvtxtCategoryColumn.FillWeight = 15
            dgvtxtCategoryColumn.HeaderText = "Category"
            dgvtxtCategoryColumn.Name = "dtvtbcCategoryName"
            dgvtxtCategoryColumn.ReadOnly = True
            dgvtxtCategoryColumn.Width = 90
            returnList.Add(dgvtxtCategoryColumn)

            Dim dgvtxtSupplierColumn As New DataGridViewTextBoxColumn
            dgvtxtSupplierColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvtxtSupplierColumn.DataPropertyName = "Supplier.SupplierName"
            dgvtxtSupplierColumn.FillWeight = 15
            dgvtxtSupplierColumn.HeaderText = "Supplier"
            dgvtxtSupplierColumn.Name = "dtvtbcSupplierName"
            dgvtxtSupplierColumn.ReadOnly = True
            dgvtxtSupplierColumn.Width = 90
            returnList.Add(dgvtxtSupplierColumn)

            m_ItemFindColumns = returnList.ToArray
        End Sub

        ''' <summary>
        ''' Builds auto-filter columns whose EnableFiltering follows enableFiltering, and stores the
        ''' result in m_ItemListColumns. ItemListColumns reads that field immediately after this
        ''' call.
        ''' </summary>
        Private Shared Sub GenerateItemListColumns(ByVal enableFiltering As Boolean)
            Dim returnList As New List(Of DataGridViewColumn)

            Dim dgvtxtItemLookupCodeColumn As New DataGridViewAutoFilterTextBoxColumn
            dgvtxtItemLookupCodeColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvtxtItemLookupCodeColumn.DataPropertyName = "ItemLookupCode"
            dgvtxtItemLookupCodeColumn.EnableFiltering = enableFiltering
            dgvtxtItemLookupCodeColumn.FillWeight = 24
            dgvtxtItemLookupCodeColumn.HeaderText = "Item Lookup Code"
            dgvtxtItemLookupCodeColumn.Name = "dgvtbcItemLookupCode"
            dgvtxtItemLookupCodeColumn.ReadOnly = True
            dgvtxtItemLookupCodeColumn.Width = 150
            returnList.Add(dgvtxtItemLookupCodeColumn)

            Dim dgvtxtItemTypeColumn As New DataGridViewAutoFilterTextBoxColumn
            dgvtxtItemTypeColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvtxtItemTypeColumn.DataPropertyName = "ItemTypeText"
            ' CenteredDataGridViewCellStyle returns a fresh style, so the item type text is
            ' centered without sharing the style object with any other column.
            dgvtxtItemTypeColumn.DefaultCellStyle = CenteredDataGridViewCellStyle
            dgvtxtItemTypeColumn.EnableFiltering = enableFiltering
            dgvtxtItemTypeColumn.FillWeight = 15
            dgvtxtItemTypeColumn.HeaderText = "Item Type"
            dgvtxtItemTypeColumn.Name = "dtvtbcItemType"
            dgvtxtItemTypeColumn.ReadOnly = True
            dgvtxtItemTypeColumn.Width = 90
            returnList.Add(dgvtxtItemTypeColumn)

            Dim dgvtxtDescriptionColumn As New DataGridViewAutoFilterTextBoxColumn
            dgvtxtDescriptionColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvtxtDescriptionColumn.DataPropertyName = "Description"
            dgvtxtDescriptionColumn.EnableFiltering = enableFiltering
            dgvtxtDescriptionColumn.FillWeight = 33
            dgvtxtDescriptionColumn.HeaderText = "Description"
            dgvtxtDescriptionColumn.Name = "dgvtbcDescription"
            dgvtxtDescriptionColumn.ReadOnly = True
            dgvtxtDescriptionColumn.Width = 205
            returnList.Add(dgvtxtDescriptionColumn)

            Dim dgvtxtQuantityAvailableColumn As New DataGridViewAutoFilterTextBoxColumn
            dgvtxtQuantityAvailableColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvtxtQuantityAvailableColumn.DataPropertyName = "QuantityAvailable"
            ' The numeric style is right-aligned, uses the general "g" format and shows "0" for a
            ' null cell. For example, 5 displays as 5 and 2.5 as 2.5, with the culture's decimal
            ' separator.
            dgvtxtQuantityAvailableColumn.DefaultCellStyle = NumericDataGridViewCellStyle
            dgvtxtQuantityAvailableColumn.EnableFiltering = enableFiltering
            dgvtxtQuantityAvailableColumn.FillWeight = 15
            dgvtxtQuantityAvailableColumn.HeaderText = "Available Qty"
            dgvtxtQuantityAvailableColumn.Name = "dgvtbcAvailableQuantity"
            ' The full wording goes in the tooltip because the header is abbreviated to "Available
            ' Qty".
            dgvtxtQuantityAvailableColumn.ToolTipText = "Available Quantity"
            dgvtxtQuantityAvailableColumn.ReadOnly = True
            dgvtxtQuantityAvailableColumn.Width = 90
            returnList.Add(dgvtxtQuantityAvailableColumn)

            Dim dgvtxtPriceColumn As New DataGridViewAutoFilterTextBoxColumn
            dgvtxtPriceColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvtxtPriceColumn.DataPropertyName = "Price"
            dgvtxtPriceColumn.DefaultCellStyle = CurrencyDataGridViewCellStyle
            dgvtxtPriceColumn.EnableFiltering = enableFiltering
            dgvtxtPriceColumn.FillWeight = 15
            dgvtxtPriceColumn.HeaderText = "Price"
            dgvtxtPriceColumn.Name = "dgvtbcPrice"
            dgvtxtPriceColumn.ReadOnly = True
            dgvtxtPriceColumn.Width = 90
            returnList.Add(dgvtxtPriceColumn)

            m_ItemListColumns = returnList.ToArray
        End Sub

        ''' <summary>
        ''' Two columns with fill weights 32 and 68 out of 100. At 625 pixels the split is exactly
        ''' 200 and 425, matching the Width values given as their starting sizes. The array goes to
        ''' m_ItemMessageListColumns for ItemMessageListColumns to return.
        ''' </summary>
        Private Shared Sub GenerateItemMessageListColumns()
            Dim returnList As New List(Of DataGridViewColumn)

            Dim dgvtxtTitleColumn As New DataGridViewTextBoxColumn
            dgvtxtTitleColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvtxtTitleColumn.DataPropertyName = "Title"
            dgvtxtTitleColumn.FillWeight = 32
            dgvtxtTitleColumn.HeaderText = "Title"
            dgvtxtTitleColumn.Name = "dgvtbcTitle"
            dgvtxtTitleColumn.ReadOnly = True
            dgvtxtTitleColumn.Width = 200
            returnList.Add(dgvtxtTitleColumn)

            Dim dgvtxtMessageColumn As New DataGridViewTextBoxColumn
            dgvtxtMessageColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvtxtMessageColumn.DataPropertyName = "Message"
            dgvtxtMessageColumn.FillWeight = 68
            dgvtxtMessageColumn.HeaderText = "Message"
            dgvtxtMessageColumn.Name = "dtvtbcMessage"
            dgvtxtMessageColumn.ReadOnly = True
            dgvtxtMessageColumn.Width = 425
            returnList.Add(dgvtxtMessageColumn)

            m_ItemMessageListColumns = returnList.ToArray

        End Sub

        ''' <summary>
        ''' Fill weights are 12, 25, 12, 25 and 25, totalling 99. Status (an image column) and
        ''' Origin set no DataPropertyName, so they are unbound and their cell values must be
        ''' supplied by the grid's own code. The other three columns bind to PoNumber,
        ''' Supplier.SupplierName and LastUpdated.
        ''' </summary>
        Private Shared Sub GeneratePurchaseOrderListColumns()
            Dim returnList As New List(Of DataGridViewColumn)

            Dim dgvimcStatusColumn As New DataGridViewImageColumn
            dgvimcStatusColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvimcStatusColumn.FillWeight = 12
            dgvimcStatusColumn.HeaderText = "Status"
            dgvimcStatusColumn.Name = "dgvtbcStatus"
            dgvimcStatusColumn.Width = 75
            returnList.Add(dgvimcStatusColumn)

            Dim dgvtxtPoNumberColumn As New DataGridViewTextBoxColumn
            dgvtxtPoNumberColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvtxtPoNumberColumn.DataPropertyName = "PoNumber"
            dgvtxtPoNumberColumn.FillWeight = 25
            dgvtxtPoNumberColumn.HeaderText = "PO Number"
            dgvtxtPoNumberColumn.Name = "dtvtbcPoNumber"
            dgvtxtPoNumberColumn.Width = 200
            returnList.Add(dgvtxtPoNumberColumn)

            Dim dgvtxtOriginColumn As New DataGridViewTextBoxColumn
            dgvtxtOriginColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvtxtOriginColumn.FillWeight = 12
            dgvtxtOriginColumn.HeaderText = "Orign"
            dgvtxtOriginColumn.Name = "dgvtbcOrigin"
            dgvtxtOriginColumn.Width = 75
            returnList.Add(dgvtxtOriginColumn)

            Dim dgvtxtSupplierNameColumn As New DataGridViewTextBoxColumn
            dgvtxtSupplierNameColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvtxtSupplierNameColumn.DataPropertyName = "Supplier.SupplierName"
            dgvtxtSupplierNameColumn.FillWeight = 25
            dgvtxtSupplierNameColumn.HeaderText = "Supplier Name"
            dgvtxtSupplierNameColumn.Name = "dgvtbcSupplierName"
            dgvtxtSupplierNameColumn.Width = 200
            returnList.Add(dgvtxtSupplierNameColumn)

            Dim dgvtxtLastUpdatedColumn As New DataGridViewTextBoxColumn
            dgvtxtLastUpdatedColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ' LastUpdated is right-aligned but gets no format string, so it shows the bound
            ' value's default text.
            dgvtxtLastUpdatedColumn.DefaultCellStyle = RightAlignedDataGridViewCellStyle
            dgvtxtLastUpdatedColumn.DataPropertyName = "LastUpdated"
            dgvtxtLastUpdatedColumn.FillWeight = 25
            dgvtxtLastUpdatedColumn.HeaderText = "Last Updated"
            dgvtxtLastUpdatedColumn.Name = "dgvtbcLastUpdated"
            dgvtxtLastUpdatedColumn.Width = 75
            returnList.Add(dgvtxtLastUpdatedColumn)

            m_PurchaseOrderListColumns = returnList.ToArray

        End Sub

        ''' <summary>
        ''' Code and Type take a quarter of the fill width each and Description takes half. Type
        ''' binds to TypeString, so the row must expose that text property.
        ''' </summary>
        Private Shared Function GenerateReasonCodeListColumns() As DataGridViewColumn()
            Dim returnList As New List(Of DataGridViewColumn)

            Dim dgvtxtCodeColumn As New DataGridViewTextBoxColumn
            dgvtxtCodeColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvtxtCodeColumn.DataPropertyName = "Code"
            dgvtxtCodeColumn.FillWeight = 25
            dgvtxtCodeColumn.HeaderText = "Code"
            dgvtxtCodeColumn.Name = "dgvtbcCode"
            dgvtxtCodeColumn.ReadOnly = True
            returnList.Add(dgvtxtCodeColumn)

            Dim dgvtxtDescriptionColumn As New DataGridViewTextBoxColumn
            dgvtxtDescriptionColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvtxtDescriptionColumn.DataPropertyName = "Description"
            dgvtxtDescriptionColumn.FillWeight = 50
            dgvtxtDescriptionColumn.HeaderText = "Description"
            dgvtxtDescriptionColumn.Name = "dtvtbcDescription"
            dgvtxtDescriptionColumn.ReadOnly = True
            returnList.Add(dgvtxtDescriptionColumn)

            Dim dgvtxtTypeStringColumn As New DataGridViewTextBoxColumn
            dgvtxtTypeStringColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvtxtTypeStringColumn.DataPropertyName = "TypeString"
            dgvtxtTypeStringColumn.FillWeight = 25
            dgvtxtTypeStringColumn.HeaderText = "Type"
            dgvtxtTypeStringColumn.Name = "dtvtbcType"
            dgvtxtTypeStringColumn.ReadOnly = True
            returnList.Add(dgvtxtTypeStringColumn)

            Return returnList.ToArray
        End Function

        ''' <summary>
        ''' Uses the same three bindings and weights as the cashier list, but puts Number first,
        ''' with Name taking half the width.
        ''' </summary>
        Private Shared Function GenerateSalesRepListColumns() As DataGridViewColumn()
            Dim returnList As New List(Of DataGridViewColumn)

            Dim dgvtxtNumberColumn As New DataGridViewTextBoxColumn
            dgvtxtNumberColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvtxtNumberColumn.DataPropertyName = "Number"
            dgvtxtNumberColumn.FillWeight = 25
            dgvtxtNumberColumn.HeaderText = "Number"
            dgvtxtNumberColumn.Name = "dtvtbcNumber"
            dgvtxtNumberColumn.ReadOnly = True
            returnList.Add(dgvtxtNumberColumn)

            Dim dgvtxtNameColumn As New DataGridViewTextBoxColumn
            dgvtxtNameColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvtxtNameColumn.DataPropertyName = "Name"
            dgvtxtNameColumn.FillWeight = 50
            dgvtxtNameColumn.HeaderText = "Name"
            dgvtxtNameColumn.Name = "dgvtbcName"
            dgvtxtNameColumn.ReadOnly = True
            returnList.Add(dgvtxtNameColumn)

            Dim dgvtxtPhoneNumberColumn As New DataGridViewTextBoxColumn
            dgvtxtPhoneNumberColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvtxtPhoneNumberColumn.DataPropertyName = "PhoneNumber"
            dgvtxtPhoneNumberColumn.FillWeight = 25
            dgvtxtPhoneNumberColumn.HeaderText = "Telephone"
            dgvtxtPhoneNumberColumn.Name = "dtvtbcPhoneNumber"
            dgvtxtPhoneNumberColumn.ReadOnly = True
            returnList.Add(dgvtxtPhoneNumberColumn)

            Return returnList.ToArray
        End Function

        ''' <summary>
        ''' Stores its array in m_SupplierListColumns. Fill weights 16, 26, 26, 16 and 16 total 100,
        ''' and the Width values 100, 163, 162, 100 and 100 add up to 625 in the same proportions.
        ''' At that grid width, fill sizing reproduces those widths (0.26 of 625 is 162.5, split as
        ''' 163 and 162).
        ''' </summary>
        Private Shared Sub GenerateSupplierListColumns()
            Dim returnList As New List(Of DataGridViewColumn)

            Dim dgvtxtCodeColumn As New DataGridViewTextBoxColumn
            dgvtxtCodeColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvtxtCodeColumn.DataPropertyName = "Code"
            dgvtxtCodeColumn.FillWeight = 16
            dgvtxtCodeColumn.HeaderText = "Code"
            dgvtxtCodeColumn.Name = "dgvtbcCode"
            dgvtxtCodeColumn.Width = 100
            returnList.Add(dgvtxtCodeColumn)

            Dim dgvtxtNameColumn As New DataGridViewTextBoxColumn
            dgvtxtNameColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvtxtNameColumn.DataPropertyName = "SupplierName"
            dgvtxtNameColumn.FillWeight = 26
            dgvtxtNameColumn.HeaderText = "Name"
            dgvtxtNameColumn.Name = "dtvtbcName"
            dgvtxtNameColumn.Width = 163
            returnList.Add(dgvtxtNameColumn)

            Dim dgvtxtContactNameColumn As New DataGridViewTextBoxColumn
            dgvtxtContactNameColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvtxtContactNameColumn.DataPropertyName = "ContactName"
            dgvtxtContactNameColumn.FillWeight = 26
            dgvtxtContactNameColumn.HeaderText = "Contact Name"
            dgvtxtContactNameColumn.Name = "dgvtbcContactName"
            dgvtxtContactNameColumn.Width = 162
            returnList.Add(dgvtxtContactNameColumn)

            Dim dgvtxtPhoneNumberColumn As New DataGridViewTextBoxColumn
            dgvtxtPhoneNumberColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvtxtPhoneNumberColumn.DataPropertyName = "PhoneNumber"
            dgvtxtPhoneNumberColumn.FillWeight = 16
            dgvtxtPhoneNumberColumn.HeaderText = "Telephone"
            dgvtxtPhoneNumberColumn.Name = "dgvtbcPhoneNumber"
            dgvtxtPhoneNumberColumn.Width = 100
            returnList.Add(dgvtxtPhoneNumberColumn)

            Dim dgvtxtFaxNumberColumn As New DataGridViewTextBoxColumn
            dgvtxtFaxNumberColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvtxtFaxNumberColumn.DataPropertyName = "FaxNumber"
            dgvtxtFaxNumberColumn.FillWeight = 16
            dgvtxtFaxNumberColumn.HeaderText = "Fax"
            dgvtxtFaxNumberColumn.Name = "dgvtbcFax"
            dgvtxtFaxNumberColumn.Width = 100
            returnList.Add(dgvtxtFaxNumberColumn)

            m_SupplierListColumns = returnList.ToArray

        End Sub

        ''' <summary>
        ''' Every read builds a new array of new columns, so each grid can add its own set; a column
        ''' instance belongs to only one DataGridView at a time.
        ''' </summary>
        Public Shared ReadOnly Property AccountTypeListColumns() As DataGridViewColumn()
            Get
                Return GenerateAccountTypeListColumns()
            End Get
        End Property

        Public Shared ReadOnly Property CashierListColumns() As DataGridViewColumn()
            Get
                Return GenerateCashierListColumns()
            End Get
        End Property

        ''' <summary>
        ''' Returns a new style object on each call, so a caller can change it without affecting any
        ''' other column.
        ''' </summary>
        Public Shared ReadOnly Property CenteredDataGridViewCellStyle() As DataGridViewCellStyle
            Get
                Dim returnStyle As New DataGridViewCellStyle
                returnStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                Return returnStyle
            End Get
        End Property

        Public Shared ReadOnly Property CustomerFindColumns() As DataGridViewColumn()
            Get
                Return GenerateCustomerFindColumns()
            End Get
        End Property

        ''' <summary>
        ''' Parameterless form that returns the customer list columns with filtering turned off.
        ''' </summary>
        Public Shared ReadOnly Property CustomerListColumns() As DataGridViewColumn()
            Get
                Return CustomerListColumns(False)
            End Get
        End Property

        Public Shared ReadOnly Property CustomerListColumns(ByVal filteringEnabled As Boolean) As DataGridViewColumn()
            Get
                Return GenerateCustomerListColumns(filteringEnabled)
            End Get
        End Property

        ''' <summary>
        ''' Starts from a fresh numeric style (right-aligned, "0" for null) and replaces its "g"
        ''' format with "C2", currency with two decimal places. Reassigning NullValue repeats what
        ''' the numeric style already set.
        ''' </summary>
        Public Shared ReadOnly Property CurrencyDataGridViewCellStyle() As DataGridViewCellStyle
            Get
                Dim returnStyle As DataGridViewCellStyle = NumericDataGridViewCellStyle
                ' NumericDataGridViewCellStyle returned a new object, so changing Format here
                ' leaves every numeric column's style unchanged.
                returnStyle.Format = "C2"
                returnStyle.NullValue = "0"
                Return returnStyle
            End Get
        End Property

        ''' <summary>
        ''' Runs the generator first so the shared field holds a fresh array, then returns that
        ''' field.
        ''' </summary>
        Public Shared ReadOnly Property ItemFindColumns() As DataGridViewColumn()
            Get
                GenerateItemFindColumns()

                Return m_ItemFindColumns
            End Get
        End Property

        ''' <summary>
        ''' Parameterless form that returns the item list columns with filtering disabled.
        ''' </summary>
        Public Shared ReadOnly Property ItemListColumns() As DataGridViewColumn()
            Get
                Return ItemListColumns(False)
            End Get
        End Property

        ''' <summary>
        ''' Regenerates on every read, so afterwards m_ItemListColumns reflects this call's
        ''' enableFiltering value.
        ''' </summary>
        Public Shared ReadOnly Property ItemListColumns(ByVal enableFiltering As Boolean) As DataGridViewColumn()
            Get
                GenerateItemListColumns(enableFiltering)

                Return m_ItemListColumns
            End Get
        End Property

        ''' <summary>
        ''' Rebuilds the message columns into their field, then returns that field.
        ''' </summary>
        Public Shared ReadOnly Property ItemMessageListColumns() As DataGridViewColumn()
            Get
                GenerateItemMessageListColumns()

                Return m_ItemMessageListColumns
            End Get
        End Property

        ''' <summary>
        ''' Builds on a new right-aligned style and adds general formatting, with "0" shown for null
        ''' cells. CurrencyDataGridViewCellStyle in turn builds on this style.
        ''' </summary>
        Public Shared ReadOnly Property NumericDataGridViewCellStyle() As DataGridViewCellStyle
            Get
                Dim returnStyle As DataGridViewCellStyle = RightAlignedDataGridViewCellStyle
                ' General format applies no grouping, so 1234.5 displays as 1234.5 rather than
                ' 1,234.5.
                returnStyle.Format = "g"
                returnStyle.NullValue = "0"

                Return returnStyle
            End Get
        End Property

        ''' <summary>
        ''' Uses the same regenerate-then-read order as the other field-backed getters.
        ''' </summary>
        Public Shared ReadOnly Property PurchaseOrderListColumns() As DataGridViewColumn()
            Get
                GeneratePurchaseOrderListColumns()

                Return m_PurchaseOrderListColumns
            End Get
        End Property

        Public Shared ReadOnly Property ReasonCodeListColumns() As DataGridViewColumn()
            Get
                Return GenerateReasonCodeListColumns()
            End Get
        End Property

        ''' <summary>
        ''' Base of the style chain: a fresh style with only MiddleRight alignment, from which the
        ''' numeric and currency styles start.
        ''' </summary>
        Public Shared ReadOnly Property RightAlignedDataGridViewCellStyle() As DataGridViewCellStyle
            Get
                Dim returnStyle As New DataGridViewCellStyle
                returnStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Return returnStyle
            End Get
        End Property

        Public Shared ReadOnly Property SalesRepListColumns() As DataGridViewColumn()
            Get
                Return GenerateSalesRepListColumns()
            End Get
        End Property

        ''' <summary>
        ''' Regenerates the supplier columns into m_SupplierListColumns before returning that field.
        ''' </summary>
        Public Shared ReadOnly Property SupplierListColumns() As DataGridViewColumn()
            Get
                GenerateSupplierListColumns()

                Return m_SupplierListColumns
            End Get
        End Property

    End Class

End Namespace
