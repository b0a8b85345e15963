Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PurchaseOrderEditForm
    Inherits RALVELIX.Common.Forms.BindableFormInternal

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.txtInventoryLocation = New System.Windows.Forms.TextBox
        Me.txtWorksheetID = New System.Windows.Forms.TextBox
        Me.bsPurchaseOrder = New System.Windows.Forms.BindingSource(Me.components)
        Me.txtPoNumber = New System.Windows.Forms.TextBox
        Me.txtShipTo = New System.Windows.Forms.TextBox
        Me.txtRemarks = New System.Windows.Forms.TextBox
        Me.txtCurrency = New System.Windows.Forms.TextBox
        Me.atbExchageRate = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.atbTaxRate = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.txtRequisitioner = New System.Windows.Forms.TextBox
        Me.txtConfirmingTo = New System.Windows.Forms.TextBox
        Me.txtFreight = New System.Windows.Forms.TextBox
        Me.txtShipVia = New System.Windows.Forms.TextBox
        Me.txtFobPoint = New System.Windows.Forms.TextBox
        Me.txtTerms = New System.Windows.Forms.TextBox
        Me.txtTo = New System.Windows.Forms.TextBox
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.txtStatus = New System.Windows.Forms.TextBox
        Me.cmbTransferType = New System.Windows.Forms.ComboBox
        Me.cmbPlacementStatus = New System.Windows.Forms.ComboBox
        Me.ndtpDatePlaced = New RALVELIX.Common.Forms.RalvelixDateTimePicker
        Me.dtpDateRequired = New System.Windows.Forms.DateTimePicker
        Me.dtpPurchaseOrderDate = New System.Windows.Forms.DateTimePicker
        Me.lblTo = New System.Windows.Forms.Label
        Me.lblShipTo = New System.Windows.Forms.Label
        Me.btnLookupTo = New System.Windows.Forms.Button
        Me.btnLookupShipTo = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnHistory = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.tcMain = New System.Windows.Forms.TabControl
        Me.tpHeader = New System.Windows.Forms.TabPage
        Me.tpContents = New System.Windows.Forms.TabPage
        Me.lblEntries = New System.Windows.Forms.Label
        Me.dgvContents = New System.Windows.Forms.DataGridView
        Me.dgvtbcItemType = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgvtbcItemLookupCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgvtbcOrderNumber = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgvtbcDescription = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgvtbcQuantityOnHand = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgvtbcQuantityCommitted = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgvtbcQuantityOrdered = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgvtbcQuantityRtd = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgvtbcQuantityReceived = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgvtbcCost = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgvtbcExtendedCost = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgvtbcTaxRate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgvtbcTax = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.bsPurchaseOrderEntries = New System.Windows.Forms.BindingSource(Me.components)
        Me.btnFormula = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnQuickScan = New System.Windows.Forms.Button
        Me.btnAddItem = New System.Windows.Forms.Button
        Me.lblContents = New System.Windows.Forms.Label
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.atbSubtotal = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.atbSalesTax = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.atbShipping = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.atbTotal = New RALVELIX.Common.Forms.RalvelixTextBox
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Dim lblTotal As System.Windows.Forms.Label
        Dim lblShipping As System.Windows.Forms.Label
        Dim lblSalesTax As System.Windows.Forms.Label
        Dim lblSubtotal As System.Windows.Forms.Label
        Dim TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
        Dim TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
        Dim lblInventoryLocation As System.Windows.Forms.Label
        Dim lblWorksheetID As System.Windows.Forms.Label
        Dim lblPoNumber As System.Windows.Forms.Label
        Dim lblTransferType As System.Windows.Forms.Label
        Dim lblStatus As System.Windows.Forms.Label
        Dim lblRemarks As System.Windows.Forms.Label
        Dim lblShipVia As System.Windows.Forms.Label
        Dim lblTerms As System.Windows.Forms.Label
        Dim lblCurrency As System.Windows.Forms.Label
        Dim lblFobPoint As System.Windows.Forms.Label
        Dim lblRequisitioner As System.Windows.Forms.Label
        Dim lblDatePlaced As System.Windows.Forms.Label
        Dim lblConfirmingTo As System.Windows.Forms.Label
        Dim lblDateRequired As System.Windows.Forms.Label
        Dim lblPoDate As System.Windows.Forms.Label
        Dim lblFreight As System.Windows.Forms.Label
        Dim lblTaxRate As System.Windows.Forms.Label
        Dim lblExchangeRate As System.Windows.Forms.Label
        Dim lblPlacementStatus As System.Windows.Forms.Label
        Dim lblTitle As System.Windows.Forms.Label
        lblTotal = New System.Windows.Forms.Label
        lblShipping = New System.Windows.Forms.Label
        lblSalesTax = New System.Windows.Forms.Label
        lblSubtotal = New System.Windows.Forms.Label
        TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        lblInventoryLocation = New System.Windows.Forms.Label
        lblWorksheetID = New System.Windows.Forms.Label
        lblPoNumber = New System.Windows.Forms.Label
        lblTransferType = New System.Windows.Forms.Label
        lblStatus = New System.Windows.Forms.Label
        lblRemarks = New System.Windows.Forms.Label
        lblShipVia = New System.Windows.Forms.Label
        lblTerms = New System.Windows.Forms.Label
        lblCurrency = New System.Windows.Forms.Label
        lblFobPoint = New System.Windows.Forms.Label
        lblRequisitioner = New System.Windows.Forms.Label
        lblDatePlaced = New System.Windows.Forms.Label
        lblConfirmingTo = New System.Windows.Forms.Label
        lblDateRequired = New System.Windows.Forms.Label
        lblPoDate = New System.Windows.Forms.Label
        lblFreight = New System.Windows.Forms.Label
        lblTaxRate = New System.Windows.Forms.Label
        lblExchangeRate = New System.Windows.Forms.Label
        lblPlacementStatus = New System.Windows.Forms.Label
        lblTitle = New System.Windows.Forms.Label
        TableLayoutPanel1.SuspendLayout()
        TableLayoutPanel2.SuspendLayout()
        CType(Me.bsPurchaseOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcMain.SuspendLayout()
        Me.tpHeader.SuspendLayout()
        Me.tpContents.SuspendLayout()
        CType(Me.dgvContents, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsPurchaseOrderEntries, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTotal
        '
        lblTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        lblTotal.AutoSize = True
        lblTotal.Location = New System.Drawing.Point(687, 357)
        lblTotal.Name = "lblTotal"
        lblTotal.Size = New System.Drawing.Size(31, 13)
        lblTotal.TabIndex = 7
        lblTotal.Text = "Total"
        '
        'lblShipping
        '
        lblShipping.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        lblShipping.AutoSize = True
        lblShipping.Location = New System.Drawing.Point(601, 357)
        lblShipping.Name = "lblShipping"
        lblShipping.Size = New System.Drawing.Size(51, 13)
        lblShipping.TabIndex = 5
        lblShipping.Text = "Shipping:"
        '
        'lblSalesTax
        '
        lblSalesTax.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        lblSalesTax.AutoSize = True
        lblSalesTax.Location = New System.Drawing.Point(515, 357)
        lblSalesTax.Name = "lblSalesTax"
        lblSalesTax.Size = New System.Drawing.Size(57, 13)
        lblSalesTax.TabIndex = 3
        lblSalesTax.Text = "Sales Tax:"
        '
        'lblSubtotal
        '
        lblSubtotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        lblSubtotal.AutoSize = True
        lblSubtotal.Location = New System.Drawing.Point(429, 357)
        lblSubtotal.Name = "lblSubtotal"
        lblSubtotal.Size = New System.Drawing.Size(49, 13)
        lblSubtotal.TabIndex = 1
        lblSubtotal.Text = "Subtotal:"
        '
        'TableLayoutPanel1
        '
        TableLayoutPanel1.ColumnCount = 8
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        TableLayoutPanel1.Controls.Add(TableLayoutPanel2, 0, 0)
        TableLayoutPanel1.Controls.Add(Me.txtShipTo, 4, 5)
        TableLayoutPanel1.Controls.Add(Me.txtRemarks, 4, 9)
        TableLayoutPanel1.Controls.Add(Me.txtCurrency, 0, 9)
        TableLayoutPanel1.Controls.Add(Me.atbExchageRate, 2, 9)
        TableLayoutPanel1.Controls.Add(Me.atbTaxRate, 3, 9)
        TableLayoutPanel1.Controls.Add(Me.txtRequisitioner, 0, 7)
        TableLayoutPanel1.Controls.Add(Me.txtConfirmingTo, 1, 7)
        TableLayoutPanel1.Controls.Add(Me.txtFreight, 2, 7)
        TableLayoutPanel1.Controls.Add(Me.txtShipVia, 3, 7)
        TableLayoutPanel1.Controls.Add(Me.txtFobPoint, 4, 7)
        TableLayoutPanel1.Controls.Add(Me.txtTerms, 5, 7)
        TableLayoutPanel1.Controls.Add(Me.txtTo, 0, 5)
        TableLayoutPanel1.Controls.Add(Me.txtTitle, 0, 3)
        TableLayoutPanel1.Controls.Add(Me.txtStatus, 4, 1)
        TableLayoutPanel1.Controls.Add(Me.cmbTransferType, 6, 1)
        TableLayoutPanel1.Controls.Add(Me.cmbPlacementStatus, 4, 3)
        TableLayoutPanel1.Controls.Add(Me.ndtpDatePlaced, 6, 3)
        TableLayoutPanel1.Controls.Add(Me.dtpDateRequired, 6, 7)
        TableLayoutPanel1.Controls.Add(Me.dtpPurchaseOrderDate, 7, 7)
        TableLayoutPanel1.Controls.Add(lblStatus, 4, 0)
        TableLayoutPanel1.Controls.Add(lblTransferType, 6, 0)
        TableLayoutPanel1.Controls.Add(Me.lblTo, 0, 4)
        TableLayoutPanel1.Controls.Add(lblRequisitioner, 0, 6)
        TableLayoutPanel1.Controls.Add(lblConfirmingTo, 1, 6)
        TableLayoutPanel1.Controls.Add(lblFreight, 2, 6)
        TableLayoutPanel1.Controls.Add(lblShipVia, 3, 6)
        TableLayoutPanel1.Controls.Add(lblFobPoint, 4, 6)
        TableLayoutPanel1.Controls.Add(Me.lblShipTo, 4, 4)
        TableLayoutPanel1.Controls.Add(lblTerms, 5, 6)
        TableLayoutPanel1.Controls.Add(lblDateRequired, 6, 6)
        TableLayoutPanel1.Controls.Add(lblPoDate, 7, 6)
        TableLayoutPanel1.Controls.Add(lblCurrency, 0, 8)
        TableLayoutPanel1.Controls.Add(lblExchangeRate, 2, 8)
        TableLayoutPanel1.Controls.Add(lblTaxRate, 3, 8)
        TableLayoutPanel1.Controls.Add(lblRemarks, 4, 8)
        TableLayoutPanel1.Controls.Add(lblPlacementStatus, 4, 2)
        TableLayoutPanel1.Controls.Add(lblDatePlaced, 6, 2)
        TableLayoutPanel1.Controls.Add(lblTitle, 0, 2)
        TableLayoutPanel1.Controls.Add(Me.btnLookupTo, 2, 4)
        TableLayoutPanel1.Controls.Add(Me.btnLookupShipTo, 6, 4)
        TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        TableLayoutPanel1.Name = "tlpHeader1"
        TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(3)
        TableLayoutPanel1.RowCount = 10
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        TableLayoutPanel1.Size = New System.Drawing.Size(768, 322)
        TableLayoutPanel1.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        TableLayoutPanel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TableLayoutPanel2.ColumnCount = 3
        TableLayoutPanel1.SetColumnSpan(TableLayoutPanel2, 4)
        TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        TableLayoutPanel2.Controls.Add(Me.txtInventoryLocation, 2, 1)
        TableLayoutPanel2.Controls.Add(Me.txtWorksheetID, 1, 1)
        TableLayoutPanel2.Controls.Add(Me.txtPoNumber, 0, 1)
        TableLayoutPanel2.Controls.Add(lblInventoryLocation, 2, 0)
        TableLayoutPanel2.Controls.Add(lblWorksheetID, 1, 0)
        TableLayoutPanel2.Controls.Add(lblPoNumber, 0, 0)
        TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        TableLayoutPanel2.Name = "tlpHeader2"
        TableLayoutPanel2.RowCount = 2
        TableLayoutPanel1.SetRowSpan(TableLayoutPanel2, 2)
        TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        TableLayoutPanel2.Size = New System.Drawing.Size(380, 40)
        TableLayoutPanel2.TabIndex = 0
        '
        'txtInventoryLocation
        '
        Me.txtInventoryLocation.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtInventoryLocation.Location = New System.Drawing.Point(255, 16)
        Me.txtInventoryLocation.Name = "txtInventoryLocation"
        Me.txtInventoryLocation.ReadOnly = True
        Me.txtInventoryLocation.Size = New System.Drawing.Size(122, 20)
        Me.txtInventoryLocation.TabIndex = 5
        '
        'txtWorksheetID
        '
        Me.txtWorksheetID.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWorksheetID.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsPurchaseOrder, "WorksheetID", True))
        Me.txtWorksheetID.Location = New System.Drawing.Point(129, 16)
        Me.txtWorksheetID.Name = "txtWorksheetID"
        Me.txtWorksheetID.ReadOnly = True
        Me.txtWorksheetID.Size = New System.Drawing.Size(120, 20)
        Me.txtWorksheetID.TabIndex = 3
        '
        'bsPurchaseOrder
        '
        Me.bsPurchaseOrder.DataSource = GetType(RALVELIX.PosObjects.PurchaseOrder)
        '
        'txtPoNumber
        '
        Me.txtPoNumber.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPoNumber.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsPurchaseOrder, "PoNumber", True))
        Me.txtPoNumber.Location = New System.Drawing.Point(3, 16)
        Me.txtPoNumber.MaxLength = 20
        Me.txtPoNumber.Name = "txtPoNumber"
        Me.txtPoNumber.Size = New System.Drawing.Size(120, 20)
        Me.txtPoNumber.TabIndex = 1
        '
        'lblInventoryLocation
        '
        lblInventoryLocation.AutoSize = True
        lblInventoryLocation.Location = New System.Drawing.Point(255, 0)
        lblInventoryLocation.Name = "lblInventoryLocation"
        lblInventoryLocation.Size = New System.Drawing.Size(98, 13)
        lblInventoryLocation.TabIndex = 4
        lblInventoryLocation.Text = "Inventory Location:"
        '
        'lblWorksheetID
        '
        lblWorksheetID.AutoSize = True
        lblWorksheetID.Location = New System.Drawing.Point(129, 0)
        lblWorksheetID.Name = "lblWorksheetID"
        lblWorksheetID.Size = New System.Drawing.Size(82, 13)
        lblWorksheetID.TabIndex = 2
        lblWorksheetID.Text = "Worksheet Ref:"
        '
        'lblPoNumber
        '
        lblPoNumber.AutoSize = True
        lblPoNumber.Location = New System.Drawing.Point(3, 0)
        lblPoNumber.Name = "lblPoNumber"
        lblPoNumber.Size = New System.Drawing.Size(65, 13)
        lblPoNumber.TabIndex = 0
        lblPoNumber.Text = "PO Number:"
        '
        'txtShipTo
        '
        Me.txtShipTo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TableLayoutPanel1.SetColumnSpan(Me.txtShipTo, 4)
        Me.txtShipTo.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsPurchaseOrder, "ShipTo", True))
        Me.txtShipTo.Location = New System.Drawing.Point(386, 122)
        Me.txtShipTo.MaxLength = 255
        Me.txtShipTo.Multiline = True
        Me.txtShipTo.Name = "txtShipTo"
        Me.txtShipTo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtShipTo.Size = New System.Drawing.Size(376, 116)
        Me.txtShipTo.TabIndex = 16
        '
        'txtRemarks
        '
        Me.txtRemarks.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TableLayoutPanel1.SetColumnSpan(Me.txtRemarks, 4)
        Me.txtRemarks.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsPurchaseOrder, "Remarks", True))
        Me.txtRemarks.Location = New System.Drawing.Point(386, 296)
        Me.txtRemarks.MaxLength = 30
        Me.txtRemarks.Name = "txtRemarks"
        Me.txtRemarks.Size = New System.Drawing.Size(376, 20)
        Me.txtRemarks.TabIndex = 40
        '
        'txtCurrency
        '
        Me.txtCurrency.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TableLayoutPanel1.SetColumnSpan(Me.txtCurrency, 2)
        Me.txtCurrency.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsPurchaseOrder, "Currency.Description", True))
        Me.txtCurrency.Location = New System.Drawing.Point(6, 296)
        Me.txtCurrency.Name = "txtCurrency"
        Me.txtCurrency.ReadOnly = True
        Me.txtCurrency.Size = New System.Drawing.Size(184, 20)
        Me.txtCurrency.TabIndex = 34
        '
        'atbExchageRate
        '
        Me.atbExchageRate.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.atbExchageRate.CustomNumberFormat = Nothing
        Me.atbExchageRate.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsPurchaseOrder, "ExchangeRate", True))
        Me.atbExchageRate.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.atbExchageRate.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.atbExchageRate.Location = New System.Drawing.Point(196, 296)
        Me.atbExchageRate.Name = "atbExchageRate"
        Me.atbExchageRate.ReadOnly = True
        Me.atbExchageRate.Size = New System.Drawing.Size(89, 20)
        Me.atbExchageRate.TabIndex = 36
        Me.atbExchageRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.atbExchageRate.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.Number
        '
        'atbTaxRate
        '
        Me.atbTaxRate.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.atbTaxRate.CustomNumberFormat = Nothing
        Me.atbTaxRate.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsPurchaseOrder, "TaxRate", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, "0"))
        Me.atbTaxRate.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.atbTaxRate.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.atbTaxRate.Location = New System.Drawing.Point(291, 296)
        Me.atbTaxRate.Name = "atbTaxRate"
        Me.atbTaxRate.ReadOnly = True
        Me.atbTaxRate.Size = New System.Drawing.Size(89, 20)
        Me.atbTaxRate.TabIndex = 38
        Me.atbTaxRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.atbTaxRate.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.Percent
        '
        'txtRequisitioner
        '
        Me.txtRequisitioner.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRequisitioner.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsPurchaseOrder, "Requisitioner", True))
        Me.txtRequisitioner.Location = New System.Drawing.Point(6, 257)
        Me.txtRequisitioner.MaxLength = 20
        Me.txtRequisitioner.Name = "txtRequisitioner"
        Me.txtRequisitioner.Size = New System.Drawing.Size(89, 20)
        Me.txtRequisitioner.TabIndex = 18
        '
        'txtConfirmingTo
        '
        Me.txtConfirmingTo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtConfirmingTo.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsPurchaseOrder, "ConfirmingTo", True))
        Me.txtConfirmingTo.Location = New System.Drawing.Point(101, 257)
        Me.txtConfirmingTo.MaxLength = 20
        Me.txtConfirmingTo.Name = "txtConfirmingTo"
        Me.txtConfirmingTo.Size = New System.Drawing.Size(89, 20)
        Me.txtConfirmingTo.TabIndex = 20
        '
        'txtFreight
        '
        Me.txtFreight.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFreight.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsPurchaseOrder, "Freight", True))
        Me.txtFreight.Location = New System.Drawing.Point(196, 257)
        Me.txtFreight.MaxLength = 20
        Me.txtFreight.Name = "txtFreight"
        Me.txtFreight.Size = New System.Drawing.Size(89, 20)
        Me.txtFreight.TabIndex = 22
        '
        'txtShipVia
        '
        Me.txtShipVia.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtShipVia.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsPurchaseOrder, "ShipVia", True))
        Me.txtShipVia.Location = New System.Drawing.Point(291, 257)
        Me.txtShipVia.MaxLength = 20
        Me.txtShipVia.Name = "txtShipVia"
        Me.txtShipVia.Size = New System.Drawing.Size(89, 20)
        Me.txtShipVia.TabIndex = 24
        '
        'txtFobPoint
        '
        Me.txtFobPoint.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFobPoint.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsPurchaseOrder, "FobPoint", True))
        Me.txtFobPoint.Location = New System.Drawing.Point(386, 257)
        Me.txtFobPoint.MaxLength = 20
        Me.txtFobPoint.Name = "txtFobPoint"
        Me.txtFobPoint.Size = New System.Drawing.Size(89, 20)
        Me.txtFobPoint.TabIndex = 26
        '
        'txtTerms
        '
        Me.txtTerms.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTerms.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsPurchaseOrder, "Terms", True))
        Me.txtTerms.Location = New System.Drawing.Point(481, 257)
        Me.txtTerms.MaxLength = 20
        Me.txtTerms.Name = "txtTerms"
        Me.txtTerms.Size = New System.Drawing.Size(89, 20)
        Me.txtTerms.TabIndex = 28
        '
        'txtTo
        '
        Me.txtTo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TableLayoutPanel1.SetColumnSpan(Me.txtTo, 4)
        Me.txtTo.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsPurchaseOrder, "To", True))
        Me.txtTo.Location = New System.Drawing.Point(6, 122)
        Me.txtTo.MaxLength = 255
        Me.txtTo.Multiline = True
        Me.txtTo.Name = "txtTo"
        Me.txtTo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTo.Size = New System.Drawing.Size(374, 116)
        Me.txtTo.TabIndex = 13
        '
        'txtTitle
        '
        Me.txtTitle.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TableLayoutPanel1.SetColumnSpan(Me.txtTitle, 4)
        Me.txtTitle.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsPurchaseOrder, "PoTitle", True))
        Me.txtTitle.Location = New System.Drawing.Point(6, 59)
        Me.txtTitle.MaxLength = 50
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(374, 20)
        Me.txtTitle.TabIndex = 6
        '
        'txtStatus
        '
        Me.txtStatus.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TableLayoutPanel1.SetColumnSpan(Me.txtStatus, 2)
        Me.txtStatus.Location = New System.Drawing.Point(386, 19)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ReadOnly = True
        Me.txtStatus.Size = New System.Drawing.Size(184, 20)
        Me.txtStatus.TabIndex = 2
        '
        'cmbTransferType
        '
        Me.cmbTransferType.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TableLayoutPanel1.SetColumnSpan(Me.cmbTransferType, 2)
        Me.cmbTransferType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTransferType.Enabled = False
        Me.cmbTransferType.FormattingEnabled = True
        Me.cmbTransferType.Location = New System.Drawing.Point(576, 19)
        Me.cmbTransferType.Name = "cmbTransferType"
        Me.cmbTransferType.Size = New System.Drawing.Size(186, 21)
        Me.cmbTransferType.TabIndex = 4
        '
        'cmbPlacementStatus
        '
        Me.cmbPlacementStatus.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TableLayoutPanel1.SetColumnSpan(Me.cmbPlacementStatus, 2)
        Me.cmbPlacementStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPlacementStatus.FormattingEnabled = True
        Me.cmbPlacementStatus.Location = New System.Drawing.Point(386, 59)
        Me.cmbPlacementStatus.Name = "cmbPlacementStatus"
        Me.cmbPlacementStatus.Size = New System.Drawing.Size(184, 21)
        Me.cmbPlacementStatus.TabIndex = 8
        '
        'ndtpDatePlaced
        '
        Me.ndtpDatePlaced.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TableLayoutPanel1.SetColumnSpan(Me.ndtpDatePlaced, 2)
        Me.ndtpDatePlaced.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.bsPurchaseOrder, "DatePlaced", True))
        Me.ndtpDatePlaced.Enabled = False
        Me.ndtpDatePlaced.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.ndtpDatePlaced.Location = New System.Drawing.Point(576, 59)
        Me.ndtpDatePlaced.Name = "ndtpDatePlaced"
        Me.ndtpDatePlaced.NullValue = Global.RALVELIX.PosObjects.My.Resources.Resources.NotApplicable
        Me.ndtpDatePlaced.Size = New System.Drawing.Size(186, 20)
        Me.ndtpDatePlaced.TabIndex = 10
        Me.ndtpDatePlaced.Value = New Date(2007, 12, 17, 9, 54, 34, 372)
        '
        'dtpDateRequired
        '
        Me.dtpDateRequired.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpDateRequired.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.bsPurchaseOrder, "RequiredDate", True))
        Me.dtpDateRequired.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateRequired.Location = New System.Drawing.Point(576, 257)
        Me.dtpDateRequired.Name = "dtpDateRequired"
        Me.dtpDateRequired.Size = New System.Drawing.Size(89, 20)
        Me.dtpDateRequired.TabIndex = 30
        '
        'dtpPurchaseOrderDate
        '
        Me.dtpPurchaseOrderDate.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpPurchaseOrderDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpPurchaseOrderDate.Location = New System.Drawing.Point(671, 257)
        Me.dtpPurchaseOrderDate.Name = "dtpPurchaseOrderDate"
        Me.dtpPurchaseOrderDate.Size = New System.Drawing.Size(91, 20)
        Me.dtpPurchaseOrderDate.TabIndex = 32
        '
        'lblStatus
        '
        lblStatus.AutoSize = True
        lblStatus.Location = New System.Drawing.Point(386, 3)
        lblStatus.Name = "lblStatus"
        lblStatus.Size = New System.Drawing.Size(40, 13)
        lblStatus.TabIndex = 1
        lblStatus.Text = "Status:"
        '
        'lblTransferType
        '
        lblTransferType.AutoSize = True
        lblTransferType.Location = New System.Drawing.Point(576, 3)
        lblTransferType.Name = "lblTransferType"
        lblTransferType.Size = New System.Drawing.Size(76, 13)
        lblTransferType.TabIndex = 3
        lblTransferType.Text = "Transfer Type:"
        '
        'lblTo
        '
        Me.lblTo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(6, 106)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(23, 13)
        Me.lblTo.TabIndex = 11
        Me.lblTo.Text = "To:"
        '
        'lblRequisitioner
        '
        lblRequisitioner.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        lblRequisitioner.AutoSize = True
        lblRequisitioner.Location = New System.Drawing.Point(6, 241)
        lblRequisitioner.Name = "lblRequisitioner"
        lblRequisitioner.Size = New System.Drawing.Size(71, 13)
        lblRequisitioner.TabIndex = 17
        lblRequisitioner.Text = "Requisitioner:"
        '
        'lblConfirmingTo
        '
        lblConfirmingTo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        lblConfirmingTo.AutoSize = True
        lblConfirmingTo.Location = New System.Drawing.Point(101, 241)
        lblConfirmingTo.Name = "lblConfirmingTo"
        lblConfirmingTo.Size = New System.Drawing.Size(75, 13)
        lblConfirmingTo.TabIndex = 19
        lblConfirmingTo.Text = "Confirming To:"
        '
        'lblFreight
        '
        lblFreight.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        lblFreight.AutoSize = True
        lblFreight.Location = New System.Drawing.Point(196, 241)
        lblFreight.Name = "lblFreight"
        lblFreight.Size = New System.Drawing.Size(42, 13)
        lblFreight.TabIndex = 21
        lblFreight.Text = "Freight:"
        '
        'lblShipVia
        '
        lblShipVia.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        lblShipVia.AutoSize = True
        lblShipVia.Location = New System.Drawing.Point(291, 241)
        lblShipVia.Name = "lblShipVia"
        lblShipVia.Size = New System.Drawing.Size(49, 13)
        lblShipVia.TabIndex = 23
        lblShipVia.Text = "Ship Via:"
        '
        'lblFobPoint
        '
        lblFobPoint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        lblFobPoint.AutoSize = True
        lblFobPoint.Location = New System.Drawing.Point(386, 241)
        lblFobPoint.Name = "lblFobPoint"
        lblFobPoint.Size = New System.Drawing.Size(58, 13)
        lblFobPoint.TabIndex = 25
        lblFobPoint.Text = "FOB Point:"
        '
        'lblShipTo
        '
        Me.lblShipTo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblShipTo.AutoSize = True
        Me.lblShipTo.Location = New System.Drawing.Point(386, 106)
        Me.lblShipTo.Name = "lblShipTo"
        Me.lblShipTo.Size = New System.Drawing.Size(47, 13)
        Me.lblShipTo.TabIndex = 14
        Me.lblShipTo.Text = "Ship To:"
        '
        'lblTerms
        '
        lblTerms.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        lblTerms.AutoSize = True
        lblTerms.Location = New System.Drawing.Point(481, 241)
        lblTerms.Name = "lblTerms"
        lblTerms.Size = New System.Drawing.Size(39, 13)
        lblTerms.TabIndex = 27
        lblTerms.Text = "Terms:"
        '
        'lblDateRequired
        '
        lblDateRequired.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        lblDateRequired.AutoSize = True
        lblDateRequired.Location = New System.Drawing.Point(576, 241)
        lblDateRequired.Name = "lblDateRequired"
        lblDateRequired.Size = New System.Drawing.Size(79, 13)
        lblDateRequired.TabIndex = 29
        lblDateRequired.Text = "Date Required:"
        '
        'lblPoDate
        '
        lblPoDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        lblPoDate.AutoSize = True
        lblPoDate.Location = New System.Drawing.Point(671, 241)
        lblPoDate.Name = "lblPoDate"
        lblPoDate.Size = New System.Drawing.Size(51, 13)
        lblPoDate.TabIndex = 31
        lblPoDate.Text = "PO Date:"
        '
        'lblCurrency
        '
        lblCurrency.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        lblCurrency.AutoSize = True
        lblCurrency.Location = New System.Drawing.Point(6, 280)
        lblCurrency.Name = "lblCurrency"
        lblCurrency.Size = New System.Drawing.Size(52, 13)
        lblCurrency.TabIndex = 33
        lblCurrency.Text = "Currency:"
        '
        'lblExchangeRate
        '
        lblExchangeRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        lblExchangeRate.AutoSize = True
        lblExchangeRate.Location = New System.Drawing.Point(196, 280)
        lblExchangeRate.Name = "lblExchangeRate"
        lblExchangeRate.Size = New System.Drawing.Size(84, 13)
        lblExchangeRate.TabIndex = 35
        lblExchangeRate.Text = "Exchange Rate:"
        '
        'lblTaxRate
        '
        lblTaxRate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        lblTaxRate.AutoSize = True
        lblTaxRate.Location = New System.Drawing.Point(291, 280)
        lblTaxRate.Name = "lblTaxRate"
        lblTaxRate.Size = New System.Drawing.Size(71, 13)
        lblTaxRate.TabIndex = 37
        lblTaxRate.Text = "Tax Rate (%):"
        '
        'lblRemarks
        '
        lblRemarks.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        lblRemarks.AutoSize = True
        lblRemarks.Location = New System.Drawing.Point(386, 280)
        lblRemarks.Name = "lblRemarks"
        lblRemarks.Size = New System.Drawing.Size(52, 13)
        lblRemarks.TabIndex = 39
        lblRemarks.Text = "Remarks:"
        '
        'lblPlacementStatus
        '
        lblPlacementStatus.AutoSize = True
        TableLayoutPanel1.SetColumnSpan(lblPlacementStatus, 2)
        lblPlacementStatus.Location = New System.Drawing.Point(386, 43)
        lblPlacementStatus.Name = "lblPlacementStatus"
        lblPlacementStatus.Size = New System.Drawing.Size(93, 13)
        lblPlacementStatus.TabIndex = 7
        lblPlacementStatus.Text = "Placement Status:"
        '
        'lblDatePlaced
        '
        lblDatePlaced.AutoSize = True
        lblDatePlaced.Location = New System.Drawing.Point(576, 43)
        lblDatePlaced.Name = "lblDatePlaced"
        lblDatePlaced.Size = New System.Drawing.Size(69, 13)
        lblDatePlaced.TabIndex = 9
        lblDatePlaced.Text = "Date Placed:"
        '
        'lblTitle
        '
        lblTitle.AutoSize = True
        lblTitle.Location = New System.Drawing.Point(6, 43)
        lblTitle.Name = "lblTitle"
        lblTitle.Size = New System.Drawing.Size(30, 13)
        lblTitle.TabIndex = 5
        lblTitle.Text = "Title:"
        '
        'btnLookupTo
        '
        Me.btnLookupTo.Anchor = System.Windows.Forms.AnchorStyles.Right
        TableLayoutPanel1.SetColumnSpan(Me.btnLookupTo, 2)
        Me.btnLookupTo.Enabled = False
        Me.btnLookupTo.Location = New System.Drawing.Point(290, 86)
        Me.btnLookupTo.Name = "btnLookupTo"
        Me.btnLookupTo.Size = New System.Drawing.Size(90, 30)
        Me.btnLookupTo.TabIndex = 12
        Me.btnLookupTo.Text = "&Look Up..."
        Me.btnLookupTo.UseVisualStyleBackColor = True
        '
        'btnLookupShipTo
        '
        Me.btnLookupShipTo.Anchor = System.Windows.Forms.AnchorStyles.Right
        TableLayoutPanel1.SetColumnSpan(Me.btnLookupShipTo, 2)
        Me.btnLookupShipTo.Enabled = False
        Me.btnLookupShipTo.Location = New System.Drawing.Point(672, 86)
        Me.btnLookupShipTo.Name = "btnLookupShipTo"
        Me.btnLookupShipTo.Size = New System.Drawing.Size(90, 30)
        Me.btnLookupShipTo.TabIndex = 15
        Me.btnLookupShipTo.Text = "Look &Up..."
        Me.btnLookupShipTo.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.Enabled = False
        Me.btnHelp.Location = New System.Drawing.Point(680, 399)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(90, 30)
        Me.btnHelp.TabIndex = 13
        Me.btnHelp.Text = "&Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(584, 399)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 30)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = Global.RALVELIX.PosObjects.My.Resources.Resources.CancelButton
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(488, 399)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(90, 30)
        Me.btnOk.TabIndex = 11
        Me.btnOk.Text = Global.RALVELIX.PosObjects.My.Resources.Resources.OkButton
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnHistory
        '
        Me.btnHistory.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHistory.Enabled = False
        Me.btnHistory.Location = New System.Drawing.Point(12, 399)
        Me.btnHistory.Name = "btnHistory"
        Me.btnHistory.Size = New System.Drawing.Size(90, 30)
        Me.btnHistory.TabIndex = 9
        Me.btnHistory.Text = "Hi&story..."
        Me.btnHistory.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Enabled = False
        Me.btnPrint.Location = New System.Drawing.Point(108, 399)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(90, 30)
        Me.btnPrint.TabIndex = 10
        Me.btnPrint.Text = "&Print..."
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'tcMain
        '
        Me.tcMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tcMain.Controls.Add(Me.tpHeader)
        Me.tcMain.Controls.Add(Me.tpContents)
        Me.tcMain.Location = New System.Drawing.Point(0, 0)
        Me.tcMain.Name = "tcMain"
        Me.tcMain.SelectedIndex = 0
        Me.tcMain.Size = New System.Drawing.Size(782, 354)
        Me.tcMain.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tcMain.TabIndex = 0
        '
        'tpHeader
        '
        Me.tpHeader.Controls.Add(TableLayoutPanel1)
        Me.tpHeader.Location = New System.Drawing.Point(4, 22)
        Me.tpHeader.Name = "tpHeader"
        Me.tpHeader.Padding = New System.Windows.Forms.Padding(3)
        Me.tpHeader.Size = New System.Drawing.Size(774, 328)
        Me.tpHeader.TabIndex = 0
        Me.tpHeader.Text = "Header"
        Me.tpHeader.UseVisualStyleBackColor = True
        '
        'tpContents
        '
        Me.tpContents.Controls.Add(Me.lblEntries)
        Me.tpContents.Controls.Add(Me.dgvContents)
        Me.tpContents.Controls.Add(Me.btnFormula)
        Me.tpContents.Controls.Add(Me.btnDelete)
        Me.tpContents.Controls.Add(Me.btnQuickScan)
        Me.tpContents.Controls.Add(Me.btnAddItem)
        Me.tpContents.Controls.Add(Me.lblContents)
        Me.tpContents.Location = New System.Drawing.Point(4, 22)
        Me.tpContents.Name = "tpContents"
        Me.tpContents.Padding = New System.Windows.Forms.Padding(3)
        Me.tpContents.Size = New System.Drawing.Size(774, 328)
        Me.tpContents.TabIndex = 1
        Me.tpContents.Text = "Contents"
        Me.tpContents.UseVisualStyleBackColor = True
        '
        'lblEntries
        '
        Me.lblEntries.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblEntries.Location = New System.Drawing.Point(668, 3)
        Me.lblEntries.Name = "lblEntries"
        Me.lblEntries.Size = New System.Drawing.Size(100, 13)
        Me.lblEntries.TabIndex = 1
        Me.lblEntries.Text = "0 entries"
        Me.lblEntries.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'dgvContents
        '
        Me.dgvContents.AllowUserToAddRows = False
        Me.dgvContents.AllowUserToDeleteRows = False
        Me.dgvContents.AllowUserToResizeRows = False
        Me.dgvContents.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvContents.AutoGenerateColumns = False
        Me.dgvContents.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvContents.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvContents.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvtbcItemType, Me.dgvtbcItemLookupCode, Me.dgvtbcOrderNumber, Me.dgvtbcDescription, Me.dgvtbcQuantityOnHand, Me.dgvtbcQuantityCommitted, Me.dgvtbcQuantityOrdered, Me.dgvtbcQuantityRtd, Me.dgvtbcQuantityReceived, Me.dgvtbcCost, Me.dgvtbcExtendedCost, Me.dgvtbcTaxRate, Me.dgvtbcTax})
        Me.dgvContents.DataSource = Me.bsPurchaseOrderEntries
        Me.dgvContents.Location = New System.Drawing.Point(6, 19)
        Me.dgvContents.MultiSelect = False
        Me.dgvContents.Name = "dgvContents"
        Me.dgvContents.RowHeadersVisible = False
        Me.dgvContents.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvContents.Size = New System.Drawing.Size(762, 267)
        Me.dgvContents.TabIndex = 2
        '
        'dgvtbcItemType
        '
        Me.dgvtbcItemType.DataPropertyName = "Item.ItemTypeText"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Gainsboro
        Me.dgvtbcItemType.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvtbcItemType.HeaderText = "Type"
        Me.dgvtbcItemType.Name = "dgvtbcItemType"
        Me.dgvtbcItemType.ReadOnly = True
        Me.dgvtbcItemType.Width = 35
        '
        'dgvtbcItemLookupCode
        '
        Me.dgvtbcItemLookupCode.DataPropertyName = "Item"
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.Gainsboro
        Me.dgvtbcItemLookupCode.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvtbcItemLookupCode.HeaderText = "Lookup Code"
        Me.dgvtbcItemLookupCode.Name = "dgvtbcItemLookupCode"
        Me.dgvtbcItemLookupCode.ReadOnly = True
        Me.dgvtbcItemLookupCode.Width = 90
        '
        'dgvtbcOrderNumber
        '
        Me.dgvtbcOrderNumber.DataPropertyName = "OrderNumber"
        Me.dgvtbcOrderNumber.HeaderText = "Order No"
        Me.dgvtbcOrderNumber.Name = "dgvtbcOrderNumber"
        Me.dgvtbcOrderNumber.ToolTipText = "Reorder Number"
        Me.dgvtbcOrderNumber.Width = 70
        '
        'dgvtbcDescription
        '
        Me.dgvtbcDescription.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgvtbcDescription.DataPropertyName = "ItemDescription"
        Me.dgvtbcDescription.HeaderText = "Description"
        Me.dgvtbcDescription.Name = "dgvtbcDescription"
        '
        'dgvtbcQuantityOnHand
        '
        Me.dgvtbcQuantityOnHand.DataPropertyName = "Item.Quantity"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle3.NullValue = "0"
        Me.dgvtbcQuantityOnHand.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgvtbcQuantityOnHand.HeaderText = "Qty OH"
        Me.dgvtbcQuantityOnHand.Name = "dgvtbcQuantityOnHand"
        Me.dgvtbcQuantityOnHand.ReadOnly = True
        Me.dgvtbcQuantityOnHand.ToolTipText = "Quantity On Hand"
        Me.dgvtbcQuantityOnHand.Width = 50
        '
        'dgvtbcQuantityCommitted
        '
        Me.dgvtbcQuantityCommitted.DataPropertyName = "Item.QuantityCommitted"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle4.NullValue = "0"
        Me.dgvtbcQuantityCommitted.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgvtbcQuantityCommitted.HeaderText = "Qty Com"
        Me.dgvtbcQuantityCommitted.Name = "dgvtbcQuantityCommitted"
        Me.dgvtbcQuantityCommitted.ReadOnly = True
        Me.dgvtbcQuantityCommitted.ToolTipText = "Quantity Committed"
        Me.dgvtbcQuantityCommitted.Width = 50
        '
        'dgvtbcQuantityOrdered
        '
        Me.dgvtbcQuantityOrdered.DataPropertyName = "QuantityOrdered"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dgvtbcQuantityOrdered.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgvtbcQuantityOrdered.HeaderText = "Qty Ord"
        Me.dgvtbcQuantityOrdered.Name = "dgvtbcQuantityOrdered"
        Me.dgvtbcQuantityOrdered.ToolTipText = "Quantity Ordered"
        Me.dgvtbcQuantityOrdered.Width = 50
        '
        'dgvtbcQuantityRtd
        '
        Me.dgvtbcQuantityRtd.DataPropertyName = "QuantityReceivedToDate"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.Gainsboro
        Me.dgvtbcQuantityRtd.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgvtbcQuantityRtd.HeaderText = "Qty RTD"
        Me.dgvtbcQuantityRtd.Name = "dgvtbcQuantityRtd"
        Me.dgvtbcQuantityRtd.ReadOnly = True
        Me.dgvtbcQuantityRtd.ToolTipText = "Quantity Received To Date"
        Me.dgvtbcQuantityRtd.Visible = False
        Me.dgvtbcQuantityRtd.Width = 50
        '
        'dgvtbcQuantityReceived
        '
        Me.dgvtbcQuantityReceived.DataPropertyName = "QuantityReceived"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.NullValue = "0"
        Me.dgvtbcQuantityReceived.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgvtbcQuantityReceived.HeaderText = "Qty Rcv"
        Me.dgvtbcQuantityReceived.Name = "dgvtbcQuantityReceived"
        Me.dgvtbcQuantityReceived.ToolTipText = "Quantity Received"
        Me.dgvtbcQuantityReceived.Visible = False
        Me.dgvtbcQuantityReceived.Width = 50
        '
        'dgvtbcCost
        '
        Me.dgvtbcCost.DataPropertyName = "Price"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "C2"
        DataGridViewCellStyle8.NullValue = "0"
        Me.dgvtbcCost.DefaultCellStyle = DataGridViewCellStyle8
        Me.dgvtbcCost.HeaderText = "Cost"
        Me.dgvtbcCost.Name = "dgvtbcCost"
        Me.dgvtbcCost.Width = 60
        '
        'dgvtbcExtendedCost
        '
        Me.dgvtbcExtendedCost.DataPropertyName = "ExtendedPrice"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle9.Format = "C2"
        DataGridViewCellStyle9.NullValue = "0"
        Me.dgvtbcExtendedCost.DefaultCellStyle = DataGridViewCellStyle9
        Me.dgvtbcExtendedCost.HeaderText = "Extended"
        Me.dgvtbcExtendedCost.Name = "dgvtbcExtendedCost"
        Me.dgvtbcExtendedCost.ReadOnly = True
        Me.dgvtbcExtendedCost.ToolTipText = "Extended Cost"
        Me.dgvtbcExtendedCost.Width = 60
        '
        'dgvtbcTaxRate
        '
        Me.dgvtbcTaxRate.DataPropertyName = "TaxRate"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Format = "P3"
        DataGridViewCellStyle10.NullValue = "0"
        Me.dgvtbcTaxRate.DefaultCellStyle = DataGridViewCellStyle10
        Me.dgvtbcTaxRate.HeaderText = "Tax Rate"
        Me.dgvtbcTaxRate.Name = "dgvtbcTaxRate"
        Me.dgvtbcTaxRate.Width = 60
        '
        'dgvtbcTax
        '
        Me.dgvtbcTax.DataPropertyName = "Tax"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle11.Format = "C2"
        DataGridViewCellStyle11.NullValue = "0"
        Me.dgvtbcTax.DefaultCellStyle = DataGridViewCellStyle11
        Me.dgvtbcTax.HeaderText = "Tax"
        Me.dgvtbcTax.Name = "dgvtbcTax"
        Me.dgvtbcTax.ReadOnly = True
        Me.dgvtbcTax.Width = 60
        '
        'bsPurchaseOrderEntries
        '
        Me.bsPurchaseOrderEntries.DataMember = "Entries"
        Me.bsPurchaseOrderEntries.DataSource = Me.bsPurchaseOrder
        '
        'btnFormula
        '
        Me.btnFormula.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnFormula.Enabled = False
        Me.btnFormula.Location = New System.Drawing.Point(294, 292)
        Me.btnFormula.Name = "btnFormula"
        Me.btnFormula.Size = New System.Drawing.Size(90, 30)
        Me.btnFormula.TabIndex = 6
        Me.btnFormula.Text = "F&ormula..."
        Me.btnFormula.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Enabled = False
        Me.btnDelete.Location = New System.Drawing.Point(198, 292)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(90, 30)
        Me.btnDelete.TabIndex = 5
        Me.btnDelete.Text = "De&lete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnQuickScan
        '
        Me.btnQuickScan.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnQuickScan.Location = New System.Drawing.Point(102, 292)
        Me.btnQuickScan.Name = "btnQuickScan"
        Me.btnQuickScan.Size = New System.Drawing.Size(90, 30)
        Me.btnQuickScan.TabIndex = 4
        Me.btnQuickScan.Text = "&Quick Scan..."
        Me.btnQuickScan.UseVisualStyleBackColor = True
        '
        'btnAddItem
        '
        Me.btnAddItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddItem.Location = New System.Drawing.Point(6, 292)
        Me.btnAddItem.Name = "btnAddItem"
        Me.btnAddItem.Size = New System.Drawing.Size(90, 30)
        Me.btnAddItem.TabIndex = 3
        Me.btnAddItem.Text = "&Add Item..."
        Me.btnAddItem.UseVisualStyleBackColor = True
        '
        'lblContents
        '
        Me.lblContents.AutoSize = True
        Me.lblContents.Location = New System.Drawing.Point(6, 3)
        Me.lblContents.Name = "lblContents"
        Me.lblContents.Size = New System.Drawing.Size(52, 13)
        Me.lblContents.TabIndex = 0
        Me.lblContents.Text = "Contents:"
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "LastUpdated"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.Gainsboro
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridViewTextBoxColumn1.HeaderText = "LastUpdated"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 40
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "PurchaseOrder"
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.Gainsboro
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridViewTextBoxColumn2.HeaderText = "PurchaseOrder"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 90
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "ItemID"
        Me.DataGridViewTextBoxColumn3.HeaderText = "ItemID"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.ToolTipText = "Reorder Number"
        Me.DataGridViewTextBoxColumn3.Width = 80
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "QuantityReceived"
        Me.DataGridViewTextBoxColumn4.HeaderText = "QuantityReceived"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "Item"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle14.NullValue = "0"
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle14
        Me.DataGridViewTextBoxColumn5.HeaderText = "Item"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.ToolTipText = "Quantity On Hand"
        Me.DataGridViewTextBoxColumn5.Width = 60
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "TaxRate"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.Gainsboro
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle15
        Me.DataGridViewTextBoxColumn6.HeaderText = "TaxRate"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.ToolTipText = "Quantity Committed"
        Me.DataGridViewTextBoxColumn6.Visible = False
        Me.DataGridViewTextBoxColumn6.Width = 55
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "StoreID"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle16
        Me.DataGridViewTextBoxColumn7.HeaderText = "StoreID"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.ToolTipText = "Quantity Ordered"
        Me.DataGridViewTextBoxColumn7.Visible = False
        Me.DataGridViewTextBoxColumn7.Width = 55
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "ItemDescription"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle17.BackColor = System.Drawing.Color.Gainsboro
        Me.DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle17
        Me.DataGridViewTextBoxColumn8.HeaderText = "ItemDescription"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.ToolTipText = "Quantity Received To Date"
        Me.DataGridViewTextBoxColumn8.Visible = False
        Me.DataGridViewTextBoxColumn8.Width = 55
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "OrderNumber"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle18.NullValue = "0"
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle18
        Me.DataGridViewTextBoxColumn9.HeaderText = "OrderNumber"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.ToolTipText = "Quantity Received"
        Me.DataGridViewTextBoxColumn9.Visible = False
        Me.DataGridViewTextBoxColumn9.Width = 55
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "ExtendedPrice"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle19.Format = "C2"
        DataGridViewCellStyle19.NullValue = "0"
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle19
        Me.DataGridViewTextBoxColumn10.HeaderText = "ExtendedPrice"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        Me.DataGridViewTextBoxColumn10.ToolTipText = "Extended Cost"
        Me.DataGridViewTextBoxColumn10.Width = 55
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.DataPropertyName = "QuantityOrdered"
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle20.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle20.Format = "C2"
        DataGridViewCellStyle20.NullValue = "0"
        Me.DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle20
        Me.DataGridViewTextBoxColumn11.HeaderText = "QuantityOrdered"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.ReadOnly = True
        Me.DataGridViewTextBoxColumn11.ToolTipText = "Extended Cost"
        Me.DataGridViewTextBoxColumn11.Width = 55
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.DataPropertyName = "QuantityReceivedToDate"
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle21.Format = "P3"
        DataGridViewCellStyle21.NullValue = "0"
        Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle21
        Me.DataGridViewTextBoxColumn12.HeaderText = "QuantityReceivedToDate"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.ReadOnly = True
        Me.DataGridViewTextBoxColumn12.Width = 55
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.DataPropertyName = "InventoryOfflineID"
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle22.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle22.Format = "C2"
        DataGridViewCellStyle22.NullValue = "0"
        Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle22
        Me.DataGridViewTextBoxColumn13.HeaderText = "InventoryOfflineID"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.ReadOnly = True
        Me.DataGridViewTextBoxColumn13.Width = 55
        '
        'atbSubtotal
        '
        Me.atbSubtotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.atbSubtotal.CustomNumberFormat = Nothing
        Me.atbSubtotal.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsPurchaseOrder, "Subtotal", True))
        Me.atbSubtotal.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.atbSubtotal.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.atbSubtotal.Location = New System.Drawing.Point(432, 373)
        Me.atbSubtotal.Name = "atbSubtotal"
        Me.atbSubtotal.ReadOnly = True
        Me.atbSubtotal.Size = New System.Drawing.Size(80, 20)
        Me.atbSubtotal.TabIndex = 2
        Me.atbSubtotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.atbSubtotal.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.Currency
        '
        'atbSalesTax
        '
        Me.atbSalesTax.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.atbSalesTax.CustomNumberFormat = Nothing
        Me.atbSalesTax.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsPurchaseOrder, "TotalTax", True))
        Me.atbSalesTax.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.atbSalesTax.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.atbSalesTax.Location = New System.Drawing.Point(518, 373)
        Me.atbSalesTax.Name = "atbSalesTax"
        Me.atbSalesTax.ReadOnly = True
        Me.atbSalesTax.Size = New System.Drawing.Size(80, 20)
        Me.atbSalesTax.TabIndex = 4
        Me.atbSalesTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.atbSalesTax.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.Currency
        '
        'atbShipping
        '
        Me.atbShipping.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.atbShipping.CustomNumberFormat = Nothing
        Me.atbShipping.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsPurchaseOrder, "Shipping", True))
        Me.atbShipping.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.atbShipping.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.atbShipping.Location = New System.Drawing.Point(604, 373)
        Me.atbShipping.Name = "atbShipping"
        Me.atbShipping.ReplaceEmptyStringWithZero = True
        Me.atbShipping.Size = New System.Drawing.Size(80, 20)
        Me.atbShipping.TabIndex = 6
        Me.atbShipping.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.atbShipping.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.Currency
        '
        'atbTotal
        '
        Me.atbTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.atbTotal.CustomNumberFormat = Nothing
        Me.atbTotal.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsPurchaseOrder, "Total", True))
        Me.atbTotal.ErrorBackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.atbTotal.ErrorStyle = RALVELIX.Common.Forms.RalvelixTextBoxErrorStyles.None
        Me.atbTotal.Location = New System.Drawing.Point(690, 373)
        Me.atbTotal.Name = "atbTotal"
        Me.atbTotal.ReadOnly = True
        Me.atbTotal.Size = New System.Drawing.Size(80, 20)
        Me.atbTotal.TabIndex = 8
        Me.atbTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.atbTotal.TextBoxStyle = RALVELIX.Common.Forms.RalvelixTextBoxStyle.Currency
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.DataPropertyName = "ID"
        Me.DataGridViewTextBoxColumn14.HeaderText = "ID"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.ReadOnly = True
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.DataPropertyName = "Tax"
        Me.DataGridViewTextBoxColumn15.HeaderText = "Tax"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.ReadOnly = True
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.DataPropertyName = "PurchaseOrderID"
        Me.DataGridViewTextBoxColumn16.HeaderText = "PurchaseOrderID"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.ReadOnly = True
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.DataPropertyName = "Price"
        Me.DataGridViewTextBoxColumn17.HeaderText = "Price"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        '
        'PurchaseOrderEditForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(782, 441)
        Me.Controls.Add(Me.atbSubtotal)
        Me.Controls.Add(Me.atbSalesTax)
        Me.Controls.Add(Me.atbShipping)
        Me.Controls.Add(Me.atbTotal)
        Me.Controls.Add(Me.tcMain)
        Me.Controls.Add(lblSubtotal)
        Me.Controls.Add(lblSalesTax)
        Me.Controls.Add(lblShipping)
        Me.Controls.Add(lblTotal)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnHistory)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnHelp)
        Me.Name = "PurchaseOrderEditForm"
        Me.Text = "PurchaseOrderEditForm"
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        TableLayoutPanel2.ResumeLayout(False)
        TableLayoutPanel2.PerformLayout()
        CType(Me.bsPurchaseOrder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcMain.ResumeLayout(False)
        Me.tpHeader.ResumeLayout(False)
        Me.tpContents.ResumeLayout(False)
        Me.tpContents.PerformLayout()
        CType(Me.dgvContents, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsPurchaseOrderEntries, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected Friend WithEvents btnHelp As System.Windows.Forms.Button
    Protected Friend WithEvents btnCancel As System.Windows.Forms.Button
    Protected Friend WithEvents btnOk As System.Windows.Forms.Button
    Protected Friend WithEvents btnHistory As System.Windows.Forms.Button
    Protected Friend WithEvents btnPrint As System.Windows.Forms.Button
    Protected Friend WithEvents atbTotal As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents atbShipping As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents atbSalesTax As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents atbSubtotal As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents tcMain As System.Windows.Forms.TabControl
    Protected Friend WithEvents tpHeader As System.Windows.Forms.TabPage
    Protected Friend WithEvents tpContents As System.Windows.Forms.TabPage
    Protected Friend WithEvents txtRemarks As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtCurrency As System.Windows.Forms.TextBox
    Protected Friend WithEvents atbExchageRate As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents atbTaxRate As RALVELIX.Common.Forms.RalvelixTextBox
    Protected Friend WithEvents txtRequisitioner As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtConfirmingTo As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtFreight As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtShipVia As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtFobPoint As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtTerms As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtTo As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Protected Friend WithEvents cmbTransferType As System.Windows.Forms.ComboBox
    Protected Friend WithEvents cmbPlacementStatus As System.Windows.Forms.ComboBox
    Protected Friend WithEvents ndtpDatePlaced As RALVELIX.Common.Forms.RalvelixDateTimePicker
    Protected Friend WithEvents dtpDateRequired As System.Windows.Forms.DateTimePicker
    Protected Friend WithEvents dtpPurchaseOrderDate As System.Windows.Forms.DateTimePicker
    Protected Friend WithEvents lblTo As System.Windows.Forms.Label
    Protected Friend WithEvents lblShipTo As System.Windows.Forms.Label
    Protected Friend WithEvents txtShipTo As System.Windows.Forms.TextBox
    Protected Friend WithEvents btnLookupTo As System.Windows.Forms.Button
    Protected Friend WithEvents btnLookupShipTo As System.Windows.Forms.Button
    Protected Friend WithEvents txtInventoryLocation As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtWorksheetID As System.Windows.Forms.TextBox
    Protected Friend WithEvents txtPoNumber As System.Windows.Forms.TextBox
    Protected Friend WithEvents btnAddItem As System.Windows.Forms.Button
    Protected Friend WithEvents lblContents As System.Windows.Forms.Label
    Protected Friend WithEvents btnQuickScan As System.Windows.Forms.Button
    Protected Friend WithEvents dgvContents As System.Windows.Forms.DataGridView
    Protected Friend WithEvents btnFormula As System.Windows.Forms.Button
    Protected Friend WithEvents btnDelete As System.Windows.Forms.Button
    Protected Friend WithEvents lblEntries As System.Windows.Forms.Label
    Protected Friend WithEvents bsPurchaseOrderEntries As System.Windows.Forms.BindingSource
    Protected Friend WithEvents bsPurchaseOrder As System.Windows.Forms.BindingSource
    Protected Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents DataGridViewTextBoxColumn14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents DataGridViewTextBoxColumn15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents DataGridViewTextBoxColumn16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents DataGridViewTextBoxColumn17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents dgvtbcItemType As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents dgvtbcItemLookupCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents dgvtbcOrderNumber As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents dgvtbcDescription As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents dgvtbcQuantityOnHand As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents dgvtbcQuantityCommitted As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents dgvtbcQuantityOrdered As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents dgvtbcQuantityRtd As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents dgvtbcQuantityReceived As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents dgvtbcCost As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents dgvtbcExtendedCost As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents dgvtbcTaxRate As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents dgvtbcTax As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
End Namespace
