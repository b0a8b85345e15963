' Edits one purchase order or inventory transfer in a dialog. The order is bound through
' bsPurchaseOrder as the parent binding source, and its line entries through
' bsPurchaseOrderEntries as a child source. The constructor fills the placement-status combo and
' registers the entries source; Load then sets up bindings, fills the transfer-type combo and
' adapts labels, enabled controls and read-only state to the order's PoType and Status. Lookup
' buttons open customer or supplier lookups and copy the chosen party's shipping address, and
' sometimes its supplier id, into the order. OK and Cancel both call UpdateUIBindings, differing
' only in the first argument, then close with the matching DialogResult.
Imports System.ComponentModel
Imports RALVELIX.Common.Forms
Imports RALVELIX.Common
Imports RALVELIX.Data

Namespace Forms
Public Class PurchaseOrderEditForm

#Region "Constructors"
    ''' <summary>
    ''' The placement combo is filled here, before Load, so its two items exist when
    ''' SetInitialProperties selects index 0 or 1 during Load; the entries source is likewise
    ''' registered as a child before Load runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializePlacementStatusComboBox()
        AddManualDataBindings()
    End Sub
#End Region

#Region "Event Handlers"
    ''' <summary>
    ''' Runs on every add, remove or reset of the entry list. Delete is enabled only while at least
    ''' one entry exists. Exactly one entry uses the singular resource; any other count, including
    ''' 0, is formatted into NumberOfEntries, e.g. 3 entries give NumberOfEntries with 3.
    ''' </summary>
    Private Sub bsPurchaseOrderEntries_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles bsPurchaseOrderEntries.ListChanged
        Dim bs As BindingSource = DirectCast(sender, BindingSource)
        Dim numberOfEntries As Integer = bs.Count
        Dim isThereAtLeastOneEntry As Boolean = numberOfEntries > 0
        btnDelete.Enabled = isThereAtLeastOneEntry
        If numberOfEntries = 1 Then
            Me.lblEntries.Text = My.Resources.SingleEntry
        Else
            Me.lblEntries.Text = String.Format(My.Resources.NumberOfEntries, numberOfEntries)
        End If
    End Sub

    Private Sub btnAddItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddItem.Click
        Me.Cursor = Cursors.WaitCursor
        Try

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel passes False as the first argument to UpdateUIBindings, where OK passes True.
        Me.UpdateUIBindings(False, False)
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            ' SelectedEntry is Nothing when the entries source has no current row, so
            ' RemoveCurrent is only reached when a row is current; the Finally still restores the
            ' cursor after this early Return.
            Dim selectedEntry As PurchaseOrderEntry = Me.SelectedEntry
            If selectedEntry Is Nothing Then Return
            Me.bsPurchaseOrderEntries.RemoveCurrent()
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub btnFormula_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFormula.Click
        Me.Cursor = Cursors.WaitCursor
        Try

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Me.Cursor = Cursors.WaitCursor
        Try

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHistory.Click
        Me.Cursor = Cursors.WaitCursor
        Try

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The ship-to source depends on PoType. Purchase orders take the address from a looked-up
    ''' customer. Transfers out take it from a looked-up supplier and also store that supplier's id.
    ''' Other types, such as transfers in, leave obj as Nothing.
    ''' </summary>
    Private Sub btnLookupShipTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupShipTo.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim obj As IShippable = Nothing
            Select Case Me.PurchaseOrder.PoType
                Case PurchaseOrderType.LocalPurchaseOrder, PurchaseOrderType.HQPurchaseOrder
                    obj = Me.LookupCustomer()
                Case PurchaseOrderType.LocalTransferOut, PurchaseOrderType.HQTransferOut
                    Dim selectedSupplier As Supplier = Me.LookupSupplier()
                    If selectedSupplier IsNot Nothing Then
                        Me.PurchaseOrder.SupplierId = selectedSupplier.Id
                        obj = selectedSupplier
                    End If
            End Select
            ' Reached with Nothing when the lookup was cancelled or the type has no lookup; the
            ' order is then left unchanged.
            If obj Is Nothing Then Return
            Me.PurchaseOrder.ShipTo = obj.GetShippingAddress()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnLookupTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupTo.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim poType As PurchaseOrderType = Me.PurchaseOrder.PoType
            ' Only the two purchase-order types have a supplier "To" party; for transfers the
            ' button does nothing.
            If poType <> PurchaseOrderType.HQPurchaseOrder AndAlso poType <> PurchaseOrderType.LocalPurchaseOrder Then Return
            Dim selectedSupplier As Supplier = Me.LookupSupplier()
            If selectedSupplier Is Nothing Then Return
            ' The supplier id and the To address are set together, so both always come from the
            ' same supplier.
            Me.PurchaseOrder.SupplierId = selectedSupplier.Id
            Dim obj As IShippable = selectedSupplier
            Me.PurchaseOrder.To = obj.GetShippingAddress()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            ' ValidateChildren raises validation on the child controls before the bindings are
            ' pushed with UpdateUIBindings(True, False).
            Dim valid As Boolean = Me.ValidateChildren()
            UpdateUIBindings(True, False)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Me.Cursor = Cursors.WaitCursor
        Try

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnQuickScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuickScan.Click
        Me.Cursor = Cursors.WaitCursor
        Try

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub cmbPlacementStatus_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPlacementStatus.SelectedIndexChanged
        Dim cmb As ComboBox = DirectCast(sender, ComboBox)
        ' Index 1 is OrderHasBeenPlaced, by the order in which InitializePlacementStatusComboBox
        ' adds items. Choosing it stamps the current time and enables the date picker so the user
        ' can adjust it. Any other index, including -1, clears the date and the placed flag. This
        ' handler also runs when SetInitialProperties sets the index during Load, so a placed
        ' order gets DatePlaced from the clock at that point.
        If cmb.SelectedIndex = 1 Then
            'if we are choosing the second option, that means that the order was already placed.
            Me.PurchaseOrder.DatePlaced = DateTime.Now
            Me.PurchaseOrder.IsPlaced = True
            Me.ndtpDatePlaced.Enabled = True
        Else
            Me.PurchaseOrder.DatePlaced = Nothing
            Me.PurchaseOrder.IsPlaced = False
            Me.ndtpDatePlaced.Enabled = False
        End If
    End Sub

    Private Sub cmbTransferType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTransferType.SelectedIndexChanged
        Dim poType As PurchaseOrderType = Me.PurchaseOrder.PoType
        ' Only transfers out react, because only they get the Supplier item in
        ' InitializeTransferTypeComboBox.
        If poType <> PurchaseOrderType.HQTransferOut AndAlso poType <> PurchaseOrderType.LocalTransferOut Then Return
        Dim cmb As ComboBox = DirectCast(sender, ComboBox)
        ' With Supplier chosen, the addresses come from the supplier lookup, so the text boxes are
        ' locked; with Standard they are typed freely and the lookup is disabled.
        If String.Equals(cmb.SelectedItem.ToString(), My.Resources.Supplier) Then
            Me.btnLookupShipTo.Enabled = True
            Me.txtTo.ReadOnly = True
            Me.txtShipTo.ReadOnly = True
        Else
            Me.btnLookupShipTo.Enabled = False
            Me.txtTo.ReadOnly = False
            Me.txtShipTo.ReadOnly = False
        End If
    End Sub

    Private Sub dgvContents_CellFormatting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvContents.CellFormatting
        Dim dgv As DataGridView = DirectCast(sender, DataGridView)
        Dim col As DataGridViewColumn = dgv.Columns(e.ColumnIndex)
        Select Case col.Name
            Case Me.dgvtbcQuantityOnHand.Name
                'if the object is delete marked, then the table cell will be truncated. 
                'This causes craziness on the screen, and so I just replace its value with 0.
                'When the datasource is committed to the database, of course, the 0 disappears.
                Dim entry As PurchaseOrderEntry = TryCast(Me.bsPurchaseOrderEntries(e.RowIndex), PurchaseOrderEntry)
                If entry Is Nothing Then
                    e.Value = 0
                End If
            Case Me.dgvtbcQuantityCommitted.Name
                'See comment above.
                'My job is to make the quantity committed show up as zero if the item goes delete mark.
                Dim entry As PurchaseOrderEntry = TryCast(Me.bsPurchaseOrderEntries(e.RowIndex), PurchaseOrderEntry)
                If entry Is Nothing Then
                    e.Value = 0
                End If
            ' The tax rate is held as a percent number, while the "P" format multiplies by 100.
            ' Dividing first gives, e.g., 8.25 becomes 0.0825, displayed as 8.25 % (culture
            ' dependent). FormattingApplied tells the grid that the value is already the final
            ' text.
            Case Me.dgvtbcTaxRate.Name
                e.Value = (CSng(e.Value) / 100).ToString("P")
                e.FormattingApplied = True


        End Select

    End Sub

    Private Sub frmScan_ScanAccepted(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub PurchaseOrderEditForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Cursor = Cursors.WaitCursor
        Try
            ' In the designer there is no PurchaseOrder, and every step below reads it.
            If Me.DesignMode Then Return
            ' The order matters: bindings first, then the transfer combo, which reads PoType and
            ' SupplierId, then SetInitialProperties, which may lock the whole form for closed
            ' orders.
            InitializeDataBindings()
            InitializeTransferTypeComboBox()
            SetInitialProperties()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region "Methods - protected"
    Private Sub AddManualDataBindings()
        ' Adds the entries source to the base form's child binding sources, next to the parent
        ' source returned by ParentBindingSource.
        Me.ChildBindingSources.Add(Me.bsPurchaseOrderEntries)

    End Sub

    Private Sub GenerateDataGridViewColumns()


    End Sub

    Private Sub InitializePlacementStatusComboBox()
        With Me.cmbPlacementStatus
            .BeginUpdate()
            ' Item order is relied on elsewhere: index 0 means not placed and index 1 means
            ' placed.
            .Items.Add(My.Resources.OrderNotYetPlaced)
            .Items.Add(My.Resources.OrderHasBeenPlaced)
            .EndUpdate()
        End With
    End Sub

    ''' <summary>
    ''' Standard is always item 0. Supplier is added only for transfers out and is preselected when
    ''' a supplier id is set, e.g. SupplierId 0 selects Standard and 17 selects Supplier. Types
    ''' other than transfers stay disabled on Standard. Items are appended, not replaced, so this
    ''' runs once, from Load.
    ''' </summary>
    Private Sub InitializeTransferTypeComboBox()
        Dim poType As PurchaseOrderType = Me.PurchaseOrder.PoType
        With Me.cmbTransferType
            .BeginUpdate()
            .Items.Add(My.Resources.Standard)
            Select Case poType
                Case PurchaseOrderType.LocalTransferIn, PurchaseOrderType.HQTransferIn
                    .Enabled = True
                    .SelectedIndex = 0
                Case PurchaseOrderType.LocalTransferOut, PurchaseOrderType.HQTransferOut
                    .Enabled = True
                    .Items.Add(My.Resources.Supplier)
                    If Me.PurchaseOrder.SupplierId = 0 Then
                        .SelectedIndex = 0
                    Else
                        .SelectedIndex = 1
                    End If
                Case Else
                    .Enabled = False
                    .SelectedIndex = 0
            End Select
            .EndUpdate()
        End With
    End Sub

    ''' <summary>
    ''' The customer picked in the customer lookup over this form; Nothing means no selection.
    ''' </summary>
    Protected Overridable Function LookupCustomer() As Customer
        ' The controller is disposed when the Using block ends, after its selection has been read.
        Using process As New Processes.CustomerLookupProcessController(ConnectionManager.PrimaryConnection)
            process.LookupObjects(Processes.LookupProcessModes.Default, Me)
            Return process.SelectedObject
        End Using
    End Function

    ''' <summary>
    ''' The supplier picked in the supplier lookup over this form. Callers treat Nothing as no
    ''' selection and leave the order unchanged.
    ''' </summary>
    Protected Overridable Function LookupSupplier() As Supplier
        Using process As New Processes.SupplierLookupProcessController(ConnectionManager.PrimaryConnection)
            process.LookupObjects(Processes.LookupProcessModes.Default, Me)
            Return process.SelectedObject
        End Using
    End Function

    ''' <summary>
    ''' Used for closed orders. It locks every editable header field, greys the grid and disables
    ''' the entry buttons.
    ''' </summary>
    Private Sub MakeFormReadOnly()
        Me.txtPoNumber.ReadOnly = True
        Me.cmbTransferType.Enabled = False
        Me.txtTitle.ReadOnly = True
        Me.cmbPlacementStatus.Enabled = False
        Me.ndtpDatePlaced.Enabled = False
        Me.btnLookupShipTo.Enabled = False
        Me.btnLookupTo.Enabled = False
        Me.txtTo.ReadOnly = True
        Me.txtShipTo.ReadOnly = True
        Me.txtRequisitioner.ReadOnly = True
        Me.txtConfirmingTo.ReadOnly = True
        Me.txtFreight.ReadOnly = True
        Me.txtShipVia.ReadOnly = True
        Me.txtFobPoint.ReadOnly = True
        Me.txtTerms.ReadOnly = True
        Me.dtpDateRequired.Enabled = False
        Me.dtpPurchaseOrderDate.Enabled = False
        Me.txtRemarks.ReadOnly = True
        Me.atbShipping.ReadOnly = True
        Me.dgvContents.BackgroundColor = SystemColors.Control
        For Each col As DataGridViewColumn In Me.dgvContents.Columns
            ' Only columns without their own back color are greyed; columns styled with an
            ' explicit color keep it.
            If col.DefaultCellStyle.BackColor.IsEmpty Then col.DefaultCellStyle.BackColor = SystemColors.Control
        Next

        Me.dgvContents.ReadOnly = True
        Me.btnAddItem.Enabled = False
        Me.btnQuickScan.Enabled = False
        Me.btnDelete.Enabled = False
        Me.btnFormula.Enabled = False
    End Sub
#End Region

#Region "Methods - overrides"

    Protected Overrides Sub OnSaveBusinessObject(ByVal item As BusinessObjectBase)
        'do nothing
    End Sub

#End Region

#Region "Methods - protected"
    Protected Function PickObjectFromLookup(ByVal title As String, ByVal columns As DataGridViewColumn(), ByVal data As Object) As Object
        Dim result As DialogResult
        Dim selection As Object
        ' The given columns replace the lookup form's columns. The selection is read before the
        ' form is disposed.
        Using lookupFrm As New LookupForm
            lookupFrm.Columns.Clear()
            lookupFrm.Columns.AddRange(columns)
            lookupFrm.DataSource = data
            lookupFrm.Text = title
            result = lookupFrm.ShowDialog()
            selection = lookupFrm.CurrentSelection
        End Using
        ' Any result other than OK discards the selection, even when a row was highlighted.
        If result <> DialogResult.OK Then Return Nothing
        Return selection
    End Function
#End Region


#Region " Methods - private "

    Private Sub SetInitialProperties()

        Dim statusImage As Image
        Dim inventoryLocationText As String
        Dim statusText As String

        Dim titleFormatText As String
        Dim toText As String
        ' Both transfer kinds label the "To" field TransferFrom. Transfers out also lock placement
        ' status. The Case Else branch covers purchase orders, which get both lookup buttons
        ' enabled.
        Select Case PurchaseOrder.PoType
            Case PurchaseOrderType.LocalTransferIn, PurchaseOrderType.HQTransferIn
                titleFormatText = My.Resources.InventoryTransferInTitle
                toText = My.Resources.TransferFrom
            Case PurchaseOrderType.LocalTransferOut, PurchaseOrderType.HQTransferOut
                titleFormatText = My.Resources.InventoryTransferOutTitle
                Me.cmbPlacementStatus.Enabled = False
                toText = My.Resources.TransferFrom
            Case Else
                titleFormatText = My.Resources.PurchaseOrderEditFormTitle
                Me.btnLookupShipTo.Enabled = True
                Me.btnLookupTo.Enabled = True
                toText = My.Resources.ToLabel
        End Select
        Me.lblTo.Text = toText
        With Me.PurchaseOrder
            'the label of the form will include the number of the purchase order
            Me.Text = String.Format(titleFormatText, .PoNumber)

            Select Case .InventoryLocation
                ' Offline shows its own text; every other location is shown as Main.
                Case InventoryLocation.Offline : inventoryLocationText = My.Resources.Offline
                Case Else : inventoryLocationText = My.Resources.Main
            End Select
            Me.txtInventoryLocation.Text = inventoryLocationText

            statusText = String.Empty
            ' Statuses other than these three leave the status text empty. Closed calls
            ' MakeFormReadOnly after the earlier enabling above, so its locks win.
            Select Case .Status
                Case PurchaseOrderStatus.BackOrdered
                    statusText = My.Resources.BackOrdered
                    statusImage = My.Resources.Partial_PO
                Case PurchaseOrderStatus.Closed
                    MakeFormReadOnly()
                    statusText = My.Resources.Closed
                    statusImage = My.Resources.Closed_PO
                Case PurchaseOrderStatus.Open
                    statusText = My.Resources.Open
                    statusImage = My.Resources.Open_PO
            End Select

            Me.txtStatus.Text = statusText

            ' Setting the index raises cmbPlacementStatus_SelectedIndexChanged, which writes
            ' DatePlaced and IsPlaced back to the order and sets the date picker's enabled state.
            If .IsPlaced Then
                Me.cmbPlacementStatus.SelectedIndex = 1
            Else
                Me.cmbPlacementStatus.SelectedIndex = 0
            End If

        End With
    End Sub
#End Region

#Region " Properties - overrides "
    ''' <summary>
    ''' Gives the base form bsPurchaseOrder as the source that the order is bound through.
    ''' </summary>
    Protected Overrides ReadOnly Property ParentBindingSource() As System.Windows.Forms.BindingSource
        Get
            Return bsPurchaseOrder
        End Get
    End Property
#End Region

#Region " Properties - public "
    ''' <summary>
    ''' Wraps the base DataSource. The setter rejects Nothing through ExceptionHelper; the getter's
    ''' DirectCast fails if DataSource holds another type.
    ''' </summary>
    Public Property PurchaseOrder() As PurchaseOrder
        Get
            Return DirectCast(Me.DataSource, PurchaseOrder)
        End Get
        Set(ByVal value As PurchaseOrder)
            If value Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("value", GetType(PurchaseOrder))
            Me.DataSource = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Nothing when the entries source has no current row; btnDelete_Click relies on this to skip
    ''' removal.
    ''' </summary>
    Protected ReadOnly Property SelectedEntry() As PurchaseOrderEntry
        Get
            If Me.bsPurchaseOrderEntries.Current Is Nothing Then Return Nothing
            Return DirectCast(Me.bsPurchaseOrderEntries.Current, PurchaseOrderEntry)
        End Get
    End Property
End Class
End Namespace
