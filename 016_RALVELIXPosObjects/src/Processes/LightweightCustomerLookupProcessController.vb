' Manages the customer list-and-edit workflow on top of LookupProcessControllerBase. A background
' loop pages read-only customer rows into DataSource, and the lookup form's find, copy, edit and
' delete requests become loads and saves of full Customer objects. Editing happens in one lazily
' created CustomerPropertiesForm whose events all route to overridable On methods. Those methods
' resolve or pick account types, cashiers and sales reps, list captions and purchase history,
' manage ship-to addresses, validate account numbers and save. Data layers, nested lookups and
' dialogs are built on first use over the controller's connection, and a save is written back into
' DataSource.
Imports RALVELIX.Common
Imports RALVELIX.Common.Forms
Imports RALVELIX.Data
Imports RALVELIX.PosObjects.Forms
Imports RALVELIX.PosObjects.[ReadOnly]
Imports RALVELIX.PosObjects.DataAccess
Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports System.Text

Namespace Processes

    ''' <summary>
    ''' Supplies the ReadOnlyCustomer rows for the base lookup form and edits full Customer objects
    ''' behind them.
    ''' </summary>
    Public Class LightweightCustomerLookupProcessController
        Inherits LookupProcessControllerBase(Of ReadOnlyCustomer)

#Region "Data Layers"
        ''' <summary>
        ''' Every data layer below is created on first use by its matching property, so read them
        ''' through the property and not the field.
        ''' </summary>
        Private m_AccountTypeDataLayer As AccountTypeDataLayer
        Private m_CashierDataLayer As CashierDataLayer
        Private m_CustomCaptionDataLayer As CustomCaptionDataLayer
        Private m_CustomerDataLayer As CustomerDataLayer
        Private m_CustomerPurchaseHistoryDataLayer As CustomerPurchaseHistoryDataLayer
        Private m_ReadOnlyCustomerDataLayer As ReadOnlyCustomerDataLayer
        Private m_SalesRepDataLayer As SalesRepDataLayer
#End Region

#Region "Other Processes"
        ''' <summary>
        ''' Nested lookup controllers opened modally over the customer form when the user picks an
        ''' account type, cashier or sales rep.
        ''' </summary>
        Private m_AccountTypeLookupProcess As AccountTypeLookupProcessController
        Private m_CashierLookupProcess As CashierLookupProcessController
        Private m_SalesRepLookupProcess As SalesRepLookupProcessController
#End Region

#Region "Dialogs"
        ''' <summary>
        ''' Each dialog is built once and then reused for every customer or address shown.
        ''' </summary>
        Private m_CustomerPropertiesForm As CustomerPropertiesForm
        Private m_ShippingAddressPropertiesForm As ShippingAddressPropertiesForm
#End Region

#Region "Field variables and properties"
        ''' <summary>
        ''' Built and frozen on the first read of FindFilters, then returned on every later read.
        ''' </summary>
        Private m_CustomerFindFilters As DataFilterCollection
        Private m_PictureDirectory As String
        Public Overridable Property PictureDirectory() As String
            Get
                ' A null or empty stored value falls back to the RMS pictures path, so clearing
                ' the property restores that default.
                If String.IsNullOrEmpty(m_PictureDirectory) Then
                    Return RmsInterop.RmsRegistrySettings.RmsPicturesPath
                Else
                    Return m_PictureDirectory
                End If
            End Get
            Set(ByVal value As String)
                ' Nothing is stored as an empty string, which the getter treats the same as never
                ' set.
                If value Is Nothing Then
                    value = String.Empty
                End If
                m_PictureDirectory = value
            End Set
        End Property

        ''' <summary>
        ''' Always 0 here, and it is the value CreateNewObject passes to the Customer constructor;
        ''' derived controllers can override it.
        ''' </summary>
        Public Overridable ReadOnly Property StoreID() As Integer
            Get
                Return 0
            End Get
        End Property

#End Region

        Public Sub New(ByVal connection As RALVELIX.Common.DatabaseConnection)
            ' The connection created from a DatabaseConnection belongs to this controller, so
            ' ownership is passed as True.
            MyClass.New(connection.CreateDbConnection, True)
        End Sub

        Public Sub New(ByVal connection As IDbConnection)
            MyClass.New(connection, True)
        End Sub

        Public Sub New(ByVal connection As IDbConnection, ByVal disposeOfConnection As Boolean)
            ' disposeOfConnection tells the base whether disposing the controller also disposes
            ' the connection.
            MyBase.New(connection, disposeOfConnection)
        End Sub

        <EditorBrowsable(EditorBrowsableState.Never), Obsolete("Using a DatabaseConnection object implies we need to dispose.  disposeOfConnection will automatically be set to True.")> _
        Public Sub New(ByVal connection As DatabaseConnection, ByVal disposeOfConnection As Boolean)
            ' The disposeOfConnection argument is ignored and True is always passed, as the
            ' Obsolete message states.
            Me.New(connection.CreateDbConnection, True)
        End Sub

        ''' <summary>
        ''' Builds the blank customer used whenever no existing customer can be loaded for an edit
        ''' or a copy.
        ''' </summary>
        Protected Overrides Function CreateNewObject() As Object
            Dim config As RmsConfigurationOptions
            Dim customer As Customer

            ' The local store's configuration decides whether new customers start out marked as
            ' global.
            config = ConfigurationDataLayer.RetrieveLocalStoreConfiguration

            'Instantiate the Customer
            customer = New Customer(StoreID)

            'Set the GlobalCustomer indicator by default if the setting is set
            customer.GlobalCustomer = config.IsOptionSet(ConfigurationOption.DefaultGlobalCustomer)

            Return customer
        End Function

        ''' <summary>
        ''' Creates a <see cref="ShipToAddress" /> object based on the provided
        ''' <paramref name="customer" />'s contact information.
        ''' </summary>
        ''' <param name="customer">Customer object to use as a template for the 
        ''' <see cref="ShipToAddress" />.</param>
        ''' <returns>A new <see cref="ShipToAddress" /> object.</returns>
        ''' <exception cref="System.ArgumentNullException">Thrown if
        ''' <paramref name="customer" /> is null or nothing.</exception>
        Protected Overridable Function CreateShipToAddressFromCustomer(ByVal customer As Customer) As ShipToAddress
            ' Fails fast because every field below is read from the customer.
            If customer Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("customer", GetType(Customer))
            End If

            Dim address As ShipToAddress
            ' AddNew attaches the new address to the customer's own ShippingAddresses, so it is
            ' saved with the customer and not separately.
            address = customer.ShippingAddresses.AddNew
            address.Address1 = customer.Address1
            address.Address2 = customer.Address2
            address.City = customer.City
            address.CompanyName = customer.CompanyName
            address.Country = customer.Country
            address.EmailAddress = customer.EmailAddress
            address.FaxNumber = customer.FaxNumber
            ' The name is the title, a space, then the customer name. For example, Title "Dr" and
            ' Name "Ann Lee" give "Dr Ann Lee", and an empty title gives just "Ann Lee".
            Dim sbTemp As New StringBuilder
            If Not String.IsNullOrEmpty(customer.Title) Then
                sbTemp.Append(customer.Title)
                sbTemp.Append(" "c)
            End If
            sbTemp.Append(customer.Name)
            address.Name = sbTemp.ToString
            address.PhoneNumber = customer.PhoneNumber
            ' Links the address to its owning customer by id.
            address.SetCustomerId(customer.Id)
            address.State = customer.State
            address.ZipCode = customer.ZipCode
            Return address
        End Function

#Region "Event Handlers"
        ''' <summary>
        ''' Handles the case where the sender has not added any of their shipping
        ''' addresses to the customer.
        ''' </summary>
        ''' <param name="sender">The object that raised the event.</param>
        ''' <param name="e">A <see cref="EditShipToAddressEventArgs" /> object
        ''' containing information to populate the new address.</param>
        Private Sub CustomerPropertiesForm_AddingFirstShipToAddress(ByVal sender As Object, ByVal e As EditShipToAddressEventArgs)
            ' Each handler in this region only forwards to an overridable On method, so subclasses
            ' change behaviour by overriding that method and not the handler.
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

        ''' <summary>
        ''' Saving is the only path by which edits made in the properties form reach the database
        ''' and the grid.
        ''' </summary>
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
        ''' <summary>
        ''' Validation runs through OnValidatingCustomer, which may write a generated account number
        ''' into the customer or cancel the save.
        ''' </summary>
        Private Sub CustomerPropertiesForm_ValidatingCustomer(ByVal sender As Object, ByVal e As CustomerValidationEventArgs)
            OnValidatingCustomer(e)
        End Sub
#End Region

#Region "Event Handler Wireup"
        ''' <summary>
        ''' The form is created only once, so this runs once per form and no handler is attached
        ''' twice.
        ''' </summary>
        Protected Overridable Sub WireCustomerPropertiesFormEventHandlers(ByVal form As CustomerPropertiesForm)
            If form Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("form", GetType(CustomerPropertiesForm))
            End If

            AddHandler form.AddingFirstShipToAddress, AddressOf CustomerPropertiesForm_AddingFirstShipToAddress
            AddHandler form.DeletingShipToAddress, AddressOf CustomerPropertiesForm_DeletingShipToAddress
            AddHandler form.EditingShipToAddress, AddressOf CustomerPropertiesForm_EditingShipToAddress
            AddHandler form.ListingCustomCaptions, AddressOf CustomerPropertiesForm_ListingCustomCaptions
            AddHandler form.ListingPurchaseHistory, AddressOf CustomerPropertiesForm_ListingPurchaseHistory
            AddHandler form.ResolvingAccountType, AddressOf CustomerPropertiesForm_ResolvingAccountType
            AddHandler form.ResolvingCashier, AddressOf CustomerPropertiesForm_ResolvingCashier
            AddHandler form.ResolvingSalesRep, AddressOf CustomerPropertiesForm_ResolvingSalesRep
            AddHandler form.SavingCustomer, AddressOf CustomerPropertiesForm_SavingCustomer
            AddHandler form.SelectingAccountType, AddressOf CustomerPropertiesForm_SelectingAccountType
            AddHandler form.SelectingCashier, AddressOf CustomerPropertiesForm_SelectingCashier
            AddHandler form.SelectingSalesRep, AddressOf CustomerPropertiesForm_SelectingSalesRep
            AddHandler form.ValidatingCustomer, AddressOf CustomerPropertiesForm_ValidatingCustomer

        End Sub
#End Region

#Region "Protected event methods"
        Protected Overridable Sub OnAddingFirstShipToAddress(ByVal e As EditShipToAddressEventArgs)
            Dim dr As DialogResult

            ' Yes is the default button, so pressing Enter fills the first address from the
            ' customer's billing details.
            dr = RalvelixMessageBox.Show(My.Resources.Resources.CreateFromBillingInformation, _
                                     My.Resources.Resources.ShippingAddressInformation, _
                                     MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If dr = Windows.Forms.DialogResult.Yes Then
                ' The new address is built from the customer carried in the event args, which need
                ' not be the one last passed to ShowCustomerPropertiesForm.
                e.ShipToAddress = CreateShipToAddressFromCustomer(e.Customer)
            Else
                ' Cancelling tells the form not to add a first address.
                e.Cancel = True
            End If
        End Sub

        ''' <summary>
        ''' Only the first selection is copied. An empty selection does nothing, and a selection
        ''' that is not a ReadOnlyCustomer copies a fresh default customer instead.
        ''' </summary>
        Protected Overrides Sub OnCopyingObject(ByVal e As RALVELIX.Data.SelectionMadeEventArgs)
            If e.Selections.Count = 0 Then
                Exit Sub
            End If

            Dim roCustomer As ReadOnlyCustomer
            Dim customer As Customer = Nothing

            roCustomer = TryCast(e.Selections(0), ReadOnlyCustomer)
            If roCustomer IsNot Nothing Then
                ' The grid holds read-only rows, so the full customer is loaded by id before it is
                ' copied.
                customer = CustomerDataLayer.GetSingle(roCustomer.Id)
            End If

            If customer Is Nothing Then
                customer = CType(CreateNewObject(), Customer)
            End If

            'Force the new Id to zero (0).
            Dim newCustomer As Customer
            newCustomer = CType(customer.Copy, Customer)

            ' Nothing is saved here. The copy reaches the database only if the user saves in the
            ' form, through OnSavingCustomer.
            ShowCustomerPropertiesForm(newCustomer, ActiveLookupForm)
        End Sub

        Protected Overrides Sub OnDataSourceRefreshed(ByVal e As RunWorkerCompletedEventArgs)
            ' Runs after a refresh finishes; earlier selections are restored if any exist, and
            ' otherwise the first row is selected so the grid always has a current row.
            EnableLookupForm()
            If SelectedObjects.Count > 0 Then
                ActiveLookupForm.SelectObjects(SelectedObjects)
            Else
                ActiveLookupForm.SelectFirstGridRow()
            End If
        End Sub

        ''' <summary>
        ''' Runs on the worker thread, so it only reads data and passes each batch on instead of
        ''' touching DataSource directly.
        ''' </summary>
        Protected Overrides Sub OnDataThreadDoWork(ByVal e As System.ComponentModel.DoWorkEventArgs)
            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(DoWorkEventArgs))
            End If

            Dim customers As Collection(Of ReadOnlyCustomer)
            Dim currentIndex As Integer = 0
            ' Batch size per query. For example, 1200 customers arrive as 500, 500 and 200 rows;
            ' the short last batch ends the loop.
            Dim retrieveCount As Integer = 500

            Do
                ' currentIndex advances by the rows actually returned, so each query starts where
                ' the last one ended. With exactly 1000 customers, a third query returns 0 rows
                ' and ends the loop.
                customers = ReadOnlyCustomerDataLayer.ListCustomers(currentIndex, retrieveCount)
                currentIndex += customers.Count
                ' Each batch goes out as progress user state, and OnProgressChanged appends it to
                ' DataSource.
                ReportDataProgress(0, customers)
            Loop While Not e.Cancel AndAlso customers.Count = retrieveCount
        End Sub

        ''' <summary>
        ''' Each selected row is removed from the grid's DataSource, then its full Customer is
        ''' loaded, marked deleted and saved, which performs the delete.
        ''' </summary>
        Protected Overrides Sub OnDeletingObject(ByVal e As SelectionMadeEventArgs)
            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(SelectionMadeEventArgs))
            End If

            Dim customer As Customer
            Dim roCustomer As ReadOnlyCustomer

            For Each obj As Object In e.Selections
                roCustomer = TryCast(obj, ReadOnlyCustomer)

                ' A selection that is not a ReadOnlyCustomer stops the whole loop, and rows
                ' handled before it stay deleted.
                If roCustomer Is Nothing Then
                    Exit Sub
                End If

                If DataSource.Contains(roCustomer) Then
                    DataSource.Remove(roCustomer)
                End If

                customer = CustomerDataLayer.GetSingle(roCustomer.Id)
                ' Delete only marks the object; SaveBusinessObject on the next line does the
                ' database delete.
                customer.Delete()
                CustomerDataLayer.SaveBusinessObject(customer)
            Next
        End Sub

        Protected Overridable Sub OnDeletingShipToAddress(ByVal e As ValidationEventArgs(Of ShipToAddress))
            Dim dr As DialogResult

            ' No is the default button here, so an accidental Enter keeps the address.
            dr = RalvelixMessageBox.Show(My.Resources.Resources.DeleteEntryMessage, _
                                     My.Resources.Resources.DeleteShippingAddress, _
                                     MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
            ' Any answer other than Yes cancels the delete.
            If Not dr = Windows.Forms.DialogResult.Yes Then
                e.Cancel = True
                Exit Sub
            End If
        End Sub

        ''' <summary>
        ''' Loads the first selected customer and opens it in the properties form. With no usable
        ''' selection, a new default customer is opened instead.
        ''' </summary>
        Protected Overrides Sub OnEditingObject(ByVal e As SelectionMadeEventArgs)
            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(SelectionMadeEventArgs))
            End If

            Dim roCustomer As ReadOnlyCustomer
            Dim customer As Customer = Nothing
            Dim dr As DialogResult

            If e.Selections.Count > 0 Then
                roCustomer = TryCast(e.Selections(0), ReadOnlyCustomer)
                If roCustomer IsNot Nothing Then
                    customer = CustomerDataLayer.GetSingle(roCustomer.Id)
                End If
            End If

            If customer Is Nothing Then
                customer = CType(CreateNewObject(), Customer)
            End If

            ' Changes are saved from within the form through the SavingCustomer event, so nothing
            ' is left to do here after the dialog closes.
            dr = ShowCustomerPropertiesForm(customer, ActiveLookupForm)

            If dr <> DialogResult.OK Then
                Exit Sub
            End If

        End Sub

        Protected Overridable Sub OnEditingShipToAddress(ByVal e As EditShipToAddressEventArgs)
            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(EditShipToAddressEventArgs))
            End If

            ' With no address given, a new one is added to the customer's ShippingAddresses before
            ' the dialog opens.
            If e.ShipToAddress Is Nothing Then
                e.ShipToAddress = e.Customer.ShippingAddresses.AddNew
            End If
            ' e.SetAsPrimary is passed ByRef, so Visual Basic writes the dialog's choice back to
            ' the property after the call. On cancel the method returns Nothing, and that becomes
            ' e.ShipToAddress.
            e.ShipToAddress = ShowShippingAddressPropertiesForm(e.ShipToAddress, _
                                                                e.SetAsPrimary, _
                                                                CustomerPropertiesForm)
        End Sub

        ''' <summary>
        ''' Runs the filters the user entered (e.Key) as one query and returns the matches as
        ''' read-only rows. A null query result gives an empty list, not Nothing.
        ''' </summary>
        Protected Overrides Sub OnFindingObjects(ByVal e As RALVELIX.Data.LookupByIdEventArgs(Of DataFilter(), Object))
            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", _
                                                                     GetType(LookupByIdEventArgs(Of DataFilter(), Object)))
            End If

            Dim customers As IList(Of Customer)

            customers = CustomerDataLayer.Query(New DataQuery(e.Key))

            Dim readOnlyCustomers As New RalvelixBindingListView(Of ReadOnlyCustomer)

            If customers IsNot Nothing Then
                For Each customer As Customer In customers
                    readOnlyCustomers.Add(customer.GetReadOnlyVersion)
                Next
            End If
            ' The comparer handler lets the find grid sort these rows by column.
            readOnlyCustomers.GenerateComparerHandler = AddressOf ReadOnlyCustomerComparer.CreateComparer
            e.Result = readOnlyCustomers
        End Sub

        ''' <summary>
        ''' Adds the captions for the requested styles to e.Results. A null result from the data
        ''' layer leaves e.Results unchanged.
        ''' </summary>
        Protected Overridable Sub OnListingCustomCaptions(ByVal e As CustomCaptionLookupEventArgs)
            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(CustomCaptionLookupEventArgs))
            End If

            Dim captions As IEnumerable(Of CustomCaption)

            captions = CustomCaptionDataLayer.GetCaptionsForStyle(e.CaptionStyles)

            If captions Is Nothing Then
                Exit Sub
            End If

            For Each caption As CustomCaption In captions
                e.Results.Add(caption)
            Next
        End Sub

        ''' <summary>
        ''' e.Key is the id passed to the purchase-history query. A null history leaves e.Results
        ''' unchanged.
        ''' </summary>
        Protected Overridable Sub OnListingPurchaseHistory(ByVal e As LookupListByIdEventArgs(Of Integer, CustomerPurchaseHistory))
            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(CustomerPurchaseHistory))
            End If

            Dim history As Collection(Of CustomerPurchaseHistory)

            history = CustomerPurchaseHistoryDataLayer.RetrieveCustomerPurchaseHistory(e.Key)

            If history Is Nothing Then
                Exit Sub
            End If

            For Each entry As CustomerPurchaseHistory In history
                e.Results.Add(entry)
            Next
        End Sub

        ''' <summary>
        ''' Receives the batches sent from OnDataThreadDoWork. UserState of any other type is
        ''' ignored.
        ''' </summary>
        Protected Overrides Sub OnProgressChanged(ByVal e As System.ComponentModel.ProgressChangedEventArgs)
            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(ProgressChangedEventArgs))
            End If

            Dim customers As IEnumerable(Of ReadOnlyCustomer)

            customers = TryCast(e.UserState, IEnumerable(Of ReadOnlyCustomer))

            If customers IsNot Nothing Then
                DataSource.AddRange(customers)
            End If
        End Sub

        Protected Overrides Sub OnRefreshingDataSource()
            ' Clears the rows before a reload, because OnProgressChanged only appends and would
            ' otherwise duplicate them.
            DataSource.Clear()
        End Sub

        ''' <summary>
        ''' The three resolve methods turn an id held on the customer into its full object by a
        ''' single GetSingle lookup.
        ''' </summary>
        Protected Overridable Sub OnResolvingAccountType(ByVal e As LookupByIdEventArgs(Of Integer, AccountType))
            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupByIdEventArgs(Of Integer, AccountType)))
            End If

            e.Result = AccountTypeDataLayer.GetSingle(e.Key)
        End Sub

        Protected Overridable Sub OnResolvingCashier(ByVal e As LookupByIdEventArgs(Of Integer, Cashier))
            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupByIdEventArgs(Of Integer, Cashier)))
            End If

            e.Result = CashierDataLayer.GetSingle(e.Key)
        End Sub

        Protected Overridable Sub OnResolvingSalesRep(ByVal e As LookupByIdEventArgs(Of Integer, SalesRep))
            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupByIdEventArgs(Of Integer, SalesRep)))
            End If

            e.Result = SalesRepDataLayer.GetSingle(e.Key)
        End Sub

        ''' <summary>
        ''' Saves the customer and then updates the grid: an existing row is replaced in place, and
        ''' a new customer is appended and selected.
        ''' </summary>
        Protected Overridable Sub OnSavingCustomer(ByVal e As SavingEventArgs(Of Customer))
            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(SavingEventArgs(Of Customer)))
            End If

            Dim customer As Customer
            Dim roCustomer As ReadOnlyCustomer
            ' Both values are captured before the save, because the saved object then replaces
            ' e.Item.
            Dim isNew As Boolean = e.Item.IsNew
            ' IndexOf is -1 when no DataSource row matches this customer; that case is appended
            ' like a new customer.
            Dim index As Integer = DataSource.IndexOf(e.Item.GetReadOnlyVersion)

            customer = SaveCustomer(e.Item)
            ' Handing the saved object back through the event lets the form continue with what the
            ' data layer returned.
            e.Item = customer

            roCustomer = customer.GetReadOnlyVersion
            If isNew OrElse index = -1 Then
                DataSource.Add(roCustomer)
            Else
                DataSource(index) = roCustomer
            End If
            ' Selecting the saved row keeps the grid on the customer just edited.
            ActiveLookupForm.SelectSingleObject(roCustomer)
        End Sub

        ''' <summary>
        ''' The three select methods open a nested lookup modally over the customer form and return
        ''' its SelectedObject as the user's choice.
        ''' </summary>
        Protected Overridable Sub OnSelectingAccountType(ByVal e As LookupEventArgs(Of AccountType))
            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupEventArgs(Of AccountType)))
            End If

            AccountTypeLookupProcess.LookupObjects(LookupProcessModes.[Default], CustomerPropertiesForm)
            e.Result = AccountTypeLookupProcess.SelectedObject
        End Sub

        Protected Overridable Sub OnSelectingCashier(ByVal e As LookupEventArgs(Of Cashier))
            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupEventArgs(Of Cashier)))
            End If

            CashierLookupProcess.LookupObjects(LookupProcessModes.[Default], CustomerPropertiesForm)
            e.Result = CashierLookupProcess.SelectedObject
        End Sub

        Protected Overridable Sub OnSelectingSalesRep(ByVal e As LookupEventArgs(Of SalesRep))
            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupEventArgs(Of SalesRep)))
            End If

            SalesRepLookupProcess.LookupObjects(LookupProcessModes.[Default], CustomerPropertiesForm)
            e.Result = SalesRepLookupProcess.SelectedObject
        End Sub

        ''' <summary>
        ''' Validates the account number of the customer being saved.
        ''' </summary>
        ''' <param name="e">A <see cref="CustomerValidationEventArgs" /> containing
        ''' the event data.</param>
        ''' <exception cref="ArgumentNullException">Thrown if <paramref name="e" />
        ''' is null or nothing.</exception>
        Protected Overridable Sub OnValidatingCustomer(ByVal e As CustomerValidationEventArgs)
            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(CustomerValidationEventArgs))
            End If

            ' Validation runs in two steps. A blank account number is first filled by generation,
            ' or the save is cancelled, and a changed number must then be unique.
            Dim accountNumber As String = e.ValidationObject.AccountNumber

            If String.IsNullOrEmpty(accountNumber) Then
                'The user has not entered an account number.  Prompt the user
                'whether or not we should generate one automatically.
                Dim dr As DialogResult
                ' Yes is the default button, so Enter accepts an automatically generated number.
                dr = RalvelixMessageBox.Show(My.Resources.Resources.AutoGenerateAccountNumberPrompt, _
                                         My.Resources.Resources.AccountNumber, _
                                         MessageBoxButtons.YesNo, _
                                         MessageBoxIcon.Question, _
                                         MessageBoxDefaultButton.Button1)

                'If the user doesn't want it auto-generated, cancel validation
                If dr <> Windows.Forms.DialogResult.Yes Then
                    e.Cancel = True
                    Exit Sub
                Else
                    'Otherwise, generate the account number
                    accountNumber = AutoGenerateAccountNumber()

                    'If for whatever reason, we can't generate the account number,
                    'cancel validation
                    If String.IsNullOrEmpty(accountNumber) Then
                        RalvelixMessageBox.Show(My.Resources.Resources.AccountNumberCannotBeBlank, _
                                            My.Resources.Resources.AccountNumber, _
                                            MessageBoxButtons.OK, _
                                            MessageBoxIcon.Warning)
                        e.Cancel = True
                        Exit Sub
                    End If
                    'Otherwise set the account number and continue with the validation.
                    e.ValidationObject.AccountNumber = accountNumber
                End If
            End If

            'Check to see if the user is trying to change an account number
            'If the account number has changed, then we must search for another
            'customer record with the same account number.  If the search is
            'successful, cancel the validation.
            If Not String.Equals(e.OriginalAccountNumber, accountNumber, StringComparison.OrdinalIgnoreCase) Then
                Dim accountNumberIsUnique As Boolean = CustomerDataLayer.IsUniqueAccountNumber(accountNumber)
                If Not accountNumberIsUnique Then
                    RalvelixMessageBox.Show(My.Resources.Resources.AccountNumberMustBeUnique, _
                                        My.Resources.Resources.AccountNumber, _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Warning)
                    e.Cancel = True
                    Exit Sub
                End If
            End If
            'Everything checked out so far, allow the method to continue
        End Sub
#End Region

#Region "Protected support methods"

        ''' <summary>
        ''' Returns the object the data layer returns from the save, which callers use in place of
        ''' the one they passed in.
        ''' </summary>
        Private Function SaveCustomer(ByVal customer As Customer) As Customer
            Dim savedCustomer As Customer
            savedCustomer = CustomerDataLayer.SaveBusinessObject(customer)
            Return savedCustomer
        End Function

        ''' <summary>
        ''' Shows the <see cref="CustomerPropertiesForm" /> using
        ''' the specified <paramref name="customer" />.
        ''' </summary>
        ''' <param name="customer">The customer to use in displaying the 
        ''' customer properties</param>
        ''' <param name="parent">The owning window to display the form on behalf
        ''' of.</param>
        ''' <returns>Returns the result of showing the 
        ''' <see cref="CustomerPropertiesForm" /> using the specified
        ''' <paramref name="customer" />.</returns>
        ''' <exception cref="System.ArgumentNullException">Thrown if <paramref name="customer" />
        ''' is null or nothing.</exception>
        ''' <remarks>Callers of this method should be prepared to handle a <see cref="RALVELIX.Common.ShowDialogException">
        ''' ShowDialogException</see>.</remarks>
        Protected Overridable Function ShowCustomerPropertiesForm(ByVal customer As Customer, ByVal parent As IWin32Window) As DialogResult
            If customer Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("customer", GetType(Customer))
            End If

            'Set the customer object
            CustomerPropertiesForm.Customer = customer
            Return CustomerPropertiesForm.ShowDialog(parent)
        End Function

        ''' <summary>
        ''' Shows the <see cref="ShippingAddressPropertiesForm" /> using the 
        ''' provided <paramref name="address" /> and <paramref name="primary" /> 
        ''' indicator.
        ''' </summary>
        ''' <param name="address">The ShipToAddress object to display on the
        ''' <see cref="ShippingAddressPropertiesForm" />.</param>
        ''' <param name="primary">A boolean to display on the <see cref="ShippingAddressPropertiesForm" />
        ''' which indicates if the address should be the primary address.</param>
        ''' <param name="parent">The owning window to display the form on behalf
        ''' of.</param>
        ''' <returns>Returns the edited ShipToAddress object if the dialog result of the
        ''' <see cref="ShippingAddressPropertiesForm" /> is
        ''' <see cref="System.Windows.Forms.DialogResult.OK" />, otherwise
        ''' returns Nothing.</returns>
        ''' <exception cref="System.ArgumentNullException">Thrown if 
        ''' <paramref name="address" /> is null or nothing.</exception>
        ''' <remarks>Callers of this method should be prepared to handle a 
        ''' <see cref="ShowDialogException" />.</remarks>
        Protected Overridable Function ShowShippingAddressPropertiesForm(ByVal address As ShipToAddress, _
                ByRef primary As Boolean, ByVal parent As IWin32Window) As ShipToAddress
            Dim dr As DialogResult

            If address Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("address", GetType(ShipToAddress))
            End If

            ' Both values are set before ShowDialog so the dialog opens on this address and this
            ' primary flag.
            ShipToAddressPropertiesForm.SetAsPrimary = primary
            ShipToAddressPropertiesForm.ShipToAddress = address

            dr = ShipToAddressPropertiesForm.ShowDialog(parent)

            ' On anything but OK the caller gets Nothing, and primary keeps the value it came in
            ' with.
            If dr <> DialogResult.OK Then
                Return Nothing
            End If

            ' The primary flag reaches the caller through the ByRef parameter only when the user
            ' pressed OK.
            primary = ShipToAddressPropertiesForm.SetAsPrimary
            Return ShipToAddressPropertiesForm.ShipToAddress
        End Function
#End Region

#Region "Protected methods"
        ''' <summary>
        ''' Builds an account number from the next customer id and moves upward until
        ''' IsUniqueAccountNumber reports an unused one.
        ''' </summary>
        Protected Overridable Function AutoGenerateAccountNumber() As String
            ' The connection's open state is remembered so that Finally closes it only if this
            ' method opened it, leaving a caller's open connection open.
            Dim connectionWasOpen As Boolean = ConnectionOpen

            If connectionWasOpen = False Then
                Connection.Open()
            End If

            'Find the next customer id
            Try
                ' FindNextId is given the table name "Customer" and returns the starting number
                ' for the search.
                Dim nextId As Integer = FindNextId("Customer")
                Dim accountNumber As String
                Dim isFound As Boolean
                Dim tempId As Long
                'If HQ, preface with store number
                If IsHeadquartersEnvironment Then
                    ' In a headquarters environment the number is the store id padded to 5 digits
                    ' followed by the id padded to 7. For example, store 3 and id 42 give
                    ' "000030000042".
                    accountNumber = ConfigurationDataLayer.RetrieveCurrentStoreId.ToString(My.Application.Culture).PadLeft(5, "0"c) & _
                                    nextId.ToString(My.Application.Culture).PadLeft(7, "0"c)
                Else
                    ' Outside headquarters only the id is used, padded to 7 digits. For example,
                    ' id 42 gives "0000042".
                    accountNumber = nextId.ToString(My.Application.Culture).PadLeft(7, "0"c)
                End If

                'Find a unique and available account number
                isFound = Not CustomerDataLayer.IsUniqueAccountNumber(accountNumber)

                'Loop through account numbers in the event the next account number
                'found is taken... most likely after a store restore
                While isFound
                    ' The whole number is parsed and incremented, which works because it contains
                    ' only digits. For example, "000030000042" becomes 30000043 and is padded back
                    ' to "000030000043", and "0000042" becomes "0000043".
                    tempId = Long.Parse(accountNumber)
                    tempId += 1
                    If IsHeadquartersEnvironment Then
                        ' 12 is the 5 store digits plus the 7 id digits, so the store prefix keeps
                        ' its width.
                        accountNumber = tempId.ToString.PadLeft(12, "0"c)
                    Else
                        accountNumber = tempId.ToString.PadLeft(7, "0"c)
                    End If
                    isFound = Not CustomerDataLayer.IsUniqueAccountNumber(accountNumber)
                End While
                Return accountNumber
            Finally
                If connectionWasOpen = False Then
                    Connection.Close()
                End If
            End Try
        End Function
#End Region

#Region "Protected Properties"
        ''' <summary>
        ''' Each lazy property below builds its object over the controller's Connection with False,
        ''' following the constructors' disposeOfConnection parameter, so the connection is left to
        ''' this controller. The object is then registered with AddDisposableItem.
        ''' </summary>
        Protected Overridable ReadOnly Property AccountTypeDataLayer() As AccountTypeDataLayer
            Get
                If m_AccountTypeDataLayer Is Nothing Then
                    m_AccountTypeDataLayer = New AccountTypeDataLayer(Connection, False)
                    AddDisposableItem(m_AccountTypeDataLayer)
                End If
                Return m_AccountTypeDataLayer
            End Get
        End Property

        Protected Overridable ReadOnly Property AccountTypeLookupProcess() As AccountTypeLookupProcessController
            Get
                If m_AccountTypeLookupProcess Is Nothing Then
                    m_AccountTypeLookupProcess = New AccountTypeLookupProcessController(Connection, False)
                    AddDisposableItem(m_AccountTypeLookupProcess)
                End If
                Return m_AccountTypeLookupProcess
            End Get
        End Property

        Protected Overridable ReadOnly Property CashierDataLayer() As CashierDataLayer
            Get
                If m_CashierDataLayer Is Nothing Then
                    m_CashierDataLayer = New CashierDataLayer(Connection, False)
                    AddDisposableItem(m_CashierDataLayer)
                End If
                Return m_CashierDataLayer
            End Get
        End Property

        Protected Overridable ReadOnly Property CashierLookupProcess() As CashierLookupProcessController
            Get
                If m_CashierLookupProcess Is Nothing Then
                    m_CashierLookupProcess = New CashierLookupProcessController(Connection, False)
                    AddDisposableItem(m_CashierLookupProcess)
                End If
                Return m_CashierLookupProcess
            End Get
        End Property

        Protected Overridable ReadOnly Property CustomCaptionDataLayer() As CustomCaptionDataLayer
            Get
                If m_CustomCaptionDataLayer Is Nothing Then
                    m_CustomCaptionDataLayer = New CustomCaptionDataLayer(Connection, False)
                    AddDisposableItem(m_CustomCaptionDataLayer)
                End If
                Return m_CustomCaptionDataLayer
            End Get
        End Property

        ''' <summary>
        ''' The main data layer for loading, querying, saving and deleting full Customer objects and
        ''' for checking that an account number is unique.
        ''' </summary>
        Protected Overridable ReadOnly Property CustomerDataLayer() As CustomerDataLayer
            Get
                If m_CustomerDataLayer Is Nothing Then
                    m_CustomerDataLayer = New CustomerDataLayer(Connection, False)
                    AddDisposableItem(m_CustomerDataLayer)
                End If
                Return m_CustomerDataLayer
            End Get
        End Property

        ''' <summary>
        ''' Public so callers can reach the shared editor. The first read wires all its events and
        ''' copies PictureDirectory once, so a later change to PictureDirectory does not reach an
        ''' already created form.
        ''' </summary>
        Public Overridable ReadOnly Property CustomerPropertiesForm() As CustomerPropertiesForm
            Get
                If m_CustomerPropertiesForm Is Nothing Then
                    m_CustomerPropertiesForm = New CustomerPropertiesForm()
                    WireCustomerPropertiesFormEventHandlers(m_CustomerPropertiesForm)
                    m_CustomerPropertiesForm.PictureDirectory = PictureDirectory
                    m_CustomerPropertiesForm.StartPosition = FormStartPosition.CenterParent
                    AddDisposableItem(m_CustomerPropertiesForm)
                End If
                Return m_CustomerPropertiesForm
            End Get
        End Property

        Protected Overridable ReadOnly Property CustomerPurchaseHistoryDataLayer() As CustomerPurchaseHistoryDataLayer
            Get
                If m_CustomerPurchaseHistoryDataLayer Is Nothing Then
                    m_CustomerPurchaseHistoryDataLayer = New CustomerPurchaseHistoryDataLayer(Connection, False)
                    AddDisposableItem(m_CustomerPurchaseHistoryDataLayer)
                End If
                Return m_CustomerPurchaseHistoryDataLayer
            End Get
        End Property

        ''' <summary>
        ''' Find-grid and lookup-grid columns come from shared arrangements, and the two grids use
        ''' different arrangements and names.
        ''' </summary>
        Protected Overrides ReadOnly Property FindColumns() As System.Windows.Forms.DataGridViewColumn()
            Get
                Return RALVELIX.PosObjects.Forms.StandardColumnArrangments.CustomerFindColumns
            End Get
        End Property
        ''' <summary>
        ''' Each entry maps a customer data field to the label shown in the find dialog. The mapping
        ''' keys must match the names produced by GenerateDataMappings.
        ''' </summary>
        Protected Overrides ReadOnly Property FindFilters() As RALVELIX.Data.DataFilterCollection
            Get
                If m_CustomerFindFilters Is Nothing Then
                    Dim mappings As RALVELIX.Data.DataMappingCollection = DataAccess.CustomerDataLayer.GenerateDataMappings
                    Dim dfc As New DataFilterCollection
                    dfc.Add(mappings("AccountNumber"), "Account Number")
                    dfc.Add(mappings("LastName"), "Last Name")
                    dfc.Add(mappings("FirstName"), "First Name")
                    dfc.Add(mappings("Title"), "Title")
                    dfc.Add(mappings("CompanyName"), "Company")
                    dfc.Add(mappings("Address1"), "Address")
                    dfc.Add(mappings("Address2"), "Address 2")
                    dfc.Add(mappings("City"), "City")
                    dfc.Add(mappings("State"), "State")
                    dfc.Add(mappings("ZipCode"), "Zip Code")
                    dfc.Add(mappings("Country"), "Country")
                    dfc.Add(mappings("PhoneNumber"), "Phone Number")
                    dfc.Add(mappings("FaxNumber"), "Fax Number")
                    dfc.Add(mappings("EmailAddress"), "Email Address")
                    dfc.Add(mappings("Notes"), "Notes")
                    ' The cached copy is read-only, so callers cannot change the shared filter
                    ' set.
                    m_CustomerFindFilters = dfc.GetReadOnlyCopy
                End If
                Return m_CustomerFindFilters
            End Get
        End Property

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
                Return RALVELIX.PosObjects.Forms.StandardColumnArrangments.CustomerListColumns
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

        ''' <summary>
        ''' Used only by the background loading loop, which pages rows through it.
        ''' </summary>
        Protected Overridable ReadOnly Property ReadOnlyCustomerDataLayer() As ReadOnlyCustomerDataLayer
            Get
                If m_ReadOnlyCustomerDataLayer Is Nothing Then
                    m_ReadOnlyCustomerDataLayer = New ReadOnlyCustomerDataLayer(Connection, False)
                    AddDisposableItem(m_ReadOnlyCustomerDataLayer)
                End If
                Return m_ReadOnlyCustomerDataLayer
            End Get
        End Property

        Protected Overridable ReadOnly Property SalesRepDataLayer() As SalesRepDataLayer
            Get
                If m_SalesRepDataLayer Is Nothing Then
                    m_SalesRepDataLayer = New SalesRepDataLayer(Connection, False)
                    AddDisposableItem(m_SalesRepDataLayer)
                End If
                Return m_SalesRepDataLayer
            End Get
        End Property

        Protected Overridable ReadOnly Property SalesRepLookupProcess() As SalesRepLookupProcessController
            Get
                If m_SalesRepLookupProcess Is Nothing Then
                    m_SalesRepLookupProcess = New SalesRepLookupProcessController(Connection, False)
                    AddDisposableItem(m_SalesRepLookupProcess)
                End If
                Return m_SalesRepLookupProcess
            End Get
        End Property

        ''' <summary>
        ''' The single shipping-address dialog used by ShowShippingAddressPropertiesForm. It is
        ''' centred on whichever parent window shows it.
        ''' </summary>
        Public Overridable ReadOnly Property ShipToAddressPropertiesForm() As ShippingAddressPropertiesForm
            Get
                If m_ShippingAddressPropertiesForm Is Nothing Then
                    m_ShippingAddressPropertiesForm = New ShippingAddressPropertiesForm
                    m_ShippingAddressPropertiesForm.StartPosition = FormStartPosition.CenterParent
                    AddDisposableItem(m_ShippingAddressPropertiesForm)
                End If
                Return m_ShippingAddressPropertiesForm
            End Get
        End Property
#End Region

    End Class
End Namespace
