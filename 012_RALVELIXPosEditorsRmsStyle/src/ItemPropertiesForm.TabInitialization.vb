Imports RALVELIX.Data
Imports RALVELIX.Pos.Entities

Partial Public Class ItemPropertiesForm
    Inherits RALVELIX.Common.Forms.RalvelixForm

#Region "Initialize Sub-Controls for Different Tabs"

    ''' <summary>
    ''' Entries are added in a fixed order because InitializeGeneralTab selects one by position from
    ''' BarcodeFormat. Inserting or moving an entry shifts every format after it.
    ''' </summary>
    Private Sub InitializeBarcodeComboBox()
        cmbBarcode.BeginUpdate()
        cmbBarcode.Items.Add(My.Resources.None)
        cmbBarcode.Items.Add(My.Resources.BarcodeType_2of5)
        cmbBarcode.Items.Add(My.Resources.BarcodeType_Interleaved2of5)
        cmbBarcode.Items.Add(My.Resources.BarcodeType_3of9)
        cmbBarcode.Items.Add(My.Resources.BarcodeType_Codabar)
        cmbBarcode.Items.Add(My.Resources.BarcodeType_3of9Extended)
        cmbBarcode.Items.Add(My.Resources.BarcodeType_Code128A)
        cmbBarcode.Items.Add(My.Resources.BarcodeType_Code128B)
        cmbBarcode.Items.Add(My.Resources.BarcodeType_Code128C)
        cmbBarcode.Items.Add(My.Resources.BarcodeType_UPCA)
        cmbBarcode.Items.Add(My.Resources.BarcodeType_MSI)
        cmbBarcode.Items.Add(My.Resources.BarcodeType_Code93)
        cmbBarcode.Items.Add(My.Resources.BarcodeType_ExtendedCode93)
        cmbBarcode.Items.Add(My.Resources.BarcodeType_EAN13)
        cmbBarcode.Items.Add(My.Resources.BarcodeType_EAN8)
        cmbBarcode.Items.Add(My.Resources.BarcodeType_PostNet)
        cmbBarcode.EndUpdate()
    End Sub

    Private Sub InitializeCustomCaptions()
        ' Go to the database and get the custom captions for Item Properties form.
        Dim args As LookupListEventArgs(Of Entities.CustomCaptionStyle(), Entities.ICustomCaption) = _
            New LookupListEventArgs(Of Entities.CustomCaptionStyle(), Entities.ICustomCaption) _
            (New Entities.CustomCaptionStyle() {Entities.CustomCaptionStyle.ItemSubDescription1, Entities.CustomCaptionStyle.ItemSubDescription2, Entities.CustomCaptionStyle.ItemSubDescription3})

        ' The handler fills args.Results, and the loop below throws if it is left as Nothing.
        OnListingCustomCaptions(args)

        ' For each of the captions we get back from the database,
        ' identify which one they are, so we can update the correct label.
        For Each custom_caption As Entities.ICustomCaption In args.Results
            ' A style the handler does not return leaves its label's designer text. If a style
            ' comes back twice, the later caption wins.
            If (custom_caption.Style = Entities.CustomCaptionStyle.ItemSubDescription1) Then
                lblSubDescription1.Text = custom_caption.Caption
            End If
            If (custom_caption.Style = Entities.CustomCaptionStyle.ItemSubDescription2) Then
                lblSubDescription2.Text = custom_caption.Caption
            End If
            If (custom_caption.Style = Entities.CustomCaptionStyle.ItemSubDescription3) Then
                lblSubDescription3.Text = custom_caption.Caption
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each tab initializer sets its flag only at the end, so if a step throws, the next call
    ''' starts that tab over.
    ''' </summary>
    Private Sub InitializeCommissionTab()
        ' Only initialize this tab once.
        If (Me._CommissionTabInitialized = True) Then
            ' Already initialized the commission tab, no need to do anything here.
            Exit Sub
        End If

        ' Place the commission settings for this Item into the textboxes.
        With Me.Item

            ' Default Commission Type
            Select Case .CommissionMode
                ' A mode other than these three leaves all three radio buttons as they were.
                Case Entities.CommissionMode.BySaleRepresentative
                    Me.rdoCommissionByRep.Checked = True
                Case Entities.CommissionMode.BySchedule
                    Me.rdoCommissionBySchedule.Checked = True
                Case Entities.CommissionMode.NoCommission
                    Me.rdoNoCommission.Checked = True
            End Select

            ' Commission Settings
            Me.rtxtCommistionAmount.Text = .CommissionAmount.ToString("C", My.Application.Culture)
            ' "P" multiplies by 100, so these two values are stored as fractions: 0.05 shows as
            ' 5.00 %. Unlike ProfitMargin, they are not divided first.
            Me.rtxtCommissionPercentOfSale.Text = .CommissionPercentSale.ToString("P", My.Application.Culture)
            Me.rtxtCommissionPercentOfProfit.Text = .CommissionPercentProfit.ToString("P", My.Application.Culture)
            Me.rtxtCommissionMaximum.Text = .CommissionMaximum.ToString("C", My.Application.Culture)

        End With

        ' Ensure we do not initialize this tab again.
        Me._CommissionTabInitialized = True
    End Sub

    ''' <summary>
    ''' Shows the item's quantity discount by type by matching it against the combo box lists and
    ''' the pricing table rows. With no discount, only the no-discount radio button is set.
    ''' </summary>
    Private Sub InitializeDiscountTab()
        ' Only initialize this tab once.
        If (Me._DiscountTabInitialized = True) Then
            ' Already initialized the discount tab, no need to do anything here.
            Exit Sub
        End If

        Me._CachedQuantityDiscount = Item.QuantityDiscount

        If (Not _CachedQuantityDiscount Is Nothing) Then
            With _CachedQuantityDiscount
                Select Case .Type

                    Case Entities.QuantityDiscountType.BuyXGetYUnitPrice
                        Me.rdoBuyXGetY.Checked = True
                        ' Go to the datasource of the Buy X Get Y discounts and select the Discount.
                        Dim index As Integer = Me.bsBuyXGetYDiscounts.IndexOf(_CachedQuantityDiscount)
                        ' IndexOf returns -1 when the cached discount is not an entry of the Buy X
                        ' Get Y list, and then the position stays where it was. That list is
                        ' filled by InitializeQuantityDiscountComboBoxes, so that must run first.
                        If (index >= 0) Then
                            Me.bsBuyXGetYDiscounts.Position = index
                        End If

                    Case Entities.QuantityDiscountType.ItemDefined
                        Me.rdoQuantityPricing.Checked = True
                        ' Rows 0 to 3 of bsCustomQuantityDiscount must already exist before this
                        ' tab loads, since they are fetched by index below and a missing row
                        ' fails. Row n takes PriceN, PriceNA, PriceNB, PriceNC and QuantityN. The
                        ' odd-items box is set only for quantity pricing; other types leave it as
                        ' it was.
                        Me.chkDiscountOddItems.Checked = _CachedQuantityDiscount.DiscountOddItems
                        ' Populates the pricing table with previously set values
                        ' according to what the user set
                        Dim entry As QuantityDiscountPriceTableEntry = CType(bsCustomQuantityDiscount.Item(0), QuantityDiscountPriceTableEntry)
                        With entry
                            .Price = _CachedQuantityDiscount.Price1
                            .PriceA = _CachedQuantityDiscount.Price1A
                            .PriceB = _CachedQuantityDiscount.Price1B
                            .PriceC = _CachedQuantityDiscount.Price1C
                            .Quantity = _CachedQuantityDiscount.Quantity1
                        End With
                        entry = CType(bsCustomQuantityDiscount.Item(1), QuantityDiscountPriceTableEntry)
                        With entry
                            .Price = _CachedQuantityDiscount.Price2
                            .PriceA = _CachedQuantityDiscount.Price2A
                            .PriceB = _CachedQuantityDiscount.Price2B
                            .PriceC = _CachedQuantityDiscount.Price2C
                            .Quantity = _CachedQuantityDiscount.Quantity2
                        End With
                        entry = CType(bsCustomQuantityDiscount.Item(2), QuantityDiscountPriceTableEntry)
                        With entry
                            .Price = _CachedQuantityDiscount.Price3
                            .PriceA = _CachedQuantityDiscount.Price3A
                            .PriceB = _CachedQuantityDiscount.Price3B
                            .PriceC = _CachedQuantityDiscount.Price3C
                            .Quantity = _CachedQuantityDiscount.Quantity3
                        End With
                        entry = CType(bsCustomQuantityDiscount.Item(3), QuantityDiscountPriceTableEntry)
                        With entry
                            .Price = _CachedQuantityDiscount.Price4
                            .PriceA = _CachedQuantityDiscount.Price4A
                            .PriceB = _CachedQuantityDiscount.Price4B
                            .PriceC = _CachedQuantityDiscount.Price4C
                            .Quantity = _CachedQuantityDiscount.Quantity4
                        End With
                        ' Makes the first cell in the table selected.
                        Me.dgvPricingTable.CurrentCell = Me.dgvPricingTable.Item(0, 0)
                        ' ClearSelection drops the highlight but leaves (0,0) as the current cell.
                        ' Setting that cell needs at least one row and one column.
                        Me.dgvPricingTable.ClearSelection()

                    ' GrabBag and ContinuityBreak set no radio button, even though both types
                    ' appear in the combo box lists.
                    Case Entities.QuantityDiscountType.BuyXGetYPercentOff
                        ' Do nothing, we will display no selection in the dialog.

                    Case Entities.QuantityDiscountType.MixAndMatchPercentOff
                        ' Do nothing, we will display no selection in the dialog.

                    Case Entities.QuantityDiscountType.MixAndMatchUnitPrice
                        Me.rdoMixAndMatch.Checked = True
                        ' Go to the datasource of the Mix & Match discounts and select the Discount.
                        Dim index As Integer = Me.bsMixAndMatchDiscounts.IndexOf(_CachedQuantityDiscount)
                        ' Same rule as Buy X Get Y: -1 leaves the Mix & Match position unchanged.
                        If (index >= 0) Then
                            Me.bsMixAndMatchDiscounts.Position = index
                        End If

                    Case Else
                        ' Do nothing, we will display no selection in the dialog.

                End Select
            End With

        Else
            ' Set the Type to none and do nothing, display no discount.
            Me.rdoNoDiscount.Checked = True

        End If

        ' Enable or disable any controls.
        Me.UpdateQuantityDiscountControls()

        ' Ensure we do not initialize this tab again.
        Me._DiscountTabInitialized = True
    End Sub

    Private Sub InitializeGeneralTab()
        ' Only initialize this tab once.
        If (Me._GeneralTabIntialized = True) Then
            ' Already initialized the general tab, no need to do anything here.
            Exit Sub
        End If

        ' This fills the price, cost and margin boxes on both the general and pricing tabs.
        ' InitializePricingTab does not set them itself.
        Me.InitializePricingControls()
        With Me.Item
            Me.txtItemLookupCode.Text = .ItemLookupCode
            Me.txtDescription.Text = .Description
            Me.txtExtendedDescription.Text = .ExtendedDescription
            Me.txtSubDescription1.Text = .SubDescription1
            Me.txtSubDescription2.Text = .SubDescription2
            Me.txtSubDescription3.Text = .SubDescription3
            ' The index is taken straight from BarcodeFormat, so InitializeBarcodeComboBox must
            ' already have run and its entry order must match the format numbering. A value of -1
            ' clears the selection, and a value past the last entry throws.
            Me.cmbBarcode.SelectedIndex = .BarcodeFormat

            ' Figure out what type of Item we've got here.
            Me.UpdateItemTypeComboBox()

            ' Get a reference to the department and then Initialize the Department Selction Browser.
            Me._CachedDepartment = .Department
            Me.UpdateDepartmentSelectionBrowser()

            ' Get a reference to the Category and then Initialize the Category Selction Browser.
            Me._CachedCategory = .Category
            Me.UpdateCategorySelectionBrowser()

            ' Get a reference to the Item Tax and then Initialize the Item Tax Selction Browser.
            Me._CachedItemTax = .ItemTax
            Me.UpdateItemTaxComboBox()

            ' Also, if this item is taxable or not.
            Me.chkTaxable.Checked = .Taxable
        End With

        ' Ensure we do not initialize this tab again.
        Me._GeneralTabIntialized = True
    End Sub

    ''' <summary>
    ''' Fills quantities, dates, costs and restock levels. A date the item lacks shows as empty
    ''' text.
    ''' </summary>
    Private Sub InitializeInventoryTab()
        ' Only initialize this tab once.
        If (Me._InventoryTabIntialized = True) Then
            ' Already initialized the inventory tab, no need to do anything here.
            Exit Sub
        End If

        ' Retrieves the Item, making sure the values are not null.
        With Item

            ' Put all the Quantity information in place.
            Me.rtxtQuantity.Text = .Quantity.ToString("G", My.Application.Culture)
            Me.rtxtQuantityCommitted.Text = .QuantityCommitted.ToString("G", My.Application.Culture)
            ' Runs only after both quantity boxes above have been filled.
            Me.UpdateQuantityAvailableTextBox()
            Me.txtUnitOfMeasure.Text = .UnitOfMeasure

            ' Put the dates in.
            If (.DateCreated.HasValue) Then
                Me.txtDateCreated.Text = .DateCreated.Value.ToShortDateString
            Else
                Me.txtDateCreated.Text = String.Empty
            End If
            If (.LastReceived.HasValue) Then
                Me.txtLastReceived.Text = .LastReceived.Value.ToShortDateString
            Else
                Me.txtLastReceived.Text = String.Empty
            End If
            If (.LastSold.HasValue) Then
                Me.txtLastSold.Text = .LastSold.Value.ToShortDateString
            Else
                Me.txtLastSold.Text = String.Empty
            End If

            ' Put the Cost information in place.
            Me.txtLastCost.Text = .LastCost.ToString("C3", My.Application.Culture)
            ' Costs here keep three decimals and prices two.
            Me.rtxtReplacementCost.Text = .ReplacementCost.ToString("C3", My.Application.Culture)

            ' Put the Restocking information in place.
            Me.rtxtRestockLevel.Text = .RestockLevel.ToString("G", My.Application.Culture)
            Me.rtxtReorderPoint.Text = .ReorderPoint.ToString("G", My.Application.Culture)

        End With

        ' Ensure we do not initialize this tab again.
        Me._InventoryTabIntialized = True
    End Sub

    Private Sub InitializeItemTaxControls()

        ' With customer tax in use, bsItemTaxes is left exactly as it is, without even the stub.
        If (Me.UseCustomerTax = True) Then
            Exit Sub
        End If

        ' Clear the binding source, we'll have to re-generate the list each time the form is loaded.
        Me.bsItemTaxes.SuspendBinding()
        ' Binding is suspended while the list is rebuilt, so bound controls do not react to each
        ' Add. The ItemTaxStub added next stays at index 0 and stands for no tax.
        ' ResetBindings(False) then reports a changed list with an unchanged item type.
        Me.bsItemTaxes.Clear()

        ' Add the 'null' tax stub.
        Me.bsItemTaxes.Add(New ItemTaxStub)

        ' Ask the Interop for Item Taxes and add them to the datasource of the control.
        Dim y As LookupListEventArgs(Of IItemTax) = New LookupListEventArgs(Of IItemTax)
        OnListingItemTaxes(y)

        ' Results must not be Nothing here, because ToArray throws on it. The array gives the loop
        ' a count taken once.
        Dim item_taxes As IEnumerable(Of IItemTax) = y.Results.ToArray
        For i As Integer = 0 To item_taxes.Count - 1
            Me.bsItemTaxes.Add(item_taxes.ElementAtOrDefault(i))
        Next

        ' Reset bindings on the bindingsource.
        Me.bsItemTaxes.ResumeBinding()
        Me.bsItemTaxes.ResetBindings(False)
    End Sub

    ''' <summary>
    ''' Entries are added in a fixed order, so each item type's index is its position here.
    ''' </summary>
    Private Sub InitializeItemTypeComboBox()
        cmbItemType.BeginUpdate()
        cmbItemType.Items.Add(My.Resources.ItemType_Standard)
        cmbItemType.Items.Add(My.Resources.ItemType_Serialized)
        cmbItemType.Items.Add(My.Resources.ItemType_Kit)
        cmbItemType.Items.Add(My.Resources.ItemType_Gasoline)
        cmbItemType.Items.Add(My.Resources.ItemType_Weighted)
        cmbItemType.Items.Add(My.Resources.ItemType_Voucher)
        cmbItemType.Items.Add(My.Resources.ItemType_NonInventory)
        cmbItemType.EndUpdate()
    End Sub

    Private Sub InitializeKitDataGridView()
        Me.dgvKit.AutoGenerateColumns = False
        ' Columns are cleared before adding, so a second call does not duplicate them. With
        ' auto-generation off, binding adds no columns of its own.
        Me.dgvKit.Columns.Clear()
        Me.dgvKit.Columns.AddRange(EntityColumnManager.GenerateItemPropertiesKitColumns)
    End Sub

    Private Sub InitializeMemberOfDataGridView()
        Me.dgvMemberOf.AutoGenerateColumns = False
        Me.dgvMemberOf.Columns.Clear()
        Me.dgvMemberOf.Columns.AddRange(EntityColumnManager.GenerateItemPropertiesMemberOfColumns)
    End Sub

    Private Sub InitializeQuantityDiscountComboBoxes()
        ' Set up the Mix & Match combobox.
        Dim arg_mixandmatch As LookupListEventArgs(Of Entities.QuantityDiscountType(), Entities.IQuantityDiscount) = _
                New LookupListEventArgs(Of Entities.QuantityDiscountType(), Entities.IQuantityDiscount) _
                (New Entities.QuantityDiscountType() {Entities.QuantityDiscountType.MixAndMatchPercentOff, _
                                                      Entities.QuantityDiscountType.MixAndMatchUnitPrice})
        ' ContinuityBreak and MixAndMatch share one list, and GrabBag and BuyXGetY share the
        ' other. InitializeDiscountTab searches only the list that matches the item's discount
        ' type.
        OnListingQuantityDiscounts(arg_mixandmatch)
        Me.bsMixAndMatchDiscounts.DataSource = arg_mixandmatch.Results

        ' Set up the Buy X Get Y combobox.
        Dim arg_buyxgety As LookupListEventArgs(Of Entities.QuantityDiscountType(), Entities.IQuantityDiscount) = _
                New LookupListEventArgs(Of Entities.QuantityDiscountType(), Entities.IQuantityDiscount) _
                (New Entities.QuantityDiscountType() {Entities.QuantityDiscountType.BuyXGetYPercentOff, _
                                                       Entities.QuantityDiscountType.BuyXGetYUnitPrice})
        OnListingQuantityDiscounts(arg_buyxgety)
        Me.bsBuyXGetYDiscounts.DataSource = arg_buyxgety.Results
    End Sub

    Private Sub InitializeQuantityDiscountDataGridView()
        Me.dgvPricingTable.AutoGenerateColumns = False
        Me.dgvPricingTable.DataSource = Me.bsCustomQuantityDiscount
        Me.dgvPricingTable.Columns.Clear()
        Me.dgvPricingTable.Columns.AddRange(EntityColumnManager.GenerateItemPropertiesQuantityDiscountColumns)
        ' Populate runs last, after the data source and columns are in place.
        Me.PopulateQuantityDiscountDataGridView()
    End Sub

    ''' <summary>
    ''' There is nothing to load, but the flag is still set so later calls return at once.
    ''' </summary>
    Private Sub InitializeKitTab()
        ' Only initialize this tab once.
        If (Me._KitTabInitialized = True) Then
            ' Already initialized the kit tab, no need to do anything here.
            Exit Sub
        End If

        ' Do not need to do anything here now.

        ' Ensure we do not initialize this tab again.
        Me._KitTabInitialized = True
    End Sub

    ''' <summary>
    ''' Fills the option check boxes and block-sales settings. UpdateBlockSalesControls runs only
    ''' after all of them are set.
    ''' </summary>
    Private Sub InitializeOptionsTab()
        ' Only initialize this tab once.
        If (Me._OptionsTabInitialized = True) Then
            ' Already initialized the options tab, no need to do anything here.
            Exit Sub
        End If

        Dim item_id As Integer

        With Me.Item
            Me.chkMustEnterPriceAtPos.Checked = .PriceMustBeEntered
            Me.chkAcceptFoodStamps.Checked = .FoodStampable
            Me.chkQuantityEntryNotAllowed.Checked = .QuantityEntryNotAllowed
            Me.chkItemNotDiscountable.Checked = .ItemNotDiscountable
            Me.chkWebItem.Checked = .WebItem
            Me.chkInactive.Checked = .Inactive
            Me.chkDoNotOrder.Checked = .DoNotOrder

            ' Select the appropriate radio button group for the Block Sales settings.
            Select Case .BlockSalesType
                ' None clears only the check box; the two radio buttons keep their state.
                Case Entities.BlockSalesType.None
                    Me.chkBlockSales.Checked = False
                Case Entities.BlockSalesType.Period
                    Me.chkBlockSales.Checked = True
                    Me.rdoBlockSalesForPeriod.Checked = True
                Case Entities.BlockSalesType.Schedule
                    Me.chkBlockSales.Checked = True
                    Me.rdoBlockBySchedule.Checked = True
            End Select

            ' Setup the rest of the form according to what the user set
            Me.txtBlockSalesReason.Text = .BlockSalesReason
            Me.rdtpBlockSalesBeforeDate.Value = .BlockSalesBeforeDate
            Me.rdtpBlockSalesAfterDate.Value = .BlockSalesAfterDate
            If Not .BlockSalesSchedule Is Nothing Then
                ' The schedule is looked up in the list built by InitializeScheduleComboBoxes, so
                ' that must have run before this tab.
                item_id = bsBlockSalesSchedule.IndexOf(.BlockSalesSchedule)
                Me.bsBlockSalesSchedule.Position = item_id
            End If

        End With

        Me.UpdateBlockSalesControls()

        ' Ensure we do not initialize this tab again.
        Me._OptionsTabInitialized = True
    End Sub

    Private Sub InitializePricingControls()
        Dim cost_text As String
        Dim price_text As String
        Dim profit_margin_text As String

        With Me.Item
            ' First thing we want to do is Copy the values from the Item
            '   and store them in temporary storage.
            '
            ' Doing this allows the controls to properly fire their
            '   'Text Changed' events and avoid infinite loops.
            cost_text = .Cost.ToString("C3")
            ' Cost keeps three decimals and price two, so 12.3456 shows as 12.346 and 12.35 in a
            ' dollar culture. These three strings use the thread's current culture, while the
            ' other tabs pass My.Application.Culture.
            price_text = .Price.ToString("C")
            ' ProfitMargin is held as a percentage, while "P" multiplies by 100, hence the
            ' division. For example, 25 becomes 0.25 and shows as 25.000 %.
            If (.ProfitMargin.HasValue = True) Then
                profit_margin_text = (.ProfitMargin.Value / 100.0).ToString("P3")
            Else
                profit_margin_text = My.Resources.NotApplicableAbbreviation
            End If

        End With

        ' The change handlers are attached only below, after all six boxes are filled, so these
        ' assignments do not trigger the change handling.
        Me.rtxtGeneralPrice.Text = price_text
        Me.rtxtGeneralCost.Text = cost_text
        Me.rtxtGeneralProfitMargin.Text = profit_margin_text

        Me.rtxtPrice.Text = price_text
        Me.rtxtCost.Text = cost_text
        Me.rtxtProfitMargin.Text = profit_margin_text

        ' Now add the correct handlers to each set of controls.
        Me.AddCostChangeHandlers()
        Me.AddPriceChangeHandlers()
        Me.AddProfitMarginChangeHandlers()
    End Sub

    Private Sub InitializePricingTab()
        ' Only initialize this tab once.
        If (Me._PricingTabInitialized = True) Then
            ' Already initialized the pricing tab, no need to do anything here.
            Exit Sub
        End If

        Dim item_id As Integer

        With Me.Item
            ' Pricing
            Me.rtxtPriceLevelA.Text = .PriceA.ToString("C", My.Application.Culture)
            Me.rtxtPriceLevelB.Text = .PriceB.ToString("C", My.Application.Culture)
            Me.rtxtPriceLevelC.Text = .PriceC.ToString("C", My.Application.Culture)
            Me.rtxtMsrp.Text = .Msrp.ToString("C", My.Application.Culture)
            Me.rtxtLowerBound.Text = .PriceLowerBound.ToString("C", My.Application.Culture)
            Me.rtxtUpperBound.Text = .PriceUpperBound.ToString("C", My.Application.Culture)

            ' Sale Pricing
            Select Case .SaleType
                ' None clears only the check box; the radio buttons keep their state.
                Case Entities.SaleType.None
                    Me.chkOnSale.Checked = False
                Case Entities.SaleType.Schedule
                    Me.chkOnSale.Checked = True
                    Me.rdoSaleSchedule.Checked = True
                Case Entities.SaleType.SpecificPeriod
                    Me.chkOnSale.Checked = True
                    Me.rdoSpecificPeriod.Checked = True
            End Select
            Me.rtxtSalePrice.Text = .SalePrice.ToString("C", My.Application.Culture)

            ' A missing date leaves the picker's check and value as they were.
            If (.SaleEndDate.HasValue) Then
                Me.dtpSaleEndDate.Checked = True
                Me.dtpSaleEndDate.Value = .SaleEndDate.Value
            End If
            If (.SaleStartDate.HasValue) Then
                Me.dtpSaleStartDate.Checked = True
                Me.dtpSaleStartDate.Value = .SaleStartDate.Value
            End If
            If Not .SaleSchedule Is Nothing Then
                ' As with block sales, this looks up the schedule in the list built by
                ' InitializeScheduleComboBoxes.
                item_id = bsSaleSchedules.IndexOf(.SaleSchedule)
                Me.bsSaleSchedules.Position = item_id
            End If

            ' Buydown Pricing
            Me.rtxtBuydownPrice.Text = .BuydownPrice.ToString("C", My.Application.Culture)
            Me.rtxtBuydownQuantity.Text = .BuydownQuantity.ToString("G", My.Application.Culture)
        End With

        ' Ensure we do not initialize this tab again.
        Me._PricingTabInitialized = True
    End Sub

    Private Sub InitializeScheduleComboBoxes()
        ' Both schedule lists are rebuilt together so their entries keep the same positions.
        Me.bsSaleSchedules.SuspendBinding()
        Me.bsBlockSalesSchedule.SuspendBinding()

        ' After clearing, index 0 of each list is a stub for no schedule. Every schedule found is
        ' then added to both lists, so both hold the same entries in the same order after the
        ' stub.
        Me.bsSaleSchedules.Clear()
        Me.bsBlockSalesSchedule.Clear()

        ' Add the 'null' value to our sale schedule binding source.
        Me.bsSaleSchedules.Add(New ScheduleStub)
        Me.bsBlockSalesSchedule.Add(New ScheduleStub)

        Dim y As LookupListEventArgs(Of ISchedule) = New LookupListEventArgs(Of ISchedule)
        OnListingSchedules(y)

        ' Results is read by index and Count, so the handler must set it to an indexable list.
        For i As Integer = 0 To y.Results.Count - 1
            Me.bsSaleSchedules.Add(y.Results.Item(i))
            Me.bsBlockSalesSchedule.Add(y.Results.Item(i))
        Next

        ' Reset bindings on the bindingsources.
        Me.bsSaleSchedules.ResumeBinding()
        Me.bsSaleSchedules.ResetBindings(False)
        Me.bsBlockSalesSchedule.ResumeBinding()
        Me.bsBlockSalesSchedule.ResetBindings(False)
    End Sub

    Private Sub InitializeSerialEntryDataGridView()
        Me.dgvSerialNumbers.AutoGenerateColumns = False
        Me.dgvSerialNumbers.DataSource = Me.bsSerialNumbers
        Me.dgvSerialNumbers.Columns.Clear()
        Me.dgvSerialNumbers.Columns.AddRange(EntityColumnManager.GenerateItemPropertiesSerialEntryColumns)
    End Sub

    Private Sub InitializeSerialTab()
        ' Only initialize this tab once.
        If (Me._SerialTabInitialized = True) Then
            ' Already initialized the serialization tab, no need to do anything here.
            Exit Sub
        End If

        ' First set the number of serial numbers.
        Select Case Me.Item.SerialNumberCount
            Case 2
                Me.rdo2SerialNumbers.Checked = True
            Case 3
                Me.rdo3SerialNumbers.Checked = True
            ' Any other count, including 0 or a negative one, shows one serial number.
            Case Else
                Me.rdo1SerialNumber.Checked = True
        End Select

        ' Create a new binding list and add the linked serial entries to the binding datasource.
        Dim serials As New RalvelixBindingListView(Of Entities.ISerialEntry)

        ' Do not add entries from the database if this item is new.
        If (Me.Item.IsNew = False) Then
            ' Go Out to the database and Get the linked serial entries.
            Dim args As LookupListEventArgs(Of Integer, Entities.ISerialEntry) = _
                New LookupListEventArgs(Of Integer, Entities.ISerialEntry) _
                (Me.Item.Id)
            ' New items skip this lookup and get an empty list. A Nothing result also leaves the
            ' list empty.
            OnListingSerialNumbers(args)

            ' Make sure we got something back before we add anything to the BindingList.
            If Not (args.Results Is Nothing) Then
                ' The grid gets its rows only when the new list is assigned as DataSource below.
                serials.AddRange(args.Results)
            End If
        End If

        ' Reset bindings on the bindingsource.
        Me.bsSerialNumbers.DataSource = serials

        ' Ensure we do not initialize this tab again.
        Me._SerialTabInitialized = True
    End Sub

    ''' <summary>
    ''' Fills tagalong, parent, message, layout, scale, media and notes. Each cached reference is
    ''' stored before its dependent control is updated.
    ''' </summary>
    Private Sub InitializeSpecialTab()
        ' Only initialize this tab once.
        If (Me._SpecialTabInitialized = True) Then
            ' Already initialized the special tab, no need to do anything here.
            Exit Sub
        End If

        With Me.Item
            ' Tagalong Item
            Me._CachedTagalongItem = .TagalongItem
            ' The cached reference is set even when there is no tagalong item. In that case the
            ' code box and quantity box keep their previous text.
            If Not .TagalongItem Is Nothing Then
                Me.rsbTagAlongItem.Text = .TagalongItem.ItemLookupCode
                Me.rtxtTagAlongQuantity.Text = .TagalongQuantity.ToString("G", My.Application.Culture)
            End If
            ' Enable or disable the tagalong quantity textbox.
            Me.UpdateTagalongQuantityTextBox()

            ' Parent Item
            Me._CachedParentItem = .ParentItem
            If Not .ParentItem Is Nothing Then
                Me.rsbParentItem.Text = .ParentItem.ItemLookupCode
                Me.rtxtChildQuantity.Text = .ChildQuantity.ToString("G", My.Application.Culture)
            End If
            ' Enable or disable the child quantity textbox.
            Me.UpdateChildQuantityTextBox()

            ' Message
            Me._CachedItemMessage = .Message
            If Not .Message Is Nothing Then
                Me.rsbItemMessage.Text = .Message.Title
            End If

            ' Layout
            Me.txtBinLocation.Text = .BinLocation

            ' Scales
            Me.rtxtWeight.Text = .Weight.ToString("G", My.Application.Culture)
            Me.rtxtTareWeight.Text = .TareWeight.ToString("G", My.Application.Culture)
            Me.rtxtTareWeightPercent.Text = .TareWeightPercent.ToString("G", My.Application.Culture)

            ' Media
            Me.rsbPictureName.Text = .PictureName
            Me.LoadItemImage()

            ' Notes
            Me.txtNotes.Text = .Notes
        End With

        ' Ensure we do not initialize this tab again.
        Me._SpecialTabInitialized = True
    End Sub

    Private Sub InitializeSubstitutesDataGridView()
        Me.dgvSubstitutions.AutoGenerateColumns = False
        Me.dgvSubstitutions.DataSource = Me.bsSubstitutes
        Me.dgvSubstitutions.Columns.Clear()
        Me.dgvSubstitutions.Columns.AddRange(EntityColumnManager.GenerateItemPropertiesItemSubstitutesColumns)
    End Sub

    Private Sub InitializeSubstitutesTab()
        ' Only initialize this tab once.
        If (Me._SubstitutionsTabInitialized = True) Then
            ' Already initialized the substitutions tab, no need to do anything here.
            Exit Sub
        End If

        ' Create a new binding list and add the substitutes to the binding datasource.
        Dim substitutes As New RalvelixBindingListView(Of SubstituteWrapper)

        ' Do not add entries from the database if this item is new.
        If (Me.Item.IsNew = False) Then
            ' Go out to the database and Get the substitutes or substituted IDs for this Item.
            Dim args As LookupListEventArgs(Of Integer, Entities.IItemSubstitution) = _
                New LookupListEventArgs(Of Integer, Entities.IItemSubstitution) _
                (Me.Item.Id)
            OnListingItemSubstitutes(args)

            ' Make sure we got something back before we add anything to the BindingList.
            If Not (args.Results Is Nothing) Then
                ' Select is lazy; the wrappers are created once, when AddRange enumerates it.
                Dim wrappedSubs As IEnumerable(Of SubstituteWrapper) = _
                    args.Results.Select(Function(ent As Entities.IItemSubstitution) New SubstituteWrapper(ent))

                substitutes.AddRange(wrappedSubs)
            End If
        End If

        ' Reset bindings on the bindingsource.
        Me.bsSubstitutes.DataSource = substitutes

        ' Ensure we do not initialize this tab again.
        Me._SubstitutionsTabInitialized = True
    End Sub

    Private Sub InitializeSupplierListDataGridView()
        Me.dgvSupplierList.AutoGenerateColumns = False
        Me.dgvSupplierList.DataSource = Me.bsSupplierEntries
        Me.dgvSupplierList.Columns.Clear()
        Me.dgvSupplierList.Columns.AddRange(EntityColumnManager.GenerateItemPropertiesSupplierEntriesListColumns)
    End Sub

    Private Sub InitializeSuppliersTab()
        ' Only initialize this tab once.
        If (Me._SuppliersTabInitialized = True) Then
            ' Already initialized the suppliers tab, no need to do anything here.
            Exit Sub
        End If

        ' Get a reference to the Supplier.
        Me._CachedPrimarySupplier = Me.Item.PrimarySupplier

        ' Create a new binding list and add the linked Suppliers to the binding datasource.
        Dim suppliers As New RalvelixBindingListView(Of Entities.ISupplierListEntry)

        ' Do not add entries from the database if this item is new.
        If (Me.Item.IsNew = False) Then
            ' Go Out to the database and Get the linked suppliers.
            Dim args As LookupListEventArgs(Of Integer, Entities.ISupplierListEntry) = _
                New LookupListEventArgs(Of Integer, Entities.ISupplierListEntry) _
                (Me.Item.Id)
            ' As with serial numbers, Nothing results leave the supplier list empty.
            ' The primary supplier check box is updated only after the list is bound.
            OnListingSuppliersForItem(args)

            ' Make sure we got something back before we add anything to the BindingList.
            If Not (args.Results Is Nothing) Then
                suppliers.AddRange(args.Results)
            End If
        Else
            ' A new item lists the entries it already holds, such as those of a copied item.
            suppliers.AddRange(Me.Item.Suppliers)
        End If

        ' Reset bindings on the bindingsource.
        Me.bsSupplierEntries.DataSource = suppliers

        ' Look in the DataGridView for a Supplier Entry marked as Primary.
        ' Initialize the Primary Supplier Checkboxes as appropriate so that user is automatically cued that 
        '   their Primary Supplier has changed until they make a new selection and confirm it.
        Me.UpdatePrimarySupplierCheckBox()

        ' Ensure we do not initialize this tab again.
        Me._SuppliersTabInitialized = True
    End Sub

#End Region


End Class
