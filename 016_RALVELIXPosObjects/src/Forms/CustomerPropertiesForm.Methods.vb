' Runs a customer properties dialog. Each tab is filled lazily the first time it is shown, and
' display controls follow the Customer object's property changes. Related records such as account
' types, cashiers, sales reps, custom captions and purchase history are not read here; they come
' from events whose handlers fill in the event arguments. OnLoad calls ResetForm, which clears the
' per-tab initialized flags, selects the initial tab and runs the tab-change handler so that tab
' gets loaded. The base class's save hook is passed on to the SavingCustomer event. The
' shipping-address grid formats its address and primary columns on demand from
' bsShippingAddresses.
Imports RALVELIX.Data
Imports RALVELIX.Common.Forms

Imports System
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports RALVELIX.Data.EnumUtilities
Imports RALVELIX.Common
Imports System.Drawing

Namespace Forms

    Partial Public Class CustomerPropertiesForm
        Inherits BindableFormInternal

#Region " Methods "

#Region " Protected Methods "

        ''' <summary>
        ''' Adds bsShippingAddresses to the ChildBindingSources collection inherited from the base
        ''' form, alongside whatever sources the base already tracks.
        ''' </summary>
        Protected Overridable Sub AddManualDataBindings()

            ChildBindingSources.Add(bsShippingAddresses)

        End Sub

        ''' <summary>
        ''' Shows the no-account state: placeholder text for the type, with the credit limit and
        ''' finance-charge controls locked; UpdateAccountTypeControls unlocks them once an account
        ''' type is set.
        ''' </summary>
        Protected Overridable Sub ClearAccountControls()
            txtAccountType.Text = My.Resources.BracketedNone
            rtxtCreditLimit.ReadOnly = True
            chkAssessFinanceCharges.Enabled = False
        End Sub

        ''' <summary>
        ''' Builds the one-line address text for the address column, skipping empty parts. For
        ''' example, Address1 "12 Main St", no Address2, City "Springfield", a state and Zip "12345"
        ''' give "12 Main St Springfield,&lt;short state&gt;  12345". The comma sits directly
        ''' against the state and the zip is preceded by two spaces. If Address1 is empty but
        ''' Address2 is not, the text begins with a space.
        ''' </summary>
        Protected Overridable Sub FormatAddressCell(ByVal e As DataGridViewCellFormattingEventArgs, ByVal address As ShipToAddress)

            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(DataGridViewCellFormattingEventArgs))
            End If

            If address Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("address", GetType(ShipToAddress))
            End If

            Dim sb As New StringBuilder()

            If Not String.IsNullOrEmpty(address.Address1) Then
                sb.Append(address.Address1)
            End If

            If Not String.IsNullOrEmpty(address.Address2) Then
                sb.Append(" "c)
                sb.Append(address.Address2)
            End If

            If Not String.IsNullOrEmpty(address.City) Then
                sb.Append(" "c)
                sb.Append(address.City)
            End If

            ' State.Empty means no state was chosen, so neither the comma nor a state code is
            ' written.
            If address.State <> State.Empty Then
                sb.Append(","c)
                sb.Append(address.State.ToShortStateString())
            End If

            If Not String.IsNullOrEmpty(address.ZipCode) Then
                ' Append(Char, Integer) writes the separator twice, giving the two-space gap
                ' before the zip.
                sb.Append(" "c, 2)
                sb.Append(address.ZipCode)
            End If

            ' Setting FormattingApplied tells the grid to display e.Value as given rather than
            ' converting it again.
            e.FormattingApplied = True
            e.Value = sb.ToString()

        End Sub

        ''' <summary>
        ''' Gives the primary column a Boolean that is True only for the row whose Id equals
        ''' Customer.PrimaryShippingAddressId. The row is looked up again in bsShippingAddresses by
        ''' e.RowIndex; the CellFormatting handler has already checked that index against the list
        ''' count.
        ''' </summary>
        Protected Overridable Sub FormatPrimaryShippingAddressCell(ByVal e As DataGridViewCellFormattingEventArgs, ByVal address As ShipToAddress)

            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(DataGridViewCellFormattingEventArgs))
            End If

            If address Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("address", GetType(ShipToAddress))
            End If

            e.Value = (Customer.PrimaryShippingAddressId = DirectCast(bsShippingAddresses(e.RowIndex), ShipToAddress).Id)
            e.FormattingApplied = True

        End Sub

        ''' <summary>
        ''' Locks the editable controls, some by ReadOnly and others by Enabled. SuspendLayout and
        ''' ResumeLayout bracket the changes so layout runs once instead of per control.
        ''' </summary>
        Protected Overridable Sub MakeFormReadOnly()

            SuspendLayout()

            txtAccountNumber.ReadOnly = True
            txtTitle.ReadOnly = True
            txtFirstName.ReadOnly = True
            txtLastName.ReadOnly = True
            txtCompany.ReadOnly = True
            txtPhoneNumber.ReadOnly = True
            txtAddress1.ReadOnly = True
            txtFaxNumber.ReadOnly = True
            txtAddress2.ReadOnly = True
            txtEmailAddress.ReadOnly = True
            txtCity.ReadOnly = True
            StateComboBox1.Enabled = False
            txtZipCode.ReadOnly = True
            txtCountry.ReadOnly = True

            rdgvShippingAddresses.Enabled = False
            btnNew.Enabled = False
            btnRemove.Enabled = False
            btnProperties.Enabled = False
            btnSetPrimary.Enabled = False

            chkTaxExempt.Enabled = False
            chkEmployee.Enabled = False
            chkPurchaseLimits.Enabled = False
            chkGlobalCustomer.Enabled = False
            cmbPriceLevel.Enabled = False
            rtxtDiscount.ReadOnly = True
            txtTaxExemptNumber.ReadOnly = True
            btnRemoveSalesRep.Enabled = False
            btnLookupSalesRep.Enabled = False
            btnRemoveCashier.Enabled = False
            btnLookupCashier.Enabled = False
            txtPicture.ReadOnly = True
            btnRemovePicture.Enabled = False
            btnLookupPicture.Enabled = False

            btnRemoveAccount.Enabled = False
            btnLookupCashier.Enabled = False

            txtCustomText1.ReadOnly = True
            txtCustomText2.ReadOnly = True
            txtCustomText3.ReadOnly = True
            txtCustomText4.ReadOnly = True
            txtCustomText5.ReadOnly = True
            rtxtCustomNumber1.ReadOnly = True
            rtxtCustomNumber2.ReadOnly = True
            rtxtCustomNumber3.ReadOnly = True
            rtxtCustomNumber4.ReadOnly = True
            rtxtCustomNumber5.ReadOnly = True
            rdtpCustomDate1.Enabled = False
            rdtpCustomDate2.Enabled = False
            rdtpCustomDate3.Enabled = False
            rdtpCustomDate4.Enabled = False
            rdtpCustomDate5.Enabled = False

            txtNotes.ReadOnly = True

            ResumeLayout()

        End Sub

        Protected Overridable Sub MakeFormReadWrite()

            SuspendLayout()

            ResumeLayout()

        End Sub

        ''' <summary>
        ''' This and the other On* methods below share one pattern: reject a null argument, then
        ''' raise the matching event. Results flow back through properties the handlers set on e,
        ''' which the callers read after the call returns.
        ''' </summary>
        Protected Overridable Sub OnAddingFirstShippingAddress(ByVal e As EditShipToAddressEventArgs)

            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(EditShipToAddressEventArgs))
            End If

            RaiseEvent AddingFirstShipToAddress(Me, e)

        End Sub

        Protected Overridable Sub OnDeletingShippingAddress(ByVal e As ValidationEventArgs(Of ShipToAddress))

            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(ValidationEventArgs(Of ShipToAddress)))
            End If

            RaiseEvent DeletingShipToAddress(Me, e)

        End Sub

        Protected Overridable Sub OnEditingShippingAddress(ByVal e As EditShipToAddressEventArgs)

            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(EditShipToAddressEventArgs))
            End If

            RaiseEvent EditingShipToAddress(Me, e)

        End Sub

        ''' <summary>
        ''' The wait cursor is set before the base load runs. The Finally block restores it whether
        ''' ResetForm finishes, throws, or is skipped.
        ''' </summary>
        Protected Overrides Sub OnLoad(ByVal e As EventArgs)

            Cursor = Cursors.WaitCursor

            MyBase.OnLoad(e)

            Try

                ' In the designer ResetForm is skipped, so no lookups or tab loading run there.
                If DesignMode Then
                    Exit Sub
                End If

                ResetForm()

            Finally

                Cursor = Cursors.Default

            End Try

        End Sub

        Protected Overridable Sub OnListingCustomCaptions(ByVal e As CustomCaptionLookupEventArgs)

            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(CustomCaptionLookupEventArgs))
            End If

            RaiseEvent ListingCustomCaptions(Me, e)

        End Sub

        ''' <summary>
        ''' Called by InitializePurchaseHistoryTab with the customer's Id; the handler supplies
        ''' e.Results, which is then wrapped in a view and bound.
        ''' </summary>
        Protected Overridable Sub OnListingPurchaseHistory(ByVal e As LookupListByIdEventArgs(Of Integer, CustomerPurchaseHistory))

            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupListByIdEventArgs(Of Integer, CustomerPurchaseHistory)))
            End If

            RaiseEvent ListingPurchaseHistory(Me, e)

        End Sub

        ''' <summary>
        ''' UpdateAccountTypeControls reads e.Result.Description straight after this returns. A
        ''' handler must therefore set Result whenever the id is nonzero.
        ''' </summary>
        Protected Overridable Sub OnResolvingAccountType(ByVal e As LookupByIdEventArgs(Of Integer, AccountType))

            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupByIdEventArgs(Of Integer, AccountType)))
            End If

            RaiseEvent ResolvingAccountType(Me, e)

        End Sub

        ''' <summary>
        ''' UpdatePrimaryCashierText reads e.Result.Name without a null check, so a handler must set
        ''' Result for any nonzero cashier id.
        ''' </summary>
        Protected Overridable Sub OnResolvingCashier(ByVal e As LookupByIdEventArgs(Of Integer, Cashier))

            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupByIdEventArgs(Of Integer, Cashier)))
            End If

            RaiseEvent ResolvingCashier(Me, e)

        End Sub

        ''' <summary>
        ''' UpdatePrimarySalesRepText tolerates a missing Result and then leaves the sales rep text
        ''' unchanged.
        ''' </summary>
        Protected Overridable Sub OnResolvingSalesRep(ByVal e As LookupByIdEventArgs(Of Integer, SalesRep))

            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupByIdEventArgs(Of Integer, SalesRep)))
            End If

            RaiseEvent ResolvingSalesRep(Me, e)

        End Sub

        ''' <summary>
        ''' Save hook from the base form. Items that are not a Customer are ignored. A Customer is
        ''' wrapped in SavingEventArgs and handed to OnSavingCustomer, so SavingCustomer handlers
        ''' receive it.
        ''' </summary>
        Protected Overrides Sub OnSaveBusinessObject(ByVal item As BusinessObjectBase)

            Dim args As SavingEventArgs(Of Customer)
            Dim customerItem As Customer = TryCast(item, Customer)

            If customerItem Is Nothing Then
                Exit Sub
            End If

            args = New SavingEventArgs(Of Customer)(customerItem)
            OnSavingCustomer(args)

        End Sub

        Protected Overridable Sub OnSavingCustomer(ByVal e As SavingEventArgs(Of Customer))

            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(SavingEventArgs(Of Customer)))
            End If

            RaiseEvent SavingCustomer(Me, e)

        End Sub

        ''' <summary>
        ''' Raises SelectingAccountType with e; like the cashier and sales rep variants below, the
        ''' outcome is whatever the handlers place in the LookupEventArgs.
        ''' </summary>
        Protected Overridable Sub OnSelectingAccountType(ByVal e As LookupEventArgs(Of AccountType))

            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupEventArgs(Of AccountType)))
            End If

            RaiseEvent SelectingAccountType(Me, e)

        End Sub

        Protected Overridable Sub OnSelectingCashier(ByVal e As LookupEventArgs(Of Cashier))

            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupEventArgs(Of Cashier)))
            End If

            RaiseEvent SelectingCashier(Me, e)

        End Sub

        Protected Overridable Sub OnSelectingSalesRep(ByVal e As LookupEventArgs(Of SalesRep))

            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupEventArgs(Of SalesRep)))
            End If

            RaiseEvent SelectingSalesRep(Me, e)

        End Sub

        Protected Overridable Sub OnValidatingCustomer(ByVal e As CustomerValidationEventArgs)

            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(CustomerValidationEventArgs))
            End If

            RaiseEvent ValidatingCustomer(Me, e)

        End Sub

        ''' <summary>
        ''' Returns the form to its opening state. The title is rebuilt first. Every tab flag is
        ''' cleared so each tab reloads the next time it is shown, and the stale purchase history is
        ''' dropped.
        ''' </summary>
        Protected Overridable Sub ResetForm()

            FormatTitle()

            m_AccountInformationTabInitialized = False
            m_AdditionalTabInitialized = False
            m_CustomerOptionTabInitialized = False
            m_PurchaseHistoryTabInitialized = False
            m_ShippingAddressesTabInitialized = False

            bsPurchaseHistory.Clear()

            ' The price level handler is detached before the index is reset to 0, so the reset
            ' does not write PriceLevel back to Customer. InitializeCustomerOptionsTab attaches it
            ' again after setting the real value. Removing it here also keeps it from being
            ' attached twice across resets.
            RemoveHandler cmbPriceLevel.SelectedIndexChanged, AddressOf cmbPriceLevel_SelectedIndexChanged
            cmbPriceLevel.SelectedIndex = 0

            MakeFormReadWrite()

            ' Tab contents load only from rtcMain_SelectedIndexChanged, which runs when the
            ' selected tab actually changes; it is also called here because selecting the tab
            ' already shown raises no change event.
            rtcMain.SelectTab(InitialTabPage)
            rtcMain_SelectedIndexChanged(rtcMain, EventArgs.Empty)

            ' Enter triggers OK and Esc triggers Cancel.
            AcceptButton = btnOk
            CancelButton = btnCancel

            ' In headquarters mode the first focused field is the title rather than the account
            ' number.
            If Not HeadquartersMode Then
                ActiveControl = txtAccountNumber
                txtAccountNumber.Focus()
            Else
                ActiveControl = txtTitle
                txtTitle.Focus()
            End If

        End Sub

        ''' <summary>
        ''' Records the chosen address as primary on Customer. Only the primary column is
        ''' invalidated, so CellFormatting recomputes its check box for every row.
        ''' </summary>
        Protected Sub SetPrimaryShipToAddress(ByVal shipToAddress As ShipToAddress)

            If shipToAddress Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("shipToAddress", GetType(ShipToAddress))
            End If

            Customer.PrimaryShippingAddressId = shipToAddress.Id

            'Update the grid.
            rdgvShippingAddresses.InvalidateColumn(dgvtbcPrimary.Index)

        End Sub

        ''' <summary>
        ''' Called when the account tab is first shown and when AccountTypeId changes. An id of 0
        ''' means no account. For example, an id of 5 raises ResolvingAccountType with 5, shows the
        ''' returned Description, and unlocks the credit limit and finance-charge controls.
        ''' </summary>
        Protected Sub UpdateAccountTypeControls()

            If Customer.AccountTypeId = 0 Then
                ClearAccountControls()
            Else

                Dim e As New LookupByIdEventArgs(Of Integer, AccountType)(Customer.AccountTypeId)
                OnResolvingAccountType(e)

                txtAccountType.Text = e.Result.Description

                rtxtCreditLimit.ReadOnly = False
                chkAssessFinanceCharges.Enabled = True

            End If

        End Sub

        ''' <summary>
        ''' Refreshes the picture box from PictureDirectory plus Customer.PictureName. The old image
        ''' is detached before it is disposed so the box never paints a disposed image. Disposing it
        ''' also releases the file lock that Image.FromFile holds.
        ''' </summary>
        Protected Sub UpdatePicture()

            Dim oldImage As Image = pbPicture.Image
            pbPicture.Image = Nothing
            If oldImage IsNot Nothing Then
                oldImage.Dispose()
            End If

            ' With an empty PictureName, Path.Combine returns the directory itself. File.Exists is
            ' False for a directory, so the box stays empty.
            Dim pictureName As String = Path.Combine(PictureDirectory, Customer.PictureName)

            If Not File.Exists(pictureName) Then
                Exit Sub
            End If

            ' A file that exists but cannot be loaded as an image leaves the box empty instead of
            ' raising an error.
            Try
                pbPicture.Image = Image.FromFile(pictureName)
            Catch
            End Try

        End Sub

        ''' <summary>
        ''' A cashier id of 0 shows the bracketed "none" text. Any other id is resolved through
        ''' ResolvingCashier to get a name.
        ''' </summary>
        Protected Sub UpdatePrimaryCashierText()

            If Customer.PrimaryCashierId = 0 Then
                txtPrimaryCashier.Text = My.Resources.BracketedNone
            Else

                Dim cashier As New LookupByIdEventArgs(Of Integer, Cashier)(Customer.PrimaryCashierId)
                OnResolvingCashier(cashier)

                txtPrimaryCashier.Text = cashier.Result.Name

            End If

        End Sub

        ''' <summary>
        ''' Same as the cashier text, but when the lookup returns no result the method exits and the
        ''' box keeps its previous text.
        ''' </summary>
        Protected Sub UpdatePrimarySalesRepText()

            If Customer.PrimarySalesRepId = 0 Then
                txtPrimarySalesRep.Text = My.Resources.BracketedNone
            Else

                Dim salesRep As New LookupByIdEventArgs(Of Integer, SalesRep)(Customer.PrimarySalesRepId)
                OnResolvingSalesRep(salesRep)

                If salesRep.Result Is Nothing Then
                    Exit Sub
                End If

                txtPrimarySalesRep.Text = salesRep.Result.Name

            End If

        End Sub

#End Region

#Region " Private Methods "

        ''' <summary>
        ''' Joins the caption with the customer fields. For example, "Mr", "Ann", "Lee" and account
        ''' "1001" give "&lt;caption&gt; Mr Ann Lee - 1001"; an empty field leaves a double space.
        ''' Called on reset and whenever one of those four properties changes.
        ''' </summary>
        Private Sub FormatTitle()

            Text = My.Resources.CustomerProperties & " " & Customer.Title & " " & Customer.FirstName & " " & Customer.LastName & " - " & Customer.AccountNumber

        End Sub

        ''' <summary>
        ''' The flag makes this run once per ResetForm, however often the tab is revisited.
        ''' </summary>
        Private Sub InitializeAccountingInformationTab()

            If m_AccountInformationTabInitialized Then
                Exit Sub
            End If

            UpdateAccountTypeControls()

            m_AccountInformationTabInitialized = True

        End Sub

        ''' <summary>
        ''' Requests captions for all fifteen custom fields in one event. A field whose caption text
        ''' is non-empty gets its label shown and its control enabled. Fields without a caption keep
        ''' their designer state. Returned styles outside these fifteen match no case and are
        ''' ignored.
        ''' </summary>
        Private Sub InitializeAdditionalTab()

            If m_AdditionalTabInitialized Then
                Exit Sub
            End If

            Dim args As CustomCaptionLookupEventArgs
            Dim styles As CustomCaptionStyle() = New CustomCaptionStyle() { _
                CustomCaptionStyle.CustomerCustomDate1, _
                CustomCaptionStyle.CustomerCustomDate2, _
                CustomCaptionStyle.CustomerCustomDate3, _
                CustomCaptionStyle.CustomerCustomDate4, _
                CustomCaptionStyle.CustomerCustomDate5, _
                CustomCaptionStyle.CustomerCustomNumber1, _
                CustomCaptionStyle.CustomerCustomNumber2, _
                CustomCaptionStyle.CustomerCustomNumber3, _
                CustomCaptionStyle.CustomerCustomNumber4, _
                CustomCaptionStyle.CustomerCustomNumber5, _
                CustomCaptionStyle.CustomerCustomText1, _
                CustomCaptionStyle.CustomerCustomText2, _
                CustomCaptionStyle.CustomerCustomText3, _
                CustomCaptionStyle.CustomerCustomText4, _
                CustomCaptionStyle.CustomerCustomText5}

            args = New CustomCaptionLookupEventArgs(styles)
            OnListingCustomCaptions(args)

            ' The order of Results does not matter, because each caption is matched by its Style.
            For Each caption As CustomCaption In args.Results

                If Not String.IsNullOrEmpty(caption.Caption) Then

                    Select Case caption.Style

                        Case CustomCaptionStyle.CustomerCustomDate1
                            lblCustomDate1.Text = caption.Caption
                            lblCustomDate1.Visible = True
                            rdtpCustomDate1.Enabled = True

                        Case CustomCaptionStyle.CustomerCustomDate2
                            lblCustomDate2.Text = caption.Caption
                            lblCustomDate2.Visible = True
                            rdtpCustomDate2.Enabled = True

                        Case CustomCaptionStyle.CustomerCustomDate3
                            lblCustomDate3.Text = caption.Caption
                            lblCustomDate3.Visible = True
                            rdtpCustomDate3.Enabled = True

                        Case CustomCaptionStyle.CustomerCustomDate4
                            lblCustomDate4.Text = caption.Caption
                            lblCustomDate4.Visible = True
                            rdtpCustomDate4.Enabled = True

                        Case CustomCaptionStyle.CustomerCustomDate5
                            lblCustomDate5.Text = caption.Caption
                            lblCustomDate5.Visible = True
                            rdtpCustomDate5.Enabled = True

                        Case CustomCaptionStyle.CustomerCustomNumber1
                            lblCustomNumber1.Text = caption.Caption
                            lblCustomNumber1.Visible = True
                            rtxtCustomNumber1.Enabled = True

                        Case CustomCaptionStyle.CustomerCustomNumber2
                            lblCustomNumber2.Text = caption.Caption
                            lblCustomNumber2.Visible = True
                            rtxtCustomNumber2.Enabled = True

                        Case CustomCaptionStyle.CustomerCustomNumber3
                            lblCustomNumber3.Text = caption.Caption
                            lblCustomNumber3.Visible = True
                            rtxtCustomNumber3.Enabled = True

                        Case CustomCaptionStyle.CustomerCustomNumber4
                            lblCustomNumber4.Text = caption.Caption
                            lblCustomNumber4.Visible = True
                            rtxtCustomNumber4.Enabled = True

                        Case CustomCaptionStyle.CustomerCustomNumber5
                            lblCustomNumber5.Text = caption.Caption
                            lblCustomNumber5.Visible = True
                            rtxtCustomNumber5.Enabled = True

                        Case CustomCaptionStyle.CustomerCustomText1
                            lblCustomText1.Text = caption.Caption
                            lblCustomText1.Visible = True
                            txtCustomText1.Enabled = True

                        Case CustomCaptionStyle.CustomerCustomText2
                            lblCustomText2.Text = caption.Caption
                            lblCustomText2.Visible = True
                            txtCustomText2.Enabled = True

                        Case CustomCaptionStyle.CustomerCustomText3
                            lblCustomText3.Text = caption.Caption
                            lblCustomText3.Visible = True
                            txtCustomText3.Enabled = True

                        Case CustomCaptionStyle.CustomerCustomText4
                            lblCustomText4.Text = caption.Caption
                            lblCustomText4.Visible = True
                            txtCustomText4.Enabled = True

                        Case CustomCaptionStyle.CustomerCustomText5
                            lblCustomText5.Text = caption.Caption
                            lblCustomText5.Visible = True
                            txtCustomText5.Enabled = True

                    End Select

                End If

            Next

            m_AdditionalTabInitialized = True

        End Sub

        ''' <summary>
        ''' Loads the options tab once per reset. The price level index is set before the change
        ''' handler is attached, so loading does not write the value back.
        ''' </summary>
        Private Sub InitializeCustomerOptionsTab()

            If m_CustomerOptionTabInitialized Then
                Exit Sub
            End If

            ' Index and PriceLevel are cast in both directions, here and in
            ' cmbPriceLevel_SelectedIndexChanged. The item order Standard, A, B, C must therefore
            ' match PriceLevel's numeric values.
            cmbPriceLevel.SelectedIndex = CInt(Customer.PriceLevel)
            AddHandler cmbPriceLevel.SelectedIndexChanged, AddressOf cmbPriceLevel_SelectedIndexChanged

            ' CurrentDiscount holds whole percent while the "p" format multiplies by 100. For
            ' example, 15 becomes 0.15 and shows as roughly "15.00 %", depending on the culture.
            rtxtDiscount.Text = (Customer.CurrentDiscount / 100.0F).ToString("p", My.Application.Culture)

            UpdatePrimaryCashierText()
            UpdatePrimarySalesRepText()

            m_CustomerOptionTabInitialized = True

        End Sub

        ''' <summary>
        ''' BeginUpdate and EndUpdate avoid a repaint per added item. The order of the items defines
        ''' the index-to-PriceLevel mapping.
        ''' </summary>
        Private Sub InitializePriceLevelComboBox()

            cmbPriceLevel.BeginUpdate()

            cmbPriceLevel.Items.Add(My.Resources.Standard)
            cmbPriceLevel.Items.Add(My.Resources.PriceA)
            cmbPriceLevel.Items.Add(My.Resources.PriceB)
            cmbPriceLevel.Items.Add(My.Resources.PriceC)

            cmbPriceLevel.EndUpdate()

        End Sub

        ''' <summary>
        ''' Binds the purchase history returned for Customer.Id through a list view. ResetForm
        ''' clears both the binding source and the flag, so the history is requested again after a
        ''' reset.
        ''' </summary>
        Private Sub InitializePurchaseHistoryTab()

            If m_PurchaseHistoryTabInitialized Then
                Exit Sub
            End If

            Dim args As New LookupListByIdEventArgs(Of Integer, CustomerPurchaseHistory)(Customer.Id)
            OnListingPurchaseHistory(args)

            Dim view As New RalvelixBindingListView(Of CustomerPurchaseHistory)(args.Results)
            bsPurchaseHistory.DataSource = view

            m_PurchaseHistoryTabInitialized = True

        End Sub

        Private Sub InitializeShippingAdressesTab()

            If m_ShippingAddressesTabInitialized Then
                Exit Sub
            End If

            ' The view wraps the customer's own ShippingAddresses collection.
            Dim view As New RalvelixBindingListView(Of ShipToAddress)(Customer.ShippingAddresses)
            bsShippingAddresses.DataSource = view
            ' The grid is bound again so its columns map onto the view's properties.
            rdgvShippingAddresses.DataSource = Nothing
            rdgvShippingAddresses.DataSource = bsShippingAddresses

            m_ShippingAddressesTabInitialized = True

        End Sub

        Private Sub ShowHelp()

        End Sub

#End Region

#End Region

#Region " Event Handlers "

#Region " Event Handlers for the Customer Business Object "

        ''' <summary>
        ''' Attached only after the options tab is loaded. It writes the chosen index straight back
        ''' to Customer as a PriceLevel.
        ''' </summary>
        Private Sub cmbPriceLevel_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)

            Dim combo As ComboBox = DirectCast(sender, ComboBox)

            Customer.PriceLevel = CType(combo.SelectedIndex, PriceLevel)

        End Sub

        ''' <summary>
        ''' Keeps the display in step with Customer. The case strings must match the property names
        ''' exactly; any other property name is ignored.
        ''' </summary>
        Private Sub Customer_PropertyChanged(ByVal sender As Object, ByVal e As PropertyChangedEventArgs)

            Select Case e.PropertyName

                Case "AccountNumber", "FirstName", "LastName", "Title"

                    FormatTitle()

                Case "AccountTypeId"

                    UpdateAccountTypeControls()

                Case "PictureName"

                    UpdatePicture()

                Case "PrimaryCashierId"

                    UpdatePrimaryCashierText()

                Case "PrimarySalesRepId"

                    UpdatePrimarySalesRepText()

            End Select

        End Sub

        ''' <summary>
        ''' Cancelling HelpButtonClicked stops the form from entering its built-in context-help
        ''' mode, so the caption help button goes to ShowHelp instead.
        ''' </summary>
        Private Sub CustomerPropertiesForm_HelpButtonClicked(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.HelpButtonClicked

            Cursor = Cursors.WaitCursor

            Try

                e.Cancel = True
                ShowHelp()

            Finally

                Cursor = Cursors.Default

            End Try

        End Sub

        ''' <summary>
        ''' HelpRequested is raised for F1 and also leads to ShowHelp.
        ''' </summary>
        Private Sub CustomerPropertiesForm_HelpRequested(ByVal sender As Object, ByVal hlpevent As HelpEventArgs) Handles Me.HelpRequested

            Cursor = Cursors.WaitCursor

            Try

                ShowHelp()

            Finally

                Cursor = Cursors.Default

            End Try

        End Sub

        ''' <summary>
        ''' Shared by the three grids. Cancel plus ThrowException = False suppress the grid's
        ''' default error dialog, and the exception is logged as a warning instead.
        ''' </summary>
        Private Sub DataGridView_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles _
            rdgvAccountActivity.DataError, dgvPurchaseHistory.DataError, rdgvShippingAddresses.DataError

            e.Cancel = True
            e.ThrowException = False

            TraceHelper.LogException(e.Exception, RalvelixLogLevel.Warning)

        End Sub

        ''' <summary>
        ''' Formats only the address and primary columns of real rows. It exits for an empty list,
        ''' for any other column, for a row past the end of the list, and for an item that is not a
        ''' ShipToAddress. For example, with 3 addresses a RowIndex of 3 exits.
        ''' </summary>
        Private Sub rdgvShippingAddresses_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles rdgvShippingAddresses.CellFormatting

            If bsShippingAddresses.Count = 0 Then
                Exit Sub
            End If

            Dim rdgv As DataGridView = DirectCast(sender, DataGridView)
            Dim col As DataGridViewColumn = rdgv.Columns(e.ColumnIndex)

            If col IsNot dgvtbcAddress AndAlso col IsNot dgvtbcPrimary Then
                Exit Sub
            End If

            If e.RowIndex > bsShippingAddresses.Count - 1 Then
                Exit Sub
            End If

            Dim address As ShipToAddress = TryCast(bsShippingAddresses(e.RowIndex), ShipToAddress)

            If address Is Nothing Then
                Exit Sub
            End If

            ' The column is first matched by reference above; here it is dispatched by name to the
            ' matching formatter.
            Select Case col.Name

                Case dgvtbcAddress.Name
                    FormatAddressCell(e, address)

                Case dgvtbcPrimary.Name
                    FormatPrimaryShippingAddressCell(e, address)

            End Select

        End Sub

        ''' <summary>
        ''' A double-click takes the same path as the Properties button. PerformClick raises Click
        ''' only when the button can be selected, so while the button is disabled nothing happens.
        ''' </summary>
        Private Sub rdgvShippingAddresses_RowDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles rdgvShippingAddresses.RowDoubleClick

            btnProperties.PerformClick()

        End Sub

        ''' <summary>
        ''' Loads the selected tab's contents on demand. Each Initialize method checks its own flag,
        ''' so switching back to a tab costs nothing. ResetForm also calls this directly.
        ''' </summary>
        Private Sub rtcMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rtcMain.SelectedIndexChanged

            Cursor = Cursors.WaitCursor

            Try

                If DesignMode Then
                    Exit Sub
                End If

                Select Case rtcMain.SelectedTab.Name

                    Case tpAccountInformation.Name

                        InitializeAccountingInformationTab()

                    Case tpAdditional.Name

                        InitializeAdditionalTab()

                    Case tpCustomerOptions.Name

                        InitializeCustomerOptionsTab()

                    Case tpPurchaseHistory.Name

                        InitializePurchaseHistoryTab()

                    Case tpShippingInformation.Name

                        InitializeShippingAdressesTab()

                End Select

            Finally

                Cursor = Cursors.Default

            End Try

        End Sub


#End Region

#Region " Event Handlers for the Manually Created Controls "

        Private Sub btnRemovePicture_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRemovePicture.Click

            Cursor = Cursors.WaitCursor

            Try
                ' The picture box itself is refreshed by UpdatePicture when Customer reports the
                ' PictureName change.
                Customer.PictureName = String.Empty
            Finally
                Cursor = Cursors.Default
            End Try

        End Sub

        Private Sub btnRemoveSalesRep_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRemoveSalesRep.Click

            Cursor = Cursors.WaitCursor

            Try

                ' Nothing assigned to an Integer stores 0, which UpdatePrimarySalesRepText shows
                ' as "none".
                Customer.PrimarySalesRepId = Nothing

            Finally

                Cursor = Cursors.Default

            End Try

        End Sub

        ''' <summary>
        ''' Makes the selected grid row the primary address. With no row selected, nothing changes.
        ''' </summary>
        Private Sub btnSetPrimary_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSetPrimary.Click

            Cursor = Cursors.WaitCursor

            Try

                Dim shipToAddress As ShipToAddress = SelectedShipToAddress

                If shipToAddress Is Nothing Then
                    Exit Sub
                End If

                'Update the customer business object.
                SetPrimaryShipToAddress(shipToAddress)

            Finally

                Cursor = Cursors.Default

            End Try

        End Sub

#End Region

#End Region

    End Class

End Namespace
