' Edits a single customer in a tabbed dialog. The customer is bound through bsCustomer, and each
' tab other than billing fills itself the first time it is selected. Per-tab flags guard that lazy
' setup, and ResetForm clears them when the form loads. Lookups the form cannot do itself are
' raised as events whose handlers fill the event arguments: custom captions, purchase history,
' picture directory and customer validation. HeadquartersMode and PreventAccountNumberEditing
' together decide which identity controls stay editable. Customer must be set before any tab is
' shown, because every initializer reads Me.Customer.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports RALVELIX.Common
Imports RALVELIX.Common.Forms
Imports RALVELIX.Data
Imports RALVELIX.Pos.Entities

Partial Public Class CustomerPropertiesForm
    Inherits RalvelixForm

#Region "Public Properties"
    ''' <summary>
    ''' Gets or sets a value indicating whether the form should be in the mode to show global customer options.
    ''' </summary>
    ''' <value><c>True</c> if the form should be in the mode to show global customer options; otherwise, <c>False</c>.</value>
    ''' <remarks>
    ''' The Headquarters Mode also controls when options are disabled if the global customer checkbox is not selected.
    ''' </remarks>
    Public Property HeadquartersMode() As Boolean
        Get
            ' Backing field for the mode; as a Boolean field it starts False, so the form begins
            ' in store mode.
            Return m_HeadquartersMode
        End Get
        Set(ByVal value As Boolean)
            ' Setting the current value again returns early, so the control updates below run only
            ' on a real change.
            If value = Me.HeadquartersMode Then Return
            ' The field is stored before the Update calls because they read HeadquartersMode back
            ' to decide editability.
            m_HeadquartersMode = value

            Me.UpdateAccountNumberTextBox()
            Me.UpdateGlobalCustomerCheckBox()
            ' In headquarters mode, removal is disabled and the primary sales rep and cashier rows
            ' are hidden; leaving the mode restores them.
            Me.btnRemove.Enabled = Not value
            ' Primary Sales Rep
            Me.lblPrimarySalesRep.Visible = Not value
            Me.txtPrimarySalesRep.Visible = Not value
            Me.btnLookupSalesRep.Visible = Not value
            Me.btnRemoveSalesRep.Visible = Not value
            ' Primary Cashier
            Me.lblPrimaryCashier.Visible = Not value
            Me.txtPrimaryCashier.Visible = Not value
            Me.btnLookupCashier.Visible = Not value
            Me.btnRemoveCashier.Visible = Not value
        End Set
    End Property

    ''' <summary>
    ''' Gets the original account number for the <see cref="Customer" />.
    ''' </summary>
    ''' <value>
    ''' The original account number for the <see cref="Customer" />.
    ''' </value>
    ''' <remarks>If the <see cref="Customer" /> is a new account, the value of this property is <see cref="String.Empty" />.</remarks>
    Public ReadOnly Property OriginalCustomerAccountNumber() As String
        Get
            ' Filled only by the Customer setter, before the new customer is bound.
            Return m_OriginalAccountNumber
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the customer that is currently being edited.
    ''' </summary>
    ''' <value>The customer that is currently being edited.</value>
    ''' <exception cref="ArgumentNullException">An attempt to set the value to <c>Nothing</c>.</exception>
    Public Property Customer() As ICustomer
        Get
            ' The edited customer is whatever bsCustomer currently points at, so this is Nothing
            ' until a customer has been assigned.
            Return TryCast(bsCustomer.Current, ICustomer)
        End Get
        Set(ByVal value As ICustomer)
            If value Is Nothing Then _
                ExceptionHelper.ThrowNullObjectArgumentNullException("Customer", GetType(ICustomer))
            ' Reference comparison: assigning the same instance again neither rebinds nor
            ' recaptures the original account number.
            If value Is Me.Customer Then Return

            ' The account number is captured before binding so ValidateCustomer can hand it to
            ' handlers even after the user edits it; a new customer records an empty string
            ' instead.
            If value.IsNew Then
                m_OriginalAccountNumber = [String].Empty
            Else
                m_OriginalAccountNumber = value.AccountNumber
            End If

            ' Wrapping the customer in a one-item list makes it bsCustomer.Current, which is what
            ' every bound control reads and writes.
            Me.bsCustomer.DataSource = New RalvelixBindingListView(Of ICustomer)(New ICustomer() {value})
        End Set
    End Property

#End Region

#Region "Event Handlers"
    Private Sub btnSetPrimary_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSetPrimary.Click
        ' Each UI handler here shows the wait cursor and restores it in Finally, so early Returns
        ' and exceptions still reset it.
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim selectedShipTo As IShipTo = Me.SelectedShipTo
            ' With no row selected the click does nothing.
            If selectedShipTo Is Nothing Then Return
            Me.SetPrimaryShipToAddress(selectedShipTo)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' This handler has no Handles clause. InitializeCustomerOptionsTab attaches it only after
    ''' setting the initial selection, and ResetForm detaches it. The selected index is cast
    ''' straight to PriceLevel, so combo item order must match the enum values; picking the third
    ''' item (index 2) stores PriceLevel value 2.
    ''' </summary>
    Private Sub cmbPriceLevel_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.Customer.PriceLevel = CType(cmbPriceLevel.SelectedIndex, PriceLevel)
    End Sub

    Private Sub CustomerPropertiesForm_HelpButtonClicked(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.HelpButtonClicked
        Me.Cursor = Cursors.WaitCursor
        Try
            ' Cancelling the event keeps the form from entering the caption-bar help mode, so the
            ' title-bar help button goes straight to ShowHelp.
            e.Cancel = True
            Me.ShowHelp()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' F1 path to the same help routine; no Handled flag is set here.
    ''' </summary>
    Private Sub CustomerPropertiesForm_HelpRequested(ByVal sender As Object, ByVal hlpevent As HelpEventArgs) Handles Me.HelpRequested
        Me.Cursor = Cursors.WaitCursor
        Try
            Me.ShowHelp()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Shared by all three grids: the bad cell value is logged as a warning and the exception is
    ''' neither raised nor rethrown, so the grid keeps working.
    ''' </summary>
    Private Sub DataGridView_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles rdgvShippingAddresses.DataError, dgvPurchaseHistory.DataError, rdgvAccountActivity.DataError
        e.Cancel = True
        e.ThrowException = False
        TraceHelper.LogException(e.Exception, RalvelixLogLevel.Warning)
    End Sub

    Private Sub rdgvShippingAddresses_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles rdgvShippingAddresses.CellFormatting
        ' The grid can ask for formatting before shipping addresses are bound; an empty source
        ' leaves the default formatting.
        If bsShipTo.Count = 0 Then Return
        Dim columnToFormat As DataGridViewColumn = rdgvShippingAddresses.Columns(e.ColumnIndex)
        ' Only the address and primary columns are custom formatted; every other column keeps its
        ' bound value.
        If columnToFormat IsNot dgvtbcAddress AndAlso columnToFormat IsNot dgvtbcPrimary Then Return
        ' Rows past the source, such as the grid's new-row placeholder, are skipped; with 3
        ' addresses, row indexes 0 to 2 are formatted and row 3 is not.
        If e.RowIndex > bsShipTo.Count - 1 Then Return
        Dim address As IShipTo = TryCast(bsShipTo(e.RowIndex), IShipTo)
        If address Is Nothing Then Return

        Select Case columnToFormat.Name
            Case dgvtbcAddress.Name
                Me.FormatShipToAddressCell(e, address)
            Case dgvtbcPrimary.Name
                Me.FormatPrimaryShippingAddressCell(e, address)
        End Select
    End Sub

    Private Sub rdgvShippingAddresses_RowDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles rdgvShippingAddresses.RowDoubleClick
        ' Double-clicking a row reuses the Properties button's click logic, so both paths stay
        ' identical.
        Me.btnProperties.PerformClick()
    End Sub

    Private Sub rtcMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rtcMain.SelectedIndexChanged
        Me.Cursor = Cursors.WaitCursor
        Try
            ' In the designer no customer exists, so tab initialization is skipped.
            If Me.DesignMode Then Return

            ' Each initializer returns at once after its first run, so switching back to a tab
            ' does not reload it; the billing tab needs no setup and has no case.
            Select Case rtcMain.SelectedTab.Name
                Case tpAccountInformation.Name
                    Me.InitializeAccountingInformationTab()
                Case tpAdditional.Name
                    Me.InitializeAdditionalTab()
                Case tpCustomerOptions.Name
                    Me.InitializeCustomerOptionsTab()
                Case tpPurchaseHistory.Name
                    Me.InitializePurchaseHistoryTab()
                Case tpShippingInformation.Name
                    Me.InitializeShippingAdressesTab()
            End Select
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#Region "Protected Methods"
    Protected Overridable Sub ClearAccountControls()
        ' With no account type, the account type reads as the bracketed none label, the credit
        ' limit cannot be edited and finance charges cannot be toggled.
        txtAccountType.Text = My.Resources.BracketedNoneLabel
        rtxtCreditLimit.ReadOnly = True
        chkAssessFinanceCharges.Enabled = False
    End Sub
#End Region

#Region "Protected Methods"
    ''' <summary>
    ''' Shows True only in the row whose item is the same instance as Customer.PrimaryShipTo; every
    ''' other row shows False.
    ''' </summary>
    Protected Overridable Sub FormatPrimaryShippingAddressCell(ByVal e As DataGridViewCellFormattingEventArgs, _
                                                               ByVal address As IShipTo)
        If e Is Nothing Then _
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", _
                                                                 GetType(DataGridViewCellFormattingEventArgs))
        If address Is Nothing Then _
            ExceptionHelper.ThrowNullObjectArgumentNullException("address", GetType(IShipTo))
        e.Value = (Customer.PrimaryShipTo Is DirectCast(bsShipTo(e.RowIndex), IShipTo))
        ' FormattingApplied tells the grid the Boolean is final, so no further conversion is
        ' attempted.
        e.FormattingApplied = True
    End Sub

    Protected Overridable Sub FormatShipToAddressCell(ByVal e As DataGridViewCellFormattingEventArgs, _
                                                      ByVal address As IShipTo)
        If e Is Nothing Then _
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", _
                                                                 GetType(DataGridViewCellFormattingEventArgs))
        If address Is Nothing Then _
            ExceptionHelper.ThrowNullObjectArgumentNullException("address", GetType(IShipTo))
        ' Builds one display line. Address2 and City each follow a space, State follows a bare
        ' comma, and ZipCode follows two spaces. For example "1 Main St", empty, "Springfield",
        ' "IL", "62701" becomes "1 Main St Springfield,IL  62701". Empty parts and their
        ' separators are dropped, but a missing Address1 leaves the next separator leading.
        Dim address1 As StringBuilder = New StringBuilder()
        If Not String.IsNullOrEmpty(address.Address1) Then address1.Append(address.Address1)
        If Not String.IsNullOrEmpty(address.Address2) Then
            address1.Append(" "c)
            address1.Append(address.Address2)
        End If
        If Not String.IsNullOrEmpty(address.City) Then
            address1.Append(" "c)
            address1.Append(address.City)
        End If
        If Not String.IsNullOrEmpty(address.State) Then
            address1.Append(","c)
            address1.Append(address.State)
        End If
        If Not String.IsNullOrEmpty(address.ZipCode) Then
            address1.Append(" "c, 2)
            address1.Append(address.ZipCode)
        End If
        e.FormattingApplied = True
        e.Value = address1.ToString()
    End Sub
#End Region

#Region "Private Methods"
    Private Sub InitializeAccountingInformationTab()
        ' Account type controls are filled once per reset; later visits keep any edits.
        If m_AccountInformationTabInitialized Then Return
        Me.UpdateAccountTypeControls()
        m_AccountInformationTabInitialized = True
    End Sub

    Private Sub InitializeAdditionalTab()
        If m_AdditionalTabInitialized Then Return

        ' Asks for captions for all fifteen custom fields: five dates, five numbers and five
        ' texts, in that order.
        Dim lookupEventArgs As LookupListEventArgs(Of CustomCaptionStyle(), ICustomCaption) = New LookupListEventArgs(Of CustomCaptionStyle(), ICustomCaption)(New CustomCaptionStyle() {CustomCaptionStyle.CustomerCustomDate1, CustomCaptionStyle.CustomerCustomDate2, CustomCaptionStyle.CustomerCustomDate3, CustomCaptionStyle.CustomerCustomDate4, CustomCaptionStyle.CustomerCustomDate5, CustomCaptionStyle.CustomerCustomNumber1, CustomCaptionStyle.CustomerCustomNumber2, CustomCaptionStyle.CustomerCustomNumber3, CustomCaptionStyle.CustomerCustomNumber4, CustomCaptionStyle.CustomerCustomNumber5, CustomCaptionStyle.CustomerCustomText1, CustomCaptionStyle.CustomerCustomText2, CustomCaptionStyle.CustomerCustomText3, CustomCaptionStyle.CustomerCustomText4, CustomCaptionStyle.CustomerCustomText5})
        ' Handlers put the matching ICustomCaption entries into Results; the loop below reads only
        ' what they return.
        Me.OnListingCustomCaptions(lookupEventArgs)
        Dim customCaption As ICustomCaption
        For Each customCaption In lookupEventArgs.Results
            ' A field without a caption is left exactly as the designer set it up.
            If String.IsNullOrEmpty(customCaption.Caption) Then Continue For
            ' A captioned field gets its label text, its label is shown, and its input control is
            ' enabled; styles outside these fifteen cases are ignored.
            Select Case customCaption.Style
                Case CustomCaptionStyle.CustomerCustomDate1
                    lblCustomDate1.Text = customCaption.Caption
                    lblCustomDate1.Visible = True
                    rdtpCustomDate1.Enabled = True
                Case CustomCaptionStyle.CustomerCustomDate2
                    lblCustomDate2.Text = customCaption.Caption
                    lblCustomDate2.Visible = True
                    rdtpCustomDate2.Enabled = True
                Case CustomCaptionStyle.CustomerCustomDate3
                    lblCustomDate3.Text = customCaption.Caption
                    lblCustomDate3.Visible = True
                    rdtpCustomDate3.Enabled = True
                Case CustomCaptionStyle.CustomerCustomDate4
                    lblCustomDate4.Text = customCaption.Caption
                    lblCustomDate4.Visible = True
                    rdtpCustomDate4.Enabled = True
                Case CustomCaptionStyle.CustomerCustomDate5
                    lblCustomDate5.Text = customCaption.Caption
                    lblCustomDate5.Visible = True
                    rdtpCustomDate5.Enabled = True
                Case CustomCaptionStyle.CustomerCustomNumber1
                    lblCustomNumber1.Text = customCaption.Caption
                    lblCustomNumber1.Visible = True
                    rtxtCustomNumber1.Enabled = True
                Case CustomCaptionStyle.CustomerCustomNumber2
                    lblCustomNumber2.Text = customCaption.Caption
                    lblCustomNumber2.Visible = True
                    rtxtCustomNumber2.Enabled = True
                Case CustomCaptionStyle.CustomerCustomNumber3
                    lblCustomNumber3.Text = customCaption.Caption
                    lblCustomNumber3.Visible = True
                    rtxtCustomNumber3.Enabled = True
                Case CustomCaptionStyle.CustomerCustomNumber4
                    lblCustomNumber4.Text = customCaption.Caption
                    lblCustomNumber4.Visible = True
                    rtxtCustomNumber4.Enabled = True
                Case CustomCaptionStyle.CustomerCustomNumber5
                    lblCustomNumber5.Text = customCaption.Caption
                    lblCustomNumber5.Visible = True
                    rtxtCustomNumber5.Enabled = True
                Case CustomCaptionStyle.CustomerCustomText1
                    lblCustomText1.Text = customCaption.Caption
                    lblCustomText1.Visible = True
                    txtCustomText1.Enabled = True
                Case CustomCaptionStyle.CustomerCustomText2
                    lblCustomText2.Text = customCaption.Caption
                    lblCustomText2.Visible = True
                    txtCustomText2.Enabled = True
                Case CustomCaptionStyle.CustomerCustomText3
                    lblCustomText3.Text = customCaption.Caption
                    lblCustomText3.Visible = True
                    txtCustomText3.Enabled = True
                Case CustomCaptionStyle.CustomerCustomText4
                    lblCustomText4.Text = customCaption.Caption
                    lblCustomText4.Visible = True
                    txtCustomText4.Enabled = True
                Case CustomCaptionStyle.CustomerCustomText5
                    lblCustomText5.Text = customCaption.Caption
                    lblCustomText5.Visible = True
                    txtCustomText5.Enabled = True
            End Select
        Next
        m_AdditionalTabInitialized = True
    End Sub

    Private Sub InitializeCustomerOptionsTab()
        If m_CustomerOptionTabInitialized Then Return

        ' The selection is set from the stored price level before the change handler is attached,
        ' so this load does not write back to the customer.
        cmbPriceLevel.SelectedIndex = CType(Me.Customer.PriceLevel, Integer)
        ' Attached at most once per reset because the flag below blocks re-entry and ResetForm
        ' removes the handler again.
        AddHandler cmbPriceLevel.SelectedIndexChanged, AddressOf Me.cmbPriceLevel_SelectedIndexChanged
        ' CurrentDiscount holds a percentage number, so it is divided by 100 for the percent
        ' format. A stored 15 becomes 0.15 and shows as 15 percent in the application culture;
        ' ValidateCustomer strips the sign to get 15 back.
        rtxtDiscount.Text = (Me.Customer.CurrentDiscount / 100).ToString("p", My.Application.Culture)
        Me.UpdatePrimaryCashierText()
        Me.UpdatePrimarySalesRepText()
        Me.UpdatePictureControls()

        ' Setting this flag is also what makes ValidateCustomer parse and save the discount box.
        m_CustomerOptionTabInitialized = True
    End Sub

    Private Sub InitializePriceLevelComboBox()
        ' Item order defines the PriceLevel mapping used by the change handler: Standard at 0,
        ' then PriceA, PriceB and PriceC.
        Me.cmbPriceLevel.BeginUpdate()
        Me.cmbPriceLevel.Items.Add(My.Resources.PriceLevel_Standard)
        Me.cmbPriceLevel.Items.Add(My.Resources.PriceLevel_PriceA)
        Me.cmbPriceLevel.Items.Add(My.Resources.PriceLevel_PriceB)
        Me.cmbPriceLevel.Items.Add(My.Resources.PriceLevel_PriceC)
        Me.cmbPriceLevel.EndUpdate()
    End Sub

    Private Sub InitializePurchaseHistoryTab()
        If m_PurchaseHistoryTabInitialized Then Return

        ' Purchase history is looked up by customer Id, and the handler supplies the rows in
        ' Results.
        Dim lookupEventArgs As LookupListEventArgs(Of Integer, CustomerPurchaseHistory) = New LookupListEventArgs(Of Integer, CustomerPurchaseHistory)(Me.Customer.Id)
        Me.OnListingPurchaseHistory(lookupEventArgs)
        Dim bindingListView As RalvelixBindingListView(Of CustomerPurchaseHistory) = New RalvelixBindingListView(Of CustomerPurchaseHistory)()
        ' Results are copied into a fresh list so the grid binds to a list the form owns.
        bindingListView.AddRange(lookupEventArgs.Results)
        bsPurchaseHistory.DataSource = bindingListView

        m_PurchaseHistoryTabInitialized = True
    End Sub

    Private Sub InitializeShippingAdressesTab()
        If m_ShippingAddressesTabInitialized Then Return

        ' The ship-to addresses are copied into a separate bindable list, so addresses added to
        ' the customer later appear only after a reset re-runs this method.
        Dim bindingListView As RalvelixBindingListView(Of IShipTo) = New RalvelixBindingListView(Of IShipTo)()
        Dim address As IShipTo
        For Each address In Me.Customer.ShipToAddresses
            bindingListView.Add(address)
        Next
        bsShipTo.DataSource = bindingListView

        m_ShippingAddressesTabInitialized = True
    End Sub

    Private Sub ShowHelp()
    End Sub

    ''' <summary>
    ''' Resets the state of the form.
    ''' </summary>
    Protected Overridable Sub ResetForm()
        ' Starting on the billing tab, which has no lazy setup, means other tabs initialize only
        ' when the user opens them.
        Me.rtcMain.SelectTab(Me.tpBillingInformation)
        Me.UpdateFormTitle()
        ' Clearing every flag makes each tab reload from the customer currently bound the next
        ' time it is selected.
        Me.m_AccountInformationTabInitialized = False
        Me.m_AdditionalTabInitialized = False
        Me.m_CustomerOptionTabInitialized = False
        Me.m_PurchaseHistoryTabInitialized = False
        Me.m_ShippingAddressesTabInitialized = False
        ' Old history rows are dropped now; the Account Information, Options and Shipping tabs are
        ' refilled only on their next visit.
        Me.bsPurchaseHistory.Clear()
        Me.cmbPriceLevel.SelectedIndex = 0
        ' Removing the handler pairs with the AddHandler in InitializeCustomerOptionsTab, so
        ' repeated resets never leave two subscriptions firing.
        RemoveHandler cmbPriceLevel.SelectedIndexChanged, AddressOf Me.cmbPriceLevel_SelectedIndexChanged
        ' Enter and Esc map to OK and Cancel.
        AcceptButton = btnOk
        CancelButton = btnCancel
        ' Focus goes to the title when the account number is read-only in either mode, otherwise
        ' to the account number.
        If Me.HeadquartersMode OrElse Me.PreventAccountNumberEditing Then
            ActiveControl = txtTitle
            txtTitle.Focus()
        Else
            ActiveControl = Me.txtAccountNumber
            txtAccountNumber.Focus()
        End If
    End Sub

    Protected Sub SetPrimaryShipToAddress(ByVal shipToAddress As IShipTo)
        If shipToAddress Is Nothing Then _
            ExceptionHelper.ThrowNullObjectArgumentNullException("shipToAddress", GetType(IShipTo))
        ' After the primary reference changes, the Primary column is invalidated so CellFormatting
        ' recomputes the check for every row.
        Me.Customer.PrimaryShipTo = shipToAddress
        Me.rdgvShippingAddresses.InvalidateColumn(Me.dgvtbcPrimary.Index)
    End Sub

    Protected Sub UpdateAccountNumberTextBox()
        ' The account number is locked when either headquarters mode or the editing flag is set.
        Me.txtAccountNumber.ReadOnly = (Me.HeadquartersMode OrElse Me.PreventAccountNumberEditing)
    End Sub

    Protected Sub UpdateAccountTypeControls()
        ' An account type turns on credit-limit editing and finance charges; without one,
        ' ClearAccountControls, which subclasses may override, resets them.
        If Me.Customer.AccountType Is Nothing Then
            Me.ClearAccountControls()
        Else
            txtAccountType.Text = Me.Customer.AccountType.Description
            rtxtCreditLimit.ReadOnly = False
            chkAssessFinanceCharges.Enabled = True
        End If
    End Sub

    Protected Sub UpdatePrimaryCashierText()
        If Customer.PrimaryCashier Is Nothing Then
            txtPrimaryCashier.Text = My.Resources.BracketedNoneLabel
        Else
            txtPrimaryCashier.Text = Customer.PrimaryCashier.Name
        End If
    End Sub

    Protected Sub UpdatePrimarySalesRepText()
        If Customer.PrimarySalesRep Is Nothing Then
            txtPrimarySalesRep.Text = My.Resources.BracketedNoneLabel
        Else
            txtPrimarySalesRep.Text = Customer.PrimarySalesRep.Name
        End If
    End Sub

    Protected Sub UpdateGlobalCustomerCheckBox()
        ' The global customer box is disabled only when both headquarters mode and the
        ' account-number lock are on; either alone leaves it enabled.
        Me.chkGlobalCustomer.Enabled = Not (Me.HeadquartersMode AndAlso Me.PreventAccountNumberEditing)
    End Sub

    Protected Sub UpdatePictureControls()
        ' The shown image is detached before it is disposed, so the picture box never paints a
        ' disposed image. Disposing also frees the file that Image.FromFile keeps locked.
        Dim shownImage As Image = Me.pbPicture.Image
        Me.pbPicture.Image = Nothing
        If shownImage IsNot Nothing Then
            shownImage.Dispose()
        End If
        ' The picture directory comes from a handler through Selection; the file name comes from
        ' the customer.
        Dim eventArgs As New SelectingEntityEventArgs(Of String)
        Me.OnResolvingPictureDirectory(eventArgs)
        ' If PictureName is itself a rooted path, Path.Combine returns it and ignores the
        ' directory.
        Dim filePath As String = Path.Combine(eventArgs.Selection, Me.Customer.PictureName)
        ' A missing file simply leaves the picture box empty.
        If Not File.Exists(filePath) Then _
            Return
        ' Image.FromFile throws OutOfMemoryException for files that are not valid images. The file
        ' can also vanish after the Exists check, or the path can be malformed. Each case is
        ' logged as a warning and the box stays empty.
        Try
            Me.pbPicture.Image = Image.FromFile(filePath)
        Catch ex As OutOfMemoryException
            TraceHelper.LogException(ex, RalvelixLogLevel.Warning)
        Catch ex As FileNotFoundException
            TraceHelper.LogException(ex, RalvelixLogLevel.Warning)
        Catch ex As ArgumentException
            TraceHelper.LogException(ex, RalvelixLogLevel.Warning)
        End Try
    End Sub

    Private Sub UpdateFormTitle()
        ' The title resource receives the customer's title, first name, last name and account
        ' number as format arguments 0 to 3.
        Me.Text = String.Format(My.Application.Culture, My.Resources.CustomerPropertiesFormTitle, _
                                Me.Customer.Title, Me.Customer.FirstName, Me.Customer.LastName, _
                                Me.Customer.AccountNumber)
    End Sub

#Region "Events"
    ''' <summary>
    ''' Each On method checks its argument for Nothing and then raises the matching event.
    ''' Subclasses can override to act before or instead of the event.
    ''' </summary>
    Protected Overridable Sub OnDeletingShippingAddress(ByVal e As ValidateEntityEventArgs(Of IShipTo))
        If e Is Nothing Then _
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", _
                                                                 GetType(  _
                                                                    ValidateEntityEventArgs(Of IShipTo)))
        RaiseEvent DeletingShipToAddress(Me, e)
    End Sub

    Protected Overridable Sub OnEditingShippingAddress(ByVal e As EditShipToEventArgs)
        If e Is Nothing Then _
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(EditShipToEventArgs))
        RaiseEvent EditingShipToAddress(Me, e)
    End Sub

    ''' <summary>
    ''' The base OnLoad runs first, so Load subscribers see the form before ResetForm selects the
    ''' billing tab and sets focus.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        Me.Cursor = Cursors.WaitCursor
        MyBase.OnLoad(e)
        Try
            If Me.DesignMode Then Return

            Me.ResetForm()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Protected Overridable Sub OnListingCustomCaptions(ByVal e As LookupListEventArgs(Of CustomCaptionStyle(), ICustomCaption))
        If e Is Nothing Then _
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", _
                                                                 GetType( _
                                                                    LookupListEventArgs(Of CustomCaptionStyle(), ICustomCaption)))
        RaiseEvent ListingCustomCaptions(Me, e)
    End Sub

    Protected Overridable Sub OnListingPurchaseHistory(ByVal e As LookupListEventArgs(Of Integer, CustomerPurchaseHistory))
        If e Is Nothing Then _
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", _
                                                                 GetType( _
                                                                    LookupListEventArgs(Of Integer, CustomerPurchaseHistory)))
        RaiseEvent ListingPurchaseHistory(Me, e)
    End Sub

    Protected Overridable Sub OnResolvingPictureDirectory(ByVal e As SelectingEntityEventArgs(Of String))
        If e Is Nothing Then _
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(SelectingEntityEventArgs(Of String)))
        RaiseEvent ResolvingPictureDirectory(Me, e)
    End Sub

    Protected Overridable Sub OnSelectingAccountType(ByVal e As SelectingEntityEventArgs(Of IAccountType))
        If e Is Nothing Then _
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(SelectingEntityEventArgs(Of IAccountType)))
        RaiseEvent SelectingAccountType(Me, e)
    End Sub

    Protected Overridable Sub OnSelectingCashier(ByVal e As SelectingEntityEventArgs(Of ICashier))
        If e Is Nothing Then _
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(SelectingEntityEventArgs(Of ICashier)))
        RaiseEvent SelectingCashier(Me, e)
    End Sub

    Protected Overridable Sub OnSelectingSalesRep(ByVal e As SelectingEntityEventArgs(Of ISalesRep))
        If e Is Nothing Then _
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(SelectingEntityEventArgs(Of ISalesRep)))
        RaiseEvent SelectingSalesRep(Me, e)
    End Sub

    Protected Overridable Sub OnValidatingCustomer(ByVal e As ValidateEntityEventArgs(Of String, ICustomer))
        If e Is Nothing Then _
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", _
                                                                 GetType( _
                                                                    ValidateEntityEventArgs(Of String, ICustomer)))
        RaiseEvent ValidatingCustomer(Me, e)
    End Sub

    Protected Overridable Function ValidateCustomer() As Boolean
        ' The discount is read only if the options tab was loaded; otherwise the text box never
        ' held the customer's value and CurrentDiscount is kept.
        If m_CustomerOptionTabInitialized Then
            Dim discount As Single
            ' The percent sign is removed and the rest is parsed, so "15.00 %" gives 15. If
            ' parsing fails, the user is shown the options tab with the text selected and the save
            ' is refused.
            If Single.TryParse(rtxtDiscount.Text.Replace("%", [String].Empty), discount) = False Then
                Dim message As String = _
                    String.Format(My.Application.Culture, My.Resources.InvalidCurrentDiscountMessage, _
                                  rtxtDiscount.Text)
                RalvelixMessageBox.Show(message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.rtcMain.SelectTab(Me.tpCustomerOptions)
                rtxtDiscount.SelectAll()
                rtxtDiscount.Focus()
                Return False
            Else
                Me.Customer.CurrentDiscount = discount
            End If
        End If

        ' Handlers receive the account number from when the customer was assigned, empty for a new
        ' one, together with the edited customer.
        Dim eventArgs As ValidateEntityEventArgs(Of String, ICustomer) = _
            New ValidateEntityEventArgs(Of String, ICustomer)(Me.m_OriginalAccountNumber, Me.Customer)
        Me.OnValidatingCustomer(eventArgs)
        If eventArgs Is Nothing Then Return False
        ' A handler rejects the customer by setting Cancel. The message is optional, so a
        ' cancel with no message fails silently.
        ' A handler may have set values on the customer, such as a generated account number; the
        ' bound controls are refreshed from it so that closing the form does not write them back.
        If Not eventArgs.Cancel Then
            For Each binding As Binding In Me.BindingContext(Me.bsCustomer).Bindings
                binding.ReadValue()
            Next
            Return True
        End If
        ' A rejected customer shows the handler's message only when one was given.
        If Not String.IsNullOrEmpty(eventArgs.Message) Then _
            RalvelixMessageBox.Show(eventArgs.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Return False
    End Function
#End Region
#End Region

End Class
