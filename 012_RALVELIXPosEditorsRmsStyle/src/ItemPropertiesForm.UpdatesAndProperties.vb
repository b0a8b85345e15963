Imports System.Globalization
Imports RALVELIX.Common
Imports RALVELIX.Common.Extensions
Imports RALVELIX.Data
Imports RALVELIX.Data.Extensions
Imports RALVELIX.Pos.BarcodeEngine
Imports RALVELIX.Pos.Editors.SerialEntryDevices
Imports RALVELIX.Pos.Entities
Imports RALVELIX.Pos.Editors.Extensions
Imports System.Data.Linq
Imports RALVELIX.Pos.Rms
Imports System.Linq

Partial Public Class ItemPropertiesForm
    Inherits Common.Forms.RalvelixForm

#Region " Internal Classes "

    ''' <summary>
    ''' One row of the quantity pricing table; Quantity is a Double, so a row may hold a fractional
    ''' quantity.
    ''' </summary>
    <Serializable()> _
    Protected Friend Class QuantityDiscountPriceTableEntry
        Public Property Price As Decimal

        Public Property PriceA As Decimal

        Public Property PriceB As Decimal

        Public Property PriceC As Decimal

        Public Property Quantity As Double
    End Class

#End Region

#Region " Fields "

    ' Long ago, this state would never change throughout the life of a form, so it was safe to store
    ' locally, but recently it was determined that we need to change the discount style based on
    ' different behavior (e.g.: The customer store doesn't apply tax if they're tax exempt). We may
    ' use other behavior to limit user interface elements as well, so we might want to put that user
    ' interface dictating behavior in a class to be shared by both RmsStyle and Wpf layers.

#End Region

#Region " Controls "

#End Region

#Region " Private Methods "

    Private Sub UpdatePriceFromProfitMargin()
        ' Update price and general price based on cost and profit margin.
        Dim profitMargin As Double? = CurrentProfitMargin
        ' A margin that cannot be parsed, including the not applicable text, leaves both price
        ' boxes as they are; so does 100 % over a zero cost, which every price gives.
        If _
            Not profitMargin.HasValue OrElse (profitMargin.Value = 100.0R AndAlso CurrentCost = Decimal.Zero) Then
            Return
        End If

        Dim newPrice As Decimal = RalvelixMath.CalculatePriceFromProfitMargin(CurrentCost, profitMargin.Value)
        Dim formattedPrice As String = newPrice.ToString("C")

        ' Take the price change handlers off while both price boxes are written, so setting the
        ' text does not feed back into the margin update, then put them back.
        RemovePriceChangeHandlers()
        rtxtPrice.Text = formattedPrice
        rtxtGeneralPrice.Text = formattedPrice
        AddPriceChangeHandlers()
    End Sub

    ''' <summary>
    ''' Writes the controls back to Item: the general tab always, every other tab only once it has
    ''' been shown, since only then do its controls hold the item's values.
    ''' </summary>
    Private Sub UpdateItem()
        Dim culture As CultureInfo = My.Application.Culture
        Dim itemTypes As ItemType() = {ItemType.Standard, ItemType.Serialized, ItemType.Kit, ItemType.Gasoline, ItemType.Weighed, ItemType.Voucher, ItemType.NonInventory}
        Dim amount = Function(text As String) As Decimal
                         Dim value As Decimal
                         Decimal.TryParse(text, NumberStyles.Currency, culture, value)
                         Return value
                     End Function
        Dim number = Function(text As String) As Double
                         Dim value As Double
                         Double.TryParse(text.Replace(culture.NumberFormat.PercentSymbol, String.Empty), NumberStyles.Any, culture, value)
                         Return value
                     End Function
        Dim optionalDate = Function(picker As DateTimePicker) As Date?
                               If picker.Checked Then Return picker.Value
                               Return Nothing
                           End Function

        With Item
            .ItemLookupCode = txtItemLookupCode.Text
            .Description = txtDescription.Text
            .ExtendedDescription = txtExtendedDescription.Text
            .SubDescription1 = txtSubDescription1.Text
            .SubDescription2 = txtSubDescription2.Text
            .SubDescription3 = txtSubDescription3.Text
            .BarcodeFormat = CShort(Math.Max(cmbBarcode.SelectedIndex, 0))
            If cmbItemType.SelectedIndex >= 0 Then .ItemType = itemTypes(cmbItemType.SelectedIndex)
            .Department = _CachedDepartment
            .Category = _CachedCategory
            If UseCustomerTax Then
                .Taxable = chkTaxable.Checked
            ElseIf TypeOf bsItemTaxes.Current Is ItemTaxStub Then
                .ItemTax = Nothing
            Else
                .ItemTax = TryCast(bsItemTaxes.Current, IItemTax)
            End If
            .Price = amount(rtxtGeneralPrice.Text)
            .Cost = amount(rtxtGeneralCost.Text)

            If _InventoryTabIntialized Then
                .UnitOfMeasure = txtUnitOfMeasure.Text
                .ReplacementCost = amount(rtxtReplacementCost.Text)
                .RestockLevel = number(rtxtRestockLevel.Text)
                .ReorderPoint = number(rtxtReorderPoint.Text)
            End If

            If _PricingTabInitialized Then
                .PriceA = amount(rtxtPriceLevelA.Text)
                .PriceB = amount(rtxtPriceLevelB.Text)
                .PriceC = amount(rtxtPriceLevelC.Text)
                .Msrp = amount(rtxtMsrp.Text)
                .PriceLowerBound = amount(rtxtLowerBound.Text)
                .PriceUpperBound = amount(rtxtUpperBound.Text)
                .SaleType = If(Not chkOnSale.Checked, SaleType.None, If(rdoSaleSchedule.Checked, SaleType.Schedule, SaleType.SpecificPeriod))
                .SalePrice = amount(rtxtSalePrice.Text)
                .SaleStartDate = optionalDate(dtpSaleStartDate)
                .SaleEndDate = optionalDate(dtpSaleEndDate)
                .SaleSchedule = If(TypeOf bsSaleSchedules.Current Is ScheduleStub, Nothing, TryCast(bsSaleSchedules.Current, ISchedule))
                .BuydownPrice = amount(rtxtBuydownPrice.Text)
                .BuydownQuantity = number(rtxtBuydownQuantity.Text)
            End If

            If _DiscountTabInitialized Then
                If rdoNoDiscount.Checked Then .QuantityDiscount = Nothing
                If rdoMixAndMatch.Checked Then .QuantityDiscount = TryCast(bsMixAndMatchDiscounts.Current, IQuantityDiscount)
                If rdoBuyXGetY.Checked Then .QuantityDiscount = TryCast(bsBuyXGetYDiscounts.Current, IQuantityDiscount)
                If rdoQuantityPricing.Checked Then .QuantityDiscount = ExtractQuantityDiscountFromGrid()
            End If

            If _CommissionTabInitialized Then
                .CommissionMode = If(rdoCommissionByRep.Checked, CommissionMode.BySaleRepresentative, If(rdoCommissionBySchedule.Checked, CommissionMode.BySchedule, CommissionMode.NoCommission))
                .CommissionAmount = amount(rtxtCommistionAmount.Text)
                .CommissionPercentSale = CSng(number(rtxtCommissionPercentOfSale.Text) / 100)
                .CommissionPercentProfit = CSng(number(rtxtCommissionPercentOfProfit.Text) / 100)
                .CommissionMaximum = amount(rtxtCommissionMaximum.Text)
            End If

            If _AliasTabInitialized Then
                For Each itemAlias As IItemAlias In bsAliases.Cast(Of IItemAlias)()
                    If Not .Aliases.Contains(itemAlias) Then .Aliases.Add(itemAlias)
                Next
                For Each itemAlias As IItemAlias In _DeletedAliases
                    .Aliases.Remove(itemAlias)
                Next
            End If

            If _SuppliersTabInitialized Then
                For Each entry As ISupplierListEntry In bsSupplierEntries.Cast(Of ISupplierListEntry)()
                    If Not .Suppliers.Contains(entry) Then .Suppliers.Add(entry)
                Next
                For Each entry As ISupplierListEntry In _DeletedSupplierEntries
                    .Suppliers.Remove(entry)
                Next
                .PrimarySupplier = _CachedPrimarySupplier
            End If

            If _SpecialTabInitialized Then
                .TagalongItem = _CachedTagalongItem
                .TagalongQuantity = number(rtxtTagAlongQuantity.Text)
                .ParentItem = _CachedParentItem
                .ChildQuantity = number(rtxtChildQuantity.Text)
                .Message = _CachedItemMessage
                .BinLocation = txtBinLocation.Text
                .Weight = number(rtxtWeight.Text)
                .TareWeight = number(rtxtTareWeight.Text)
                .TareWeightPercent = number(rtxtTareWeightPercent.Text)
                .PictureName = rsbPictureName.Text
                .Notes = txtNotes.Text
            End If

            If _SerialTabInitialized Then
                .SerialNumberCount = If(rdo3SerialNumbers.Checked, 3, If(rdo2SerialNumbers.Checked, 2, 1))
            End If

            ' The entity interfaces offer no owning item to set on a substitute or serial entry;
            ' the store gateway's item takes new ones into its own collections.
            Dim storeItem As RALVELIX.Pos.Rms.Item = TryCast(Item, RALVELIX.Pos.Rms.Item)
            If storeItem IsNot Nothing AndAlso _SubstitutionsTabInitialized Then
                For Each wrapper As SubstituteWrapper In bsSubstitutes.Cast(Of SubstituteWrapper)().Where(Function(w) w.IsNew)
                    storeItem.Substitutes.Add(DirectCast(wrapper.Substitute, RALVELIX.Pos.Rms.Substitute))
                Next
            End If
            If storeItem IsNot Nothing AndAlso _SerialTabInitialized Then
                For Each entry As ISerialEntry In bsSerialNumbers.Cast(Of ISerialEntry)().Where(Function(s) s.IsNew)
                    storeItem.SerialEntries.Add(DirectCast(entry, RALVELIX.Pos.Rms.SerialEntry))
                Next
            End If

            If _OptionsTabInitialized Then
                .PriceMustBeEntered = chkMustEnterPriceAtPos.Checked
                .FoodStampable = chkAcceptFoodStamps.Checked
                .QuantityEntryNotAllowed = chkQuantityEntryNotAllowed.Checked
                .ItemNotDiscountable = chkItemNotDiscountable.Checked
                .WebItem = chkWebItem.Checked
                .Inactive = chkInactive.Checked
                .DoNotOrder = chkDoNotOrder.Checked
                .BlockSalesType = If(Not chkBlockSales.Checked, BlockSalesType.None, If(rdoBlockBySchedule.Checked, BlockSalesType.Schedule, BlockSalesType.Period))
                .BlockSalesReason = txtBlockSalesReason.Text
                .BlockSalesBeforeDate = optionalDate(rdtpBlockSalesBeforeDate)
                .BlockSalesAfterDate = optionalDate(rdtpBlockSalesAfterDate)
                .BlockSalesSchedule = If(TypeOf bsBlockSalesSchedule.Current Is ScheduleStub, Nothing, TryCast(bsBlockSalesSchedule.Current, ISchedule))
            End If
        End With
    End Sub

    Private Sub UpdatePrimarySupplierCheckBox()
        ' Check the primary supplier entry if the cached primary supplier is specified and found in
        ' the supplier list. Otherwise, the primary supplier needs to be determined elsewhere (e.g.:
        ' setting the cached primary supplier in which the default supplier list entry will be
        ' selected). If the cached primary supplier is set to null and the supplier is deleted, the
        ' primary supplier indicator will be hidden and the primary supplier will need to be selected
        ' elsewhere (e.g.: when individual supplier list entries are selected and not the whole form
        ' as when the form is loaded).
        If _
            _CachedPrimarySupplier Is Nothing Then
            Return
        End If

        Dim rowMaximum As Integer = bsSupplierEntries.Count - 1

        For rowIndex As Integer = 0 To rowMaximum
            Dim supplierListEntry As ISupplierListEntry = DirectCast(bsSupplierEntries(rowIndex), ISupplierListEntry)
            ' Suppliers are matched by Id, not by reference, so a different instance of the same
            ' supplier still counts as primary.
            Dim primarySupplier As Boolean = supplierListEntry.Supplier.Id = _CachedPrimarySupplier.Id

            ' Every row is written, so the matching supplier ends up checked and all others are
            ' cleared; an empty list writes nothing.
            dgvSupplierList("PrimarySupplier", rowIndex).Value = primarySupplier
        Next
    End Sub

    Private Sub UpdateProfitMargin()
        ' The margin is a percentage number, e.g. 25 for 25 percent; dividing by 100 gives 0.25,
        ' which "P3" shows with three decimals, such as 25.000 %.
        Dim profitMargin As Double? = RalvelixMath.CalculateProfitMargin(CurrentCost, CurrentPrice)
        Dim formattedProfitMargin As String

        If profitMargin.HasValue Then
            ' Divide the profit margin percentage value by 100 so that it is formatted correctly as
            ' a percentage.
            formattedProfitMargin = (profitMargin.Value / 100).ToString("P3")
        Else
            ' Display that profit margin does not apply.
            formattedProfitMargin = My.Resources.NotApplicableAbbreviation
        End If

        ' Take the margin change handlers off while both margin boxes are written, so showing a
        ' computed margin does not push a new price back through UpdatePriceFromProfitMargin.
        RemoveProfitMarginChangeHandlers()
        rtxtProfitMargin.Text = formattedProfitMargin
        rtxtGeneralProfitMargin.Text = formattedProfitMargin
        AddProfitMarginChangeHandlers()
    End Sub

    Private Sub UpdateQuantityAvailableTextBox()
        ' Either box that cannot be parsed counts as zero, and the result may be negative; e.g. 10
        ' on hand and 12 committed shows -2.
        Dim quantityAvailable As Double = CurrentQuantityOnHand - CurrentQuantityCommitted

        txtQuantityAvailable.Text = quantityAvailable.ToString("G", My.Application.Culture)
    End Sub

    Private Sub UpdateQuantityDiscountControls()
        lblMixAndMatch.Enabled = rdoMixAndMatch.Checked
        cmbMixAndMatch.Enabled = rdoMixAndMatch.Checked
        lblBuyXGetY.Enabled = rdoBuyXGetY.Checked
        cmbBuyXGetY.Enabled = rdoBuyXGetY.Checked
        chkDiscountOddItems.Enabled = rdoQuantityPricing.Checked
        lblPricingTable.Enabled = rdoQuantityPricing.Checked
        dgvPricingTable.Enabled = rdoQuantityPricing.Checked
    End Sub

    Private Sub UpdateSalePriceControls()
        lblSalePrice.Enabled = chkOnSale.Checked

        rtxtSalePrice.Enabled = chkOnSale.Checked
        rdoSpecificPeriod.Enabled = chkOnSale.Checked

        ' The date controls need both the sale box and the specific period choice, while the radio
        ' buttons themselves depend on the sale box alone.
        lblSaleStartDate.Enabled = chkOnSale.Checked AndAlso rdoSpecificPeriod.Checked
        dtpSaleStartDate.Enabled = chkOnSale.Checked AndAlso rdoSpecificPeriod.Checked
        lblSaleEndDate.Enabled = chkOnSale.Checked AndAlso rdoSpecificPeriod.Checked
        dtpSaleEndDate.Enabled = chkOnSale.Checked AndAlso rdoSpecificPeriod.Checked

        rdoSaleSchedule.Enabled = chkOnSale.Checked

        lblSaleSchedule.Enabled = chkOnSale.Checked AndAlso rdoSaleSchedule.Checked
        cmbSaleSchedule.Enabled = chkOnSale.Checked AndAlso rdoSaleSchedule.Checked
    End Sub

    Private Sub UpdateSerialEntryDataGridViewColumns()
        ' The second serial column shows for two or three serial numbers, the third only for
        ' three; with neither choice only the first column shows.
        dgvSerialNumbers.Columns("SerialNumber2").Visible = rdo2SerialNumbers.Checked Or _
                                                            rdo3SerialNumbers.Checked
        dgvSerialNumbers.Columns("SerialNumber3").Visible = rdo3SerialNumbers.Checked
    End Sub

    Private Sub UpdateTagalongQuantityTextBox()
        ' The tag-along quantity can only be edited when a tag-along item is cached.
        rtxtTagAlongQuantity.ReadOnly = _CachedTagalongItem Is Nothing
    End Sub

    Private Sub UpdateVisibleItemTaxControls()
        ' The item tax combo box and the taxable check box are shown in turn, so exactly one of
        ' them is visible for a given UseCustomerTax value.
        lblItemTax.Visible = Not UseCustomerTax
        cmbItemTax.Enabled = Not UseCustomerTax
        cmbItemTax.Visible = Not UseCustomerTax

        chkTaxable.Enabled = UseCustomerTax
        chkTaxable.Visible = UseCustomerTax
    End Sub

    ''' <summary>
    ''' The checks run in order and stop at the first failure, so only one message is shown at a
    ''' time.
    ''' </summary>
    Private Function ValidateForm() As Boolean
        ' Make sure Item Lookup Code is not empty.
        If _
            String.IsNullOrEmpty(Item.ItemLookupCode) Then
            RalvelixMessageBox.Show(My.Resources.ItemLookupCodeCannotBeBlank, Text, MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)

            Return False
        End If

        ' Make sure description is not empty.
        If _
            String.IsNullOrEmpty(Item.Description) Then
            RalvelixMessageBox.Show(My.Resources.DescriptionCannotBeBlank, Text, MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)

            Return False
        End If

        ' Equal restock level and reorder point pass; only a restock level below the reorder point
        ' fails.
        If Item.RestockLevel < Item.ReorderPoint Then
            RalvelixMessageBox.Show(My.Resources.RestockLevelMustBeGreaterThanReorderPoint, Text, MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)

            Return False
        End If

        Return True
    End Function

#End Region

#Region " Private Properties "

    Private ReadOnly Property CurrentCost As Decimal
        Get
            Dim parseSucceeed As Boolean
            Dim cost As Decimal

            ' NumberStyles.Currency lets this read back the "C" formatted text that
            ' UpdatePriceFromProfitMargin writes.
            parseSucceeed = _
                Decimal.TryParse(rtxtCost.Text, NumberStyles.Currency, My.Application.Culture, cost)

            ' Text that cannot be parsed, including an empty box, counts as a cost of zero in the
            ' margin and price calculations.
            If Not parseSucceeed Then
                Return Decimal.Zero
            End If

            Return cost
        End Get
    End Property

    Private ReadOnly Property CurrentPrice As Decimal
        Get
            Dim parseSucceeed As Boolean
            Dim price As Decimal

            parseSucceeed = _
                Decimal.TryParse(rtxtPrice.Text, NumberStyles.Currency, My.Application.Culture, price)

            ' Text that cannot be parsed counts as a price of zero.
            If Not parseSucceeed Then
                Return Decimal.Zero
            End If

            Return price
        End Get
    End Property

    Private ReadOnly Property CurrentProfitMargin As Double?
        Get
            Dim parseSucceeded As Boolean
            Dim profitMargin As Double
            Dim formatInfo As NumberFormatInfo = My.Application.Culture.NumberFormat
            ' The percent symbol is stripped first so the parse sees a plain number on the same 0
            ' to 100 scale that UpdateProfitMargin displays; e.g. "25.000 %" is read as 25.
            Dim profitMarginString As String = rtxtProfitMargin.Text.Replace(formatInfo.PercentSymbol, String.Empty)

            parseSucceeded = _
                Double.TryParse(profitMarginString, NumberStyles.Any, formatInfo, profitMargin)

            If Not parseSucceeded Then
                ' Return null to represent a profit margin not applicable.
                Return New Double?
            End If

            Return profitMargin
        End Get
    End Property

    Private ReadOnly Property CurrentQuantityOnHand As Double
        Get
            Dim parseSucceeed As Boolean
            Dim quantity As Double

            parseSucceeed = _
                Double.TryParse(rtxtQuantity.Text, NumberStyles.Number, My.Application.Culture, quantity)

            If Not parseSucceeed Then
                Return 0R
            End If

            Return quantity
        End Get
    End Property

    Private ReadOnly Property CurrentQuantityCommitted As Double
        Get
            Dim parseSucceeed As Boolean
            Dim quantity As Double

            parseSucceeed = _
                Double.TryParse(rtxtQuantityCommitted.Text, NumberStyles.Number, My.Application.Culture, quantity)

            If Not parseSucceeed Then
                Return 0R
            End If

            Return quantity
        End Get
    End Property

#End Region

#Region " Public Properties "

    Public Property Item As IItem
        Get
            Return _Item
        End Get
        Set(Value As IItem)
            If _
                Value Is Nothing Then
                ' A null item is rejected here and never reaches the fields below.
                ExceptionHelper.ThrowNullObjectArgumentNullException("value", GetType(IItem))
            End If

            ' Assigning the same item again returns early and does not reset the form, so edits in
            ' the controls are kept.
            If Value Is Item Then
                Return
            End If

            ' Set the item field and other state information that is cached for comparison and
            ' reset.
            _Item = Value
            ' The lookup code is kept as it was when the item was assigned, so a later change to
            ' the item can be compared against it.
            _OriginalItemLookupCode = Value.ItemLookupCode

            ResetForm()
        End Set
    End Property

    Public Property PictureDirectory() As String
        Get
            Return _RmsPictureDirectory
        End Get

        Set(Value As String)
            _RmsPictureDirectory = Value.Truncate(-1)
        End Set
    End Property

#End Region

#Region " Protected Properties "

    ''' <summary>
    ''' Each Selected property returns Nothing when its binding source has no current row.
    ''' </summary>
    Protected ReadOnly Property SelectedAlias As IItemAlias
        Get
            If _
                bsAliases.Current Is Nothing Then
                Return Nothing
            End If

            Return DirectCast(bsAliases.Current, IItemAlias)
        End Get
    End Property

    Protected ReadOnly Property SelectedSerialNumber As ISerialEntry
        Get
            If _
                bsSerialNumbers.Current Is Nothing Then
                Return Nothing
            End If

            Return DirectCast(bsSerialNumbers.Current, ISerialEntry)
        End Get
    End Property

    Private ReadOnly Property SelectedSubstitute As SubstituteWrapper
        Get
            If _
                bsSubstitutes.Current Is Nothing Then
                Return Nothing
            End If

            Return DirectCast(bsSubstitutes.Current, SubstituteWrapper)
        End Get
    End Property

    Protected ReadOnly Property SelectedSupplier As ISupplierListEntry
        Get
            If _
                bsSupplierEntries.Current Is Nothing Then
                Return Nothing
            End If

            Return DirectCast(bsSupplierEntries.Current, ISupplierListEntry)
        End Get
    End Property

    Public Property UseCustomerTax As Boolean
        Get
            Return _UseCustomerTax
        End Get
        Set(Value As Boolean)
            ' The setter only stores the value; the tax controls follow it only once
            ' UpdateVisibleItemTaxControls runs.
            _UseCustomerTax = Value
        End Set
    End Property

#End Region

End Class
