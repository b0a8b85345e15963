' Loads the item's picture, raises the form's request events, resets the form to new-item
' defaults, and keeps dependent controls in step with cached selections. OnLoad first fills the
' caption, tax, schedule and quantity discount controls, then calls ResetForm, which rewrites only
' the tabs whose initialized flags are set. ResetForm then clears every flag, cache and
' deleted-entry list and sets up the general tab again. Each overridable On* method checks its
' argument and raises the matching event, so a handler can answer through e. UpdateItemTaxComboBox
' shows this: it reads args.Selection after OnRequestingDefaultItemTax returns.
#Region " Imports "

Imports RALVELIX.Common
Imports RALVELIX.Common.Forms
Imports RALVELIX.Data
Imports RALVELIX.Pos
Imports RALVELIX.Pos.Editors
Imports RALVELIX.Pos.Entities
Imports RALVELIX.RmsInterop
Imports System.Drawing
Imports System.Globalization

#End Region


Partial Public Class ItemPropertiesForm
    Inherits RalvelixForm


    ''' <summary>
    ''' Puts the picture named in rsbPictureName into pbItemPicture. When the name is empty, the
    ''' method returns at once and the current picture stays, so the caller must clear the box
    ''' itself if it needs that.
    ''' </summary>
    Private Sub LoadItemImage()
        Dim picture_name As String = rsbPictureName.Text
        If String.IsNullOrEmpty(picture_name) Then
            Return
        End If

        ' An empty PictureDirectory falls back to the user's Personal folder, so a bare file name
        ' still resolves to a full path.
        Dim picture_directory As String = PictureDirectory
        If String.IsNullOrEmpty(picture_directory) Then
            ' if no picture directory is specified in the options, let's 
            ' default to the "My Documents" directory
            picture_directory = _
                Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        End If

        Try

            ' Image.FromFile throws on a missing or unreadable file and keeps the file open while
            ' the image lives; any failure here goes to the Catch below.
            Dim item_image As Image = Image.FromFile( _
                My.Computer.FileSystem.CombinePath( _
                    picture_directory, picture_name _
                ) _
            )
            ' Only images larger than the box are zoomed down. For example, an 800x600 image in a
            ' 200x150 box gets Zoom, while a 100x80 image gets CenterImage and is shown at its own
            ' size.
            Dim item_image_size As SizeF = item_image.PhysicalDimension
            Dim picture_box_size As SizeF = pbItemPicture.ClientSize
            If item_image_size.Height > picture_box_size.Height OrElse _
               item_image_size.Width > picture_box_size.Width Then

                pbItemPicture.SizeMode = PictureBoxSizeMode.Zoom
            Else

                pbItemPicture.SizeMode = PictureBoxSizeMode.CenterImage
            End If
            ' The new image goes in before the old one is disposed, so the picture box never
            ' refers to an image that has already been disposed.
            Dim previous_image As Image = pbItemPicture.Image
            pbItemPicture.Image = item_image
            If previous_image IsNot Nothing Then
                previous_image.Dispose()
            End If
        Catch Ex As Exception

            ' just leave the picture box blank...
            Dim shown_image As Image = pbItemPicture.Image
            ' On any load failure the box is emptied and its old image disposed, so the previous
            ' item's picture is not left on screen.
            pbItemPicture.Image = Nothing
            If shown_image IsNot Nothing Then
                shown_image.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Checks e through ExceptionHelper before raising AddingAlias. A derived form that overrides
    ''' this should call the base method, or the event is never raised.
    ''' </summary>
    Protected Overridable Sub OnAddingAlias _
        (ByVal e As SelectingEntityEventArgs(Of String, IEnumerable(Of IItemAlias), IItemAlias))

        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(SelectingEntityEventArgs(Of String, IEnumerable(Of IItemAlias), IItemAlias)))
        End If

        ' If no handler is attached, RaiseEvent does nothing and e comes back to the caller
        ' unchanged.
        RaiseEvent AddingAlias(Me, e)
    End Sub

    ''' <summary>
    ''' Follows the same check-then-raise pattern, for adding a serial entry.
    ''' </summary>
    Protected Overridable Sub OnAddingSerialEntry(ByVal e As SelectingEntityEventArgs(Of ISerialEntry))

        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(SelectingEntityEventArgs(Of ISerialEntry)))
        End If

        RaiseEvent AddingSerialEntry(Me, e)
    End Sub

    ''' <summary>
    ''' Follows the same check-then-raise pattern, for adding a substitution.
    ''' </summary>
    Protected Overridable Sub OnAddingSubstitution _
        (ByVal e As SelectingEntityEventArgs(Of IItemSubstitution))

        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(SelectingEntityEventArgs(Of IItemSubstitution)))
        End If

        RaiseEvent AddingSubstitution(Me, e)
    End Sub

    ''' <summary>
    ''' Follows the same check-then-raise pattern; the item-and-supplier argument type lets a
    ''' handler pick a supplier entry for an item.
    ''' </summary>
    Protected Overridable Sub OnAddingSupplier _
        (ByVal e As SelectingEntityEventArgs(Of IItem, ISupplierListEntry))

        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(SelectingEntityEventArgs(Of IItem, ISupplierListEntry)))
        End If

        RaiseEvent AddingSupplier(Me, e)
    End Sub

    ''' <summary>
    ''' Raised before an alias is removed, so a handler can validate the deletion through e.
    ''' </summary>
    Protected Overridable Sub OnDeletingAlias _
        (ByVal e As ValidateEntityEventArgs(Of IItemAlias))

        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(ValidateEntityEventArgs(Of IItemAlias)))
        End If

        RaiseEvent DeletingAlias(Me, e)
    End Sub

    ''' <summary>
    ''' Follows the deletion pattern of OnDeletingAlias, for serial entries.
    ''' </summary>
    Protected Overridable Sub OnDeletingSerialEntry _
        (ByVal e As ValidateEntityEventArgs(Of ISerialEntry))

        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(ValidateEntityEventArgs(Of ISerialEntry)))
        End If

        RaiseEvent DeletingSerialEntry(Me, e)
    End Sub

    ''' <summary>
    ''' Follows the deletion pattern of OnDeletingAlias, for substitutions.
    ''' </summary>
    Protected Overridable Sub OnDeletingSubstitution _
        (ByVal e As ValidateEntityEventArgs(Of IItemSubstitution))

        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(ValidateEntityEventArgs(Of IItemSubstitution)))
        End If

        RaiseEvent DeletingSubstitution(Me, e)
    End Sub

    ''' <summary>
    ''' Follows the deletion pattern of OnDeletingAlias, for supplier list entries.
    ''' </summary>
    Protected Overridable Sub OnDeletingSupplier _
        (ByVal e As ValidateEntityEventArgs(Of ISupplierListEntry))

        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(ValidateEntityEventArgs(Of ISupplierListEntry)))
        End If

        RaiseEvent DeletingSupplier(Me, e)
    End Sub

    ''' <summary>
    ''' The argument takes an array of CustomCaptionStyle as the lookup key, so one event can ask
    ''' for several caption styles at once.
    ''' </summary>
    Protected Overridable Sub OnListingCustomCaptions _
        (ByVal e As LookupListEventArgs(Of CustomCaptionStyle(), ICustomCaption))

        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupListEventArgs(Of CustomCaptionStyle(), ICustomCaption)))
        End If

        RaiseEvent ListingCustomCaptions(Me, e)
    End Sub

    ''' <summary>
    ''' Follows the same lookup-list pattern, for the item tax list.
    ''' </summary>
    Protected Overridable Sub OnListingItemTaxes _
        (ByVal e As LookupListEventArgs(Of IItemTax))

        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupListEventArgs(Of IItemTax)))
        End If

        RaiseEvent ListingItemTaxes(Me, e)
    End Sub

    ''' <summary>
    ''' Takes an array of QuantityDiscountType as the lookup key, like OnListingCustomCaptions.
    ''' </summary>
    Protected Overridable Sub OnListingQuantityDiscounts _
        (ByVal e As LookupListEventArgs(Of QuantityDiscountType(), IQuantityDiscount))

        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupListEventArgs(Of QuantityDiscountType(), IQuantityDiscount)))
        End If

        RaiseEvent ListingQuantityDiscounts(Me, e)
    End Sub

    ''' <summary>
    ''' Follows the same lookup-list pattern, for schedules.
    ''' </summary>
    Protected Overridable Sub OnListingSchedules _
        (ByVal e As LookupListEventArgs(Of ISchedule))

        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupListEventArgs(Of ISchedule)))
        End If

        RaiseEvent ListingSchedules(Me, e)
    End Sub

    ''' <summary>
    ''' These Integer-keyed lookups list serial numbers, substitutes or suppliers for one key value.
    ''' </summary>
    Protected Overridable Sub OnListingSerialNumbers _
        (ByVal e As LookupListEventArgs(Of Integer, ISerialEntry))

        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupListEventArgs(Of Integer, ISerialEntry)))
        End If

        RaiseEvent ListingSerialNumbers(Me, e)
    End Sub

    Protected Overridable Sub OnListingItemSubstitutes _
        (ByVal e As LookupListEventArgs(Of Integer, IItemSubstitution))

        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupListEventArgs(Of Integer, IItemSubstitution)))
        End If

        RaiseEvent ListingItemSubstitutes(Me, e)
    End Sub

    Protected Overridable Sub OnListingSuppliersForItem _
        (ByVal e As LookupListEventArgs(Of Integer, ISupplierListEntry))

        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupListEventArgs(Of Integer, ISupplierListEntry)))
        End If

        RaiseEvent ListingSuppliersForItem(Me, e)
    End Sub

    ''' <summary>
    ''' The wait cursor covers all of the loading work, and Finally puts the default cursor back
    ''' even when the Item check throws.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        Cursor = Cursors.WaitCursor
        Try

            ' The base OnLoad runs first, so Load event handlers run before any of the setup
            ' below.
            MyBase.OnLoad(e)

            ' In the designer there is no Item to show, so setup stops here.
            If DesignMode Then
                Return
            End If

            ' Every later step, down to UpdateFormTitle, reads Item, so a missing item is rejected
            ' before anything is filled in.
            If Item Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("Item", GetType(IItem))
            End If

            InitializeCustomCaptions()

            ' The tax controls must exist before their visibility is updated, which is why these
            ' two calls come in this order.
            InitializeItemTaxControls()
            UpdateVisibleItemTaxControls()

            InitializeScheduleComboBoxes()

            InitializeQuantityDiscountComboBoxes()

            ' ResetForm sets SelectedIndex 0 on combo boxes such as cmbSaleSchedule and
            ' cmbBlockSalesSchedule, so the combo setup above must finish before this call.
            ResetForm()

            ' ActiveControl and Focus both point at the lookup code box, so the user can type
            ' there as soon as the form shows.
            ActiveControl = txtItemLookupCode
            txtItemLookupCode.Focus()
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' UpdateItemTaxComboBox calls this for new items and uses e.Selection if a handler sets it.
    ''' </summary>
    Protected Overridable Sub OnRequestingDefaultItemTax _
        (ByVal e As SelectingEntityEventArgs(Of IItemTax))

        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(SelectingEntityEventArgs(Of IItemTax)))
        End If

        RaiseEvent RequestingDefaultItemTax(Me, e)
    End Sub

    ''' <summary>
    ''' The department comes with the category lookup, which is why the category browser is only
    ''' enabled once a department is cached.
    ''' </summary>
    Protected Overridable Sub OnSelectingCategory _
        (ByVal e As LookupEventArgs(Of IDepartment, ICategory, ICategory))

        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupEventArgs(Of IDepartment, ICategory, ICategory)))
        End If

        RaiseEvent SelectingCategory(Me, e)
    End Sub

    Protected Overridable Sub OnSelectingDepartment _
        (ByVal e As LookupEventArgs(Of IDepartment, IDepartment))

        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupEventArgs(Of IDepartment, IDepartment)))
        End If

        RaiseEvent SelectingDepartment(Me, e)
    End Sub

    Protected Overridable Sub OnSelectingItemMessage _
        (ByVal e As LookupEventArgs(Of IItemMessage, IItemMessage))

        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupEventArgs(Of IItemMessage, IItemMessage)))
        End If

        RaiseEvent SelectingItemMessage(Me, e)
    End Sub

    Protected Overridable Sub OnSelectingParentItem _
        (ByVal e As LookupEventArgs(Of IItem, IItem))

        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupEventArgs(Of IItem, IItem)))
        End If

        RaiseEvent SelectingParentItem(Me, e)
    End Sub

    Protected Overridable Sub OnSelectingTagAlongItem _
        (ByVal e As LookupEventArgs(Of IItem, IItem))

        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupEventArgs(Of IItem, IItem)))
        End If

        RaiseEvent SelectingTagAlongItem(Me, e)
    End Sub

    ''' <summary>
    ''' Lets a handler judge through e whether a lookup code is unique.
    ''' </summary>
    Protected Overridable Sub OnValidatingUniqueLookupCode _
        (ByVal e As ValidateEntityEventArgs(Of String))

        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(ValidateEntityEventArgs(Of String)))
        End If

        RaiseEvent ValidatingUniqueLookupCode(Me, e)
    End Sub

    ''' <summary>
    ''' Rebuilds the custom quantity discount grid with exactly four blank rows, then selects its
    ''' top-left cell.
    ''' </summary>
    Private Sub PopulateQuantityDiscountDataGridView()
        ' The grid will always show the four custom quantity 
        ' discount selections, whether they have been assigned
        ' values or not.  The values can appear on the grid
        ' as empty strings.

        ' Currently a four row grid does not scroll; however,
        ' if that were to change for whatever reason, this does
        ' have to be adapted to handle the situation.

        bsCustomQuantityDiscount.Clear()

        ' The counter runs from 1 to 4, giving four AddNew calls after the Clear.
        Dim row As Integer = 1
        Do While row <= 4
            bsCustomQuantityDiscount.AddNew()
            row += 1
        Loop

        ' Selecting cell (0, 0) needs at least one row; the loop just above always supplies four.
        dgvPricingTable.CurrentCell = dgvPricingTable.Item(0, 0)
    End Sub

    ''' <summary>
    ''' RemoveHandler does nothing when the handler is not attached, so these three Remove methods
    ''' can run any number of times. ResetForm calls all of them before it writes the cost, price
    ''' and margin boxes, and nothing in this file attaches the handlers again.
    ''' </summary>
    Private Sub RemoveCostChangeHandlers()
        RemoveHandler rtxtCost.Validated, AddressOf Cost_Validated
        RemoveHandler rtxtGeneralCost.Validated, AddressOf Cost_Validated
    End Sub

    Private Sub RemovePriceChangeHandlers()
        RemoveHandler rtxtPrice.Validated, AddressOf Price_Validated
        RemoveHandler rtxtGeneralPrice.Validated, AddressOf Price_Validated
    End Sub

    Private Sub RemoveProfitMarginChangeHandlers()
        RemoveHandler rtxtProfitMargin.Validated, AddressOf ProfitMargin_Validated
        RemoveHandler rtxtGeneralProfitMargin.Validated, AddressOf ProfitMargin_Validated
    End Sub

    ''' <summary>
    ''' Overridable: a derived form can add its own resets but should call this base method, which
    ''' also clears the flags and caches.
    ''' </summary>
    Protected Overridable Sub ResetForm()
        ' Reset the form back to 'new item' defaults.

        Dim culture As CultureInfo = My.Application.Culture
        ' Zero is formatted in the application culture. With en-US, C3 gives "$0.000", C gives
        ' "$0.00" and G gives "0", so cost fields show three decimals and price fields show two.
        Dim amountField As String = (0D).ToString("C3", culture)
        Dim percentField As String = (0D).ToString("P", culture)
        Dim currencyField As String = (0D).ToString("C", culture)
        Dim valueField As String = (0D).ToString("G", culture)

        RemoveCostChangeHandlers()
        RemovePriceChangeHandlers()
        RemoveProfitMarginChangeHandlers()

        ' Layout stays suspended while many controls change and is resumed, with a layout pass, at
        ' the end of the method.
        Me.SuspendLayout()

        txtItemLookupCode.Clear()
        txtDescription.Clear()
        txtExtendedDescription.Clear()
        txtSubDescription1.Clear()
        txtSubDescription2.Clear()
        txtSubDescription3.Clear()

        ' These two combo boxes are reset without a guard, so they must already hold items when
        ' ResetForm runs.
        cmbBarcode.SelectedIndex = 0
        cmbItemType.SelectedIndex = 0

        rsbDepartment.Clear()
        rsbCategory.Clear()

        ' Setting SelectedIndex to 0 on an empty combo box throws, so the tax combo is only reset
        ' when its binding source has entries.
        If bsItemTaxes.Count > 0 Then
            cmbItemTax.SelectedIndex = 0
        End If
        chkTaxable.Checked = False

        ' General subtab
        rtxtGeneralPrice.Text = currencyField
        rtxtGeneralCost.Text = amountField
        ' The margin box gets a not-applicable abbreviation from the resources instead of a
        ' formatted zero.
        rtxtGeneralProfitMargin.Text = My.Resources.NotApplicableAbbreviation

        ' Inventory subtab
        If _InventoryTabIntialized Then
            ' Tabs whose flag is not set are skipped; all flags are cleared below, so those tabs
            ' are set up from scratch later either way.
            rtxtQuantity.Text = valueField
            rtxtQuantityCommitted.Text = valueField
            txtOnOrder.Text = valueField
            txtTransferOut.Text = valueField
            txtUnitOfMeasure.Clear()
            txtQuantityOffline.Text = valueField
            txtDateCreated.Clear()
            txtLastReceived.Clear()
            txtLastOrdered.Clear()
            txtLastSold.Clear()
            txtLastCost.Text = amountField
            rtxtReplacementCost.Text = amountField
            rtxtRestockLevel.Text = valueField
            rtxtReorderPoint.Text = valueField
        End If

        ' Supplier subtab
        If _SuppliersTabInitialized Then
            bsSupplierEntries.Clear()
        End If

        ' Pricing subtab
        If _PricingTabInitialized Then
            rtxtPrice.Text = currencyField
            rtxtCost.Text = amountField
            rtxtProfitMargin.Text = My.Resources.NotApplicableAbbreviation
            rtxtPriceLevelA.Text = currencyField
            rtxtPriceLevelB.Text = currencyField
            rtxtPriceLevelC.Text = currencyField
            rtxtMsrp.Text = currencyField
            rtxtLowerBound.Text = currencyField
            rtxtUpperBound.Text = currencyField
            chkOnSale.Checked = False
            rtxtSalePrice.Text = currencyField
            rdoSaleSchedule.Checked = True
            dtpSaleStartDate.Checked = False
            ' Each date picker is left unchecked, with its value moved to the current time, so no
            ' sale date is in effect.
            dtpSaleStartDate.Value = DateTime.Now
            dtpSaleEndDate.Checked = False
            dtpSaleEndDate.Value = DateTime.Now
            ' This relies on InitializeScheduleComboBoxes having filled the combo in OnLoad; on an
            ' empty combo the assignment would throw.
            cmbSaleSchedule.SelectedIndex = 0
            rtxtBuydownPrice.Text = currencyField
            rtxtBuydownQuantity.Text = valueField
        End If

        ' Discount subtab
        If _DiscountTabInitialized Then
            rdoNoDiscount.Checked = True
            ' The mix-and-match and buy-X-get-Y combo boxes are only reset when they have entries,
            ' for the same reason as the tax combo.
            If bsMixAndMatchDiscounts.Count > 0 Then
                cmbMixAndMatch.SelectedIndex = 0
            End If
            If bsBuyXGetYDiscounts.Count > 0 Then
                cmbBuyXGetY.SelectedIndex = 0
            End If
            chkDiscountOddItems.Checked = False
            ' Refills the grid with four blank rows instead of just clearing it.
            PopulateQuantityDiscountDataGridView()
        End If

        ' Commission subtab
        If _CommissionTabInitialized Then
            rdoCommissionByRep.Checked = True
            rtxtCommistionAmount.Text = currencyField
            rtxtCommissionPercentOfSale.Text = percentField
            rtxtCommissionPercentOfProfit.Text = percentField
            rtxtCommissionMaximum.Text = currencyField
        End If

        ' Alias subtab
        If _AliasTabInitialized Then
            bsAliases.Clear()
        End If

        ' Substitutes subtab
        If _SubstitutionsTabInitialized Then
            bsSubstitutes.Clear()
        End If


        ' Special subtab
        If _SpecialTabInitialized Then
            rsbTagAlongItem.Clear()
            rtxtTagAlongQuantity.Clear()
            rsbParentItem.Clear()
            rtxtChildQuantity.Clear()
            rsbItemMessage.Clear()
            txtBinLocation.Clear()
            rtxtWeight.Text = valueField
            rtxtTareWeight.Text = valueField
            rtxtTareWeightPercent.Text = valueField
            txtNotes.Clear()
            rsbPictureName.Clear()
        End If

        ' Serial subtab
        If _SerialTabInitialized Then
            rdo1SerialNumber.Checked = True
            bsSerialNumbers.Clear()
        End If

        ' Kit subtab
        If _KitTabInitialized Then

        End If

        ' Options subtab
        If _OptionsTabInitialized Then
            chkMustEnterPriceAtPos.Checked = False
            chkAcceptFoodStamps.Checked = False
            chkQuantityEntryNotAllowed.Checked = False
            chkItemNotDiscountable.Checked = False
            chkWebItem.Checked = False
            chkInactive.Checked = False
            chkDoNotOrder.Checked = False
            chkBlockSales.Checked = False
            txtBlockSalesReason.Clear()
            rdtpBlockSalesBeforeDate.Checked = False
            rdtpBlockSalesBeforeDate.Value = DateTime.Now
            rdtpBlockSalesAfterDate.Checked = False
            rdtpBlockSalesAfterDate.Value = DateTime.Now
            cmbBlockSalesSchedule.SelectedIndex = 0
        End If

        ' Vendor Data subtab
        ' There appears to be no vendor data subtab.

        ' Reset all initialization flags
        _AliasTabInitialized = False
        ' Flags, cached selections and deleted-entry lists are cleared only after the tab controls
        ' are reset, because the checks above read the flags.
        _CachedCategory = Nothing
        _CachedDepartment = Nothing
        _CachedItemTax = Nothing
        _CachedItemMessage = Nothing
        _CachedParentItem = Nothing
        _CachedPrimarySupplier = Nothing
        _CachedQuantityDiscount = Nothing
        _CachedTagalongItem = Nothing
        _CommissionTabInitialized = False
        ' Emptying the deleted-entry lists means nothing removed before the reset is carried
        ' forward.
        _DeletedAliases.Clear()
        _DeletedSerialEntries.Clear()
        _DeletedSubstitutes.Clear()
        _DeletedSupplierEntries.Clear()
        _DiscountTabInitialized = False
        ' The general tab's flag is cleared too, although InitializeGeneralTab runs again just
        ' below.
        _GeneralTabIntialized = False
        _InventoryTabIntialized = False
        _KitTabInitialized = False
        _OptionsTabInitialized = False
        _PricingTabInitialized = False
        _SerialTabInitialized = False
        _SpecialTabInitialized = False
        _SubstitutionsTabInitialized = False
        _SuppliersTabInitialized = False
        _UseCustomerTax = False

        ' The general tab is brought to the front before it is set up, so the user sees a freshly
        ' initialized tab.
        tcMain.SelectTab(tpGeneral)

        InitializeGeneralTab()

        ' The title is built from Item, so it shows whatever description and lookup code Item
        ' holds at this point.
        UpdateFormTitle()

        Me.ResumeLayout(True)
    End Sub

    ''' <summary>
    ''' The reason box and both radio buttons depend only on chkBlockSales. The date and schedule
    ''' controls also need their own radio button checked. For example, with the box checked and
    ''' rdoBlockBySchedule selected, cmbBlockSalesSchedule is enabled and both date pickers are
    ''' disabled.
    ''' </summary>
    Private Sub UpdateBlockSalesControls()
        lblBlockSalesReason.Enabled = chkBlockSales.Checked
        txtBlockSalesReason.Enabled = chkBlockSales.Checked
        rdoBlockSalesForPeriod.Enabled = chkBlockSales.Checked
        lblBlockSalesBefore.Enabled = (chkBlockSales.Checked AndAlso rdoBlockSalesForPeriod.Checked)
        rdtpBlockSalesBeforeDate.Enabled = (chkBlockSales.Checked AndAlso rdoBlockSalesForPeriod.Checked)
        lblBlockSalesAfter.Enabled = (chkBlockSales.Checked AndAlso rdoBlockSalesForPeriod.Checked)
        rdtpBlockSalesAfterDate.Enabled = (chkBlockSales.Checked AndAlso rdoBlockSalesForPeriod.Checked)
        rdoBlockBySchedule.Enabled = chkBlockSales.Checked
        lblBlockSalesSchedule.Enabled = (chkBlockSales.Checked AndAlso rdoBlockBySchedule.Checked)
        cmbBlockSalesSchedule.Enabled = (chkBlockSales.Checked AndAlso rdoBlockBySchedule.Checked)
    End Sub

    ''' <summary>
    ''' Shows the cached category's name, or a bracketed "none" label when there is none. The
    ''' browser is enabled only when a department is cached, whether or not a category is.
    ''' </summary>
    Private Sub UpdateCategorySelectionBrowser()
        If _CachedCategory Is Nothing Then
            rsbCategory.Text = My.Resources.BracketedNoneLabel
        Else
            rsbCategory.Text = _CachedCategory.Name
        End If
        rsbCategory.Enabled = (_CachedDepartment IsNot Nothing)
    End Sub

    Private Sub UpdateChildQuantityTextBox()
        ' Child quantity can only be edited while a parent item is cached.
        rtxtChildQuantity.ReadOnly = (_CachedParentItem Is Nothing)
    End Sub

    Private Sub UpdateCommissionControls()
        ' Disable all commission control if no "by schedule"
        ' radio button is selected.

        lblFixedAmount.Enabled = rdoCommissionBySchedule.Checked
        ' Every label and box here follows rdoCommissionBySchedule, so choosing any other
        ' commission option disables them all.
        rtxtCommistionAmount.Enabled = rdoCommissionBySchedule.Checked
        lblPercentOfSale.Enabled = rdoCommissionBySchedule.Checked
        rtxtCommissionPercentOfSale.Enabled = rdoCommissionBySchedule.Checked
        lblPercentOfProfit.Enabled = rdoCommissionBySchedule.Checked
        rtxtCommissionPercentOfProfit.Enabled = rdoCommissionBySchedule.Checked
        lblMaximumCommission.Enabled = rdoCommissionBySchedule.Checked
        rtxtCommissionMaximum.Enabled = rdoCommissionBySchedule.Checked
    End Sub

    ''' <summary>
    ''' Matches UpdateCategorySelectionBrowser, but the department browser is never disabled.
    ''' </summary>
    Private Sub UpdateDepartmentSelectionBrowser()
        If _CachedDepartment Is Nothing Then
            rsbDepartment.Text = My.Resources.BracketedNoneLabel
        Else
            rsbDepartment.Text = _CachedDepartment.Name
        End If
    End Sub

    ''' <summary>
    ''' Item.Description is format argument {0} and Item.ItemLookupCode is {1}; the resource string
    ''' decides where each appears in the title.
    ''' </summary>
    Private Sub UpdateFormTitle()
        Me.Text = String.Format( _
            My.Application.Culture, _
            My.Resources.ItemPropertiesFormTitle, _
            Item.Description, Item.ItemLookupCode _
        )
    End Sub

    ''' <summary>
    ''' When UseCustomerTax is set, the combo box is left exactly as it is.
    ''' </summary>
    Private Sub UpdateItemTaxComboBox()
        If UseCustomerTax Then
            Return
        End If

        ' For a new item, a handler may supply a default tax; if it leaves Selection as Nothing,
        ' the cached tax is kept.
        If Item.IsNew Then
            Dim args As New SelectingEntityEventArgs(Of IItemTax)()
            OnRequestingDefaultItemTax(args)
            If (args.Selection IsNot Nothing) Then
                _CachedItemTax = args.Selection
            End If
        End If
        ' IndexOf gives -1 when the cached tax is Nothing or not in the list; the code then falls
        ' back to the first entry, or leaves the combo alone when the list is empty.
        Dim index As Integer = bsItemTaxes.IndexOf(_CachedItemTax)
        If (index >= 0) Then
            bsItemTaxes.Position = index
        ElseIf bsItemTaxes.Count > 0 Then
            cmbItemTax.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' The indexes follow the combo's item order: 0 Standard, 1 Serialized, 2 Kit, 3 Gasoline, 4
    ''' Weighed, 5 Voucher, 6 NonInventory. Reordering the combo items requires
    ''' changing these. An item type not listed here leaves the current selection unchanged.
    ''' </summary>
    Private Sub UpdateItemTypeComboBox()
        Select Case Item.ItemType
            Case Entities.ItemType.Standard
                cmbItemType.SelectedIndex = 0
            Case Entities.ItemType.Serialized
                cmbItemType.SelectedIndex = 1
            Case Entities.ItemType.Kit
                cmbItemType.SelectedIndex = 2
            Case Entities.ItemType.Gasoline
                cmbItemType.SelectedIndex = 3
            Case Entities.ItemType.Weighed
                cmbItemType.SelectedIndex = 4
            Case Entities.ItemType.Voucher
                cmbItemType.SelectedIndex = 5
            Case Entities.ItemType.NonInventory
                cmbItemType.SelectedIndex = 6
        End Select
    End Sub

End Class
