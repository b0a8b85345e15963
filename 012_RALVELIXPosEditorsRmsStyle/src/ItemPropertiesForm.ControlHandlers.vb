' Wires the item properties form's control events to the form's shared state. The item type choice
' decides which tabs and fields can be edited and how many decimals the price boxes show. The
' cost, price and profit-margin boxes come in pairs that share Validated handlers attached at
' runtime. Each handler copies the edited text to its twin, then recalculates either the margin or
' the price. Lookup boxes raise the form's OnSelecting methods with LookupEventArgs and keep each
' Result in a cached field, such as _CachedDepartment, that other methods read. Tabs are set up
' the first time they are selected, and InitializeAliasTab uses _AliasTabInitialized so this
' happens only once.
Imports System.ComponentModel
Imports System.Globalization

Imports RALVELIX.Common
Imports RALVELIX.Common.Extensions
Imports RALVELIX.Common.Forms
Imports RALVELIX.Data
Imports RALVELIX.Pos
Imports RALVELIX.Pos.Entities

Partial Public Class ItemPropertiesForm
  Inherits RalvelixForm


#Region " Inventory Tab "

  ''' <summary>
  ''' The cases follow the order of entries in cmbItemType, so reordering that list changes which
  ''' controls each type unlocks. The kit tab is disabled for every type. The serial tab is enabled
  ''' only for indexes 1 and 5. A SelectedIndex of -1 matches no case and leaves the controls as
  ''' they are, though the syncing steps after the Select still run.
  ''' </summary>
  Private Sub cmbItemType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbItemType.SelectedIndexChanged

    Select Case cmbItemType.SelectedIndex
      Case 0 ' Standard
        tpKit.Enabled = False
        tpSerial.Enabled = False
        tpSuppliers.Enabled = True

        rtxtGeneralCost.ReadOnly = False
        rtxtGeneralPrice.DecimalPlaces = 2
        rtxtQuantity.ReadOnly = False
        rtxtQuantityCommitted.ReadOnly = False
        rtxtReorderPoint.ReadOnly = False
        rtxtRestockLevel.ReadOnly = False

      Case 1 ' IMEI
        tpKit.Enabled = False
        tpSerial.Enabled = True
        tpSuppliers.Enabled = True

        rtxtGeneralCost.ReadOnly = False
        rtxtGeneralPrice.DecimalPlaces = 2
        rtxtQuantity.ReadOnly = False
        rtxtQuantityCommitted.ReadOnly = False
        rtxtReorderPoint.ReadOnly = False
        rtxtRestockLevel.ReadOnly = False

      Case 2 ' Lottery Serialized 
        tpKit.Enabled = False
        tpSerial.Enabled = False
        tpSuppliers.Enabled = True

        ' Lottery items are the only type whose cost is locked; rtxtCost copies this state just
        ' after the Select.
        rtxtGeneralCost.ReadOnly = True
        rtxtGeneralPrice.DecimalPlaces = 2
        rtxtQuantity.ReadOnly = False
        rtxtQuantityCommitted.ReadOnly = False
        rtxtReorderPoint.ReadOnly = False
        rtxtRestockLevel.ReadOnly = False

      Case 3 ' Fuel
        tpKit.Enabled = False
        tpSerial.Enabled = False
        tpSuppliers.Enabled = True

        rtxtGeneralCost.ReadOnly = False
        ' Fuel is the only type priced to three decimals, so a price such as 1.239 can be kept
        ' rather than rounded to 1.24.
        rtxtGeneralPrice.DecimalPlaces = 3
        rtxtQuantity.ReadOnly = False
        rtxtQuantityCommitted.ReadOnly = False
        rtxtReorderPoint.ReadOnly = False
        rtxtRestockLevel.ReadOnly = False

      Case 4 ' General
        tpKit.Enabled = False
        tpSerial.Enabled = False
        tpSuppliers.Enabled = True

        rtxtGeneralCost.ReadOnly = False
        rtxtGeneralPrice.DecimalPlaces = 2
        rtxtQuantity.ReadOnly = False
        rtxtQuantityCommitted.ReadOnly = False
        rtxtReorderPoint.ReadOnly = False
        rtxtRestockLevel.ReadOnly = False

      Case 5 ' SerialNumber
        tpKit.Enabled = False
        tpSerial.Enabled = True
        tpSuppliers.Enabled = True

        rtxtGeneralCost.ReadOnly = False
        rtxtGeneralPrice.DecimalPlaces = 2
        rtxtQuantity.ReadOnly = False
        rtxtQuantityCommitted.ReadOnly = False
        rtxtReorderPoint.ReadOnly = False
        rtxtRestockLevel.ReadOnly = False

      Case 6 ' Non inventory
        tpKit.Enabled = False
        tpSerial.Enabled = False
        tpSuppliers.Enabled = False

        rtxtGeneralCost.ReadOnly = False
        rtxtGeneralPrice.DecimalPlaces = 2
        ' Non-inventory items have no stock, so all four quantity fields become read-only and the
        ' suppliers tab is disabled.
        rtxtQuantity.ReadOnly = True
        rtxtQuantityCommitted.ReadOnly = True
        rtxtReorderPoint.ReadOnly = True
        rtxtRestockLevel.ReadOnly = True

    End Select

    ' Make the pricing more or less available for direct price entry.
    rtxtCost.ReadOnly = rtxtGeneralCost.ReadOnly

    ' Make all spots for pricing match.
    Dim DecimalPlaces As Int32 = rtxtGeneralPrice.DecimalPlaces
    ' Every price field copies the decimal places just chosen for rtxtGeneralPrice. For Fuel, all
    ' of them, from rtxtPrice to rtxtBuydownPrice, show three decimals.
    rtxtPrice.DecimalPlaces = DecimalPlaces
    rtxtPriceLevelA.DecimalPlaces = DecimalPlaces
    rtxtPriceLevelB.DecimalPlaces = DecimalPlaces
    rtxtPriceLevelC.DecimalPlaces = DecimalPlaces
    rtxtMsrp.DecimalPlaces = DecimalPlaces
    rtxtLowerBound.DecimalPlaces = DecimalPlaces
    rtxtUpperBound.DecimalPlaces = DecimalPlaces
    rtxtSalePrice.DecimalPlaces = DecimalPlaces
    rtxtBuydownPrice.DecimalPlaces = DecimalPlaces

  End Sub


  ''' <summary>
  ''' Has no Handles clause; AddCostChangeHandlers attaches it to both rtxtCost and rtxtGeneralCost,
  ''' so the sender may be either box.
  ''' </summary>
  Private Sub Cost_Validated(ByVal sender As Object, ByVal e As System.EventArgs)

    ' The handlers stay detached while both boxes are written and must be reattached afterward.
    ' Leaving out AddCostChangeHandlers would stop the two boxes from syncing, and calling it
    ' without the removal would attach the handler twice.
    RemoveCostChangeHandlers()

    Dim Cost As String = DirectCast(sender, TextBox).Text
    rtxtCost.Text = Cost
    rtxtGeneralCost.Text = Cost

    AddCostChangeHandlers()

    ' Cost is an input to the margin, so the margin is recalculated from the newly synced cost.
    UpdateProfitMargin()

  End Sub


#End Region ' Inventory Tab


#Region " Pricing Tab "

  ''' <summary>
  ''' Attached to each grid editing control by dgvPricingTable_EditingControlShowing. It lets
  ''' through digits, backspace and the current culture's decimal separator, and marks every other
  ''' key as handled so it never reaches the cell.
  ''' </summary>
  Private Sub DataGridViewCell_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    If Not Char.IsDigit(e.KeyChar) Then
      If e.KeyChar = ControlChars.Back Then Return
      ' The separator is compared as a string against the current culture, so a comma is accepted
      ' where the culture uses one and a period is not.
      If e.KeyChar.ToString() = NumberFormatInfo.CurrentInfo.NumberDecimalSeparator Then Return
      e.Handled = True
    End If
  End Sub


  ''' <summary>
  ''' When the grid is disabled, the selected cell takes the normal control colors, so it looks like
  ''' every other greyed-out cell instead of showing a highlight.
  ''' </summary>
  Private Sub dgvPricingTable_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvPricingTable.CellFormatting
    If dgvPricingTable.Enabled Then
      e.CellStyle.SelectionBackColor = SystemColors.Highlight
      e.CellStyle.SelectionForeColor = SystemColors.HighlightText
    Else
      e.CellStyle.SelectionBackColor = SystemColors.Control
      e.CellStyle.SelectionForeColor = SystemColors.GrayText
    End If
  End Sub


  Private Sub dgvPricingTable_CellParsing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellParsingEventArgs) Handles dgvPricingTable.CellParsing
    ' A Nothing value is left to the grid's default parsing.
    If e.Value Is Nothing Then Return
    If e.DesiredType Is GetType(Decimal) Then
      Dim Value As Decimal
      ' Empty text is stored as 0. Otherwise a failed TryParse leaves ParsingApplied False, so
      ' the grid's own parsing rejects the unparsable text rather than storing 0.
      If Decimal.TryParse(e.Value.ToString(), Value) OrElse e.Value.ToString().Trim().Length = 0 Then
        e.ParsingApplied = True
        e.Value = Value
      End If
    ElseIf e.DesiredType Is GetType(Double) Then
      Dim Value As Double
      ' Works like the Decimal branch: blank text is stored as 0.0, and unparsable text is left
      ' for the grid to reject.
      If Double.TryParse(e.Value.ToString(), Value) OrElse e.Value.ToString().Trim().Length = 0 Then
        e.ParsingApplied = True
        e.Value = Value
      End If
    End If
  End Sub


  ''' <summary>
  ''' The grid reuses its editing control from cell to cell. Removing the handler before adding it
  ''' keeps exactly one KeyPress subscription, however many times editing starts.
  ''' </summary>
  Private Sub dgvPricingTable_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvPricingTable.EditingControlShowing
    RemoveHandler e.Control.KeyPress, AddressOf DataGridViewCell_KeyPress
    AddHandler e.Control.KeyPress, AddressOf DataGridViewCell_KeyPress
  End Sub


  Private Sub dgvPricingTable_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvPricingTable.EnabledChanged
    With dgvPricingTable
      If .Enabled Then
        .ColumnHeadersDefaultCellStyle.ForeColor = SystemColors.ControlText
        ' Moving the current cell to the top-left cell requires the grid to have at least one row
        ' and one column whenever it is enabled.
        .CurrentCell = .Item(0, 0)
        .DefaultCellStyle.BackColor = SystemColors.Window
        .EnableHeadersVisualStyles = True
        .ForeColor = SystemColors.ControlText
      Else
        ' Disabling the visual styles for headers lets the grey header fore color set just above
        ' actually take effect.
        .ColumnHeadersDefaultCellStyle.ForeColor = SystemColors.GrayText
        .DefaultCellStyle.BackColor = SystemColors.Control
        .EnableHeadersVisualStyles = False
        .ForeColor = SystemColors.GrayText
      End If
    End With
  End Sub


  ''' <summary>
  ''' Mirrors Cost_Validated for the two price boxes: the validated box's text is copied to its twin
  ''' with handlers detached, and the margin is then recomputed from the new price.
  ''' </summary>
  Private Sub Price_Validated(ByVal sender As Object, ByVal e As System.EventArgs)

    RemovePriceChangeHandlers()

    Dim Price As String = DirectCast(sender, TextBox).Text
    rtxtPrice.Text = Price
    rtxtGeneralPrice.Text = Price

    AddPriceChangeHandlers()

    UpdateProfitMargin()

  End Sub


  ''' <summary>
  ''' The reverse of the price handler. Here the margin is the input, so after syncing the margin
  ''' boxes, UpdatePriceFromProfitMargin works the price out from the margin.
  ''' </summary>
  Private Sub ProfitMargin_Validated(ByVal sender As Object, ByVal e As System.EventArgs)

    RemoveProfitMarginChangeHandlers()

    Dim ProfitMargin As String = DirectCast(sender, TextBox).Text
    rtxtProfitMargin.Text = ProfitMargin
    rtxtGeneralProfitMargin.Text = ProfitMargin

    AddProfitMarginChangeHandlers()

    UpdatePriceFromProfitMargin()

  End Sub


#End Region


#Region " Suppliers Tab "

  Private Sub dgvSupplierList_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvSupplierList.CellFormatting
    ' Only the SupplierName column is formatted. Its display value comes from the bound entry's
    ' Supplier rather than from the cell's own data.
    If e.ColumnIndex <> dgvSupplierList.Columns("SupplierName").Index Then Return
    Dim SupplierEntry As ISupplierListEntry = TryCast(bsSupplierEntries.Item(e.RowIndex), ISupplierListEntry)
    ' A row whose item is not an ISupplierListEntry keeps its unformatted value.
    If SupplierEntry Is Nothing Then Return
    e.Value = SupplierEntry.Supplier.SupplierName
  End Sub


  Private Sub dgvSupplierList_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvSupplierList.DataError
    ' Both flags must be set. A context of Parsing Or Commit Or CurrentCellChange matches, but
    ' Commit alone does not.
    Dim ParsingCommit = DataGridViewDataErrorContexts.Parsing Or DataGridViewDataErrorContexts.Commit
    If e.ColumnIndex = dgvSupplierList.Columns("MinimumOrder").Index Then
      ' A match cancels the commit, which keeps the cell in edit mode, and suppresses the
      ' exception. Errors in other columns or contexts fall through to the grid's default
      ' handling.
      If (e.Context And ParsingCommit) = ParsingCommit Then
        e.Cancel = True ' Setting this to True throws an exception with dirty items.
        e.ThrowException = False
      End If
    ElseIf e.ColumnIndex = dgvSupplierList.Columns("MasterPackQuantity").Index Then
      If (e.Context And ParsingCommit) = ParsingCommit Then
        e.Cancel = True ' Setting this to True throws an exception with dirty items.
        e.ThrowException = False
      End If
    End If
  End Sub


  Private Sub dgvSupplierList_CellParsing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellParsingEventArgs) Handles dgvSupplierList.CellParsing
    ' On success the value is stored as a Double. On failure ParsingApplied stays False, so the
    ' grid's own parsing runs next; if that also fails, dgvSupplierList_DataError cancels the
    ' commit after the user has seen the warning.
    If e.ColumnIndex = dgvSupplierList.Columns("MinimumOrder").Index Then
      ' Verify that the cell's value can be parsed to a double.
      Dim Value As Double
      Dim CanParse = Double.TryParse(e.Value.ToString(), Value)
      If CanParse Then
        ' Replace value with parsed double when there are no errors.
        e.Value = Value
        e.ParsingApplied = True
      Else
        ' Display an error message.
        Dim InvalidMinimumOrderMessageText As String = String.Format(My.Application.Culture, My.Resources.InvalidMinimumOrderMessage,
                                                                     e.Value)
        RalvelixMessageBox.Show(InvalidMinimumOrderMessageText, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
      End If
    ElseIf e.ColumnIndex = dgvSupplierList.Columns("MasterPackQuantity").Index Then
      ' Verify that the cell's value can be parsed to a double.
      Dim Value As Double
      ' Same steps as the MinimumOrder branch above, using the master pack quantity message.
      Dim CanParse = Double.TryParse(e.Value.ToString(), Value)
      If CanParse Then
        ' Replace value with parsed double when there are no errors.
        e.Value = Value
        e.ParsingApplied = True
      Else
        ' Display an error message.
        Dim InvalidMasterPackQuantityMessageText As String = String.Format(My.Application.Culture, My.Resources.InvalidMpqMessage,
                                                                           e.Value)
        RalvelixMessageBox.Show(InvalidMasterPackQuantityMessageText, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
      End If
    End If
  End Sub


  ''' <summary>
  ''' The primary supplier check box is refreshed after each sort of the supplier grid.
  ''' </summary>
  Private Sub dgvSupplierList_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvSupplierList.Sorted

    UpdatePrimarySupplierCheckBox()

  End Sub


#End Region


#Region " Special Tab "

  ''' <summary>
  ''' Both quantity boxes feed the available quantity, so it is recalculated on every text change in
  ''' either one.
  ''' </summary>
  Private Sub QuantityTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtxtQuantity.TextChanged, rtxtQuantityCommitted.TextChanged

    UpdateQuantityAvailableTextBox()

  End Sub


#End Region ' Special Tab


#Region " Serial Number Tab "

  ''' <summary>
  ''' CheckedChanged fires for the button being unchecked as well as the one being checked.
  ''' Switching between these buttons therefore calls UpdateSerialEntryDataGridViewColumns twice, so
  ''' it must give the same result however often it runs.
  ''' </summary>
  Private Sub rdo1SerialNumber_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdo1SerialNumber.CheckedChanged

    UpdateSerialEntryDataGridViewColumns()

  End Sub


  Private Sub rdo2SerialNumbers_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdo2SerialNumbers.CheckedChanged

    UpdateSerialEntryDataGridViewColumns()

  End Sub


  Private Sub rdo3SerialNumbers_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdo3SerialNumbers.CheckedChanged

    UpdateSerialEntryDataGridViewColumns()

  End Sub


#End Region ' Serial Number Tab


#Region " Discount Tab "

  ''' <summary>
  ''' Like the other radio handlers, this runs for both the newly checked and the newly unchecked
  ''' button, so UpdateBlockSalesControls may run twice for one click.
  ''' </summary>
  Private Sub rdoBlockBySchedule_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoBlockBySchedule.CheckedChanged

    UpdateBlockSalesControls()

  End Sub


  Private Sub rdoBlockSalesForPeriod_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoBlockSalesForPeriod.CheckedChanged

    UpdateBlockSalesControls()

  End Sub


  ''' <summary>
  ''' The four quantity-discount buttons all route to UpdateQuantityDiscountControls, which must
  ''' read the current Checked states itself rather than rely on the sender.
  ''' </summary>
  Private Sub rdoBuyXGetY_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoBuyXGetY.CheckedChanged

    UpdateQuantityDiscountControls()

  End Sub


  Private Sub rdoMixAndMatch_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoMixAndMatch.CheckedChanged

    UpdateQuantityDiscountControls()

  End Sub


  Private Sub rdoNoDiscount_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoNoDiscount.CheckedChanged

    UpdateQuantityDiscountControls()

  End Sub


  Private Sub rdoQuantityPricing_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoQuantityPricing.CheckedChanged

    UpdateQuantityDiscountControls()

  End Sub


#End Region ' Discount Tab


#Region " Commission Tab "

  ''' <summary>
  ''' The three commission buttons share UpdateCommissionControls, which may be called twice for one
  ''' switch.
  ''' </summary>
  Private Sub rdoCommissionByRep_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoCommissionByRep.CheckedChanged

    UpdateCommissionControls()

  End Sub


  Private Sub rdoCommissionBySchedule_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoCommissionBySchedule.CheckedChanged

    UpdateCommissionControls()

  End Sub


  Private Sub rdoNoCommission_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoNoCommission.CheckedChanged

    UpdateCommissionControls()

  End Sub


  ''' <summary>
  ''' The sale-price buttons share UpdateSalePriceControls.
  ''' </summary>
  Private Sub rdoSaleSchedule_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoSaleSchedule.CheckedChanged

    UpdateSalePriceControls()

  End Sub


  Private Sub rdoSpecificPeriod_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoSpecificPeriod.CheckedChanged

    UpdateSalePriceControls()

  End Sub


#End Region ' Commission Tab


  Private Sub rsbCategory_ClearSelection(ByVal sender As Object, ByVal e As System.EventArgs) Handles rsbCategory.ClearSelection

    ' The Finally restores the default cursor on every exit, including early returns and
    ' exceptions.
    Cursor = Cursors.WaitCursor
    Try
      ClearCategorySelection()
    Finally
      Cursor = Cursors.Default
    End Try

  End Sub


  Private Sub rsbCategory_LookupSelection(ByVal sender As Object, ByVal e As System.EventArgs) Handles rsbCategory.LookupSelection

    Cursor = Cursors.WaitCursor
    Try
      ' A category can only be chosen within a department.
      If _CachedDepartment Is Nothing Then Return

      ' The current department and category go into the args so the lookup can limit and preselect
      ' its choices.
      Dim Args As New LookupEventArgs(Of IDepartment, ICategory, ICategory)(_CachedDepartment, _CachedCategory)
      OnSelectingCategory(Args)
      ' A Nothing result leaves the current category as it is. By contrast, the item message,
      ' parent item and tag-along lookups clear their selection on Nothing.
      If Args.Result Is Nothing Then Return

      _CachedCategory = Args.Result
      UpdateCategorySelectionBrowser()
    Finally
      Cursor = Cursors.Default
    End Try

  End Sub


  Private Sub rsbDepartment_ClearSelection(ByVal sender As Object, ByVal e As System.EventArgs) Handles rsbDepartment.ClearSelection

    Cursor = Cursors.WaitCursor
    Try
      ClearDepartmentSelection()
    Finally
      Cursor = Cursors.Default
    End Try

  End Sub


  Private Sub rsbDepartment_LookupSelection(ByVal sender As Object, ByVal e As System.EventArgs) Handles rsbDepartment.LookupSelection

    Cursor = Cursors.WaitCursor
    Try
      ' The current department is passed in so the lookup can start from it.
      Dim Args As New LookupEventArgs(Of IDepartment, IDepartment)(_CachedDepartment)
      OnSelectingDepartment(Args)
      If Args.Result Is Nothing Then Return

      ' A different department invalidates the current category.
      If _CachedDepartment IsNot Args.Result Then ClearCategorySelection()

      _CachedDepartment = Args.Result
      UpdateDepartmentSelectionBrowser()
    Finally
      Cursor = Cursors.Default
    End Try

  End Sub


  Private Sub rsbItemMessage_ClearSelection(ByVal sender As Object, ByVal e As System.EventArgs) Handles rsbItemMessage.ClearSelection

    Cursor = Cursors.WaitCursor
    Try
      ClearItemMessage()
    Finally
      Cursor = Cursors.Default
    End Try

  End Sub


  Private Sub rsbItemMessage_LookupSelection(ByVal sender As Object, ByVal e As System.EventArgs) Handles rsbItemMessage.LookupSelection

    Cursor = Cursors.WaitCursor
    Try
      ' A Nothing result is treated as a request to clear the message, unlike the department and
      ' category lookups.
      Dim Args As New LookupEventArgs(Of IItemMessage, IItemMessage)(_CachedItemMessage)
      OnSelectingItemMessage(Args)
      If Args.Result Is Nothing Then
        ClearItemMessage()
        Return
      End If

      _CachedItemMessage = Args.Result
      ' The browser shows the message Title while the whole object stays in _CachedItemMessage.
      rsbItemMessage.Text = Args.Result.Title
    Finally
      Cursor = Cursors.Default
    End Try

  End Sub


  Private Sub rsbParentItem_ClearSelection(ByVal sender As Object, ByVal e As System.EventArgs) Handles rsbParentItem.ClearSelection

    Cursor = Cursors.WaitCursor
    Try
      ClearParentItem()
    Finally
      Cursor = Cursors.Default
    End Try

  End Sub


  Private Sub rsbParentItem_LookupSelection(ByVal sender As Object, ByVal e As System.EventArgs) Handles rsbParentItem.LookupSelection

    Cursor = Cursors.WaitCursor
    Try
      Dim Args As New LookupEventArgs(Of IItem, IItem)(_CachedParentItem)
      OnSelectingParentItem(Args)
      ' As with the item message, a Nothing result clears any existing parent.
      If Args.Result Is Nothing Then
        ClearParentItem()
        Return
      End If

      ' An item cannot be its own parent.
      If Args.Result.Equals(Item) Then
        ' After this warning, the previously cached parent stays in place unchanged.
        RalvelixMessageBox.Show(My.Resources.CircularParentItemMessage, Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Return
      End If

      _CachedParentItem = Args.Result
      ' The box shows the parent's ItemLookupCode. The child quantity box is then refreshed for
      ' the new parent and focused with its text selected, ready for entry.
      rsbParentItem.Text = Args.Result.ItemLookupCode
      UpdateChildQuantityTextBox()
      rtxtChildQuantity.SelectAll()
      rtxtChildQuantity.Focus()
    Finally
      Cursor = Cursors.Default
    End Try

  End Sub


  Private Sub rsbPictureName_ClearSelection(ByVal sender As Object, ByVal e As System.EventArgs) Handles rsbPictureName.ClearSelection

    Cursor = Cursors.WaitCursor
    Try
      ' Clearing the text also raises rsbPictureName_TextChanged, which calls LoadItemImage before
      ' the picture box is emptied here.
      rsbPictureName.Text = String.Empty
      pbItemPicture.Image = Nothing
    Finally
      Cursor = Cursors.Default
    End Try

  End Sub


  Private Sub rsbPictureName_LookupSelection(ByVal sender As Object, ByVal e As System.EventArgs) Handles rsbPictureName.LookupSelection

    Cursor = Cursors.WaitCursor
    Try
      Dim Result As DialogResult
      Dim FileName As String
      ' The dialog's result and file name are read inside the Using block, before the dialog is
      ' disposed.
      Using Dialog As New OpenFileDialog()
        Dialog.InitialDirectory = PictureDirectory
        Dialog.Filter = "Pictures (*.bmp, *.jpg, *.gif)|*.bmp;*.jpg;*.gif|HTML (*.htm, *.html)|*.htm;*.html|All Files|*"
        Result = Dialog.ShowDialog(Me)
        FileName = Dialog.FileName
      End Using

      ' Cancelling the dialog or returning an empty name leaves the current picture unchanged.
      If Result <> DialogResult.OK OrElse FileName.IsNullOrEmpty() Then Return

      ' Only the file name is stored.
      FileName = My.Computer.FileSystem.GetName(FileName)
      ' The name has its directory stripped and is limited to 50 characters with Truncate before
      ' it is shown.
      FileName = FileName.Truncate(50)
      rsbPictureName.Text = FileName
      ' Setting Text raises TextChanged only when the text differs. This explicit call still
      ' reloads the image when the same file name is picked again.
      LoadItemImage()
    Finally
      Cursor = Cursors.Default
    End Try

  End Sub


  ''' <summary>
  ''' Any text change, whether typed or set in code, reloads the picture.
  ''' </summary>
  Private Sub rsbPictureName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rsbPictureName.TextChanged

    LoadItemImage()

  End Sub


  Private Sub rsbTagAlongItem_ClearSelection(ByVal sender As Object, ByVal e As System.EventArgs) Handles rsbTagAlongItem.ClearSelection

    Cursor = Cursors.WaitCursor
    Try
      ClearTagalongItem()
    Finally
      Cursor = Cursors.Default
    End Try

  End Sub


  Private Sub rsbTagAlongItem_LookupSelection(ByVal sender As Object, ByVal e As System.EventArgs) Handles rsbTagAlongItem.LookupSelection

    Cursor = Cursors.WaitCursor
    Try
      Dim Args As New LookupEventArgs(Of IItem, IItem)(_CachedTagalongItem)
      ' The current tag-along item is passed in as the starting point, and a Nothing result clears
      ' it.
      OnSelectingTagAlongItem(Args)
      If Args.Result Is Nothing Then
        ClearTagalongItem()
        Return
      End If

      ' An item cannot be its own tag-along item.
      If Args.Result.Equals(Item) Then
        RalvelixMessageBox.Show(My.Resources.CircularTagAlongItemMessage, Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Return
      End If

      ' Only a result that is not the item itself gets this far. The tag-along quantity box is
      ' then refreshed and focused for entry.
      _CachedTagalongItem = Args.Result
      rsbTagAlongItem.Text = Args.Result.ItemLookupCode
      UpdateTagalongQuantityTextBox()
      rtxtTagAlongQuantity.SelectAll()
      rtxtTagAlongQuantity.Focus()
    Finally
      Cursor = Cursors.Default
    End Try

  End Sub


  Private Sub tcMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcMain.SelectedIndexChanged

    ' Tabs are matched by Name. A tab not listed below gets no initialization when selected.
    Dim SelectedTabName As String = tcMain.SelectedTab.Name

    ' Layout is suspended so that controls added or changed during initialization lay out once,
    ' when ResumeLayout runs.
    SuspendLayout()

    ' Initialize the selected tab on demand.
    Select Case SelectedTabName
      Case tpInventory.Name
        InitializeInventoryTab()
      Case tpSuppliers.Name
        InitializeSuppliersTab()
      Case tpPricing.Name
        InitializePricingTab()
      Case tpDiscounts.Name
        InitializeDiscountTab()
      Case tpCommission.Name
        InitializeCommissionTab()
      Case tpAliases.Name
        InitializeAliasTab()
      Case tpSubstitutes.Name
        InitializeSubstitutesTab()
      Case tpSpecial.Name
        InitializeSpecialTab()
      Case tpSerial.Name
        InitializeSerialTab()
      Case tpKit.Name
        InitializeKitTab()
      Case tpOptions.Name
        InitializeOptionsTab()
    End Select

    ResumeLayout()

  End Sub


  ''' <summary>
  ''' AddHandler does not check for an existing subscription, so each call must follow a removal;
  ''' otherwise Cost_Validated would run more than once per validation.
  ''' </summary>
  Private Sub AddCostChangeHandlers()

    AddHandler rtxtCost.Validated, AddressOf Cost_Validated
    AddHandler rtxtGeneralCost.Validated, AddressOf Cost_Validated

  End Sub


  ''' <summary>
  ''' The same pairing rule applies here: AddPriceChangeHandlers must follow
  ''' RemovePriceChangeHandlers.
  ''' </summary>
  Private Sub AddPriceChangeHandlers()

    AddHandler rtxtPrice.Validated, AddressOf Price_Validated
    AddHandler rtxtGeneralPrice.Validated, AddressOf Price_Validated

  End Sub


  ''' <summary>
  ''' The same pairing rule applies to the profit-margin boxes.
  ''' </summary>
  Private Sub AddProfitMarginChangeHandlers()

    AddHandler rtxtProfitMargin.Validated, AddressOf ProfitMargin_Validated
    AddHandler rtxtGeneralProfitMargin.Validated, AddressOf ProfitMargin_Validated

  End Sub


  ''' <summary>
  ''' Clears the category selection.
  ''' </summary>
  Private Sub ClearCategorySelection()

    ' Clear the cached category.
    _CachedCategory = Nothing

    ' Update the text box with the new category name.
    UpdateCategorySelectionBrowser()

  End Sub


  ''' <summary>
  ''' Clears the department selection.
  ''' </summary>
  Private Sub ClearDepartmentSelection()

    ' Clear the cached department.
    _CachedDepartment = Nothing

    ' Update the text box with the new department name.
    UpdateDepartmentSelectionBrowser()

    ' Clear the existing category.
    ClearCategorySelection()

  End Sub


  ''' <summary>
  ''' Called by both the clear button and a lookup that returns Nothing.
  ''' </summary>
  Private Sub ClearItemMessage()

    ' Clear the cache.
    _CachedItemMessage = Nothing

    ' Clear the text box.
    rsbItemMessage.Text = String.Empty

  End Sub


  ''' <summary>
  ''' Called by both the clear button and a lookup that returns Nothing. The child quantity box is
  ''' refreshed afterward because it depends on whether a parent is set.
  ''' </summary>
  Private Sub ClearParentItem()

    ' Clear the cache.
    _CachedParentItem = Nothing

    ' Clear the text box.
    rsbParentItem.Text = String.Empty

    ' Update the quantity of the parent relative to the child.
    UpdateChildQuantityTextBox()

  End Sub


  ''' <summary>
  ''' Called by both the clear button and a lookup that returns Nothing.
  ''' </summary>
  Private Sub ClearTagalongItem()

    ' Clear the cache.
    _CachedTagalongItem = Nothing

    ' Clear the text box.
    rsbTagAlongItem.Text = String.Empty

    ' Update the quantity of the tagalong relative to the parent.
    UpdateTagalongQuantityTextBox()

  End Sub


  ''' <summary>
  ''' Gets the quantity discounts and prices from the quantity discount price table.
  ''' </summary>
  ''' <returns>An IQuantityDiscount object. If the Quantity Pricing radio button is
  ''' not selected return NULL.</returns>
  Private Function ExtractQuantityDiscountFromGrid() As IQuantityDiscount

    ' Any discount mode other than quantity pricing yields Nothing.
    If Not (rdoQuantityPricing.Checked) Then Return Nothing

    ' The item's own quantity pricing is edited in place; otherwise a new discount is made for it.
    Dim QuantityDiscount As IQuantityDiscount = If(_CachedQuantityDiscount IsNot Nothing AndAlso _CachedQuantityDiscount.Type = QuantityDiscountType.ItemDefined, _CachedQuantityDiscount, New RALVELIX.Pos.Rms.QuantityDiscount())
    ' When the cached discount is item-defined, these writes change _CachedQuantityDiscount itself
    ' rather than a copy.
    QuantityDiscount.DiscountOddItems = chkDiscountOddItems.Checked
    QuantityDiscount.Type = QuantityDiscountType.ItemDefined

    Dim qentry As QuantityDiscountPriceTableEntry

    ' The binding source must hold at least four QuantityDiscountPriceTableEntry rows; rows 0 to 3
    ' become tiers 1 to 4. For example, a row 0 with Quantity 5 and Price 9.50 gives Quantity1 = 5
    ' and Price1 = 9.50. Rows after the fourth are ignored.
    qentry = CType(bsCustomQuantityDiscount(0), QuantityDiscountPriceTableEntry)
    QuantityDiscount.Price1 = qentry.Price
    QuantityDiscount.Price1A = qentry.PriceA
    QuantityDiscount.Price1B = qentry.PriceB
    QuantityDiscount.Price1C = qentry.PriceC
    QuantityDiscount.Quantity1 = qentry.Quantity

    qentry = CType(bsCustomQuantityDiscount(1), QuantityDiscountPriceTableEntry)
    QuantityDiscount.Price2 = qentry.Price
    QuantityDiscount.Price2A = qentry.PriceA
    QuantityDiscount.Price2B = qentry.PriceB
    QuantityDiscount.Price2C = qentry.PriceC
    QuantityDiscount.Quantity2 = qentry.Quantity

    qentry = CType(bsCustomQuantityDiscount(2), QuantityDiscountPriceTableEntry)
    QuantityDiscount.Price3 = qentry.Price
    QuantityDiscount.Price3A = qentry.PriceA
    QuantityDiscount.Price3B = qentry.PriceB
    QuantityDiscount.Price3C = qentry.PriceC
    QuantityDiscount.Quantity3 = qentry.Quantity

    qentry = CType(bsCustomQuantityDiscount(3), QuantityDiscountPriceTableEntry)
    QuantityDiscount.Price4 = qentry.Price
    QuantityDiscount.Price4A = qentry.PriceA
    QuantityDiscount.Price4B = qentry.PriceB
    QuantityDiscount.Price4C = qentry.PriceC
    QuantityDiscount.Quantity4 = qentry.Quantity

    Return QuantityDiscount

  End Function


  ''' <summary>
  ''' Sets the data source for the Alias grid.
  ''' </summary>
  Private Sub InitializeAliasDataGridView()

    ' Set the default behavior for the grid.
    dgvAliases.AutoGenerateColumns = False

    ' Set the data source.
    dgvAliases.DataSource = bsAliases

    ' Clear and add columns.
    dgvAliases.Columns.Clear()
    ' AutoGenerateColumns is turned off before binding so the grid adds no property columns of its
    ' own. Clearing before AddRange means a repeat call replaces the columns instead of
    ' duplicating them.
    dgvAliases.Columns.AddRange(EntityColumnManager.GenerateItemPropertiesAliasColumns())

  End Sub


  ''' <summary>
  ''' Initializes the alias tab if it has not yet been initialized.
  ''' </summary>
  ''' <remarks>Sets the data source to a new collection if the item is new.</remarks>
  Private Sub InitializeAliasTab()

    ' The tab is built only on its first selection; later selections keep the list and any edits
    ' already made.
    If _AliasTabInitialized Then Return

    ' Initialize an empty aliases collection.
    Dim Aliases As New RalvelixBindingListView(Of IItemAlias)

    ' Assign existing aliases when not a new item.
    If Not Item.IsNew Then
      ' Existing aliases are sorted by their Alias text. A new item starts with an empty list.
      Aliases.AddRange(Item.Aliases.OrderBy(Function(ia) ia.Alias))
    End If

    ' Assign the aliases to the data source.
    bsAliases.DataSource = Aliases

    ' The flag is set last, so if an exception occurs earlier the tab is rebuilt on the next
    ' selection.
    _AliasTabInitialized = True

  End Sub


End Class
