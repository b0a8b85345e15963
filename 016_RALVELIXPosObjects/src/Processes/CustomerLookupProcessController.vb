' Drives the customer lookup screen. Customers are loaded in pages on a background worker into the
' shared DataSource, find queries are answered, and a lazily built customer properties dialog is
' opened for new, copied or edited customers. That dialog gets what it needs through events that
' are wired when the form is first created. Each event is forwarded to an overridable On...
' method, which queries a data layer, runs a nested lookup or shows a prompt. Validation fills in
' or checks the account number before OnSavingCustomer writes the customer and puts the saved
' instance back into the DataSource. Data layers, nested lookups and forms are created on first
' use over the same Connection and registered with AddDisposableItem.
Imports System.Windows.Forms
Imports RALVELIX.PosObjects.DataAccess
Imports RALVELIX.PosObjects.Forms
Imports RALVELIX.Common
Imports RALVELIX.Data
Imports RALVELIX.RmsInterop

Namespace Processes

    ''' <summary>
    ''' Customer-specific lookup controller. Members such as DataSource, Connection,
    ''' ActiveLookupForm, ReportDataProgress and AddDisposableItem are not declared in this class
    ''' and come from the generic base; this class adds the customer queries, columns, filters and
    ''' dialogs.
    ''' </summary>
    Public Class CustomerLookupProcessController
        Inherits LookupProcessControllerBase(Of Customer)


#Region "Constructors"

        ''' <summary>
        ''' Builds a fresh IDbConnection from the DatabaseConnection. Because the connection is
        ''' created here, True is always passed so the base is asked to dispose it.
        ''' </summary>
        Public Sub New(ByVal connection As DatabaseConnection)
            MyClass.New(connection.CreateDbConnection(), True)
        End Sub

        ''' <summary>
        ''' A caller's connection is handed over for disposal by default; use the next overload with
        ''' False if the caller must keep using the connection afterwards.
        ''' </summary>
        Public Sub New(ByVal connection As System.Data.IDbConnection)
            MyClass.New(connection, True)
        End Sub

        ''' <summary>
        ''' The ownership flag goes straight to the base, which decides when the connection is
        ''' disposed.
        ''' </summary>
        Public Sub New(ByVal connection As System.Data.IDbConnection, ByVal disposeOfConnection As Boolean)
            MyBase.New(connection, disposeOfConnection)
        End Sub

        <Obsolete("Using a DatabaseConnection object implies we need to dispose.  disposeOfConnection will automatically be set to True."),
         System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
        Public Sub New(ByVal connection As DatabaseConnection, ByVal disposeOfConnection As Boolean)
            ' The disposeOfConnection argument is ignored and True is forced, because the
            ' connection is created here; Me.New routes to the IDbConnection overload above.
            Me.New(connection.CreateDbConnection(), True)
        End Sub

#End Region

#Region " Methods to wire up the form "

        ''' <summary>
        ''' The private handlers in this region are what the form's events are bound to. Each one
        ''' only forwards its arguments to an overridable On... method, so a subclass can change the
        ''' behaviour without touching the wiring.
        ''' </summary>
        Private Sub CustomerPropertiesForm_AddingFirstShipToAddress(ByVal sender As Object, ByVal e As EditShipToAddressEventArgs)
            OnAddingFirstShipToAddress(e)
        End Sub

        Private Sub CustomerPropertiesForm_DeletingShipToAddress(ByVal sender As Object, ByVal e As ValidationEventArgs(Of ShipToAddress))
            OnDeletingShipToAddress(e)
        End Sub

        Private Sub CustomerPropertiesForm_EditingShipToAddress(ByVal sender As Object, ByVal e As EditShipToAddressEventArgs)
            OnEditingShipToAddress(e)
        End Sub

        Private Sub CustomerPropertiesForm_ListingCustomCaptions(ByVal sender As Object, ByVal e As CustomCaptionLookupEventArgs)
            OnListingCustomCaptions(e)
        End Sub

        Private Sub CustomerPropertiesForm_ListingPurchaseHistory(ByVal sender As Object, ByVal e As LookupListByIdEventArgs(Of Integer, CustomerPurchaseHistory))
            OnListingPurchaseHistory(e)
        End Sub

        Private Sub CustomerPropertiesForm_ResolvingAccountType(ByVal sender As Object, ByVal e As LookupByIdEventArgs(Of Integer, AccountType))
            OnResolvingAccountType(e)
        End Sub

        Private Sub CustomerPropertiesForm_ResolvingCashier(ByVal sender As Object, ByVal e As LookupByIdEventArgs(Of Integer, Cashier))
            OnResolvingCashier(e)
        End Sub

        Private Sub CustomerPropertiesForm_ResolvingSalesRep(ByVal sender As Object, ByVal e As LookupByIdEventArgs(Of Integer, SalesRep))
            OnResolvingSalesRep(e)
        End Sub

        Private Sub CustomerPropertiesForm_SavingCustomer(ByVal sender As Object, ByVal e As SavingEventArgs(Of Customer))
            OnSavingCustomer(e)
        End Sub

        Private Sub CustomerPropertiesForm_SelectingAccountType(ByVal sender As Object, ByVal e As LookupEventArgs(Of AccountType))
            OnSelectingAccountType(e)
        End Sub

        Private Sub CustomerPropertiesForm_SelectingCashier(ByVal sender As Object, ByVal e As LookupEventArgs(Of Cashier))
            OnSelectingCashier(e)
        End Sub

        Private Sub CustomerPropertiesForm_SelectingSalesRep(ByVal sender As Object, ByVal e As LookupEventArgs(Of SalesRep))
            OnSelectingSalesRep(e)
        End Sub

#End Region


#Region " Methods used during validating the Customer "

        ''' <summary>
        ''' Validation uses the same forwarding pattern; OnValidatingCustomer may set e.Cancel to
        ''' stop the save.
        ''' </summary>
        Private Sub CustomerPropertiesForm_ValidatingCustomer(ByVal sender As Object, ByVal e As CustomerValidationEventArgs)
            OnValidatingCustomer(e)
        End Sub

#End Region

#Region " Methods related to managing the CustomerPropertiesForm "

        ''' <summary>
        ''' Builds an account number not yet in the database. The first candidate is the next id,
        ''' zero-padded to 7 digits; at headquarters it is prefixed with the current store id padded
        ''' to 5 digits. The candidate is then incremented until IsUniqueAccountNumber accepts it.
        ''' For store 3 and next id 42, the first try is "000030000042"; outside headquarters it is
        ''' "0000042".
        ''' </summary>
        Protected Overridable Function AutoGenerateAccountNumber() As String
            Dim success As Boolean
            Dim newId As Integer
            Dim accountNumber As String

            ' Opens the connection only if it was closed, and closes it in Finally only in that
            ' case. A caller that already holds it open keeps it open, and an exception still
            ' closes a connection opened here.
            Dim alreadyOpen As Boolean = Me.ConnectionOpen
            If Not alreadyOpen Then Me.Connection.Open()
            Try
                newId = Me.FindNextId("Customer")
                ' Generate the new account number
                If Me.IsHeadquartersEnvironment Then
                    accountNumber = (ConfigurationDataLayer.RetrieveCurrentStoreId.ToString(My.Application.Culture).PadLeft(5, "0"c) _
                                        & newId.ToString(My.Application.Culture).PadLeft(7, "0"c))
                Else
                    accountNumber = newId.ToString(My.Application.Culture).PadLeft(7, "0"c)
                End If
                ' success is True while the candidate is taken, so the loop runs only on a
                ' collision. The loop has no upper bound and ends only at a free number.
                success = Not Me.CustomerDataLayer.IsUniqueAccountNumber(accountNumber)
                Dim accountNumberAsLong As Long
                Do While success
                    'If the account number as it stands is not unique, we just increment till we find an available one
                    accountNumberAsLong = Long.Parse(accountNumber)
                    accountNumberAsLong = accountNumberAsLong + 1

                    If Me.IsHeadquartersEnvironment Then
                        ' Twelve digits is the headquarters width: 5 store digits plus 7 id
                        ' digits.
                        accountNumber = accountNumberAsLong.ToString.PadLeft(12, "0"c)
                    Else
                        accountNumber = accountNumberAsLong.ToString.PadLeft(7, "0"c)
                    End If

                    success = Not Me.CustomerDataLayer.IsUniqueAccountNumber(accountNumber)
                Loop

                Return accountNumber
            Finally
                If Not alreadyOpen Then Me.Connection.Close()
            End Try
        End Function

        ''' <summary>
        ''' A new customer takes this controller's StoreId. It starts as global only when the local
        ''' store configuration has DefaultGlobalCustomer set, and that configuration is read again
        ''' on every call.
        ''' </summary>
        Protected Overrides Function CreateNewObject() As Object
            Dim config As RmsConfigurationOptions
            Dim cust As Customer

            config = Me.ConfigurationDataLayer.RetrieveLocalStoreConfiguration()
            cust = New Customer(Me.StoreId)
            cust.GlobalCustomer = config.IsOptionSet(ConfigurationOption.DefaultGlobalCustomer)
            Return cust
        End Function

        ''' <summary>
        ''' Seeds a shipping address from the customer's billing fields. A Nothing customer is
        ''' rejected before the collection is touched.
        ''' </summary>
        Protected Overridable Function CreateShipToAddressFromCustomer(ByVal customer As Customer) As ShipToAddress
            If customer Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("customer", GetType(Customer))
            End If

            ' The address is obtained through the customer's own ShippingAddresses.AddNew rather
            ' than a constructor, and its customer id is also set explicitly below.
            Dim shipToAdd As ShipToAddress = customer.ShippingAddresses.AddNew()
            shipToAdd.Address1 = customer.Address1
            shipToAdd.Address2 = customer.Address2
            shipToAdd.City = customer.City
            shipToAdd.CompanyName = customer.CompanyName
            shipToAdd.Country = customer.Country
            shipToAdd.EmailAddress = customer.EmailAddress
            shipToAdd.FaxNumber = customer.FaxNumber

            ' The ship-to name is the title, a space, then the name: Title "Dr." with name N gives
            ' "Dr. N". An empty or Nothing title yields just N, with no leading space.
            Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder
            If Not String.IsNullOrEmpty(customer.Title) Then
                sb.Append(customer.Title)
                sb.Append(" "c)
            End If
            sb.Append(customer.Name)
            shipToAdd.Name = sb.ToString
            shipToAdd.PhoneNumber = customer.PhoneNumber
            shipToAdd.SetCustomerId(customer.Id)
            shipToAdd.State = customer.State

            shipToAdd.ZipCode = customer.ZipCode

            Return shipToAdd
        End Function

        ''' <summary>
        ''' Answers the form's request for a first shipping address. Yes is the default button and
        ''' fills e.ShipToAddress from the billing data; No sets e.Cancel, so the form gets no
        ''' address.
        ''' </summary>
        Protected Overridable Sub OnAddingFirstShipToAddress(ByVal e As EditShipToAddressEventArgs)
            'Ok, so they're added the first shipping address.  Put a select from here so they can use the 
            'same information as in the billing address if they so choose.
            Dim result As DialogResult = RalvelixMessageBox.Show(My.Resources.Resources.CreateFromBillingInformation, My.Resources.Resources.ShippingAddressInformation, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If result = DialogResult.Yes Then
                e.ShipToAddress = Me.CreateShipToAddressFromCustomer(e.Customer)
            Else
                e.Cancel = True
            End If
        End Sub

        ''' <summary>
        ''' Opens the properties dialog on a copy of the first selection, so the listed customer is
        ''' not changed while the user edits. With no selection nothing happens. A first selection
        ''' that is not a Customer is replaced by a new blank customer before copying.
        ''' </summary>
        Protected Overrides Sub OnCopyingObject(ByVal e As SelectionMadeEventArgs)
            If e.Selections.Count = 0 Then Return

            Dim item As Customer = TryCast(e.Selections(0), Customer)
            If item Is Nothing Then item = Me.CreateNewObject()

            Dim copy As Customer = CType(item.Copy(), Customer)
            ShowCustomerPropertiesForm(copy, Me.ActiveLookupForm)
        End Sub

        ''' <summary>
        ''' After a reload, the rows that were selected before are selected again. When none were
        ''' remembered, the first grid row is selected instead.
        ''' </summary>
        Protected Overrides Sub OnDataSourceRefreshed(ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
            Me.EnableLookupForm()
            If Me.SelectedObjects.Count > 0 Then
                Me.ActiveLookupForm.SelectObjects(Me.SelectedObjects)
            Else
                Me.ActiveLookupForm.SelectFirstGridRow()
            End If
        End Sub

        ''' <summary>
        ''' Runs on the background worker and loads customers in pages of 500. The running count is
        ''' used as the offset for the next ListCustomers call.
        ''' </summary>
        Protected Overrides Sub OnDataThreadDoWork(ByVal e As System.ComponentModel.DoWorkEventArgs)
            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(System.ComponentModel.DoWorkEventArgs))
            End If

            Dim itemCount As Integer = 0
            Dim pageSize As Integer = 500

            Dim items As ObjectModel.Collection(Of Customer)
            ' Each page is passed to ReportDataProgress with progress 0. The loop stops when
            ' cancellation is requested or a page comes back short. For example, 1,230 customers
            ' load as 500, 500 and 230. Exactly 1,000 customers needs a third call that returns 0
            ' items, and that empty page is still reported.
            Do
                items = Me.CustomerDataLayer.ListCustomers(itemCount, pageSize)
                itemCount += items.Count

                Me.ReportDataProgress(0, items)
            Loop While e.Cancel = False AndAlso items.Count = pageSize

        End Sub

        ''' <summary>
        ''' Removes each selected customer from the DataSource, calls Delete on it and saves it, one
        ''' at a time; there is no confirmation here. The first selection that is not a Customer
        ''' ends the method, so that item and all later ones are left untouched.
        ''' </summary>
        Protected Overrides Sub OnDeletingObject(ByVal e As SelectionMadeEventArgs)
            For Each item As Object In e.Selections
                Dim customer As Customer = TryCast(item, Customer)
                If customer Is Nothing Then Return

                ' The DataSource is updated before the database call, so if SaveBusinessObject
                ' throws, the customer has already left the list.
                If Me.DataSource.Contains(customer) Then Me.DataSource.Remove(customer)

                customer.Delete()
                Me.CustomerDataLayer.SaveBusinessObject(customer)
            Next
        End Sub

        ''' <summary>
        ''' Confirms deleting a shipping address. No is the default button, so pressing Enter keeps
        ''' the address, and any answer other than Yes cancels.
        ''' </summary>
        Protected Overridable Sub OnDeletingShipToAddress(ByVal e As ValidationEventArgs(Of ShipToAddress))
            Dim result As DialogResult = RalvelixMessageBox.Show(My.Resources.Resources.DeleteEntryMessage, My.Resources.Resources.DeleteShippingAddress, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
            If result <> DialogResult.Yes Then
                e.Cancel = True
            End If
        End Sub

        ''' <summary>
        ''' Opens the properties dialog for the first selected customer, or for a new one when there
        ''' is no selection or the selection is not a Customer.
        ''' </summary>
        Protected Overrides Sub OnEditingObject(ByVal e As SelectionMadeEventArgs)
            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(SelectionMadeEventArgs))
            End If

            Dim item As Customer = Nothing
            If e.Selections.Count > 0 Then
                item = TryCast(e.Selections(0), Customer)
            End If
            If item Is Nothing Then item = Me.CreateNewObject()
            ' Listed customers are read without their shipping addresses, so a stored one is
            ' loaded again with them.
            If Not item.IsNew Then item = Me.CustomerDataLayer.GetSingle(item.Id)

            ' Nothing is saved here; saving is done by OnSavingCustomer, which is bound to the
            ' form's SavingCustomer event.
            Dim result As DialogResult = Me.ShowCustomerPropertiesForm(item, Me.ActiveLookupForm)
            If result <> DialogResult.OK Then
                'We don't want to save, so just return
                Return
            End If
        End Sub

        ''' <summary>
        ''' Edits one shipping address in a modal dialog over the customer form. e.SetAsPrimary is
        ''' passed ByRef to a property, so Visual Basic copies the dialog's primary choice back into
        ''' that property on return.
        ''' </summary>
        Protected Overridable Sub OnEditingShipToAddress(ByVal e As EditShipToAddressEventArgs)
            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(EditShipToAddressEventArgs))
            End If

            If e.ShipToAddress Is Nothing Then
                ' With no address supplied, a new one is first created inside the customer's own
                ' collection.
                e.ShipToAddress = e.Customer.ShippingAddresses.AddNew()
            End If

            ' On any result other than OK the dialog helper returns Nothing, and that replaces
            ' e.ShipToAddress, so the form sees no address after a cancel.
            e.ShipToAddress = Me.ShowShippingAddressPropertiesForm(e.ShipToAddress, e.SetAsPrimary, Me.CustomerPropertiesForm)
        End Sub


        ''' <summary>
        ''' Turns the find form's filters in e.Key into a DataQuery and wraps the matching customers
        ''' in a binding list view. GenerateComparerHandler points at
        ''' CustomerComparer.CreateComparer, so the view builds its comparers from there.
        ''' </summary>
        Protected Overrides Sub OnFindingObjects(ByVal e As LookupByIdEventArgs(Of DataFilter(), Object))
            Dim customers As System.Collections.Generic.IList(Of Customer) = Me.CustomerDataLayer.Query(New DataQuery(e.Key))
            Dim lookupSource As New RalvelixBindingListView(Of Customer)(customers)
            lookupSource.GenerateComparerHandler = AddressOf CustomerComparer.CreateComparer

            e.Result = lookupSource
        End Sub

        ''' <summary>
        ''' Appends the captions for the requested styles to e.Results. A Nothing result from the
        ''' data layer leaves Results as it was.
        ''' </summary>
        Protected Overridable Sub OnListingCustomCaptions(ByVal e As CustomCaptionLookupEventArgs)
            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(CustomCaptionLookupEventArgs))
            End If

            Dim captions As IEnumerable(Of CustomCaption) = Me.CustomCaptionDataLayer.GetCaptionsForStyle(e.CaptionStyles)
            If captions Is Nothing Then Exit Sub

            For Each caption As CustomCaption In captions
                e.Results.Add(caption)
            Next
        End Sub

        ''' <summary>
        ''' Appends the purchase history for the customer id in e.Key to e.Results. Nothing from the
        ''' data layer leaves Results unchanged.
        ''' </summary>
        Protected Overridable Sub OnListingPurchaseHistory(ByVal e As LookupListByIdEventArgs(Of Integer, CustomerPurchaseHistory))
            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(CustomerPurchaseHistory))
            End If

            Dim purchaseHist As ObjectModel.Collection(Of CustomerPurchaseHistory) = Me.CustomerPurchaseHistoryDataLayer.RetrieveCustomerPurchaseHistory(e.Key)
            If purchaseHist Is Nothing Then Exit Sub

            For Each hist As CustomerPurchaseHistory In purchaseHist
                e.Results.Add(hist)
            Next
        End Sub


        ''' <summary>
        ''' Handles worker progress. A UserState that is a customer sequence is appended to the
        ''' DataSource, and anything else is ignored.
        ''' </summary>
        Protected Overrides Sub OnProgressChanged(ByVal e As System.ComponentModel.ProgressChangedEventArgs)
            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(System.ComponentModel.ProgressChangedEventArgs))
            End If

            Dim items As IEnumerable(Of Customer) = TryCast(e.UserState, IEnumerable(Of Customer))
            If items IsNot Nothing Then
                Me.DataSource.AddRange(items)
            End If
        End Sub

        ''' <summary>
        ''' Empties the DataSource before a reload, so pages appended by OnProgressChanged do not
        ''' duplicate rows already shown.
        ''' </summary>
        Protected Overrides Sub OnRefreshingDataSource()
            Me.DataSource.Clear()
        End Sub

        ''' <summary>
        ''' Turns an account type id from the form into its record with GetSingle; the form receives
        ''' whatever GetSingle returns.
        ''' </summary>
        Protected Overridable Sub OnResolvingAccountType(ByVal e As LookupByIdEventArgs(Of Integer, AccountType))
            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupByIdEventArgs(Of Integer, AccountType)))
            End If

            e.Result = Me.AccountTypeDataLayer.GetSingle(e.Key)

        End Sub

        ''' <summary>
        ''' Same id-to-record pattern as above, using the cashier data layer.
        ''' </summary>
        Protected Overridable Sub OnResolvingCashier(ByVal e As LookupByIdEventArgs(Of Integer, Cashier))
            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupByIdEventArgs(Of Integer, Cashier)))
            End If

            e.Result = Me.CashierDataLayer.GetSingle(e.Key)
        End Sub

        ''' <summary>
        ''' Same id-to-record pattern, using the sales rep data layer.
        ''' </summary>
        Protected Overridable Sub OnResolvingSalesRep(ByVal e As LookupByIdEventArgs(Of Integer, SalesRep))
            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupByIdEventArgs(Of Integer, SalesRep)))
            End If

            e.Result = Me.SalesRepDataLayer.GetSingle(e.Key)

        End Sub

        ''' <summary>
        ''' Saves the customer from the dialog and keeps the DataSource in step. IsNew and the list
        ''' index are read before saving, because the save returns the instance that then goes into
        ''' e.Item and the list.
        ''' </summary>
        Protected Overridable Sub OnSavingCustomer(ByVal e As SavingEventArgs(Of Customer))
            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(SavingEventArgs(Of Customer)))
            End If

            Dim isNew As Boolean = e.Item.IsNew
            Dim index As Integer = Me.DataSource.IndexOf(e.Item)

            Dim cust As Customer = Me.SaveCustomer(e.Item)
            e.Item = cust

            ' New customers, and customers not found in the list, are appended. An edited customer
            ' found at, say, index 7 is replaced at index 7 by the saved instance, which is then
            ' selected in the lookup grid.
            If isNew OrElse index = -1 Then
                Me.DataSource.Add(cust)
            Else
                Me.DataSource(index) = cust
            End If

            Me.ActiveLookupForm.SelectSingleObject(cust)
        End Sub

        ''' <summary>
        ''' Runs the account type lookup modally over the customer form and returns its
        ''' SelectedObject. The nested controller is created once and reused.
        ''' </summary>
        Protected Overridable Sub OnSelectingAccountType(ByVal e As LookupEventArgs(Of AccountType))
            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupEventArgs(Of AccountType)))
            End If

            Me.AccountTypeLookupProcess.LookupObjects(LookupProcessModes.Default, Me.CustomerPropertiesForm)
            e.Result = Me.AccountTypeLookupProcess.SelectedObject
        End Sub

        ''' <summary>
        ''' Same nested-lookup pattern, for cashiers.
        ''' </summary>
        Protected Overridable Sub OnSelectingCashier(ByVal e As LookupEventArgs(Of Cashier))
            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupEventArgs(Of Cashier)))
            End If

            Me.CashierLookupProcess.LookupObjects(LookupProcessModes.Default, Me.CustomerPropertiesForm)
            e.Result = Me.CashierLookupProcess.SelectedObject
        End Sub

        ''' <summary>
        ''' Same nested-lookup pattern, for sales reps.
        ''' </summary>
        Protected Overridable Sub OnSelectingSalesRep(ByVal e As LookupEventArgs(Of SalesRep))
            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupEventArgs(Of SalesRep)))
            End If

            Me.SalesRepLookupProcess.LookupObjects(LookupProcessModes.Default, Me.CustomerPropertiesForm)
            e.Result = Me.SalesRepLookupProcess.SelectedObject
        End Sub

        ''' <summary>
        ''' Checks the account number before a save; setting e.Cancel stops the save.
        ''' </summary>
        Protected Overridable Sub OnValidatingCustomer(ByVal e As CustomerValidationEventArgs)
            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(CustomerValidationEventArgs))
            End If

            Dim accountNumber As String = e.ValidationObject.AccountNumber

            'If the account number is blank 
            'we need to ask user whether it's okay to auto-generate one.  
            'If yes, then auto-generate, if no, then we cancel the save and return control to the user
            If String.IsNullOrEmpty(accountNumber) Then
                ' Yes is the default button. Any other answer cancels the save and leaves the
                ' field blank.
                Dim result As DialogResult = RalvelixMessageBox.Show(My.Resources.Resources.AutoGenerateAccountNumberPrompt, My.Resources.Resources.AccountNumber, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                If result <> DialogResult.Yes Then
                    e.Cancel = True
                    Exit Sub
                Else

                    ' A generated number is written into the customer being validated and then
                    ' goes on to the uniqueness check below.
                    accountNumber = Me.AutoGenerateAccountNumber()
                    If String.IsNullOrEmpty(accountNumber) Then
                        'If there are no valid accounts left to auto-generate, inform the user and cancel the save
                        RalvelixMessageBox.Show(My.Resources.Resources.AccountNumberCannotBeBlank, My.Resources.Resources.AccountNumber, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        e.Cancel = True
                        Exit Sub
                    Else
                        e.ValidationObject.AccountNumber = accountNumber
                    End If
                End If
            End If

            'If the account number has changed, we need to check and make sure that it's unique in the database
            'If not, inform the user and cancel the save
            If Not String.Equals(e.OriginalAccountNumber, accountNumber, StringComparison.OrdinalIgnoreCase) Then
                ' The comparison above ignores case, so keeping the original number, or changing
                ' only its letter case, skips the database check. An edited customer that keeps
                ' "0000042" is not flagged as a duplicate of itself, while a change to "0000043"
                ' is checked. A number just generated from a blank field differs from the original
                ' and is checked again here.
                Dim isUnique As Boolean = Me.CustomerDataLayer.IsUniqueAccountNumber(accountNumber)

                If Not isUnique Then
                    RalvelixMessageBox.Show(My.Resources.Resources.AccountNumberMustBeUnique, My.Resources.Resources.AccountNumber, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    e.Cancel = True
                End If
            End If
        End Sub

#End Region

#Region "Methods related to saving the Customer"

        ''' <summary>
        ''' Returns the instance produced by SaveBusinessObject; callers use that return value
        ''' rather than the object they passed in.
        ''' </summary>
        Private Function SaveCustomer(ByVal customer As Customer) As Customer
            Return Me.CustomerDataLayer.SaveBusinessObject(customer)
        End Function

#End Region

#Region " Methods related to managing the CustomerPropertiesForm "

        ''' <summary>
        ''' Loads the shared properties form with the customer and shows it modally over parent. The
        ''' same form instance is reused for every customer.
        ''' </summary>
        Protected Overridable Function ShowCustomerPropertiesForm(ByVal customer As Customer, ByVal parent As System.Windows.Forms.IWin32Window) As System.Windows.Forms.DialogResult
            If customer Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("customer", GetType(Customer))
            End If

            Me.CustomerPropertiesForm.Customer = customer
            Return Me.CustomerPropertiesForm.ShowDialog(parent)
        End Function

#End Region

#Region " Methods related to editing ship to addresses "

        ''' <summary>
        ''' Shows the shared shipping address dialog. primary is both input and output. It is
        ''' written back, and the edited address returned, only when the user presses OK; otherwise
        ''' primary keeps its value and Nothing is returned.
        ''' </summary>
        Protected Overridable Function ShowShippingAddressPropertiesForm(ByVal address As ShipToAddress, ByRef primary As Boolean, ByVal parent As System.Windows.Forms.IWin32Window) As ShipToAddress
            If address Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("address", GetType(ShipToAddress))
            End If

            Me.ShipToAddressPropertiesForm.SetAsPrimary = primary
            Me.ShipToAddressPropertiesForm.ShipToAddress = address
            Dim result As DialogResult = Me.ShipToAddressPropertiesForm.ShowDialog(parent)
            If result <> DialogResult.OK Then Return Nothing
            primary = Me.ShipToAddressPropertiesForm.SetAsPrimary
            Return Me.ShipToAddressPropertiesForm.ShipToAddress
        End Function

#End Region

#Region " Properties used to manage the Connection and Dependant services "


        'This version was intentionally not inlined, keeps everything working the same.  
        Protected Overridable Sub WireCustomerPropertiesFormEventHandlers(ByVal form As CustomerPropertiesForm)
            ' Called from the CustomerPropertiesForm getter only when the form is first built, so
            ' each handler is attached once. Calling it again on the same form would bind every
            ' handler twice.
            If form Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("form", GetType(CustomerPropertiesForm))
            End If

            AddHandler form.AddingFirstShipToAddress, AddressOf Me.CustomerPropertiesForm_AddingFirstShipToAddress
            AddHandler form.DeletingShipToAddress, AddressOf Me.CustomerPropertiesForm_DeletingShipToAddress
            AddHandler form.EditingShipToAddress, AddressOf Me.CustomerPropertiesForm_EditingShipToAddress
            AddHandler form.ListingCustomCaptions, AddressOf Me.CustomerPropertiesForm_ListingCustomCaptions
            AddHandler form.ListingPurchaseHistory, AddressOf Me.CustomerPropertiesForm_ListingPurchaseHistory
            AddHandler form.ResolvingAccountType, AddressOf Me.CustomerPropertiesForm_ResolvingAccountType
            AddHandler form.ResolvingCashier, AddressOf Me.CustomerPropertiesForm_ResolvingCashier
            AddHandler form.ResolvingSalesRep, AddressOf Me.CustomerPropertiesForm_ResolvingSalesRep
            AddHandler form.SavingCustomer, AddressOf Me.CustomerPropertiesForm_SavingCustomer
            AddHandler form.SelectingAccountType, AddressOf Me.CustomerPropertiesForm_SelectingAccountType
            AddHandler form.SelectingCashier, AddressOf Me.CustomerPropertiesForm_SelectingCashier
            AddHandler form.SelectingSalesRep, AddressOf Me.CustomerPropertiesForm_SelectingSalesRep
            AddHandler form.ValidatingCustomer, AddressOf Me.CustomerPropertiesForm_ValidatingCustomer
        End Sub

        ''' <summary>
        ''' Each data layer and nested lookup in this region is built on first use over this
        ''' controller's Connection. False is passed as the second argument, the position this
        ''' class's own constructors use for disposeOfConnection, and the object is registered with
        ''' AddDisposableItem.
        ''' </summary>
        Protected Overridable ReadOnly Property AccountTypeDataLayer() As AccountTypeDataLayer
            Get
                If m_AccountTypeDataLayer Is Nothing Then
                    m_AccountTypeDataLayer = New AccountTypeDataLayer(Me.Connection, False)
                    Me.AddDisposableItem(m_AccountTypeDataLayer)
                End If

                Return m_AccountTypeDataLayer
            End Get
        End Property
        Private m_AccountTypeDataLayer As AccountTypeDataLayer

        ''' <summary>
        ''' The nested lookup controller shares this connection instead of opening its own.
        ''' </summary>
        Protected Overridable ReadOnly Property AccountTypeLookupProcess() As AccountTypeLookupProcessController
            Get
                If m_AccountTypeLookupProcess Is Nothing Then
                    m_AccountTypeLookupProcess = New AccountTypeLookupProcessController(Me.Connection, False)
                    Me.AddDisposableItem(m_AccountTypeLookupProcess)
                End If

                Return m_AccountTypeLookupProcess
            End Get
        End Property
        Private m_AccountTypeLookupProcess As AccountTypeLookupProcessController

        Protected Overridable ReadOnly Property CashierDataLayer() As CashierDataLayer
            Get
                If m_CashierDataLayer Is Nothing Then
                    m_CashierDataLayer = New CashierDataLayer(Me.Connection, False)
                    Me.AddDisposableItem(m_CashierDataLayer)
                End If

                Return m_CashierDataLayer
            End Get
        End Property
        Private m_CashierDataLayer As CashierDataLayer

        Protected Overridable ReadOnly Property CashierLookupProcess() As CashierLookupProcessController
            Get
                If m_CashierLookupProcess Is Nothing Then
                    m_CashierLookupProcess = New CashierLookupProcessController(Me.Connection, False)
                    Me.AddDisposableItem(m_CashierLookupProcess)
                End If

                Return m_CashierLookupProcess
            End Get
        End Property
        Private m_CashierLookupProcess As CashierLookupProcessController

        Protected Overridable ReadOnly Property CustomCaptionDataLayer() As CustomCaptionDataLayer
            Get
                If m_CustomCaptionDataLayer Is Nothing Then
                    m_CustomCaptionDataLayer = New CustomCaptionDataLayer(Me.Connection, False)
                    Me.AddDisposableItem(m_CustomCaptionDataLayer)
                End If

                Return m_CustomCaptionDataLayer
            End Get
        End Property
        Private m_CustomCaptionDataLayer As CustomCaptionDataLayer

        Protected Overridable ReadOnly Property CustomerDataLayer() As CustomerDataLayer
            Get
                If m_CustomerDataLayer Is Nothing Then
                    m_CustomerDataLayer = New CustomerDataLayer(Me.Connection, False)
                    Me.AddDisposableItem(m_CustomerDataLayer)
                End If

                Return m_CustomerDataLayer
            End Get
        End Property
        Private m_CustomerDataLayer As CustomerDataLayer

        ''' <summary>
        ''' Built once: event handlers are wired, PictureDirectory is copied in, and the form is
        ''' centred on its parent. The picture path is read only at this point, so a later change to
        ''' PictureDirectory does not reach a form that already exists.
        ''' </summary>
        Public Overridable ReadOnly Property CustomerPropertiesForm() As CustomerPropertiesForm
            Get
                If m_CustomerPropertiesForm Is Nothing Then
                    m_CustomerPropertiesForm = New CustomerPropertiesForm()
                    Me.WireCustomerPropertiesFormEventHandlers(m_CustomerPropertiesForm)

                    m_CustomerPropertiesForm.PictureDirectory = Me.PictureDirectory

                    m_CustomerPropertiesForm.StartPosition = FormStartPosition.CenterParent
                    Me.AddDisposableItem(m_CustomerPropertiesForm)
                End If

                Return m_CustomerPropertiesForm
            End Get
        End Property
        Private m_CustomerPropertiesForm As CustomerPropertiesForm

        Protected Overridable ReadOnly Property CustomerPurchaseHistoryDataLayer() As CustomerPurchaseHistoryDataLayer
            Get
                If m_CustomerPurchaseHistoryDataLayer Is Nothing Then
                    m_CustomerPurchaseHistoryDataLayer = New CustomerPurchaseHistoryDataLayer(Me.Connection, False)
                    Me.AddDisposableItem(m_CustomerPurchaseHistoryDataLayer)
                End If

                Return m_CustomerPurchaseHistoryDataLayer
            End Get
        End Property
        Private m_CustomerPurchaseHistoryDataLayer As CustomerPurchaseHistoryDataLayer

        ''' <summary>
        ''' The find grid uses CustomerFindColumns, while the list grid below uses
        ''' CustomerListColumns.
        ''' </summary>
        Protected Overrides ReadOnly Property FindColumns() As System.Windows.Forms.DataGridViewColumn()
            Get
                Return StandardColumnArrangments.CustomerFindColumns
            End Get
        End Property

        ''' <summary>
        ''' Built once and cached as a read-only copy. Each key passed to maps must match a mapping
        ''' name produced by GenerateDataMappings, and the second argument is the display text
        ''' paired with that mapping.
        ''' </summary>
        Protected Overrides ReadOnly Property FindFilters() As RALVELIX.Data.DataFilterCollection
            Get
                If m_CustomerFindFilters Is Nothing Then
                    Dim maps As DataMappingCollection = CustomerDataLayer.GenerateDataMappings()
                    Dim filters As New DataFilterCollection()

                    filters.Add(maps("AccountNumber"), "Account Number")
                    filters.Add(maps("LastName"), "Last Name")
                    filters.Add(maps("FirstName"), "First Name")
                    filters.Add(maps("Title"), "Title")
                    filters.Add(maps("CompanyName"), "Company")
                    filters.Add(maps("Address1"), "Address")
                    filters.Add(maps("Address2"), "Address 2")
                    filters.Add(maps("City"), "City")
                    filters.Add(maps("State"), "State")
                    filters.Add(maps("ZipCode"), "Zip Code")
                    filters.Add(maps("Country"), "Country")
                    filters.Add(maps("PhoneNumber"), "Phone Number")
                    filters.Add(maps("FaxNumber"), "Fax Number")
                    filters.Add(maps("EmailAddress"), "Email Address")
                    filters.Add(maps("Notes"), "Notes")

                    m_CustomerFindFilters = filters.GetReadOnlyCopy()
                End If

                Return m_CustomerFindFilters
            End Get
        End Property
        Private m_CustomerFindFilters As RALVELIX.Data.DataFilterCollection

        Protected Overrides ReadOnly Property FindGridName() As String
            Get
                Return "RALVELIX_CustomerFindGrid"
            End Get
        End Property

        Protected Overrides ReadOnly Property FindTitle() As String
            Get
                Return My.Resources.Resources.FindCustomers
            End Get
        End Property

        Protected Overrides ReadOnly Property LookupColumns() As System.Windows.Forms.DataGridViewColumn()
            Get
                Return StandardColumnArrangments.CustomerListColumns
            End Get
        End Property

        Protected Overrides ReadOnly Property LookupGridName() As String
            Get
                Return "RALVELIX_CustomerLookupGrid"
            End Get
        End Property

        Protected Overrides ReadOnly Property LookupTitle() As String
            Get
                Return My.Resources.Resources.Customers
            End Get
        End Property


        Private m_PictureDirectory As String

        ''' <summary>
        ''' An empty or unset value falls back to the RMS pictures path from the registry on every
        ''' read. Setting Nothing stores an empty string, which also means fallback.
        ''' </summary>
        Public Overridable Property PictureDirectory() As String
            Get
                If String.IsNullOrEmpty(Me.m_PictureDirectory) Then
                    Return RmsRegistrySettings.RmsPicturesPath
                Else
                    Return Me.m_PictureDirectory
                End If
            End Get
            Set(ByVal value As String)
                If value Is Nothing Then
                    value = String.Empty
                End If
                Me.m_PictureDirectory = value
            End Set
        End Property

        Protected Overridable ReadOnly Property SalesRepDataLayer() As SalesRepDataLayer
            Get
                If m_SalesRepDataLayer Is Nothing Then
                    m_SalesRepDataLayer = New SalesRepDataLayer(Me.Connection, False)
                    Me.AddDisposableItem(m_SalesRepDataLayer)
                End If

                Return m_SalesRepDataLayer
            End Get
        End Property
        Private m_SalesRepDataLayer As SalesRepDataLayer

        Protected Overridable ReadOnly Property SalesRepLookupProcess() As SalesRepLookupProcessController
            Get
                If m_SalesRepLookupProcess Is Nothing Then
                    m_SalesRepLookupProcess = New SalesRepLookupProcessController(Me.Connection, False)
                    Me.AddDisposableItem(m_SalesRepLookupProcess)
                End If

                Return m_SalesRepLookupProcess
            End Get
        End Property
        Private m_SalesRepLookupProcess As SalesRepLookupProcessController

        ''' <summary>
        ''' Built once and reused for every shipping address edit; unlike the customer form, it gets
        ''' no event wiring.
        ''' </summary>
        Public Overridable ReadOnly Property ShipToAddressPropertiesForm() As ShippingAddressPropertiesForm
            Get
                If m_ShippingAddressPropertiesForm Is Nothing Then
                    m_ShippingAddressPropertiesForm = New ShippingAddressPropertiesForm()
                    m_ShippingAddressPropertiesForm.StartPosition = FormStartPosition.CenterParent
                    Me.AddDisposableItem(m_ShippingAddressPropertiesForm)
                End If

                Return m_ShippingAddressPropertiesForm
            End Get
        End Property
        Private m_ShippingAddressPropertiesForm As ShippingAddressPropertiesForm

        ''' <summary>
        ''' Returns 0 here. CreateNewObject passes this value to every new Customer, so a subclass
        ''' can override it to supply a different id.
        ''' </summary>
        Public Overridable ReadOnly Property StoreId() As Integer
            Get
                Return 0
            End Get
        End Property

#End Region

    End Class

End Namespace
