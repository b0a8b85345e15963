' Builds the column sets for the editors' DataGridView grids: lookup lists, item property pages
' and other lookups, plus a small family of reusable cell styles those columns use. Each Generate
' function creates new column objects and sets the bound property, resource header text, fill
' weight and read-only state on each one. It returns them as an array for the caller to add to a
' grid. The style properties keep lazily built templates in private shared fields, and most
' templates are copied from another, so right alignment flows into the numeric, currency, cost and
' date styles. Callers always get clones, never the cached templates, so the properties can be
' read in any order.
Imports RALVELIX.Common.Forms
Imports Ri = RALVELIX.RmsInterop
Imports Rms = RALVELIX.Pos.Rms

''' <summary>
''' Cannot be inherited. Every member is Shared, and the only state kept between calls is the six
''' cached style templates below.
''' </summary>
Public NotInheritable Class EntityColumnManager

    Private Sub New()
        ' Prevent instantiation
    End Sub

#Region "Styles"

    ''' <summary>
    ''' Cached centered template, created on the first read of the property. Only that property's
    ''' getter assigns this field.
    ''' </summary>
    Private Shared _CenteredDataGridViewCellStyle As DataGridViewCellStyle
    ''' <summary>
    ''' Returns a clone, so a column that receives it can change its alignment, colours or format
    ''' without touching the template or any other column's copy.
    ''' </summary>
    Public Shared ReadOnly Property CenteredDataGridViewCellStyle() As DataGridViewCellStyle
        Get
            ' Lazy build: the first read creates the style, and every later read goes straight to
            ' the clone.
            If _CenteredDataGridViewCellStyle Is Nothing Then
                _CenteredDataGridViewCellStyle = New DataGridViewCellStyle
                _CenteredDataGridViewCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End If
            ' Clone gives the caller its own DataGridViewCellStyle object on every read. Two
            ' columns given this property therefore never share one style instance.
            Return _CenteredDataGridViewCellStyle.Clone
        End Get
    End Property

    ''' <summary>
    ''' Cost template: right-aligned currency with three decimal places, copied from the currency
    ''' template.
    ''' </summary>
    Private Shared _CostDataGridViewCellStyle As DataGridViewCellStyle
    Public Shared ReadOnly Property CostDataGridViewCellStyle() As DataGridViewCellStyle
        Get
            If _CostDataGridViewCellStyle Is Nothing Then
                ' Reading CurrencyDataGridViewCellStyle here first forces the currency, numeric
                ' and right-aligned templates to exist. The cost style therefore inherits
                ' MiddleRight alignment and the Decimal NullValue before its format is overridden.
                ' The copy constructor works from a clone, so the currency template is left
                ' unchanged.
                _CostDataGridViewCellStyle = New DataGridViewCellStyle(CurrencyDataGridViewCellStyle.Clone)
                ' C3 is currency with three decimals, so a cost of 12.3456 shows as 12.346 with
                ' the current culture's currency symbol. Plain C would round to the culture's
                ' default number of currency digits instead.
                _CostDataGridViewCellStyle.Format = "C3"
            End If
            Return _CostDataGridViewCellStyle.Clone
        End Get
    End Property

    ''' <summary>
    ''' Currency template. The cost template is built from it, and price columns use it directly.
    ''' </summary>
    Private Shared _CurrencyDataGridViewCellStyle As DataGridViewCellStyle
    Public Shared ReadOnly Property CurrencyDataGridViewCellStyle() As DataGridViewCellStyle
        Get
            If _CurrencyDataGridViewCellStyle Is Nothing Then
                ' Starts from a copy of the numeric template, which brings right alignment, Format
                ' g and NullValue "0". The format and null value are then overridden below.
                _CurrencyDataGridViewCellStyle = New DataGridViewCellStyle(NumericDataGridViewCellStyle.Clone)
                _CurrencyDataGridViewCellStyle.Format = "C"
                ' Replaces the string "0" inherited from the numeric template with a Decimal zero
                ' as the value shown for a null price cell.
                _CurrencyDataGridViewCellStyle.NullValue = 0D
            End If
            Return _CurrencyDataGridViewCellStyle.Clone
        End Get
    End Property

    ''' <summary>
    ''' Date template: right-aligned short date. The reason code StartDate and EndDate columns use
    ''' it.
    ''' </summary>
    Private Shared _DateDataGridViewCellStyle As DataGridViewCellStyle
    Public Shared ReadOnly Property DateDataGridViewCellStyle() As DataGridViewCellStyle
        Get
            If _DateDataGridViewCellStyle Is Nothing Then
                ' Built from the right-aligned template rather than the numeric one, so it does
                ' not pick up the numeric NullValue "0". A null date keeps the style's default
                ' null value.
                _DateDataGridViewCellStyle = New DataGridViewCellStyle(RightAlignedDataGridViewCellStyle.Clone)
                ' Standard short date pattern, so the order and separators of the date parts
                ' follow the current culture.
                _DateDataGridViewCellStyle.Format = "d"
            End If
            Return _DateDataGridViewCellStyle.Clone
        End Get
    End Property

    ''' <summary>
    ''' Numeric template. The currency and cost templates are built from it, and quantity, minimum
    ''' order, master pack and age limit columns use it directly.
    ''' </summary>
    Private Shared _NumericDataGridViewCellStyle As DataGridViewCellStyle
    Public Shared ReadOnly Property NumericDataGridViewCellStyle() As DataGridViewCellStyle
        Get
            If _NumericDataGridViewCellStyle Is Nothing Then
                ' Passes the right-aligned property value with no extra Clone, because the getter
                ' already returned a clone. The copy constructor then takes its MiddleRight
                ' alignment.
                _NumericDataGridViewCellStyle = New DataGridViewCellStyle(RightAlignedDataGridViewCellStyle)
                ' General format: no fixed number of decimals or group separators is forced on the
                ' value.
                _NumericDataGridViewCellStyle.Format = "g"
                ' A null quantity shows the string "0". The currency template replaces this with a
                ' Decimal zero.
                _NumericDataGridViewCellStyle.NullValue = "0"
            End If
            Return _NumericDataGridViewCellStyle.Clone
        End Get
    End Property

    ''' <summary>
    ''' Base template for the right-aligned family. The numeric template starts from a copy of it,
    ''' the date template starts from another, and the currency and cost templates reach it through
    ''' the numeric one.
    ''' </summary>
    Private Shared _RightAlignedDataGridViewCellStyle As DataGridViewCellStyle
    Public Shared ReadOnly Property RightAlignedDataGridViewCellStyle() As DataGridViewCellStyle
        Get
            ' Reading any style in the family, except the centered one, ends up building this
            ' template first.
            If _RightAlignedDataGridViewCellStyle Is Nothing Then
                _RightAlignedDataGridViewCellStyle = New DataGridViewCellStyle
                _RightAlignedDataGridViewCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End If
            Return _RightAlignedDataGridViewCellStyle.Clone
        End Get
    End Property

#End Region

#Region "Lookups"

    ''' <summary>
    ''' Account type lookup columns, each an auto-filter text column whose filtering follows
    ''' enableAutoFiltering. The weights 15 + 65 + 25 total 105, so ID gets 15/105, about 14 percent
    ''' of the fill width, and Description about 62 percent.
    ''' </summary>
    Public Shared Function GenerateAccountTypeListColumns(ByVal enableAutoFiltering As Boolean) As DataGridViewColumn()
        ' A new list and new columns are made on every call. A DataGridViewColumn can belong to
        ' only one grid, so each grid needs its own set.
        Dim cols As New List(Of DataGridViewColumn)
        ' Typed as the auto-filter column so EnableFiltering can be set, while the list stores it
        ' as its base type.
        Dim col As DataGridViewAutoFilterTextBoxColumn

        col = New RALVELIX.Common.Forms.DataGridViewAutoFilterTextBoxColumn()
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ' Sets alignment in place on this column's own default style instead of assigning
            ' CenteredDataGridViewCellStyle. Only this column is affected.
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DataPropertyName = "ID"
            .EnableFiltering = enableAutoFiltering
            .FillWeight = 15
            .HeaderText = My.Resources.AccountTypeLookup_IdColumnHeader
            ' Name copies DataPropertyName, so the caller can find the column by the bound
            ' property name, for example Columns("ID").
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        col = New RALVELIX.Common.Forms.DataGridViewAutoFilterTextBoxColumn()
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "Description"
            .EnableFiltering = enableAutoFiltering
            .FillWeight = 65
            .HeaderText = My.Resources.AccountTypeLookup_DescriptionColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        col = New RALVELIX.Common.Forms.DataGridViewAutoFilterTextBoxColumn()
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "InterestRate"
            .EnableFiltering = enableAutoFiltering
            .FillWeight = 25
            .HeaderText = My.Resources.AccountTypeLookup_InterestRateColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        ' The array keeps the order in which columns were added, so a caller using AddRange gets
        ' ID, Description and InterestRate from left to right.
        Return cols.ToArray
    End Function

    ''' <summary>
    ''' Cashier lookup, all filterable through enableAutoFiltering. The weights 50 + 25 + 25 total
    ''' 100, so Name takes half the fill width and Number and PhoneNumber a quarter each.
    ''' </summary>
    Public Shared Function GenerateCashierListColumns(ByVal enableAutoFiltering As Boolean) As DataGridViewColumn()
        Dim cols As New List(Of DataGridViewColumn)
        Dim col As DataGridViewAutoFilterTextBoxColumn

        col = New RALVELIX.Common.Forms.DataGridViewAutoFilterTextBoxColumn()
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "Name"
            .EnableFiltering = enableAutoFiltering
            .FillWeight = 50
            .HeaderText = My.Resources.CashierLookup_NameColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        col = New RALVELIX.Common.Forms.DataGridViewAutoFilterTextBoxColumn()
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "Number"
            .EnableFiltering = enableAutoFiltering
            .FillWeight = 25
            .HeaderText = My.Resources.CashierLookup_NumberColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        col = New RALVELIX.Common.Forms.DataGridViewAutoFilterTextBoxColumn()
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "PhoneNumber"
            .EnableFiltering = enableAutoFiltering
            .FillWeight = 25
            .HeaderText = My.Resources.CashierLookup_PhoneNumberColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        Return cols.ToArray
    End Function

    ''' <summary>
    ''' Category lookup: Code at 35 and Name at 65, totalling 100, both filterable.
    ''' </summary>
    Public Shared Function GenerateCategoryListColumns(ByVal enableAutoFiltering As Boolean) As DataGridViewColumn()
        Dim cols As New List(Of DataGridViewColumn)
        Dim col As DataGridViewAutoFilterTextBoxColumn

        col = New RALVELIX.Common.Forms.DataGridViewAutoFilterTextBoxColumn()
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "Code"
            .EnableFiltering = enableAutoFiltering
            .FillWeight = 35
            .HeaderText = My.Resources.CategoryLookup_CodeColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        col = New RALVELIX.Common.Forms.DataGridViewAutoFilterTextBoxColumn()
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "Name"
            .EnableFiltering = enableAutoFiltering
            .FillWeight = 65
            .HeaderText = My.Resources.CategoryLookup_NameColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        Return cols.ToArray
    End Function

    ''' <summary>
    ''' Customer lookup: five filterable columns at weight 20 each, so each one gets a fifth of the
    ''' fill width.
    ''' </summary>
    Public Shared Function GenerateCustomerListColumns(ByVal enableAutoFiltering As Boolean) As DataGridViewColumn()
        Dim cols As New List(Of DataGridViewColumn)
        Dim col As DataGridViewAutoFilterTextBoxColumn

        col = New RALVELIX.Common.Forms.DataGridViewAutoFilterTextBoxColumn()
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "AccountNumber"
            .EnableFiltering = enableAutoFiltering
            .FillWeight = 20
            .HeaderText = My.Resources.CustomerLookup_AccountNumberColumnHeader
            .Name = .DataPropertyName
            ' Of the customer columns, only the account number carries a tooltip.
            .ToolTipText = My.Resources.CustomerLookup_AccountNumberColumnToolTip
            .ReadOnly = True
        End With
        cols.Add(col)

        col = New RALVELIX.Common.Forms.DataGridViewAutoFilterTextBoxColumn()
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "LastName"
            .EnableFiltering = enableAutoFiltering
            .FillWeight = 20
            .HeaderText = My.Resources.CustomerLookup_LastNameColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        col = New RALVELIX.Common.Forms.DataGridViewAutoFilterTextBoxColumn()
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "FirstName"
            .EnableFiltering = enableAutoFiltering
            .FillWeight = 20
            .HeaderText = My.Resources.CustomerLookup_FirstNameColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        col = New RALVELIX.Common.Forms.DataGridViewAutoFilterTextBoxColumn()
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "CompanyName"
            .EnableFiltering = enableAutoFiltering
            .FillWeight = 20
            .HeaderText = My.Resources.CustomerLookup_CompanyNameColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        col = New RALVELIX.Common.Forms.DataGridViewAutoFilterTextBoxColumn()
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "PhoneNumber"
            .EnableFiltering = enableAutoFiltering
            .FillWeight = 20
            .HeaderText = My.Resources.CustomerLookup_PhoneNumberColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        Return cols.ToArray
    End Function

    ''' <summary>
    ''' Department lookup, laid out like the category lookup: Code at 35 and Name at 65.
    ''' </summary>
    Public Shared Function GenerateDepartmentListColumns(ByVal enableAutoFiltering As Boolean) As DataGridViewColumn()
        Dim cols As New List(Of DataGridViewColumn)
        Dim col As DataGridViewAutoFilterTextBoxColumn

        col = New RALVELIX.Common.Forms.DataGridViewAutoFilterTextBoxColumn()
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "Code"
            .EnableFiltering = enableAutoFiltering
            .FillWeight = 35
            .HeaderText = My.Resources.DepartmentLookup_CodeColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        col = New RALVELIX.Common.Forms.DataGridViewAutoFilterTextBoxColumn()
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "Name"
            .EnableFiltering = enableAutoFiltering
            .FillWeight = 65
            .HeaderText = My.Resources.DepartmentLookup_NameColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        Return cols.ToArray
    End Function

    ''' <summary>
    ''' Item lookup columns. This function takes no filtering flag and uses plain
    ''' DataGridViewTextBoxColumn, so these columns have no EnableFiltering to set. The weights 24 +
    ''' 15 + 33 + 15 + 15 total 102, so Description gets 33/102, about 32 percent.
    ''' </summary>
    Public Shared Function GenerateItemListColumns() As DataGridViewColumn()
        Dim cols As New List(Of DataGridViewColumn)
        Dim col As DataGridViewTextBoxColumn

        col = New DataGridViewTextBoxColumn
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "ItemLookupCode"
            .FillWeight = 24
            .HeaderText = My.Resources.ItemLookup_ItemLookupCodeHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        col = New DataGridViewTextBoxColumn
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "ItemTypeText"
            ' The style property returns a fresh clone, so this column owns its style object.
            ' Later changes to it do not reach other columns.
            .DefaultCellStyle = CenteredDataGridViewCellStyle
            .FillWeight = 15
            .HeaderText = My.Resources.ItemLookup_ItemTypeColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        col = New DataGridViewTextBoxColumn
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "Description"
            .FillWeight = 33
            .HeaderText = My.Resources.ItemLookup_DescriptionColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        col = New DataGridViewTextBoxColumn
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "QuantityAvailable"
            ' Numeric style: right-aligned, Format g, and "0" shown for a null quantity.
            .DefaultCellStyle = NumericDataGridViewCellStyle
            .FillWeight = 15
            .HeaderText = My.Resources.ItemLookup_QuantityAvailableColumnHeader
            .Name = .DataPropertyName
            .ToolTipText = My.Resources.ItemLookup_QuantityAvailableColumnToolTip
            .ReadOnly = True
        End With
        cols.Add(col)

        col = New DataGridViewTextBoxColumn
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "Price"
            ' Currency style: right-aligned, Format C, and a Decimal zero shown for a null price.
            .DefaultCellStyle = CurrencyDataGridViewCellStyle
            .FillWeight = 15
            .HeaderText = My.Resources.ItemLookup_PriceColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        Return cols.ToArray
    End Function

    ''' <summary>
    ''' Item message lookup. AgeLimit is created but hidden, so only Title (35) and Message (65)
    ''' share the fill width. A caller that sets Visible to show it raises the total weight to 115.
    ''' </summary>
    Public Shared Function GenerateItemMessageListColumns(ByVal enableAutoFiltering As Boolean) As DataGridViewColumn()
        Dim cols As New List(Of DataGridViewColumn)
        Dim col As DataGridViewAutoFilterTextBoxColumn

        col = New RALVELIX.Common.Forms.DataGridViewAutoFilterTextBoxColumn()
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "Title"
            .EnableFiltering = enableAutoFiltering
            .FillWeight = 35
            .HeaderText = My.Resources.ItemMessageLookup_TitleColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        col = New RALVELIX.Common.Forms.DataGridViewAutoFilterTextBoxColumn()
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "Message"
            .EnableFiltering = enableAutoFiltering
            .FillWeight = 65
            .HeaderText = My.Resources.ItemMessageLookup_MessageColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        col = New RALVELIX.Common.Forms.DataGridViewAutoFilterTextBoxColumn()
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "AgeLimit"
            ' Hidden for now, but it carries the numeric style so that it shows right-aligned if
            ' made visible.
            .DefaultCellStyle = NumericDataGridViewCellStyle
            .EnableFiltering = enableAutoFiltering
            .FillWeight = 15
            .HeaderText = My.Resources.ItemMessageLookup_AgeLimitColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
            ' While a column is hidden it takes no share of the fill width, so Title gets 35
            ' percent and Message 65 percent.
            .Visible = False
        End With
        cols.Add(col)

        Return cols.ToArray
    End Function

#End Region

#Region "ItemProperties"

    ''' <summary>
    ''' Alias grid: one bound column at weight 100 that fills the whole width. ReadOnly is not set,
    ''' so its cells can be edited in the grid.
    ''' </summary>
    Public Shared Function GenerateItemPropertiesAliasColumns() As DataGridViewColumn()
        Dim cols As New List(Of DataGridViewColumn)
        Dim col As DataGridViewTextBoxColumn

        col = New DataGridViewTextBoxColumn
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "Alias"
            .FillWeight = 100
            .HeaderText = My.Resources.ItemPropertiesFormAlias_AliasColumnHeader
            .Name = .DataPropertyName
        End With
        cols.Add(col)

        Return cols.ToArray
    End Function

    ''' <summary>
    ''' Kit grid columns. None of them sets DataPropertyName, so they are unbound: the caller must
    ''' write cell values itself, addressing them by the fixed names KitLookupCode, KitDescription,
    ''' KitPrice and Quantity. The weights 25 + 45 + 15 + 15 total 100.
    ''' </summary>
    Public Shared Function GenerateItemPropertiesKitColumns() As DataGridViewColumn()
        Dim cols As New List(Of DataGridViewColumn)
        Dim col As DataGridViewTextBoxColumn

        col = New DataGridViewTextBoxColumn
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .FillWeight = 25
            .HeaderText = My.Resources.ItemPropertiesFormKit_ItemLookupCodeColumnHeader
            ' Name is set explicitly because there is no DataPropertyName to copy it from.
            .Name = "KitLookupCode"
            .ReadOnly = True
        End With
        cols.Add(col)

        col = New DataGridViewTextBoxColumn
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .FillWeight = 45
            .HeaderText = My.Resources.ItemPropertiesFormKit_DescriptionColumnHeader
            .Name = "KitDescription"
            .ReadOnly = True
        End With
        cols.Add(col)

        col = New DataGridViewTextBoxColumn
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ' Only the kit price gets a formatting style among these columns.
            .DefaultCellStyle = CurrencyDataGridViewCellStyle
            .FillWeight = 15
            .HeaderText = My.Resources.ItemPropertiesFormKit_PriceColumnHeader
            .Name = "KitPrice"
            .ReadOnly = True
        End With
        cols.Add(col)

        col = New DataGridViewTextBoxColumn
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .FillWeight = 15
            ' No style is set, so the kit quantity takes whatever alignment and format the grid's
            ' default style provides.
            .HeaderText = My.Resources.ItemPropertiesFormKit_QuantityColumnHeader
            .Name = "Quantity"
            .ReadOnly = True
        End With
        cols.Add(col)

        Return cols.ToArray
    End Function

    ''' <summary>
    ''' Member-of grid. The item type column sizes itself to its header text, and the lookup code
    ''' column fills the rest. No FillWeight is set, but as the only fill column it takes all the
    ''' remaining width whatever its weight is.
    ''' </summary>
    Public Shared Function GenerateItemPropertiesMemberOfColumns() As DataGridViewColumn()
        Dim cols As New List(Of DataGridViewColumn)
        Dim col As DataGridViewTextBoxColumn

        col = New DataGridViewTextBoxColumn
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
            .DataPropertyName = "ItemTypeText"
            ' Both columns get their own separate clones of the centered style.
            .DefaultCellStyle = CenteredDataGridViewCellStyle
            .HeaderText = My.Resources.ItemPropertiesFormItemType_TypeColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        col = New DataGridViewTextBoxColumn
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "ItemLookupCode"
            .DefaultCellStyle = CenteredDataGridViewCellStyle
            .HeaderText = My.Resources.ItemPropertiesFormItemType_ItemLookupCodeColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        Return cols.ToArray
    End Function

    ''' <summary>
    ''' Quantity discount editor columns: bound, left editable, five columns at weight 20 each.
    ''' Quantity uses the numeric style, and Price, PriceA, PriceB and PriceC use currency
    ''' formatting.
    ''' </summary>
    Public Shared Function GenerateItemPropertiesQuantityDiscountColumns() As DataGridViewColumn()
        Dim cols As New List(Of DataGridViewColumn)
        Dim col As DataGridViewTextBoxColumn

        col = New DataGridViewTextBoxColumn
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "Quantity"
            .DefaultCellStyle = NumericDataGridViewCellStyle
            .FillWeight = 20
            .HeaderText = My.Resources.ItemPropertiesFormQuantityDiscount_QuantityColumnHeader
            ' No ReadOnly is set here or on the columns below, so the caller's grid lets users
            ' edit all five values.
            .Name = .DataPropertyName
        End With
        cols.Add(col)

        col = New DataGridViewTextBoxColumn
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "Price"
            .DefaultCellStyle = CurrencyDataGridViewCellStyle
            .FillWeight = 20
            .HeaderText = My.Resources.ItemPropertiesFormQuantityDiscount_PriceColumnHeader
            .Name = .DataPropertyName
        End With
        cols.Add(col)

        col = New DataGridViewTextBoxColumn
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "PriceA"
            .DefaultCellStyle = CurrencyDataGridViewCellStyle
            .FillWeight = 20
            .HeaderText = My.Resources.ItemPropertiesFormQuantityDiscount_PriceAColumnHeader
            .Name = .DataPropertyName
        End With
        cols.Add(col)

        col = New DataGridViewTextBoxColumn
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "PriceB"
            .DefaultCellStyle = CurrencyDataGridViewCellStyle
            .FillWeight = 20
            .HeaderText = My.Resources.ItemPropertiesFormQuantityDiscount_PriceBColumnHeader
            .Name = .DataPropertyName
        End With
        cols.Add(col)

        col = New DataGridViewTextBoxColumn
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "PriceC"
            .DefaultCellStyle = CurrencyDataGridViewCellStyle
            .FillWeight = 20
            .HeaderText = My.Resources.ItemPropertiesFormQuantityDiscount_PriceCColumnHeader
            .Name = .DataPropertyName
        End With
        cols.Add(col)

        Return cols.ToArray
    End Function

    ''' <summary>
    ''' Serial number grid. SerialNumber2 and SerialNumber3 start hidden, leaving SerialNumber1
    ''' (15), CustomerName (15) and StatusText (30) visible. Out of 60 that gives 25, 25 and 50
    ''' percent, and showing both hidden columns raises the total to 90.
    ''' </summary>
    Public Shared Function GenerateItemPropertiesSerialEntryColumns() As DataGridViewColumn()
        Dim cols As New List(Of DataGridViewColumn)
        Dim col As DataGridViewTextBoxColumn

        col = New DataGridViewTextBoxColumn
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "SerialNumber1"
            .FillWeight = 15
            .HeaderText = My.Resources.ItemPropertiesFormSerial_SerialNumber1ColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        col = New DataGridViewTextBoxColumn
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "SerialNumber2"
            .FillWeight = 15
            .HeaderText = My.Resources.ItemPropertiesFormSerial_SerialNumber2ColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
            ' Hidden at creation. A caller has to set Visible to show this column and the next
            ' one.
            .Visible = False
        End With
        cols.Add(col)

        col = New DataGridViewTextBoxColumn
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "SerialNumber3"
            .FillWeight = 15
            .HeaderText = My.Resources.ItemPropertiesFormSerial_SerialNumber3ColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
            .Visible = False
        End With
        cols.Add(col)

        col = New DataGridViewTextBoxColumn
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "CustomerName"
            .FillWeight = 15
            .HeaderText = My.Resources.ItemPropertiesFormSerial_CustomerNameColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
            .Visible = True
        End With
        cols.Add(col)

        col = New DataGridViewTextBoxColumn
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ' Status is shown from the text property, centered with its own clone of the centered
            ' style.
            .DataPropertyName = "StatusText"
            .DefaultCellStyle = CenteredDataGridViewCellStyle
            .FillWeight = 30
            .HeaderText = My.Resources.ItemPropertiesFormSerial_StatusColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        Return cols.ToArray
    End Function

    ''' <summary>
    ''' Substitute items: lookup code at 35, description at 45 and price at 20, totalling 100. The
    ''' price uses currency formatting.
    ''' </summary>
    Public Shared Function GenerateItemPropertiesItemSubstitutesColumns() As DataGridViewColumn()
        Dim cols As New List(Of DataGridViewColumn)
        Dim col As DataGridViewTextBoxColumn

        col = New DataGridViewTextBoxColumn
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "ItemLookupCode"
            .FillWeight = 35
            .HeaderText = My.Resources.ItemPropertiesFormSubstitutes_ItemLookupCodeColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        col = New DataGridViewTextBoxColumn
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "Description"
            .FillWeight = 45
            .HeaderText = My.Resources.ItemPropertiesFormSubstitutes_DescriptionColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        col = New DataGridViewTextBoxColumn
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "Price"
            .DefaultCellStyle = CurrencyDataGridViewCellStyle
            .FillWeight = 20
            .HeaderText = My.Resources.ItemPropertiesFormSubstitutes_PriceColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        Return cols.ToArray
    End Function

    ''' <summary>
    ''' Supplier entries grid mixing unbound display columns with bound editable ones.
    ''' PrimarySupplier and SupplierName have no DataPropertyName, are read-only and have a grey
    ''' background, so the caller fills them by name. ReorderNumber, MinimumOrder,
    ''' MasterPackQuantity and Cost are bound and left editable.
    ''' </summary>
    Public Shared Function GenerateItemPropertiesSupplierEntriesListColumns() As DataGridViewColumn()
        Dim cols As New List(Of DataGridViewColumn)
        ' Declared as the base DataGridViewColumn so that both the check box column and the text
        ' columns can be assigned to it.
        Dim col As DataGridViewColumn

        ' These styles are built on each call, so columns from one call share these two instances
        ' with each other but not with columns from another call.
        Dim greyCellStyle As New DataGridViewCellStyle With _
            {.BackColor = Color.Gainsboro}
        ' The copy constructor starts from the grey style and adds center alignment, so the
        ' PrimarySupplier column is both grey and centered.
        Dim centeredBoldCellStyle As New DataGridViewCellStyle(greyCellStyle) With _
            {.Alignment = DataGridViewContentAlignment.MiddleCenter}

        col = New DataGridViewCheckBoxColumn
        With col
            ' Sized to its header, so it is left out of the fill calculation. The five fill
            ' columns weigh 25 + 24 + 17 + 17 + 17 = 100.
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
            .DefaultCellStyle = centeredBoldCellStyle
            .HeaderText = My.Resources.ItemPropertiesFormSupplier_PrimarySupplierColumnHeader
            .Name = "PrimarySupplier"
            .ReadOnly = True
            .ToolTipText = My.Resources.ItemPropertiesFormSupplier_PrimarySupplierColumnToolTip
        End With
        cols.Add(col)

        col = New DataGridViewTextBoxColumn
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ' This is the same grey style instance that the copy above was taken from, not a
            ' clone.
            .DefaultCellStyle = greyCellStyle
            .FillWeight = 25
            .HeaderText = My.Resources.ItemPropertiesFormSupplier_SupplierNameColumnHeader
            .Name = "SupplierName"
            .ReadOnly = True
        End With
        cols.Add(col)

        col = New DataGridViewTextBoxColumn
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "ReorderNumber"
            .FillWeight = 24
            .HeaderText = My.Resources.ItemPropertiesFormSupplier_ReorderNumberColumnHeader
            .Name = .DataPropertyName
            .ToolTipText = My.Resources.ItemPropertiesFormSupplier_ReorderNumberColumnToolTip
        End With
        cols.Add(col)

        col = New DataGridViewTextBoxColumn
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "MinimumOrder"
            .DefaultCellStyle = NumericDataGridViewCellStyle
            .FillWeight = 17
            .HeaderText = My.Resources.ItemPropertiesFormSupplier_MinimumOrderColumnHeader
            .Name = .DataPropertyName
            .ToolTipText = My.Resources.ItemPropertiesFormSupplier_MinimumOrderColumnToolTip
        End With
        cols.Add(col)

        col = New DataGridViewTextBoxColumn
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "MasterPackQuantity"
            .DefaultCellStyle = NumericDataGridViewCellStyle
            .FillWeight = 17
            .HeaderText = My.Resources.ItemPropertiesFormSupplier_MasterPackQuantityColumnHeader
            .Name = .DataPropertyName
            .ToolTipText = My.Resources.ItemPropertiesFormSupplier_MasterPackQuantityCOlumnToolTip
        End With
        cols.Add(col)

        col = New DataGridViewTextBoxColumn
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "Cost"
            ' Cost uses the three-decimal currency style rather than the culture's default
            ' currency digits used by price columns.
            .DefaultCellStyle = CostDataGridViewCellStyle
            .FillWeight = 17
            .HeaderText = My.Resources.ItemPropertiesFormSupplier_CostColumnHeader
            ' MinimumWidth of 30 stops fill sizing from shrinking this column below 30 pixels when
            ' the grid narrows.
            .MinimumWidth = 30
            .Name = .DataPropertyName
            .ToolTipText = My.Resources.ItemPropertiesFormSupplier_CostColumnToolTip
        End With
        cols.Add(col)

        Return cols.ToArray
    End Function

#End Region

#Region "Other Lookups"

    ''' <summary>
    ''' Item tax lookup: Code and Description as plain text columns at weight 50 each, so they split
    ''' the fill width evenly.
    ''' </summary>
    Public Shared Function GenerateItemTaxListColumns(ByVal enableAutoFiltering As Boolean) As DataGridViewColumn()
        Dim columns As New List(Of DataGridViewColumn)
        Dim column As DataGridViewColumn

        column = New DataGridViewTextBoxColumn
        With column
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "Code"
            .FillWeight = 50
            .HeaderText = My.Resources.ItemTaxLookup_CodeColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        columns.Add(column)

        column = New DataGridViewTextBoxColumn
        With column
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "Description"
            .FillWeight = 50
            .HeaderText = My.Resources.ItemTaxLookup_DescriptionColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        columns.Add(column)

        Return columns.ToArray
    End Function

    ''' <summary>
    ''' Physical inventory columns. Weights 10 + 27 + 27 + 12 + 12 + 12 add up to 100. Status is
    ''' a text column bound to the Status property; no status images exist to show instead.
    ''' </summary>
    Public Shared Function GeneratePhysicalInventoryListColumns(ByVal enableAutoFiltering As Boolean) As DataGridViewColumn()
        ' Builds only plain bound text columns. Code is shown under the reference number header
        ' from resources.
        Dim columns As New List(Of DataGridViewColumn)
        Dim column As DataGridViewColumn

        column = New DataGridViewTextBoxColumn
        With column
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "Status"
            .FillWeight = 10
            .HeaderText = My.Resources.PhysicalInventoryLookup_StatusColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        columns.Add(column)

        column = New DataGridViewTextBoxColumn
        With column
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "Code"
            .FillWeight = 27
            .HeaderText = My.Resources.PhysicalInventoryLookup_ReferenceNumberColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
            .ToolTipText = My.Resources.PhysicalInventoryLookup_ReferenceNumberColumnToolTip
        End With
        columns.Add(column)

        column = New DataGridViewTextBoxColumn
        With column
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "Description"
            .FillWeight = 27
            .HeaderText = My.Resources.PhysicalInventoryLookup_DescriptionColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        columns.Add(column)

        column = New DataGridViewTextBoxColumn
        With column
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ' No date style is set on OpenTime, LastRefresh or CloseTime, so these values display
            ' with their type's default formatting.
            .DataPropertyName = "OpenTime"
            .FillWeight = 12
            .HeaderText = My.Resources.PhysicalInventoryLookup_OpenTimeColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
            .ToolTipText = My.Resources.PhysicalInventoryLookup_OpenTimeColumnToolTip
        End With
        columns.Add(column)

        column = New DataGridViewTextBoxColumn
        With column
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "LastRefresh"
            .FillWeight = 12
            .HeaderText = My.Resources.PhysicalInventoryLookup_CalculatedColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
            .ToolTipText = My.Resources.PhysicalInventoryLookup_CalculatedColumnToolTip
        End With
        columns.Add(column)

        column = New DataGridViewTextBoxColumn
        With column
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "CloseTime"
            .FillWeight = 12
            .HeaderText = My.Resources.PhysicalInventoryLookup_CloseTimeColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
            .ToolTipText = My.Resources.PhysicalInventoryLookup_CloseTimeColumnToolTip
        End With
        columns.Add(column)

        Return columns.ToArray
    End Function

    ''' <summary>
    ''' Purchase order lookup with plain text columns. The weights 12 + 25 + 12 + 25 + 25 total 99,
    ''' so each 25 column gets about 25.3 percent of the fill width.
    ''' </summary>
    Public Shared Function GeneratePurchaseOrderListColumns(ByVal enableAutoFiltering As Boolean) As DataGridViewColumn()
        Dim columns As New List(Of DataGridViewColumn)
        Dim column As DataGridViewColumn

        column = New DataGridViewTextBoxColumn
        With column
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "Status"
            .FillWeight = 12
            .HeaderText = My.Resources.PurchaseOrderLookup_StatusColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        columns.Add(column)

        column = New DataGridViewTextBoxColumn
        With column
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "PoNumber"
            .FillWeight = 25
            .HeaderText = My.Resources.PurchaseOrderLookup_PurchaseOrderNumberColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        columns.Add(column)

        column = New DataGridViewTextBoxColumn
        With column
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "Origin"
            .FillWeight = 12
            .HeaderText = My.Resources.PurchaseOrderLookup_OriginColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        columns.Add(column)

        column = New DataGridViewTextBoxColumn
        With column
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ' A dotted property path. Because Name copies it, the column's name is the string
            ' "Supplier.SupplierName".
            .DataPropertyName = "Supplier.SupplierName"
            .FillWeight = 25
            .HeaderText = My.Resources.PurchaseOrderLookup_SupplierNameColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        columns.Add(column)

        column = New DataGridViewTextBoxColumn
        With column
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ' Right-aligned only. No date format is set, so LastUpdated uses its value's default
            ' formatting.
            .DefaultCellStyle = RightAlignedDataGridViewCellStyle
            .DataPropertyName = "LastUpdated"
            .FillWeight = 25
            .HeaderText = My.Resources.PurchaseOrderLookup_LastUpdatedColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        columns.Add(column)

        Return columns.ToArray
    End Function

    ''' <summary>
    ''' Quantity discount lookup: a single Description column at weight 100 that fills the grid.
    ''' </summary>
    Public Shared Function GenerateQuantityDiscountListColumns(ByVal enableAutoFiltering As Boolean) As DataGridViewColumn()
        Dim columns As New List(Of DataGridViewColumn)
        Dim column As DataGridViewColumn

        column = New DataGridViewTextBoxColumn
        With column
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "Description"
            .FillWeight = 100
            .HeaderText = My.Resources.QuantityDiscountLookup_DescriptionColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        columns.Add(column)

        Return columns.ToArray
    End Function

    ''' <summary>
    ''' Reason code lookup, filterable through enableAutoFiltering. StartDate and EndDate are hidden
    ''' and use the short-date style. While they are hidden the visible weights are 25 + 50 + 25 =
    ''' 100, and showing both adds 30 for a total of 130.
    ''' </summary>
    Public Shared Function GenerateReasonCodeListColumns(ByVal enableAutoFiltering As Boolean) As DataGridViewColumn()
        Dim cols As New List(Of DataGridViewColumn)
        Dim col As DataGridViewAutoFilterTextBoxColumn

        col = New RALVELIX.Common.Forms.DataGridViewAutoFilterTextBoxColumn()
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "Code"
            .EnableFiltering = enableAutoFiltering
            .FillWeight = 25
            .HeaderText = My.Resources.ReasonCodeLookup_CodeColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        col = New RALVELIX.Common.Forms.DataGridViewAutoFilterTextBoxColumn()
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "Description"
            .EnableFiltering = enableAutoFiltering
            .FillWeight = 50
            .HeaderText = My.Resources.ReasonCodeLookup_DescriptionColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        col = New RALVELIX.Common.Forms.DataGridViewAutoFilterTextBoxColumn()
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "TypeString"
            .EnableFiltering = enableAutoFiltering
            .FillWeight = 25
            .HeaderText = My.Resources.ReasonCodeLookup_TypeColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        col = New RALVELIX.Common.Forms.DataGridViewAutoFilterTextBoxColumn()
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "StartDate"
            ' Each date column gets its own clone of the short-date style, so changing one does
            ' not affect the other.
            .DefaultCellStyle = DateDataGridViewCellStyle
            .EnableFiltering = enableAutoFiltering
            .FillWeight = 15
            .HeaderText = My.Resources.ReasonCodeLookup_StartDateColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
            .Visible = False
        End With
        cols.Add(col)

        col = New RALVELIX.Common.Forms.DataGridViewAutoFilterTextBoxColumn()
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "EndDate"
            .DefaultCellStyle = DateDataGridViewCellStyle
            .EnableFiltering = enableAutoFiltering
            .FillWeight = 15
            .HeaderText = My.Resources.ReasonCodeLookup_EndDateColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
            .Visible = False
        End With
        cols.Add(col)

        Return cols.ToArray
    End Function

    ''' <summary>
    ''' Sales rep lookup: Number at 25, Name at 50 and PhoneNumber at 25, all filterable through
    ''' enableAutoFiltering.
    ''' </summary>
    Public Shared Function GenerateSalesRepListColumns(ByVal enableAutoFiltering As Boolean) As DataGridViewColumn()
        Dim cols As New List(Of DataGridViewColumn)
        Dim col As DataGridViewAutoFilterTextBoxColumn

        col = New RALVELIX.Common.Forms.DataGridViewAutoFilterTextBoxColumn()
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "Number"
            .EnableFiltering = enableAutoFiltering
            .FillWeight = 25
            .HeaderText = My.Resources.SalesRepLookup_NumberColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        col = New RALVELIX.Common.Forms.DataGridViewAutoFilterTextBoxColumn()
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "Name"
            .EnableFiltering = enableAutoFiltering
            .FillWeight = 50
            .HeaderText = My.Resources.SalesRepLookup_NameColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        col = New RALVELIX.Common.Forms.DataGridViewAutoFilterTextBoxColumn()
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "PhoneNumber"
            .EnableFiltering = enableAutoFiltering
            .FillWeight = 25
            .HeaderText = My.Resources.SalesRepLookup_PhoneNumberColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        Return cols.ToArray
    End Function

    ''' <summary>
    ''' Sales tax lookup built from plain columns: Code 30, Description 30, Percentage 20 and a
    ''' check box at 20 for UsePartialDollar, totalling 100.
    ''' </summary>
    Public Shared Function GenerateSalesTaxListColumns(ByVal enableAutoFiltering As Boolean) As DataGridViewColumn()
        Dim cols As New List(Of DataGridViewColumn)
        Dim col As DataGridViewColumn

        col = New DataGridViewTextBoxColumn
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "Code"
            .FillWeight = 30
            .HeaderText = My.Resources.SalesTaxLookup_CodeColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        col = New DataGridViewTextBoxColumn
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "Description"
            .FillWeight = 30
            .HeaderText = My.Resources.SalesTaxLookup_DescriptionColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        col = New DataGridViewTextBoxColumn
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ' No numeric style is set, so the percentage takes the grid's default alignment and
            ' format.
            .DataPropertyName = "Percentage"
            .FillWeight = 20
            .HeaderText = My.Resources.SalesTaxLookup_TaxRateColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        ' A check box column shows the bound Boolean as a tick. With ReadOnly set, the box cannot
        ' be toggled from the grid.
        col = New DataGridViewCheckBoxColumn
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "UsePartialDollar"
            .FillWeight = 20
            .HeaderText = My.Resources.SalesTaxLookup_PartialDollarColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        Return cols.ToArray
    End Function

    ''' <summary>
    ''' Supplier lookup: Code 16, SupplierName 26, ContactName 26, PhoneNumber 16 and FaxNumber 16,
    ''' totalling 100, each filterable through enableAutoFiltering.
    ''' </summary>
    Public Shared Function GenerateSupplierListColumns(ByVal enableAutoFiltering As Boolean) As DataGridViewColumn()
        Dim cols As New List(Of DataGridViewColumn)
        Dim col As DataGridViewAutoFilterTextBoxColumn

        col = New RALVELIX.Common.Forms.DataGridViewAutoFilterTextBoxColumn()
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "Code"
            .EnableFiltering = enableAutoFiltering
            .FillWeight = 16
            .HeaderText = My.Resources.SupplierLookup_CodeColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        col = New RALVELIX.Common.Forms.DataGridViewAutoFilterTextBoxColumn()
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "SupplierName"
            .EnableFiltering = enableAutoFiltering
            .FillWeight = 26
            .HeaderText = My.Resources.SupplierLookup_SupplierNameColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        col = New RALVELIX.Common.Forms.DataGridViewAutoFilterTextBoxColumn()
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "ContactName"
            .EnableFiltering = enableAutoFiltering
            .FillWeight = 26
            .HeaderText = My.Resources.SupplierLookup_ContactNameColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        col = New RALVELIX.Common.Forms.DataGridViewAutoFilterTextBoxColumn()
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "PhoneNumber"
            .EnableFiltering = enableAutoFiltering
            .FillWeight = 16
            .HeaderText = My.Resources.SupplierLookup_PhoneNumberColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        col = New RALVELIX.Common.Forms.DataGridViewAutoFilterTextBoxColumn()
        With col
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .DataPropertyName = "FaxNumber"
            .EnableFiltering = enableAutoFiltering
            .FillWeight = 16
            .HeaderText = My.Resources.SupplierLookup_FaxNumberColumnHeader
            .Name = .DataPropertyName
            .ReadOnly = True
        End With
        cols.Add(col)

        ' Returns the five supplier columns in the order added: code, names, then phone and fax.
        Return cols.ToArray
    End Function

#End Region

End Class
