Imports System.ComponentModel
Imports System.Diagnostics.CodeAnalysis
Imports System.Globalization
Imports RALVELIX.Common
Imports RALVELIX.Data

Namespace Forms
<SuppressMessage("Microsoft.Performance", "CA1812:AvoidUninstantiatedInternalClasses", Justification:="This class will be used.")> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ItemPropertiesForm
    Inherits Common.Forms.BindableFormInternal

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Shown and enabled only when m_UseCustomerTax is set. In that case it takes the place of
    ''' lblItemTax and cmbItemTax, which LoadGeneralTab hides.
    ''' </summary>
    Friend WithEvents chkTaxable As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' btnOk switches this control to tpGeneral when the lookup code fails the uniqueness check.
    ''' The quantity Validating handlers switch it to tpSpecial.
    ''' </summary>
    Friend WithEvents tcMain As Common.Forms.RalvelixTabControl
    Friend WithEvents dgbtbcQuantity As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcUnitPrice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcLevelA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcLevelB As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcLevelC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblItemTax As Label
    Friend WithEvents grpCommissionSchedule As System.Windows.Forms.GroupBox
    Friend WithEvents dgvtbcSoldTo As DataGridViewTextBoxColumn
    Friend WithEvents txtTransferOut As TextBox
    Friend WithEvents txtOnOrder As TextBox
    Friend WithEvents dgvtbcSubstitutesItemLookupCode As DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcSubstitutesItemDescription As DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcSubstitutesItemPrice As DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcAlias As DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcSerialNumber1 As DataGridViewTextBoxColumn
    ''' <summary>
    ''' UpdateSerialNumberCount shows this column only when two or three serial numbers are chosen.
    ''' </summary>
    Friend WithEvents dgvtbcSerialNumber2 As DataGridViewTextBoxColumn
    ''' <summary>
    ''' Visible only when exactly three serial numbers are chosen.
    ''' </summary>
    Friend WithEvents dgvtbcSerialNumber3 As DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcStatus As DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcKitItemLookupCode As DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcKitItemDescription As DataGridViewTextBoxColumn
    Friend WithEvents dtvtbcKitPrice As DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcKitQuantity As DataGridViewTextBoxColumn
    ''' <summary>
    ''' No property of SupplierListItem backs this column's value. CellFormatting computes it by
    ''' comparing the row's SupplierId with Item.PrimarySupplierId, so the grid is invalidated after
    ''' every change of the primary supplier.
    ''' </summary>
    Friend WithEvents dgvcbcPrimarySupplier As DataGridViewCheckBoxColumn
    ''' <summary>
    ''' CellFormatting fills this column from the m_SupplierNames cache and raises ResolvingSupplier
    ''' only for an id it has not seen yet.
    ''' </summary>
    Friend WithEvents dgvtbcSupplierName As DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcReorderNumber As DataGridViewTextBoxColumn
    ''' <summary>
    ''' Text that does not convert for this column reaches dgvSupplierList_DataError, which shows
    ''' InvalidMinOrder and keeps the cell in edit.
    ''' </summary>
    Friend WithEvents dgvtbcMinOrder As DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcMPQ As DataGridViewTextBoxColumn
    Friend WithEvents dgvtbcCost As DataGridViewTextBoxColumn

#Region " Data Members "

    ''' <summary>
    ''' This field holds Nothing until it is assigned, so any reader must handle Nothing.
    ''' </summary>
    Private m_CustomQuantityDiscount As QuantityDiscount
    ''' <summary>
    ''' Each tab has its own flag, and every flag below starts as False. A new form instance begins
    ''' with none of them set, and setting one leaves the rest unchanged.
    ''' </summary>
    Private m_GeneralTabIntialized As Boolean
    Private m_SuppliersTabInitialized As Boolean
    ''' <summary>
    ''' The supplier collection holds Nothing until it is assigned. The same is true of
    ''' m_Substitutes.
    ''' </summary>
    Private m_SupplierList As BusinessObjectCollection(Of SupplierListItem)
    Private m_PricingTabInitialized As Boolean
    Private m_DiscountTabInitialized As Boolean
    Private m_CommissionTabInitialized As Boolean
    Private m_SubstitutionsTabInitialized As Boolean
    ''' <summary>
    ''' Kept index for index with the Item list behind bsSubstitutes: entry i here is the
    ''' substitution that row i of the grid shows. Loading, adding and deleting always change both
    ''' lists at the same position.
    ''' </summary>
    Private m_Substitutes As BusinessObjectCollection(Of ItemSubstitution)
    Private m_SpecialTabInitialized As Boolean
    Private m_SerialTabInitialized As Boolean
    Private m_KitTabInitialized As Boolean
    Private m_OptionsTabInitialized As Boolean
    ''' <summary>
    ''' This field is Nothing until it is assigned. VB's = operator treats Nothing and an empty
    ''' string as equal, but String.Equals does not, so the comparison used decides the result here.
    ''' </summary>
    Private m_OriginalItemLookupCode As String
    ''' <summary>
    ''' This flag defaults to False.
    ''' </summary>
    Private m_UseCustomerTax As Boolean
#End Region

#Region " Events "
    ''' <summary>
    ''' These events are how the form reaches its caller. A RaiseEvent with no subscriber does
    ''' nothing and throws nothing, so the form gets no answer unless the caller has attached a
    ''' handler.
    ''' </summary>
    <Description("Called when requesting that the caller add an alias for this item"), Category("Misc")> _
    Public Event AddingAlias As EventHandler(Of LookupEventArgs(Of String))
    ''' <summary>
    ''' The handler puts the chosen Item in Result. btnAddSubstitution_Click refuses this item
    ''' itself and any item already substituted.
    ''' </summary>
    <Description("Called when requesting that the caller add a substitutions for this item"), Category("Misc")> _
    Public Event AddingSubstitution As EventHandler(Of LookupEventArgs(Of Item))
    <Description("Called when requesting that the caller add an supplier to be used for this item"), Category("Misc")> _
    Public Event AddingSupplier As EventHandler(Of LookupEventArgs(Of Supplier))
    ''' <summary>
    ''' The three deleting events carry ValidationEventArgs, unlike the LookupEventArgs used by the
    ''' adding events. Each is typed to a single element type: ItemAlias, Item or SupplierListItem.
    ''' </summary>
    <Description("Called when the user is sure that she wants to delete an alias from the given item. The supplied argument will either be an array of item aliases or one single alias to be deleted."), _
    Category("Behavior")> Public Event DeletingAlias As EventHandler(Of ValidationEventArgs(Of ItemAlias))
    <Description("Called when the user is sure that she wants to delete an substitution from the given item. The supplied argument will either be an array of item substitutions or one single substitution to be deleted."), _
    Category("Behavior")> Public Event DeletingSubstitution As EventHandler(Of ValidationEventArgs(Of Item))
    <Description("Called when the user is sure that she wants to delete an supplier from the given item. The supplied argument will either be an array of item substitutions or one single substitutionto be deleted."), _
    Category("Behavior")> Public Event DeletingSupplier As EventHandler(Of ValidationEventArgs(Of SupplierListItem))
    ''' <summary>
    ''' Raised once per load with the three sub-description styles. A label whose style gets no
    ''' caption back keeps the text it already has.
    ''' </summary>
    <Description("Called whenever this form needs the custom caption information for the selected category"), Category("Behavior")> _
    Public Event ListingCustomCaptions As EventHandler(Of CustomCaptionLookupEventArgs)
    <Description("Called whenever a routine needs the entire list of possible tax rates that could be assigned to this item"), Category("Behavior")> _
    Public Event ListingItemTaxes As EventHandler(Of LookupListEventArgs(Of ItemTax))
    ''' <summary>
    ''' Raised twice per load, once for mix-and-match and once for buy-X-get-Y discounts. Each
    ''' result list backs its own binding source and combo box.
    ''' </summary>
    <Description("Called whenever this form needs the complete listing of quantity discounts"), Category("Behavior")> _
    Public Event ListingQuantityDiscounts As EventHandler(Of QuantityDiscountListEventArgs)
    <Description("Called whenever the title of a scheduke is needed"), Category("Misc")> _
    Public Event ListingSchedules As EventHandler(Of LookupListEventArgs(Of Schedule))
    ''' <summary>
    ''' The listing events keyed by id take an Integer id and ask for a list back. The events in
    ''' LookupListEventArgs form carry no id.
    ''' </summary>
    <Description("Called when a collection of serial numbers for the given item is needed"), Category("Misc")> _
    Public Event ListingSerialNumbers As EventHandler(Of LookupListByIdEventArgs(Of Integer, SerialEntry))
    <Description("Called when a collection of item substitutions for the given item is needed"), Category("Misc")> _
    Public Event ListingItemSubstitutes As EventHandler(Of LookupListByIdEventArgs(Of Integer, ItemSubstitution))
    <Description("Called when the all the suppliers for a given item needs to be listed"), Category("Misc")> _
    Public Event ListingSuppliersForItem As EventHandler(Of LookupListByIdEventArgs(Of Integer, SupplierListItem))
    ''' <summary>
    ''' Raised only while loading a new item whose TaxId is still 0. A Result of Nothing leaves the
    ''' item without a tax.
    ''' </summary>
    <Description("Called when this form needs the system default item tax"), Category("Behavior")> _
    Public Event RequestingDefaultItemTax As EventHandler(Of LookupEventArgs(Of ItemTax))
    ''' <summary>
    ''' Every resolving event takes an Integer id and asks for one object of the named type back.
    ''' </summary>
    <Description("Called whenever a routine needs to resolve a Category whose ID is the given value"), Category("Behavior")> _
    Public Event ResolvingCategory As EventHandler(Of LookupByIdEventArgs(Of Integer, Category))
    <Description("Called whenever a routine needs to resolve a department whose ID is the given value"), Category("Behavior")> _
    Public Event ResolvingDepartment As EventHandler(Of LookupByIdEventArgs(Of Integer, Department))
    ''' <summary>
    ''' Serves the substitute rows, the parent and tag-along lookup codes, and each step of the link
    ''' walk in LinksBackToItem.
    ''' </summary>
    <Description("Called when the supplied id needs to be resolved into the actual item"), Category("Behavior")> _
    Public Event ResolvingItem As EventHandler(Of LookupByIdEventArgs(Of Integer, Item))
    <Description("Called whenever a routine needs to resolve a item message whose ID is the given value"), Category("Behavior")> _
    Public Event ResolvingItemMessage As EventHandler(Of LookupByIdEventArgs(Of Integer, ItemMessage))
    <Description("Called when the supplied id needs to be resolved into the actual item tax"), Category("Behavior")> _
    Public Event ResolvingItemTax As EventHandler(Of LookupByIdEventArgs(Of Integer, ItemTax))
    <Description("Called whenever a routine needs to resolve a Category whose id is the given value"), Category("Behavior")> _
    Public Event ResolvingQuantityDiscount As EventHandler(Of LookupByIdEventArgs(Of Integer, QuantityDiscount))
    ''' <summary>
    ''' Raised at most once per supplier id per load, because the name is cached in m_SupplierNames,
    ''' even when the answer is Nothing.
    ''' </summary>
    <Description("Called when a supplier item needs to be resolved given its id"), Category("Behavior")> _
    Public Event ResolvingSupplier As EventHandler(Of LookupByIdEventArgs(Of Integer, Supplier))
    ''' <summary>
    ''' The edited item is handed to the caller here, and so are the custom quantity discount, the
    ''' substitutes and the supplier list in the events below. With no subscriber the edit goes
    ''' nowhere.
    ''' </summary>
    <Description("Called when the item and its related properties need to be saved after an edit or insertion"), Category("Behavior")> _
    Public Event SavingItem As EventHandler(Of SavingEventArgs(Of Item))
    ''' <summary>
    ''' Raised from btnOk before the item itself is saved. A handler may put the stored discount
    ''' back in args.Item, and its Id is then written to Item.QuantityDiscountId.
    ''' </summary>
    <Description("Called when the custom quantity discounts are to be saved"), Category("Behavior")> _
    Public Event SavingQuantityDiscount As EventHandler(Of SavingEventArgs(Of QuantityDiscount))
    ''' <summary>
    ''' Carries the saved item together with the substitutions still listed, plus the stored ones
    ''' that were removed.
    ''' </summary>
    <Description("Called when the substitute items need to be saved for this item"), Category("Behavior")> _
    Public Event SavingSubstitueItems As EventHandler(Of SavingItemSubstitutionsEventArgs)
    <Description("Called when the suppliers are to be saved for this item"), Category("Behavior")> _
    Public Event SavingSupplierList As EventHandler(Of SavingSupplierItemEventArgs)
    ''' <summary>
    ''' The args carry the current category id and the department id, so the choice is made within
    ''' the item's department. btnLookupCategory_Click never raises this event while the department
    ''' is 0.
    ''' </summary>
    <Description("Called when a user wants to select a new category for this item."), Category("Action")> _
    Public Event SelectingCategory As EventHandler(Of LookupChildItemGroupEventArgs)
    <Description("Called when a user wants to select a new category for this item."), Category("Action")> _
    Public Event SelectingDepartment As EventHandler(Of LookupItemGroupEventArgs)
    <Description("Called when a user wants to select a new category for this item."), Category("Action")> _
    Public Event SelectingItemMessage As EventHandler(Of LookupEventArgs(Of ItemMessage))
    ''' <summary>
    ''' The chosen item is rejected when following its parent links leads back to this item.
    ''' </summary>
    <Description("Called when a user wants to select a parent item for this item."), Category("Action")> _
    Public Event SelectingParentItem As EventHandler(Of LookupEventArgs(Of Item))
    <Description("Called when a user wants to select a tag-along item for this item."), Category("Action")> _
    Public Event SelectingTagAlongItem As EventHandler(Of LookupEventArgs(Of Item))
    ''' <summary>
    ''' The candidate lookup code is passed as a plain String. With no handler attached, no
    ''' uniqueness check runs at all.
    ''' </summary>
    <Description("Called when an item's lookup code is to be validated for uniqueness"), Category("Behavior")> _
    Public Event ValidatingUniqueLookupCode As EventHandler(Of ValidationEventArgs(Of String))
#End Region

#Region " Properties "
    ''' <summary>
    ''' The item being edited; setting it binds the form to the item.
    ''' </summary>
    Public Property Item() As Item
        Get
            ' DirectCast gives Nothing while DataSource is unset, which is why CanWrite and
            ' UpdateEnabledControls test for Nothing. Any other type in DataSource throws
            ' InvalidCastException.
            Return DirectCast(Me.DataSource, Item)
        End Get
        Set(ByVal value As Item)
            ' The throw comes before any assignment, so a rejected value leaves the current
            ' binding and m_OriginalItemLookupCode as they were.
            If value Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("value", GetType(Item))
            Me.DataSource = value
            ' The code as it was when assigned decides whether OK asks for the uniqueness check.
            m_OriginalItemLookupCode = value.ItemLookupCode
        End Set
    End Property

    ''' <summary>
    ''' The folder the item pictures are read from and browsed in.
    ''' </summary>
    Public Property PictureDirectory() As String

    ''' <summary>
    ''' Hands the base class bsItem, the binding source that carries the item. Its
    ''' CurrentItemChanged drives the margin display.
    ''' </summary>
    Protected Overrides ReadOnly Property ParentBindingSource() As System.Windows.Forms.BindingSource
        Get
            Return bsItem
        End Get
    End Property
#End Region

#Region " Constructors "

    Public Sub New()
        MyBase.New()
        InitializeComponent()

        ' Both combos list their entries in enumeration order: the index is the value.
        For Each barcodeName As String In [Enum].GetNames(GetType(BarcodeType))
            ' GetNames returns the names ordered by value. The combo index therefore equals the
            ' enum value only while BarcodeType runs from zero without gaps, as LoadGeneralTab and
            ' UpdateItem assume.
            cmbBarcode.Items.Add(My.Resources.ResourceManager.GetString(barcodeName, My.Resources.Culture))
        Next
        ' These entries must stay in the same order as the shared ItemTypes array, because the
        ' selected index is used to look up the type in it.
        For Each itemTypeName As String In New String() {"Standard", "Serialized", "Kit", "Gasoline", "Weighted", "Voucher", "NonInventory"}
            cmbItemType.Items.Add(My.Resources.ResourceManager.GetString(itemTypeName, My.Resources.Culture))
        Next
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components holds only designer-created parts and may be Nothing when the designer
            ' added none.
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region

#Region " Loading "

    ''' <summary>
    ''' The base binds the item and starts its edit; every control that is not data bound is then
    ''' filled from the item. While m_Loading is set the control handlers write nothing back.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        Cursor = Cursors.WaitCursor
        ' Set before the base load binds the controls. Every CheckedChanged or
        ' SelectedIndexChanged fired by binding or by the Load methods then sees CanWrite as False
        ' and leaves the item untouched.
        m_Loading = True
        Try
            MyBase.OnLoad(e)
            ' In the designer there is no item, and the Finally block below still clears m_Loading
            ' and restores the cursor.
            If DesignMode Then Return
            ' OnLoad fails here when the Item property was never set. The Finally block still runs
            ' before the exception reaches the caller.
            If Item Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("Item", GetType(Item))
            ' Emptied so a second load resolves supplier names again instead of showing names
            ' cached earlier.
            m_SupplierNames.Clear()
            LoadCustomCaptions()
            LoadGeneralTab()
            LoadPricingTab()
            LoadDiscountTab()
            LoadCommissionTab()
            ' Must run before the supplier grid formats, because CellFormatting and the supplier
            ' buttons read the collections this call creates.
            LoadSubstitutesAndSuppliers()
            LoadSpecialTab()
            LoadSerialTab()
            LoadOptionsTab()
            ' The caption is built once from the loaded values. Later edits of the description or
            ' lookup code do not change it.
            Text = My.Resources.ItemProperties & ": " & Item.Description & " - " & Item.ItemLookupCode
            tcMain.SelectedTab = tpGeneral
            ActiveControl = txtItemLookupCode
        Finally
            m_Loading = False
            ' Runs once with m_Loading cleared, so enabling reflects the final state of every
            ' check box and radio button set during loading.
            UpdateEnabledControls()
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub LoadCustomCaptions()
        ' Exactly these three styles are requested. A caption with any other style in the results
        ' is ignored by the Select Case below.
        Dim args As New CustomCaptionLookupEventArgs(New CustomCaptionStyle() {CustomCaptionStyle.ItemSubDescription1, CustomCaptionStyle.ItemSubDescription2, CustomCaptionStyle.ItemSubDescription3})
        RaiseEvent ListingCustomCaptions(Me, args)
        For Each caption As CustomCaption In args.Results
            Select Case caption.Style
                Case CustomCaptionStyle.ItemSubDescription1 : lblSubDescription1.Text = caption.Caption
                Case CustomCaptionStyle.ItemSubDescription2 : lblSubDescription2.Text = caption.Caption
                Case CustomCaptionStyle.ItemSubDescription3 : lblSubDescription3.Text = caption.Caption
            End Select
        Next
    End Sub

    Private Sub LoadGeneralTab()
        ' The enum value is used as the combo index. A value at or beyond the number of entries
        ' makes SelectedIndex throw ArgumentOutOfRangeException.
        cmbBarcode.SelectedIndex = CInt(Item.BarcodeFormat)
        ' An item type missing from ItemTypes gives IndexOf -1, and Math.Max turns that into 0,
        ' the first entry. Setting the index also runs cmbItemType_SelectedIndexChanged, which
        ' enables the tabs even though CanWrite is False.
        cmbItemType.SelectedIndex = Math.Max(Array.IndexOf(ItemTypes, Item.ItemType), 0)
        ' "<None>" stays when the id is 0 or when the resolving handler returns Nothing.
        txtDepartment.Text = My.Resources.BracketedNone
        txtCategory.Text = My.Resources.BracketedNone
        If Item.DepartmentId <> 0 Then
            ' Resolve takes the OnResolvingDepartment delegate, so the ResolvingDepartment event
            ' is raised with this id.
            Dim department As Department = Resolve(Of Department)(AddressOf OnResolvingDepartment, Item.DepartmentId)
            If department IsNot Nothing Then txtDepartment.Text = department.Name
        End If
        If Item.CategoryId <> 0 Then
            Dim category As Category = Resolve(Of Category)(AddressOf OnResolvingCategory, Item.CategoryId)
            If category IsNot Nothing Then txtCategory.Text = category.Name
        End If

        ' Item taxes: "<None>" first, then every tax; a new item starts with the store's default.
        lblItemTax.Visible = Not m_UseCustomerTax
        cmbItemTax.Visible = Not m_UseCustomerTax
        ' The check box and the tax combo are never visible together.
        chkTaxable.Visible = m_UseCustomerTax
        chkTaxable.Enabled = m_UseCustomerTax
        Dim taxes As New LookupListEventArgs(Of ItemTax)
        RaiseEvent ListingItemTaxes(Me, taxes)
        cmbItemTax.Items.Clear()
        ' Index 0 is a plain string, and cmbItemTax_SelectedIndexChanged maps it to TaxId 0
        ' because TryCast yields Nothing.
        cmbItemTax.Items.Add(My.Resources.BracketedNone)
        For Each tax As ItemTax In taxes.Results
            cmbItemTax.Items.Add(tax)
        Next
        ' The default is written to the item before the selection loop below, so that loop selects
        ' it. This writes the item directly rather than through a handler, so m_Loading does not
        ' hold it back.
        If Item.IsNew AndAlso Item.TaxId = 0 Then
            Dim defaultTax As New LookupEventArgs(Of ItemTax)
            RaiseEvent RequestingDefaultItemTax(Me, defaultTax)
            If defaultTax.Result IsNot Nothing Then Item.TaxId = defaultTax.Result.Id
        End If
        ' When no tax matches, "<None>" stays selected but the item keeps its TaxId. For example,
        ' TaxId 7 with listed ids 3 and 5 shows "<None>" and stores 7 until the user picks a tax.
        cmbItemTax.SelectedIndex = 0
        ' Starts at 1 so the DirectCast never meets the "<None>" string. The loop does not stop at
        ' a match, so the last entry with an equal Id wins.
        For index As Integer = 1 To cmbItemTax.Items.Count - 1
            If DirectCast(cmbItemTax.Items(index), ItemTax).Id = Item.TaxId Then cmbItemTax.SelectedIndex = index
        Next
        ShowProfitMargin()
    End Sub

    Private Sub LoadPricingTab()
        Dim schedules As New LookupListEventArgs(Of Schedule)
        ' One schedule list fills both combos. Each combo selects its own id, or "<None>" when
        ' nothing matches.
        RaiseEvent ListingSchedules(Me, schedules)
        FillScheduleComboBox(cmbSaleSchedule, schedules.Results, Item.SaleScheduleId)
        FillScheduleComboBox(cmbBlockSalesSchedule, schedules.Results, Item.BlockSalesScheduleId)
        chkOnSale.Checked = Item.SaleType <> SaleType.None
        rdoSaleSchedule.Checked = Item.SaleType = SaleType.Schedule
        ' True for SaleType.None as well, so switching the sale on from an item with no sale
        ' starts on the specific-period option.
        rdoSpecificPeriod.Checked = Item.SaleType <> SaleType.Schedule
        SetDatePicker(dtpStartDate, Item.SaleStartDate)
        SetDatePicker(dtpEndDate, Item.SaleEndDate)
    End Sub

    ''' <summary>
    ''' The item's discount is resolved by id; its type picks the radio button, and an
    ''' item-defined discount fills the four rows of the price table.
    ''' </summary>
    Private Sub LoadDiscountTab()
        ' The query type passed in decides which kind of discount the handler lists. The same
        ' event is raised again below for buy-X-get-Y.
        Dim mixAndMatch As New QuantityDiscountListEventArgs(DataAccess.QuantityDiscountQueryType.MixAndMatch)
        RaiseEvent ListingQuantityDiscounts(Me, mixAndMatch)
        bsMixAndMatchDiscounts.DataSource = mixAndMatch.Results
        Dim buyXGetY As New QuantityDiscountListEventArgs(DataAccess.QuantityDiscountQueryType.BuyXGetY)
        RaiseEvent ListingQuantityDiscounts(Me, buyXGetY)
        bsBuyXGetYDiscounts.DataSource = buyXGetY.Results

        ' Cleared on every load. The field then holds a discount only when the item's own resolved
        ' discount is item-defined.
        m_CustomQuantityDiscount = Nothing
        ' Always four rows. SaveCustomQuantityDiscount reads rows 0 to 3 without checking the
        ' count.
        Dim rows As New BindingList(Of QuantityDiscountPriceTableEntry)
        For row As Integer = 1 To 4
            rows.Add(New QuantityDiscountPriceTableEntry)
        Next
        Dim discount As QuantityDiscount = Nothing
        ' An id of 0 means no discount, so nothing is resolved and the form shows the no-discount
        ' option.
        If Item.QuantityDiscountId <> 0 Then discount = Resolve(Of QuantityDiscount)(AddressOf OnResolvingQuantityDiscount, Item.QuantityDiscountId)
        rdoNoDiscount.Checked = True
        chkDiscountOddItems.Checked = False
        If discount IsNot Nothing Then
            Select Case discount.DiscountType
                Case QuantityDiscountType.ItemDefined
                    m_CustomQuantityDiscount = discount
                    rdoQuantityPricing.Checked = True
                    chkDiscountOddItems.Checked = discount.DiscountOddItems
                    SetPriceTableRow(rows(0), discount.Quantity1, discount.Price1, discount.Price1A, discount.Price1B, discount.Price1C)
                    SetPriceTableRow(rows(1), discount.Quantity2, discount.Price2, discount.Price2A, discount.Price2B, discount.Price2C)
                    SetPriceTableRow(rows(2), discount.Quantity3, discount.Price3, discount.Price3A, discount.Price3B, discount.Price3C)
                    SetPriceTableRow(rows(3), discount.Quantity4, discount.Price4, discount.Price4A, discount.Price4B, discount.Price4C)
                ' Both mix-and-match kinds appear in one list, filled by the MixAndMatch query
                ' above.
                Case QuantityDiscountType.MixAndMatchUnitPrice, QuantityDiscountType.MixAndMatchPercentOff
                    rdoMixAndMatch.Checked = True
                    ' IndexOfDiscount returns 0 for an id missing from the list, so the first
                    ' entry is shown in that case. The item's QuantityDiscountId stays unchanged
                    ' until the user touches a discount control.
                    bsMixAndMatchDiscounts.Position = IndexOfDiscount(bsMixAndMatchDiscounts, discount.Id)
                ' Every discount type not matched above is shown as buy-X-get-Y.
                Case Else
                    rdoBuyXGetY.Checked = True
                    bsBuyXGetYDiscounts.Position = IndexOfDiscount(bsBuyXGetYDiscounts, discount.Id)
            End Select
        End If
        ' Bound only after the rows hold their values, so the grid first appears with the loaded
        ' table.
        bsCustomQuantityDiscount.DataSource = rows
    End Sub

    Private Sub LoadCommissionTab()
        ' A mode other than these three leaves every radio button unchecked.
        rdoNoCommission.Checked = Item.CommissionMode = CommissionMode.NoCommission
        rdoCommissionByRep.Checked = Item.CommissionMode = CommissionMode.BySaleRepresentative
        rdoCommissionBySchedule.Checked = Item.CommissionMode = CommissionMode.BySchedule
        ' Formatted with the application culture. UpdateItem reads the value back through
        ' ParseNumber with the same culture.
        atbCommissionPercentOfSale.Text = Item.CommissionPercentSale.ToString(My.Application.Culture)
        atbCommissionPercentOfProfit.Text = Item.CommissionPercentProfit.ToString(My.Application.Culture)
    End Sub

    ''' <summary>
    ''' A new item has no stored substitutes or suppliers; each substitute row shows the item that
    ''' its substitution points at.
    ''' </summary>
    Private Sub LoadSubstitutesAndSuppliers()
        ' New collections on each load, so nothing from an earlier load carries over.
        m_Substitutes = New BusinessObjectCollection(Of ItemSubstitution)
        m_SupplierList = New BusinessObjectCollection(Of SupplierListItem)
        Dim substituteItems As New BindingList(Of Item)
        ' A new item has nothing stored under its ID, so neither listing event is raised.
        If Not Item.IsNew Then
            Dim substitutes As New LookupListByIdEventArgs(Of Integer, ItemSubstitution)(Item.ID)
            RaiseEvent ListingItemSubstitutes(Me, substitutes)
            For Each substitution As ItemSubstitution In substitutes.Results
                Dim substitute As Item = Resolve(Of Item)(AddressOf OnResolvingItem, substitution.SubstituteItemId)
                ' A substitution whose item cannot be resolved is left out of both lists. This
                ' keeps them aligned and keeps it out of what SavingSubstitueItems receives.
                If substitute Is Nothing Then Continue For
                m_Substitutes.Add(substitution)
                substituteItems.Add(substitute)
            Next
            Dim suppliers As New LookupListByIdEventArgs(Of Integer, SupplierListItem)(Item.ID)
            RaiseEvent ListingSuppliersForItem(Me, suppliers)
            For Each entry As SupplierListItem In suppliers.Results
                m_SupplierList.Add(entry)
            Next
        End If
        bsSubstitutes.DataSource = substituteItems
        ' bsSuppliers wraps m_SupplierList itself, so Add and RemoveCurrent on the binding source
        ' change the same collection that the formatting and save code read.
        bsSuppliers.DataSource = m_SupplierList
        ' Aliases are edited in the item's own collection. Adding and removing change Item.Aliases
        ' directly.
        bsAliases.DataSource = Item.Aliases
        UpdateEntryCount(bsAliases, lblAliasEntries, btnDeleteAlias)
        UpdateEntryCount(bsSubstitutes, lblSubstitutionEntries, btnDeleteSubstituation)
        UpdateEntryCount(bsSuppliers, lblSupplierListEntries, btnDeleteSupplier, btnMakePrimarySupplier)
    End Sub

    Private Sub LoadSpecialTab()
        txtParentItemLookupCode.Text = String.Empty
        txtTagAlongItemLookupCode.Text = String.Empty
        txtItemMessageTitle.Text = String.Empty
        If Item.ParentItemId <> 0 Then
            Dim parentItem As Item = Resolve(Of Item)(AddressOf OnResolvingItem, Item.ParentItemId)
            If parentItem IsNot Nothing Then txtParentItemLookupCode.Text = parentItem.ItemLookupCode
        End If
        If Item.TagalongItemId <> 0 Then
            Dim tagAlongItem As Item = Resolve(Of Item)(AddressOf OnResolvingItem, Item.TagalongItemId)
            If tagAlongItem IsNot Nothing Then txtTagAlongItemLookupCode.Text = tagAlongItem.ItemLookupCode
        End If
        If Item.MessageId <> 0 Then
            Dim message As ItemMessage = Resolve(Of ItemMessage)(AddressOf OnResolvingItemMessage, Item.MessageId)
            If message IsNot Nothing Then txtItemMessageTitle.Text = message.Title
        End If
        LoadItemImage()
    End Sub

    Private Sub LoadSerialTab()
        ' Any count below 2, including 0, shows the one-number option. A count above 3 leaves all
        ' three options unchecked.
        rdo1SerialNumber.Checked = Item.SerialNumberCount < 2
        rdo2SerialNumbers.Checked = Item.SerialNumberCount = 2
        rdo3SerialNumbers.Checked = Item.SerialNumberCount = 3
        Dim serials As New BindingList(Of SerialEntry)
        If Not Item.IsNew Then
            Dim args As New LookupListByIdEventArgs(Of Integer, SerialEntry)(Item.ID)
            RaiseEvent ListingSerialNumbers(Me, args)
            For Each entry As SerialEntry In args.Results
                serials.Add(entry)
            Next
        End If
        bsSerialNumbers.DataSource = serials
        UpdateEntryCount(bsSerialNumbers, lblSerialEntries, btnSerialDelete)
    End Sub

    Private Sub LoadOptionsTab()
        chkBlockSales.Checked = Item.BlockSalesType <> BlockSalesType.None
        rdoBlockBySchedule.Checked = Item.BlockSalesType = BlockSalesType.Schedule
        rdoBlockSalesForPeriod.Checked = Item.BlockSalesType <> BlockSalesType.Schedule
        SetDatePicker(dtpBlockSalesBeforeDate, Item.BlockSalesBeforeDate)
        SetDatePicker(dtbBlockSalesAfterDate, Item.BlockSalesAfterDate)
    End Sub

    Private Sub LoadItemImage()
        ' The image is detached before it is disposed, so the picture box never holds a disposed
        ' image. Disposing also releases the file, which Image.FromFile keeps locked.
        Dim oldImage As Image = pbItemPicture.Image
        pbItemPicture.Image = Nothing
        If oldImage IsNot Nothing Then oldImage.Dispose()
        ' Without a picture name or a directory the box stays empty and no file is touched.
        If String.IsNullOrEmpty(Item.PictureName) OrElse String.IsNullOrEmpty(PictureDirectory) Then Return
        Try
            ' The path is the directory joined with the stored file name. For example, directory
            ' D:\Pics and name a.jpg give D:\Pics\a.jpg.
            pbItemPicture.Image = Image.FromFile(IO.Path.Combine(PictureDirectory, Item.PictureName))
        Catch ex As Exception
            ' A missing or unreadable picture leaves the box empty.
            TraceHelper.LogException(ex, RalvelixLogLevel.Warning)
        End Try
    End Sub

#End Region

#Region " Binding List Change Event Members "

    Private Sub bsAliases_ListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs) Handles bsAliases.ListChanged
        ' Keeps the entry label and delete button in step with every change of the list, including
        ' ResetBindings.
        UpdateEntryCount(bsAliases, lblAliasEntries, btnDeleteAlias)
    End Sub

    Private Sub bsSerialNumbers_ListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs) Handles bsSerialNumbers.ListChanged
        UpdateEntryCount(bsSerialNumbers, lblSerialEntries, btnSerialDelete)
    End Sub

    Private Sub bsSubstitutes_ListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs) Handles bsSubstitutes.ListChanged
        UpdateEntryCount(bsSubstitutes, lblSubstitutionEntries, btnDeleteSubstituation)
    End Sub

    Private Sub bsSuppliers_ListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs) Handles bsSuppliers.ListChanged
        UpdateEntryCount(bsSuppliers, lblSupplierListEntries, btnDeleteSupplier, btnMakePrimarySupplier)
    End Sub

    ''' <summary>
    ''' Price and cost are bound; the margin boxes are not, so they follow every change of the item.
    ''' </summary>
    Private Sub bsItem_CurrentItemChanged(ByVal sender As Object, ByVal e As EventArgs) Handles bsItem.CurrentItemChanged
        ' CurrentItemChanged also fires while the base binds the item during load. CanWrite skips
        ' those calls, and LoadGeneralTab shows the margin itself.
        If CanWrite Then ShowProfitMargin()
    End Sub

#End Region

#Region " Button Click Event Members "

    Private Sub btnAddAlias_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddAlias.Click
        Dim args As New LookupEventArgs(Of String)
        RaiseEvent AddingAlias(Me, args)
        ' An empty or Nothing result means the caller added nothing.
        If String.IsNullOrEmpty(args.Result) Then Return
        Item.Aliases.Add(args.Result)
        ' ResetBindings raises ListChanged with Reset, which refreshes the alias grid and, through
        ' bsAliases_ListChanged, the entry count.
        bsAliases.ResetBindings(False)
    End Sub

    Private Sub btnDeleteAlias_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDeleteAlias.Click
        Dim selectedAlias As ItemAlias = TryCast(bsAliases.Current, ItemAlias)
        If selectedAlias Is Nothing Then Return
        Dim args As New ValidationEventArgs(Of ItemAlias)(selectedAlias)
        RaiseEvent DeletingAlias(Me, args)
        ' A handler that sets Cancel keeps the alias. With no handler, Cancel keeps its initial
        ' value.
        If args.Cancel Then Return
        ' By position: two new aliases (both ID 0) are equal, so removing by value could take the other.
        bsAliases.RemoveCurrent()
    End Sub

    ''' <summary>
    ''' The chosen item is refused when it is this item or already one of its substitutes.
    ''' </summary>
    Private Sub btnAddSubstitution_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddSubstitution.Click
        Dim args As New LookupEventArgs(Of Item)
        RaiseEvent AddingSubstitution(Me, args)
        Dim substitute As Item = args.Result
        If substitute Is Nothing Then Return
        ' For example, with this item's ID 12, choosing item 12 or any item whose ID already
        ' appears as a SubstituteItemId is refused.
        If substitute.ID = Item.ID OrElse m_Substitutes.Any(Function(s) s.SubstituteItemId = substitute.ID) Then
            RalvelixMessageBox.Show(My.Resources.SubstituteExistsForItemMessage, My.Resources.AddSubstitute, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        Dim substitution As New ItemSubstitution(Item)
        substitution.SubstituteItemId = substitute.ID
        ' The substitution and its item are appended together so index i still names the same
        ' entry in both lists.
        m_Substitutes.Add(substitution)
        bsSubstitutes.Add(substitute)
    End Sub

    Private Sub btnDeleteSubstituation_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDeleteSubstituation.Click
        Dim index As Integer = bsSubstitutes.Position
        ' The position must be valid in m_Substitutes too, because the same index is removed from
        ' both lists below. A position of -1 on an empty list returns here.
        If index < 0 OrElse index >= m_Substitutes.Count Then Return
        Dim args As New ValidationEventArgs(Of Item)(DirectCast(bsSubstitutes.Current, Item))
        RaiseEvent DeletingSubstitution(Me, args)
        If args.Cancel Then Return
        ' The collection keeps a stored substitution in its deleted list, so saving deletes it.
        m_Substitutes.RemoveAt(index)
        bsSubstitutes.RemoveAt(index)
    End Sub

    ''' <summary>
    ''' A supplier is listed once; the first supplier of an item without one becomes its primary.
    ''' </summary>
    Private Sub btnAddSupplier_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddSupplier.Click
        Dim args As New LookupEventArgs(Of Supplier)
        RaiseEvent AddingSupplier(Me, args)
        Dim supplier As Supplier = args.Result
        If supplier Is Nothing Then Return
        ' One entry per supplier id. The chosen supplier is compared with every SupplierListItem
        ' already listed.
        If m_SupplierList.Any(Function(s) s.SupplierId = supplier.Id) Then
            RalvelixMessageBox.Show(My.Resources.SupplierSetForItemMessage, My.Resources.AddSupplier, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        ' The name comes from the chosen Supplier, so CellFormatting finds it cached and raises no
        ' ResolvingSupplier for a newly added row.
        m_SupplierNames(supplier.Id) = supplier.SupplierName
        bsSuppliers.Add(New SupplierListItem(Item.ID, supplier.Id))
        ' An item with no primary supplier takes the first one added. Later additions leave the
        ' primary as it is.
        If Item.PrimarySupplierId = 0 Then Item.PrimarySupplierId = supplier.Id
        ' The primary column is computed while painting, so a repaint is needed after
        ' PrimarySupplierId changes.
        dgvSupplierList.Invalidate()
    End Sub

    ''' <summary>
    ''' Deleting the primary supplier makes the first one left the primary, or none.
    ''' </summary>
    Private Sub btnDeleteSupplier_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDeleteSupplier.Click
        Dim entry As SupplierListItem = TryCast(bsSuppliers.Current, SupplierListItem)
        If entry Is Nothing Then Return
        Dim args As New ValidationEventArgs(Of SupplierListItem)(entry)
        RaiseEvent DeletingSupplier(Me, args)
        If args.Cancel Then Return
        ' By position, as for aliases: new entries (both ID 0) are equal.
        bsSuppliers.RemoveCurrent()
        ' RemoveCurrent has already taken the entry out of m_SupplierList. For example, deleting
        ' primary A from A, B, C makes B the primary, and deleting the only supplier sets 0.
        If Item.PrimarySupplierId = entry.SupplierId Then
            Item.PrimarySupplierId = If(m_SupplierList.Count > 0, m_SupplierList(0).SupplierId, 0)
        End If
        dgvSupplierList.Invalidate()
    End Sub

    Private Sub btnMakePrimarySupplier_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMakePrimarySupplier.Click
        Dim entry As SupplierListItem = TryCast(bsSuppliers.Current, SupplierListItem)
        If entry Is Nothing Then Return
        ' Only the item's id changes. The listed entries are untouched, and the check box column
        ' follows after the repaint.
        Item.PrimarySupplierId = entry.SupplierId
        dgvSupplierList.Invalidate()
    End Sub

    ''' <summary>
    ''' AddSerialNumberForm asks for each new entry and hands back the numbers entered.
    ''' </summary>
    Private Sub btnSerialAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSerialAdd.Click
        Using form As New AddSerialNumberForm
            ' Clamps the item's count into 1 to 3, so 0 asks for one number and 5 asks for three.
            form.SerialNumberCount = Math.Max(1, Math.Min(3, Item.SerialNumberCount))
            ' Each new entry the dialog asks for is created for this item's ID.
            AddHandler form.NewSerialNumberRequested, Sub(s, args) args.Result = New SerialEntry(Item.ID, 0)
            AddHandler form.SerialNumbersAdded, AddressOf AddSerialNumberForm_SerialNumbersAdded
            ' The Using block disposes the dialog when ShowDialog returns, and the handlers
            ' attached above go with it.
            form.ShowDialog(Me)
        End Using
    End Sub

    Private Sub AddSerialNumberForm_SerialNumbersAdded(ByVal sender As Object, ByVal e As SerialNumbersAddedEventArgs)
        ' The grid's data source is the BindingList created in LoadSerialTab. New entries go into
        ' it, and the grid and entry count follow through ListChanged.
        Dim serials As BindingList(Of SerialEntry) = DirectCast(bsSerialNumbers.DataSource, BindingList(Of SerialEntry))
        ' Only SerialNumber1 is compared, and only against entries already listed. When any new
        ' number matches, the whole batch is refused and nothing is added.
        If e.SerialNumbers.Any(Function(n) serials.Any(Function(s) s.SerialNumber1 = n.SerialNumber1)) Then
            RalvelixMessageBox.Show(My.Resources.DuplicateSerialNumbersMessage, My.Resources.DuplicateSerialNumbers, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        For Each entry As SerialEntry In e.SerialNumbers
            serials.Add(entry)
        Next
    End Sub

    Private Sub btnSerialDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSerialDelete.Click
        If bsSerialNumbers.Current Is Nothing Then Return
        ' Button2 makes No the default, so pressing Enter keeps the entry.
        If RalvelixMessageBox.Show(My.Resources.DeleteEntryMessage, My.Resources.DeleteSerialNumber, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then Return
        bsSerialNumbers.RemoveCurrent()
    End Sub

    Private Sub btnLookupDepartment_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLookupDepartment.Click
        Dim args As New LookupItemGroupEventArgs(Item.DepartmentId, 0)
        RaiseEvent SelectingDepartment(Me, args)
        ' A Result of Nothing means no department was chosen, and the item is left unchanged.
        If args.Result Is Nothing Then Return
        ' Another department takes the category with it.
        If args.Result.ID <> Item.DepartmentId Then ClearCategory()
        Item.DepartmentId = args.Result.ID
        txtDepartment.Text = args.Result.Name
        ' Re-enables or disables the category buttons for the new DepartmentId.
        UpdateEnabledControls()
    End Sub

    Private Sub btnClearDepartment_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClearDepartment.Click
        Item.DepartmentId = 0
        txtDepartment.Text = My.Resources.BracketedNone
        ClearCategory()
        UpdateEnabledControls()
    End Sub

    Private Sub btnLookupCategory_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLookupCategory.Click
        ' Without a department there is nothing to choose a category from. UpdateEnabledControls
        ' disables the button in that case as well.
        If Item.DepartmentId = 0 Then Return
        Dim args As New LookupChildItemGroupEventArgs(Item.CategoryId, Item.DepartmentId, 1)
        RaiseEvent SelectingCategory(Me, args)
        If args.Result Is Nothing Then Return
        Item.CategoryId = args.Result.ID
        txtCategory.Text = args.Result.Name
    End Sub

    Private Sub btnClearCategory_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClearCategory.Click
        ClearCategory()
    End Sub

    Private Sub btnLookupItemMessage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLookupItemMessage.Click
        Dim args As New LookupEventArgs(Of ItemMessage)
        RaiseEvent SelectingItemMessage(Me, args)
        ' Nothing means the selection was abandoned, and the current message stays.
        If args.Result Is Nothing Then Return
        Item.MessageId = args.Result.Id
        txtItemMessageTitle.Text = args.Result.Title
    End Sub

    Private Sub btnClearItemMessage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClearItemMessage.Click
        Item.MessageId = 0
        txtItemMessageTitle.Text = String.Empty
    End Sub

    Private Sub btnLookupParentItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLookupParentItem.Click
        Dim args As New LookupEventArgs(Of Item)
        RaiseEvent SelectingParentItem(Me, args)
        If args.Result Is Nothing Then Return
        ' The walk follows ParentItemId from the chosen item. A chain that reaches this item, or
        ' the chosen item being this item, is refused.
        If LinksBackToItem(args.Result, Function(i) i.ParentItemId) Then
            RalvelixMessageBox.Show(My.Resources.CircularParentItem, Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        Item.ParentItemId = args.Result.ID
        txtParentItemLookupCode.Text = args.Result.ItemLookupCode
        UpdateEnabledControls()
        ' Focus moves to the child quantity so its Validating check asks for a value above zero
        ' before focus can leave.
        atbChildQuantity.SelectAll()
        atbChildQuantity.Focus()
    End Sub

    Private Sub btnClearParentItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClearParentItem.Click
        Item.ParentItemId = 0
        ' The quantity is cleared along with the link, so atbChildQuantity_Validating has nothing
        ' to insist on.
        Item.ChildQuantity = 0
        txtParentItemLookupCode.Text = String.Empty
        UpdateEnabledControls()
    End Sub

    Private Sub btnLookupTagAlongItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLookupTagAlongItem.Click
        Dim args As New LookupEventArgs(Of Item)
        RaiseEvent SelectingTagAlongItem(Me, args)
        If args.Result Is Nothing Then Return
        ' The same walk as for the parent, but along TagalongItemId.
        If LinksBackToItem(args.Result, Function(i) i.TagalongItemId) Then
            RalvelixMessageBox.Show(My.Resources.CircularTagAlongItem, Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        Item.TagalongItemId = args.Result.ID
        txtTagAlongItemLookupCode.Text = args.Result.ItemLookupCode
        UpdateEnabledControls()
        atbTagAlongQuantity.SelectAll()
        atbTagAlongQuantity.Focus()
    End Sub

    Private Sub btnClearTagAlongItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClearTagAlongItem.Click
        Item.TagalongItemId = 0
        ' Cleared with the link, so the tag-along quantity check returns early.
        Item.TagalongQuantity = 0
        txtTagAlongItemLookupCode.Text = String.Empty
        UpdateEnabledControls()
    End Sub

    ''' <summary>
    ''' Only the file name is kept; the picture is read from PictureDirectory.
    ''' </summary>
    Private Sub btnPictureNameBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPictureNameBrowse.Click
        ofdPicture.InitialDirectory = PictureDirectory
        If ofdPicture.ShowDialog(Me) <> DialogResult.OK OrElse String.IsNullOrEmpty(ofdPicture.FileName) Then Return
        ' Only the file name is stored. A file picked outside PictureDirectory is then looked for
        ' inside it, and the box stays empty when it is not there.
        Item.PictureName = IO.Path.GetFileName(ofdPicture.FileName)
        txtPictureName.Text = Item.PictureName
        LoadItemImage()
    End Sub

    Private Sub btnPictureNameClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPictureNameClear.Click
        ' An empty name makes LoadItemImage dispose the current image and stop.
        Item.PictureName = String.Empty
        txtPictureName.Text = String.Empty
        LoadItemImage()
    End Sub

    ''' <summary>
    ''' Kits, labels, movement, offline quantities and help have no data behind them here.
    ''' </summary>
    Private Sub btnKitAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnKitAdd.Click
    End Sub

    Private Sub btnKitDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnKitDelete.Click
    End Sub

    Private Sub btnBuildKit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBuildKit.Click
    End Sub

    Private Sub btnBreakout_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBreakout.Click
    End Sub

    Private Sub btnLabels_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLabels.Click
    End Sub

    Private Sub btnMovement_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMovement.Click
    End Sub

    Private Sub btnViewOffline_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnViewOffline.Click
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelp.Click
    End Sub

    ''' <summary>
    ''' btnCancel is the CancelButton: the item's edit is undone.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        UpdateUIBindings(False, False)
        ' Set before Close. The quantity Validating handlers return early when DialogResult is
        ' Cancel, so an unfinished quantity does not block closing.
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' The quantities are validated, the form's own fields are written to the item and checked,
    ''' a new or changed lookup code is checked for uniqueness, and only then is the item saved.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        Cursor = Cursors.WaitCursor
        Try
            ' ValidateChildren runs every Validating handler, including the child and tag-along
            ' quantity checks, and fails when any of them sets Cancel.
            If Not ValidateChildren() Then Return
            ' The item must hold the form's unbound values before ValidateForm and the lookup code
            ' check read it.
            UpdateItem()
            If Not ValidateForm() Then Return
            ' String.Equals compares ordinally and case-sensitively, so "A100" changed to "a100"
            ' counts as a change and is checked again.
            If Item.IsNew OrElse Not String.Equals(m_OriginalItemLookupCode, Item.ItemLookupCode) Then
                Dim args As New ValidationEventArgs(Of String)(Item.ItemLookupCode)
                RaiseEvent ValidatingUniqueLookupCode(Me, args)
                ' A handler reports a duplicate by setting Cancel. The form then stays open with
                ' the code selected for correction.
                If args.Cancel Then
                    tcMain.SelectedTab = tpGeneral
                    txtItemLookupCode.SelectAll()
                    txtItemLookupCode.Focus()
                    Return
                End If
            End If
            ' Runs only after every check has passed, so a refused OK never saves the discount.
            SaveCustomQuantityDiscount()
            UpdateUIBindings(True, False)
            DialogResult = DialogResult.OK
            Close()
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region " Check Box, Combo Box and Radio Button Event Members "

    Private Sub chkBlockSales_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkBlockSales.CheckedChanged
        ' The check box and both radio buttons share one method that rebuilds the type from all
        ' three controls. The value is therefore correct whichever control fired. Switching radios
        ' fires twice, and the second call sees the final state.
        UpdateBlockSalesType()
    End Sub

    Private Sub rdoBlockBySchedule_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoBlockBySchedule.CheckedChanged
        UpdateBlockSalesType()
    End Sub

    Private Sub rdoBlockSalesForPeriod_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoBlockSalesForPeriod.CheckedChanged
        UpdateBlockSalesType()
    End Sub

    Private Sub cmbBlockSalesSchedule_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbBlockSalesSchedule.SelectedIndexChanged
        ' "<None>" carries no Schedule, so SelectedScheduleId stores 0.
        If CanWrite Then Item.BlockSalesScheduleId = SelectedScheduleId(cmbBlockSalesSchedule)
    End Sub

    Private Sub chkOnSale_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkOnSale.CheckedChanged
        UpdateSaleType()
    End Sub

    Private Sub rdoSaleSchedule_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoSaleSchedule.CheckedChanged
        UpdateSaleType()
    End Sub

    Private Sub rdoSpecificPeriod_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoSpecificPeriod.CheckedChanged
        UpdateSaleType()
    End Sub

    Private Sub cmbSaleSchedule_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbSaleSchedule.SelectedIndexChanged
        If CanWrite Then Item.SaleScheduleId = SelectedScheduleId(cmbSaleSchedule)
    End Sub

    Private Sub cmbItemTax_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbItemTax.SelectedIndexChanged
        If Not CanWrite Then Return
        Dim tax As ItemTax = TryCast(cmbItemTax.SelectedItem, ItemTax)
        ' The "<None>" string fails the TryCast and clears the tax to 0.
        Item.TaxId = If(tax Is Nothing, 0, tax.Id)
    End Sub

    ''' <summary>
    ''' The type decides which tabs apply: serial numbers for serialized items, the kit tab for
    ''' kits, and no stock or suppliers for non-inventory items.
    ''' </summary>
    Private Sub cmbItemType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbItemType.SelectedIndexChanged
        ' -1 occurs when the selection is cleared. Nothing is written and no tab changes.
        If cmbItemType.SelectedIndex < 0 Then Return
        Dim type As ItemType = ItemTypes(cmbItemType.SelectedIndex)
        If CanWrite Then Item.ItemType = type
        ' Tab and read-only states follow the type even while loading, because only the write to
        ' the item is guarded by CanWrite.
        tpSerial.Enabled = type = ItemType.Serialized
        tpKit.Enabled = type = ItemType.Kit
        tpSuppliers.Enabled = type <> ItemType.NonInventory
        atbQuantity.ReadOnly = type = ItemType.NonInventory
        atbQuantityCommitted.ReadOnly = type = ItemType.NonInventory
        atbReorderPoint.ReadOnly = type = ItemType.NonInventory
        atbRestockLevel.ReadOnly = type = ItemType.NonInventory
    End Sub

    Private Sub rdoNoDiscount_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoNoDiscount.CheckedChanged
        ' Every discount radio button and both discount combos call one method, which derives the
        ' id from the current state of all of them.
        UpdateQuantityDiscount()
    End Sub

    Private Sub rdoMixAndMatch_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoMixAndMatch.CheckedChanged
        UpdateQuantityDiscount()
    End Sub

    Private Sub rdoBuyXGetY_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoBuyXGetY.CheckedChanged
        UpdateQuantityDiscount()
    End Sub

    Private Sub rdoQuantityPricing_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoQuantityPricing.CheckedChanged
        UpdateQuantityDiscount()
    End Sub

    Private Sub cmbMixAndMatch_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbMixAndMatch.SelectedIndexChanged
        UpdateQuantityDiscount()
    End Sub

    Private Sub cmbBuyXGetY_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbBuyXGetY.SelectedIndexChanged
        UpdateQuantityDiscount()
    End Sub

    Private Sub rdoNoCommission_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoNoCommission.CheckedChanged
        ' Like the sale handlers, all three radios rebuild the mode from the whole group.
        UpdateCommissionMode()
    End Sub

    Private Sub rdoCommissionByRep_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoCommissionByRep.CheckedChanged
        UpdateCommissionMode()
    End Sub

    Private Sub rdoCommissionBySchedule_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoCommissionBySchedule.CheckedChanged
        UpdateCommissionMode()
    End Sub

    Private Sub rdo1SerialNumber_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdo1SerialNumber.CheckedChanged
        ' The count comes from whichever radio is checked when the call runs, and the serial grid
        ' columns follow it.
        UpdateSerialNumberCount()
    End Sub

    Private Sub rdo2SerialNumbers_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdo2SerialNumbers.CheckedChanged
        UpdateSerialNumberCount()
    End Sub

    Private Sub rdo3SerialNumbers_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdo3SerialNumbers.CheckedChanged
        UpdateSerialNumberCount()
    End Sub

#End Region

#Region " Grid and Text Box Event Members "

    ''' <summary>
    ''' The supplier name is resolved by id once per supplier; the check box marks the primary.
    ''' </summary>
    Private Sub dgvSupplierList_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles dgvSupplierList.CellFormatting
        ' The row index is used as the index into m_SupplierList. Header rows (-1) and rows past
        ' its end are left to default formatting.
        If e.RowIndex < 0 OrElse e.RowIndex >= m_SupplierList.Count Then Return
        Dim entry As SupplierListItem = m_SupplierList(e.RowIndex)
        If e.ColumnIndex = dgvtbcSupplierName.Index Then
            ' Resolved once per id. An id that resolves to Nothing is cached as an empty name, so
            ' the event is not raised for it again.
            If Not m_SupplierNames.ContainsKey(entry.SupplierId) Then
                Dim supplier As Supplier = Resolve(Of Supplier)(AddressOf OnResolvingSupplier, entry.SupplierId)
                m_SupplierNames(entry.SupplierId) = If(supplier Is Nothing, String.Empty, supplier.SupplierName)
            End If
            e.Value = m_SupplierNames(entry.SupplierId)
        ElseIf e.ColumnIndex = dgvcbcPrimarySupplier.Index Then
            ' The check box cell gets True only for the entry whose id matches the item's primary
            ' supplier.
            e.Value = entry.SupplierId = Item.PrimarySupplierId
        End If
    End Sub

    ''' <summary>
    ''' Text that is no number in the minimum order or master pack columns is refused with its
    ''' message and the cell stays in edit.
    ''' </summary>
    Private Sub dgvSupplierList_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles dgvSupplierList.DataError
        ' False suppresses the grid's default error dialog, so only the messages below are shown.
        e.ThrowException = False
        If e.ColumnIndex = dgvtbcMinOrder.Index Then
            RalvelixMessageBox.Show(My.Resources.InvalidMinOrder, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ElseIf e.ColumnIndex = dgvtbcMPQ.Index Then
            RalvelixMessageBox.Show(My.Resources.InvalidMpq, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        ' Cancel is set for every column, so the bad value never reaches the entry. Columns other
        ' than these two give no message.
        e.Cancel = True
    End Sub

    Private Sub dgvSupplierList_Sorted(ByVal sender As Object, ByVal e As EventArgs) Handles dgvSupplierList.Sorted
        ' The name and primary columns are computed while painting, so a repaint after sorting
        ' redraws them.
        dgvSupplierList.Invalidate()
    End Sub

    ''' <summary>
    ''' With a parent item chosen, the child quantity (written to the item as it is typed) must be
    ''' greater than zero; a cancelled edit is not held up by it.
    ''' </summary>
    Private Sub atbChildQuantity_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles atbChildQuantity.Validating
        ' Returns early with no item, on cancel, without a parent, or with a positive quantity.
        ' For example, parent set and quantity 0 shows the message, opens tpSpecial and keeps
        ' focus here.
        If Item Is Nothing OrElse DialogResult = DialogResult.Cancel OrElse Item.ParentItemId = 0 OrElse Item.ChildQuantity > 0 Then Return
        RalvelixMessageBox.Show(My.Resources.ChildItemQuantityCannotBeZeroMessage, My.Resources.ChildItemQuantity, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        tcMain.SelectedTab = tpSpecial
        e.Cancel = True
    End Sub

    Private Sub atbTagAlongQuantity_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles atbTagAlongQuantity.Validating
        ' The same rule as the child quantity, keyed on the tag-along item and its quantity.
        If Item Is Nothing OrElse DialogResult = DialogResult.Cancel OrElse Item.TagalongItemId = 0 OrElse Item.TagalongQuantity > 0 Then Return
        RalvelixMessageBox.Show(My.Resources.TagAlongQuantityCannotBeZeroMessage, My.Resources.TagAlongQuantity, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        tcMain.SelectedTab = tpSpecial
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' A margin typed on either tab sets the price from the cost.
    ''' </summary>
    Private Sub ProfitMargin_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles atbGeneralProfitMargin.Validated, atbProfitMargin.Validated
        If Not CanWrite Then Return
        Dim text As String = DirectCast(sender, Control).Text
        Dim margin As Double
        ' The percent sign is removed before parsing. With the application culture, "25 %" parses
        ' as 25, and text that still fails to parse is ignored.
        If Not Double.TryParse(text.Replace(My.Application.Culture.NumberFormat.PercentSymbol, String.Empty), NumberStyles.Any, My.Application.Culture, margin) Then Return
        ' The box shows three decimals. Leaving it unchanged therefore gives a value within 0.0005
        ' of the stored margin and is skipped. For example, 33.3333 shown as "33.333" differs by
        ' 0.0003, so the price is not rewritten.
        If Item.ProfitMargin.HasValue AndAlso Math.Abs(Item.ProfitMargin.Value - margin) < 0.0005 Then Return
        ' A margin of 100 or more is refused when there is a cost. With a cost of 0 the value is
        ' passed to SetProfitMargin.
        If margin >= 100 AndAlso Item.Cost <> 0 Then
            RalvelixMessageBox.Show(My.Resources.InvalidProfitMargint100Percent, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Puts the stored margin back in both boxes in place of the refused text.
            ShowProfitMargin()
            Return
        End If
        Item.SetProfitMargin(margin)
        ShowProfitMargin()
    End Sub

#End Region

#Region " Private Methods "

    Private Sub ClearCategory()
        ' Only the item and the text box change here. The callers refresh enabling when the
        ' department changes.
        Item.CategoryId = 0
        txtCategory.Text = My.Resources.BracketedNone
    End Sub

    Private Shared Sub FillScheduleComboBox(ByVal comboBox As ComboBox, ByVal schedules As IEnumerable(Of Schedule), ByVal selectedId As Integer)
        ' Entry 0 is always "<None>" and stays selected unless a schedule's Id equals selectedId.
        ' For example, selectedId 0 with no schedule of Id 0 shows "<None>".
        comboBox.Items.Clear()
        comboBox.Items.Add(My.Resources.BracketedNone)
        comboBox.SelectedIndex = 0
        For Each entry As Schedule In schedules
            comboBox.Items.Add(entry)
            ' Selecting fires the combo's SelectedIndexChanged. During load CanWrite is False, so
            ' the item is not written.
            If entry.Id = selectedId Then comboBox.SelectedIndex = comboBox.Items.Count - 1
        Next
    End Sub

    Private Shared Function IndexOfDiscount(ByVal source As BindingSource, ByVal id As Integer) As Integer
        For index As Integer = 0 To source.Count - 1
            If DirectCast(source(index), QuantityDiscount).Id = id Then Return index
        Next
        ' Returns 0 rather than -1 when the id is absent, so callers place the position on the
        ' first entry.
        Return 0
    End Function

    ''' <summary>
    ''' True when the chosen item is this item, or its chain of links (parent or tag-along) leads
    ''' back to this item.
    ''' </summary>
    Private Function LinksBackToItem(ByVal chosen As Item, ByVal linkOf As Func(Of Item, Integer)) As Boolean
        ' Tracks visited IDs so a loop among other items ends the walk. For example, 8 to 9 to 8
        ' stops when 8 is seen again and returns False.
        Dim seen As New HashSet(Of Integer)
        Dim current As Item = chosen
        Do While current IsNot Nothing AndAlso seen.Add(current.ID)
            ' The reference test covers a new item, whose ID may not be stored yet. The ID test
            ' covers a separate copy of a stored item. For example, this item 5 and chosen 8 whose
            ' parent is 5 gives True.
            If current Is Item OrElse (Item.ID <> 0 AndAlso current.ID = Item.ID) Then Return True
            If linkOf(current) = 0 Then Return False
            ' An id that resolves to Nothing ends the loop, and the chain counts as not leading
            ' back.
            current = Resolve(Of Item)(AddressOf OnResolvingItem, linkOf(current))
        Loop
        Return False
    End Function

    Private Shared Function ParseNumber(ByVal text As String) As Double
        Dim value As Double
        ' A failed parse leaves value at 0. Text such as "abc" therefore returns 0.
        Double.TryParse(text.Replace(My.Application.Culture.NumberFormat.PercentSymbol, String.Empty), NumberStyles.Any, My.Application.Culture, value)
        Return value
    End Function

    Private Function Resolve(Of T)(ByVal raise As Action(Of LookupByIdEventArgs(Of Integer, T)), ByVal id As Integer) As T
        ' The delegate is one of the OnResolving methods bound to this form. It raises the
        ' matching event, and the handler's Result is returned as is, which callers test for
        ' Nothing.
        Dim args As New LookupByIdEventArgs(Of Integer, T)(id)
        raise(args)
        Return args.Result
    End Function

    Private Shared Function SelectedScheduleId(ByVal comboBox As ComboBox) As Integer
        Dim entry As Schedule = TryCast(comboBox.SelectedItem, Schedule)
        ' "<None>" and an empty selection both give 0.
        Return If(entry Is Nothing, 0, entry.Id)
    End Function

    Private Shared Sub SetDatePicker(ByVal picker As DateTimePicker, ByVal value As Date?)
        ' Nothing unchecks the picker and leaves its date as it was. UpdateItem reads an unchecked
        ' picker as Nothing again.
        picker.Checked = value.HasValue
        If value.HasValue Then picker.Value = value.Value
    End Sub

    Private Shared Sub SetPriceTableRow(ByVal row As QuantityDiscountPriceTableEntry, ByVal quantity As Double, ByVal price As Decimal, ByVal priceA As Decimal, ByVal priceB As Decimal, ByVal priceC As Decimal)
        row.Quantity = quantity
        row.Price = price
        row.PriceA = priceA
        row.PriceB = priceB
        row.PriceC = priceC
    End Sub

    ''' <summary>
    ''' With quantity pricing chosen, the price table is written to the item's own discount (a
    ''' new one when it has none), which is saved before the item so the item can point at it.
    ''' </summary>
    Private Sub SaveCustomQuantityDiscount()
        If Not rdoQuantityPricing.Checked Then Return
        ' Commits a cell still in edit, so the last typed value is in the row list before it is
        ' read.
        If dgvPricingTable.IsCurrentCellInEditMode Then dgvPricingTable.EndEdit()
        bsCustomQuantityDiscount.EndEdit()
        ' A new discount is created when the item had none, or had a mix-and-match or buy-X-get-Y
        ' discount. LoadDiscountTab keeps only item-defined discounts in this field.
        If m_CustomQuantityDiscount Is Nothing Then m_CustomQuantityDiscount = New QuantityDiscount
        ' The data source is the BindingList built in LoadDiscountTab, which holds four rows.
        Dim rows As IList(Of QuantityDiscountPriceTableEntry) = DirectCast(bsCustomQuantityDiscount.DataSource, IList(Of QuantityDiscountPriceTableEntry))
        With m_CustomQuantityDiscount
            .DiscountType = QuantityDiscountType.ItemDefined
            ' The discount takes the item's description as it stands at OK.
            .Description = Item.Description
            .DiscountOddItems = chkDiscountOddItems.Checked
            .Quantity1 = rows(0).Quantity : .Price1 = rows(0).Price : .Price1A = rows(0).PriceA : .Price1B = rows(0).PriceB : .Price1C = rows(0).PriceC
            .Quantity2 = rows(1).Quantity : .Price2 = rows(1).Price : .Price2A = rows(1).PriceA : .Price2B = rows(1).PriceB : .Price2C = rows(1).PriceC
            .Quantity3 = rows(2).Quantity : .Price3 = rows(2).Price : .Price3A = rows(2).PriceA : .Price3B = rows(2).PriceB : .Price3C = rows(2).PriceC
            .Quantity4 = rows(3).Quantity : .Price4 = rows(3).Price : .Price4A = rows(3).PriceA : .Price4B = rows(3).PriceB : .Price4C = rows(3).PriceC
        End With
        Dim args As New SavingEventArgs(Of QuantityDiscount)(m_CustomQuantityDiscount)
        RaiseEvent SavingQuantityDiscount(Me, args)
        ' When the handler returns nothing in args.Item, the item keeps its previous discount id.
        ' For example, a new discount with Id 0 returned with Id 42 sets QuantityDiscountId to 42.
        If args.Item Is Nothing Then Return
        m_CustomQuantityDiscount = args.Item
        Item.QuantityDiscountId = args.Item.Id
    End Sub

    Private Sub ShowProfitMargin()
        Dim margin As Double? = Item.ProfitMargin
        ' Three decimals in the application culture, or the not-applicable text when the item has
        ' no margin. Both tabs always show the same text.
        Dim text As String = If(margin.HasValue, margin.Value.ToString("0.000", My.Application.Culture), My.Resources.NotApplicable)
        atbGeneralProfitMargin.Text = text
        atbProfitMargin.Text = text
    End Sub

    Private Sub UpdateBlockSalesType()
        If CanWrite Then
            ' The check box wins. For example, with the check box cleared the type is None
            ' whatever the radios show.
            Item.BlockSalesType = If(Not chkBlockSales.Checked, BlockSalesType.None, If(rdoBlockBySchedule.Checked, BlockSalesType.Schedule, BlockSalesType.Period))
        End If
        UpdateEnabledControls()
    End Sub

    Private Sub UpdateCommissionMode()
        If CanWrite Then
            ' Schedule is tested first and then the representative, and none of them checked gives
            ' NoCommission.
            Item.CommissionMode = If(rdoCommissionBySchedule.Checked, CommissionMode.BySchedule, If(rdoCommissionByRep.Checked, CommissionMode.BySaleRepresentative, CommissionMode.NoCommission))
        End If
        UpdateEnabledControls()
    End Sub

    ''' <summary>
    ''' Each control follows the choice it belongs to: sale and block-sales details their check
    ''' box and radio button, discounts their radio button, commission amounts the schedule mode,
    ''' the category its department, the quantities their parent and tag-along items.
    ''' </summary>
    Private Sub UpdateEnabledControls()
        Dim onSale As Boolean = chkOnSale.Checked
        ' The sale price and the period and schedule choice are usable only while the item is on
        ' sale.
        For Each control As Control In New Control() {lblSalePrice, atbSalePrice, rdoSpecificPeriod, rdoSaleSchedule}
            control.Enabled = onSale
        Next
        For Each control As Control In New Control() {lblStartDate, dtpStartDate, lblEndDate, dtpEndDate}
            ' Dates apply only to a sale with a specific period. The schedule combo applies only
            ' to a scheduled sale.
            control.Enabled = onSale AndAlso rdoSpecificPeriod.Checked
        Next
        lblSaleSchedule.Enabled = onSale AndAlso rdoSaleSchedule.Checked
        ' The combo follows its label, so both always share the same state.
        cmbSaleSchedule.Enabled = lblSaleSchedule.Enabled

        Dim blocked As Boolean = chkBlockSales.Checked
        For Each control As Control In New Control() {lblBlockSalesReason, txtBlockSalesReason, rdoBlockSalesForPeriod, rdoBlockBySchedule}
            control.Enabled = blocked
        Next
        For Each control As Control In New Control() {lblBlockSalesBefore, dtpBlockSalesBeforeDate, lblBlockSalesAfter, dtbBlockSalesAfterDate}
            control.Enabled = blocked AndAlso rdoBlockSalesForPeriod.Checked
        Next
        lblBlockSalesSchedule.Enabled = blocked AndAlso rdoBlockBySchedule.Checked
        cmbBlockSalesSchedule.Enabled = lblBlockSalesSchedule.Enabled

        ' Each discount's controls follow its own radio button. With no discount chosen, all of
        ' them are disabled.
        lblMixAndMatch.Enabled = rdoMixAndMatch.Checked
        cmbMixAndMatch.Enabled = rdoMixAndMatch.Checked
        lblBuyXGetY.Enabled = rdoBuyXGetY.Checked
        cmbBuyXGetY.Enabled = rdoBuyXGetY.Checked
        lblPricingTable.Enabled = rdoQuantityPricing.Checked
        dgvPricingTable.Enabled = rdoQuantityPricing.Checked
        chkDiscountOddItems.Enabled = rdoQuantityPricing.Checked

        grpCommissionSchedule.Enabled = rdoCommissionBySchedule.Checked

        ' Everything above depends only on controls. The rest reads the item, which is absent in
        ' the designer.
        If Item Is Nothing Then Return
        btnLookupCategory.Enabled = Item.DepartmentId <> 0
        btnClearCategory.Enabled = Item.DepartmentId <> 0
        atbChildQuantity.ReadOnly = Item.ParentItemId = 0
        atbTagAlongQuantity.ReadOnly = Item.TagalongItemId = 0
    End Sub

    Private Shared Sub UpdateEntryCount(ByVal source As BindingSource, ByVal label As Label, ByVal ParamArray buttons As Button())
        ' One entry uses the singular text. Any other count, including 0, is formatted into
        ' NumberOfEntries, so 3 gives that text with 3.
        label.Text = If(source.Count = 1, My.Resources.SingleEntry, String.Format(My.Resources.Culture, My.Resources.NumberOfEntries, source.Count))
        For Each button As Button In buttons
            ' The buttons are enabled only when the list has at least one entry.
            button.Enabled = source.Count > 0
        Next
    End Sub

    ''' <summary>
    ''' Writes what the data bindings do not carry: barcode, type, dates and commission percents.
    ''' </summary>
    Private Sub UpdateItem()
        ' A cleared barcode combo (-1) stores the first BarcodeType value.
        Item.BarcodeFormat = CType(Math.Max(cmbBarcode.SelectedIndex, 0), BarcodeType)
        If cmbItemType.SelectedIndex >= 0 Then Item.ItemType = ItemTypes(cmbItemType.SelectedIndex)
        ' .Date drops the time part, and an unchecked picker stores Nothing.
        Item.SaleStartDate = If(dtpStartDate.Checked, dtpStartDate.Value.Date, New Date?)
        Item.SaleEndDate = If(dtpEndDate.Checked, dtpEndDate.Value.Date, New Date?)
        Item.BlockSalesBeforeDate = If(dtpBlockSalesBeforeDate.Checked, dtpBlockSalesBeforeDate.Value.Date, New Date?)
        Item.BlockSalesAfterDate = If(dtbBlockSalesAfterDate.Checked, dtbBlockSalesAfterDate.Value.Date, New Date?)
        ' Unparsable text stores 0, because ParseNumber returns 0 on failure.
        Item.CommissionPercentSale = ParseNumber(atbCommissionPercentOfSale.Text)
        Item.CommissionPercentProfit = ParseNumber(atbCommissionPercentOfProfit.Text)
    End Sub

    Private Sub UpdateQuantityDiscount()
        If CanWrite Then
            Dim discount As QuantityDiscount = Nothing
            If rdoMixAndMatch.Checked Then discount = TryCast(bsMixAndMatchDiscounts.Current, QuantityDiscount)
            If rdoBuyXGetY.Checked Then discount = TryCast(bsBuyXGetYDiscounts.Current, QuantityDiscount)
            ' With quantity pricing and no custom discount yet, the id is 0 until
            ' SaveCustomQuantityDiscount stores the new one.
            If rdoQuantityPricing.Checked Then discount = m_CustomQuantityDiscount
            ' No discount radio selected, or an empty list, gives 0.
            Item.QuantityDiscountId = If(discount Is Nothing, 0, discount.Id)
        End If
        UpdateEnabledControls()
    End Sub

    Private Sub UpdateSaleType()
        If CanWrite Then
            ' Same pattern as the block-sales type: off means None, otherwise the radio picks
            ' Schedule or SpecificPeriod.
            Item.SaleType = If(Not chkOnSale.Checked, SaleType.None, If(rdoSaleSchedule.Checked, SaleType.Schedule, SaleType.SpecificPeriod))
        End If
        UpdateEnabledControls()
    End Sub

    Private Sub UpdateSerialNumberCount()
        ' Three wins over two, and anything else is one.
        Dim count As Integer = If(rdo3SerialNumbers.Checked, 3, If(rdo2SerialNumbers.Checked, 2, 1))
        If CanWrite Then Item.SerialNumberCount = count
        ' Column visibility follows even during load, while the count is written only once
        ' CanWrite holds.
        dgvtbcSerialNumber2.Visible = count >= 2
        dgvtbcSerialNumber3.Visible = count = 3
    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure, each with its own message.
    ''' </summary>
    Private Function ValidateForm() As Boolean
        Dim message As String = Nothing
        ' Checked in this order, and only the first failing rule is reported.
        If String.IsNullOrEmpty(Item.ItemLookupCode) Then
            message = My.Resources.ItemLookupCodeCannotBeBlank
        ElseIf String.IsNullOrEmpty(Item.Description) Then
            message = My.Resources.DescriptionCannotBeBlank
        ElseIf Item.RestockLevel < Item.ReorderPoint Then
            message = My.Resources.RestockLevelMustBeGreaterThanReorderPoint
        End If
        If message Is Nothing Then Return True
        RalvelixMessageBox.Show(message, Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Return False
    End Function

#End Region

#Region " Protected Methods "

    ''' <summary>
    ''' The caller saves the item and hands back the stored one, which owns the substitutes and
    ''' suppliers saved next. Removed entries that were never stored are left out.
    ''' </summary>
    Protected Overrides Sub OnSaveBusinessObject(ByVal item As BusinessObjectBase)
        ' Anything other than an Item is ignored and nothing is raised.
        Dim savedItem As Item = TryCast(item, Item)
        If savedItem Is Nothing Then Return
        Dim args As New SavingEventArgs(Of Item)(savedItem)
        RaiseEvent SavingItem(Me, args)
        ' The handler may return the stored item. The substitutions and suppliers below are then
        ' tied to that object instead of the edited one.
        If args.Item IsNot Nothing Then savedItem = args.Item
        ' Both lists go out even when unchanged, each paired with the saved item.
        RaiseEvent SavingSubstitueItems(Me, New SavingItemSubstitutionsEventArgs(savedItem, m_Substitutes.ReturnAllBusinessObjects().Where(Function(s) Not (s.IsNew AndAlso s.IsDeleted)).ToList()))
        RaiseEvent SavingSupplierList(Me, New SavingSupplierItemEventArgs(savedItem, m_SupplierList.ReturnAllBusinessObjects().Where(Function(s) Not (s.IsNew AndAlso s.IsDeleted)).ToList()))
    End Sub

    ''' <summary>
    ''' The form's resolving events are raised through these, so lookups by id share one helper.
    ''' </summary>
    Protected Overridable Sub OnResolvingCategory(ByVal e As LookupByIdEventArgs(Of Integer, Category))
        RaiseEvent ResolvingCategory(Me, e)
    End Sub

    Protected Overridable Sub OnResolvingDepartment(ByVal e As LookupByIdEventArgs(Of Integer, Department))
        RaiseEvent ResolvingDepartment(Me, e)
    End Sub

    ''' <summary>
    ''' Overridable, so a derived form can answer item lookups without raising the event.
    ''' </summary>
    Protected Overridable Sub OnResolvingItem(ByVal e As LookupByIdEventArgs(Of Integer, Item))
        RaiseEvent ResolvingItem(Me, e)
    End Sub

    Protected Overridable Sub OnResolvingItemMessage(ByVal e As LookupByIdEventArgs(Of Integer, ItemMessage))
        RaiseEvent ResolvingItemMessage(Me, e)
    End Sub

    Protected Overridable Sub OnResolvingQuantityDiscount(ByVal e As LookupByIdEventArgs(Of Integer, QuantityDiscount))
        RaiseEvent ResolvingQuantityDiscount(Me, e)
    End Sub

    Protected Overridable Sub OnResolvingSupplier(ByVal e As LookupByIdEventArgs(Of Integer, Supplier))
        RaiseEvent ResolvingSupplier(Me, e)
    End Sub

#End Region

#Region " Form State "

    ''' <summary>
    ''' The item types in the order of cmbItemType's entries.
    ''' </summary>
    Private Shared ReadOnly ItemTypes As ItemType() = {ItemType.Standard, ItemType.Serialized, ItemType.Kit, ItemType.Gasoline, ItemType.Weighed, ItemType.Voucher, ItemType.NonInventory}
    ''' <summary>
    ''' True only inside OnLoad's Try block. CanWrite reads it to keep the handlers from writing
    ''' back values that loading sets.
    ''' </summary>
    Private m_Loading As Boolean
    ''' <summary>
    ''' Supplier names by id. Cleared on each load and filled both when a supplier is added and when
    ''' a row is formatted.
    ''' </summary>
    Private ReadOnly m_SupplierNames As New Dictionary(Of Integer, String)

    ''' <summary>
    ''' The control handlers write to the item only once it is loaded, not while the designer
    ''' code or the loading sets the controls.
    ''' </summary>
    Private ReadOnly Property CanWrite As Boolean
        Get
            ' Requires both a finished load and a bound item. Before the item is assigned the
            ' handlers leave everything alone.
            Return Not m_Loading AndAlso Item IsNot Nothing
        End Get
    End Property

#End Region

    ''' <summary>
    ''' One row of the custom quantity discount price table: a quantity and its price at each level.
    ''' </summary>
    Public Class QuantityDiscountPriceTableEntry
        ''' <summary>
        ''' Copied to QuantityN of the discount, with N being the row position plus one.
        ''' </summary>
        Public Property Quantity() As Double
        ''' <summary>
        ''' The base price for the quantity. PriceA to PriceC go to the A, B and C price fields of
        ''' the same row.
        ''' </summary>
        Public Property Price() As Decimal
        Public Property PriceA() As Decimal
        Public Property PriceB() As Decimal
        Public Property PriceC() As Decimal
    End Class
End Class
End Namespace
