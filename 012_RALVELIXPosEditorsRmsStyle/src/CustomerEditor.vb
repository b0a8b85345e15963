' Manages customer records through a modal properties form: it opens the form for a customer,
' saves or rolls back changes on close, and keeps the customer lookup list in step. It also
' answers the form's events (ship-to edits and deletes, custom captions, purchase history, picture
' folder, account-type, cashier and sales-rep pickers, account-number validation). All reads and
' writes go through the inherited EditorDataContext, so nothing reaches the data source until
' CommitChanges runs in EditCustomer. The two property forms are created on first use and then
' reused. Their event handlers are attached once at creation and forward to overridable On…
' methods that subclasses can replace.
Imports System.Data.Linq
Imports RALVELIX.Common
Imports RALVELIX.Pos
Imports RALVELIX.Pos.Editors
Imports RALVELIX.Pos.Entities
Imports RALVELIX.Pos.Rms
Imports RALVELIX.Data

''' <summary>
''' Customer editor built on EntityEditorBase, using ICustomer as the editable entity and
''' CustomerSubset as the lighter row shown in the lookup list.
''' </summary>
Public Class CustomerEditor
    Inherits EntityEditorBase(Of ICustomer, CustomerSubset)

#Region " Constructors "

    ''' <summary>
    ''' Creates a new, non-parented instance of the <see cref="CustomerEditor"/> class
    ''' using the supplied <paramref name="Connection"/>.
    ''' </summary>
    ''' <param name="Connection">The <strong>connection</strong> used to interact with the data source.</param>
    Public Sub New(ByVal connection As IDbConnection)
        ' Passes an empty provider name so every IDbConnection overload ends in the single base
        ' constructor taking a connection and a provider name.
        Me.New(connection, String.Empty)
    End Sub

    ''' <summary>
    ''' Creates a new, non-parented instance of the <see cref="CustomerEditor"/> class
    ''' using the supplied <paramref name="Connection"/> and <paramref name="providerName"/>.
    ''' </summary>
    ''' <param name="Connection">The <strong>connection</strong> used to interact with the data source.</param>
    ''' <param name="providerName">The provider name used by the newly created instance of <see cref="Connection"/>.</param>
    Public Sub New(ByVal Connection As IDbConnection, ByVal providerName As String)
        MyBase.New(Connection, providerName)
    End Sub

    ''' <summary>
    ''' Creates a new, non-parented instance of the <see cref="CustomerEditor"/> class
    ''' using the supplied <paramref name="Connection"/>.
    ''' </summary>
    ''' <param name="Connection">The <strong>connection</strong> used to interact with the data source.</param>
    Public Sub New(ByVal connection As DatabaseConnection)
        Me.New(connection, String.Empty)
    End Sub

    ''' <summary>
    ''' Creates a new, non-parented instance of the <see cref="CustomerEditor"/> class
    ''' using the supplied <paramref name="connection"/> and <paramref name="providerName"/>.
    ''' </summary>
    ''' <param name="connection">The <strong>connection</strong> used to interact with the data source.</param>
    ''' <param name="providerName">The provider name used by the newly created instance of <see cref="connection"/>.</param>
    Public Sub New(ByVal Connection As DatabaseConnection, ByVal providerName As String)
        ' Turns the DatabaseConnection into an IDbConnection through CreateDbConnection, then
        ' follows the same path as the IDbConnection overloads.
        Me.New(Connection.CreateDbConnection(), providerName)
    End Sub

    ''' <summary>
    ''' Creates a new, parented instance of the <see cref="CustomerEditor"/> class
    ''' using the supplied <paramref name="parentEditor"/>.
    ''' </summary>
    ''' <param name="parentEditor">The <strong>parent editor</strong> of the new, child editor.</param>
    Public Sub New(ByVal parentEditor As IEntityEditor)
        ' A child editor built this way is handed to the base with its parent editor.
        ' OnSelectingAccountType, OnSelectingCashier and OnSelectingSalesRep rely on this when
        ' they create their pickers.
        MyBase.New(parentEditor)
    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' Builds a free account number of 7 counter digits, prefixed by 5 store digits when the store
    ''' has a headquarters creation date and a non-zero store id. Example: StoreId 12 and
    ''' NextAutoAccountNumber 41 give 42, so "00012" &amp; "0000042" = "000120000042"; without the
    ''' prefix the result is "0000042". The counter is changed on the configuration entity held by
    ''' EditorDataContext and is not saved by this method.
    ''' </summary>
    Protected Overridable Function AutoGenerateAccountNumber() As String
        'First notion is to pad the result on the left by five digits representing the store number
        'then by seven digits representing the auto increment part.
        Dim config As IConfiguration = EditorDataContext.RetrieveDataLayer(Of IConfiguration).Select(Function(Configuration) Configuration).FirstOrDefault()
        Dim storePadding As String = Nothing
        ' With no headquarters creation date, or with store id 0, storePadding stays Nothing and
        ' the number has only the 7 counter digits.
        If config.HQCreationDate IsNot Nothing AndAlso config.StoreId <> 0 Then
            storePadding = config.StoreId.ToString(My.Application.Culture).PadLeft(5, "0")
        End If
        Dim accountNumber As String
        Dim isConflict As Boolean
        Do
            ' Keeps the counter within 7 digits: once it reaches 9999999 the next value is 0,
            ' which gives "0000000", and counting starts again from there.
            If config.NextAutoAccountNumber >= 9999999 Then
                config.NextAutoAccountNumber = 0
            Else
                config.NextAutoAccountNumber += 1
            End If
            accountNumber = config.NextAutoAccountNumber.ToString.PadLeft(7, "0")
            If Not String.IsNullOrEmpty(storePadding) Then
                accountNumber = storePadding & accountNumber
            End If
            ' Each candidate is checked against the stored customers, and the loop moves on to the
            ' next counter value until it finds one no customer uses.
            isConflict = EditorDataContext.RetrieveDataLayer(Of ICustomer).Any(Function(customers) customers.AccountNumber = accountNumber)
        Loop While isConflict
        Return accountNumber
    End Function

    ''' <summary>
    ''' Copies the customer's contact, pricing, tax, staff and custom fields onto a fresh entity,
    ''' plus a new copy of each ship-to address. AccountNumber, Id and PrimaryShipTo are not copied,
    ''' so the copy keeps whatever CreateNewEntity gives it. A null source returns Nothing.
    ''' </summary>
    Protected Overrides Function CopyEntity(ByVal entity As ICustomer) As ICustomer
        If entity Is Nothing Then Return Nothing

        Dim customer As ICustomer = CreateNewEntity()

        With customer
            .AccountType = entity.AccountType
            .Address1 = entity.Address1
            .Address2 = entity.Address2
            .AssessFinanceCharges = entity.AssessFinanceCharges
            .City = entity.City
            .CompanyName = entity.CompanyName
            .Country = entity.Country
            .CreditLimit = entity.CreditLimit
            .CurrentDiscount = entity.CurrentDiscount
            .CustomDate1 = entity.CustomDate1
            .CustomDate2 = entity.CustomDate2
            .CustomDate3 = entity.CustomDate3
            .CustomDate4 = entity.CustomDate4
            .CustomDate5 = entity.CustomDate5
            .CustomNumber1 = entity.CustomNumber1
            .CustomNumber2 = entity.CustomNumber2
            .CustomNumber3 = entity.CustomNumber3
            .CustomNumber4 = entity.CustomNumber4
            .CustomNumber5 = entity.CustomNumber5
            .CustomText1 = entity.CustomText1
            .CustomText2 = entity.CustomText2
            .CustomText3 = entity.CustomText3
            .CustomText4 = entity.CustomText4
            .CustomText5 = entity.CustomText5
            .DefaultShippingService = entity.DefaultShippingService
            .EmailAddress = entity.EmailAddress
            .Employee = entity.Employee
            .FaxNumber = entity.FaxNumber
            .FirstName = entity.FirstName
            .GlobalCustomer = entity.GlobalCustomer
            .LastName = entity.LastName
            .LayawayCustomer = entity.LayawayCustomer
            .LimitPurchase = entity.LimitPurchase
            .Notes = entity.Notes
            .PhoneNumber = entity.PhoneNumber
            .PictureName = entity.PictureName
            .PriceLevel = entity.PriceLevel
            .PrimaryCashier = entity.PrimaryCashier
            .PrimarySalesRep = entity.PrimarySalesRep
            .State = entity.State
            .TaxExempt = entity.TaxExempt
            .TaxNumber = entity.TaxNumber
            .Title = entity.Title
            .ZipCode = entity.ZipCode
        End With
        ' Each ship-to is rebuilt as a new IShipTo rather than shared, so the copy and the source
        ' never hold the same address object. Null entries in the source list are skipped.
        For Each source As IShipTo In entity.ShipToAddresses
            If source Is Nothing Then Continue For
            Dim shipTo As IShipTo = CreateNewShipTo()
            With shipTo
                .Address1 = source.Address1
                .Address2 = source.Address2
                .City = source.City
                .CompanyName = source.CompanyName
                .Country = source.Country
                .EmailAddress = source.EmailAddress
                .FaxNumber = source.FaxNumber
                .Name = source.Name
                .PhoneNumber = source.PhoneNumber
                .State = source.State
                .ZipCode = source.ZipCode
            End With
            customer.ShipToAddresses.Add(shipTo)
        Next
        Return customer
    End Function

    ''' <summary>
    ''' Sorting of the lookup list is handed to CustomerSubsetComparer for the given column and
    ''' direction.
    ''' </summary>
    Protected Overrides Function CreateEntityLookupDataSourceComparer(ByVal propertyName As String, ByVal direction As System.ComponentModel.ListSortDirection) As System.Collections.Generic.IComparer(Of CustomerSubset)
        Return New CustomerSubsetComparer(propertyName, direction)
    End Function

    ''' <summary>
    ''' New ship-to entities come from EditorDataContext, so they belong to the same context that
    ''' later inserts and commits them.
    ''' </summary>
    Protected Overridable Function CreateNewShipTo() As IShipTo
        Return EditorDataContext.CreateInstance(Of IShipTo)()
    End Function

    ''' <summary>
    ''' Reduces a customer to the six fields the lookup list shows. EditCustomer uses the result to
    ''' find and replace the matching row; a null entity throws ArgumentNullException.
    ''' </summary>
    Protected Overrides Function CreateSubsetFromEntity(ByVal entity As ICustomer) As CustomerSubset
        If entity Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("entity", GetType(ICustomer))
        With entity
            Return New CustomerSubset(.AccountNumber, .CompanyName, .FirstName, .Id, .LastName, .PhoneNumber)
        End With
    End Function

    ''' <summary>
    ''' Builds an unsaved ship-to from the customer's own address and contact fields. The name is
    ''' the title, a space, then customer.Name: Title "Dr" and Name "Jane Smith" give "Dr Jane
    ''' Smith", and an empty title gives just "Jane Smith".
    ''' </summary>
    Protected Overridable Function CreateShipToFromCustomer(ByVal customer As ICustomer) As IShipTo
        If customer Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("customer", GetType(ICustomer))

        Dim shipTo As IShipTo = CreateNewShipTo()
        With shipTo
            .Address1 = customer.Address1
            .Address2 = customer.Address2
            .City = customer.City
            .CompanyName = customer.CompanyName
            .Country = customer.Country
            .EmailAddress = customer.EmailAddress
            .FaxNumber = customer.FaxNumber
            Dim nameArray As Text.StringBuilder = New Text.StringBuilder
            If Not String.IsNullOrEmpty(customer.Title) Then
                nameArray.Append(customer.Title)
                nameArray.Append(" "c)
            End If
            nameArray.Append(customer.Name)
            .Name = nameArray.ToString
            .PhoneNumber = customer.PhoneNumber
            .State = customer.State
            .ZipCode = customer.ZipCode
        End With
        Return shipTo
    End Function

    ''' <summary>
    ''' Same as the two-argument overload, with no owner window for the dialog.
    ''' </summary>
    Public Overloads Sub EditCustomer(ByVal customer As ICustomer)
        EditCustomer(customer, Nothing)
    End Sub

    ''' <summary>
    ''' Shows the customer form modally. On OK it inserts a new customer, saves a new primary
    ''' ship-to, commits, and refreshes the lookup row. On any other result it discards unsaved
    ''' ship-tos and reloads an existing customer from the data source.
    ''' </summary>
    Public Overridable Overloads Sub EditCustomer(ByVal customer As ICustomer, ByVal parent As IWin32Window)
        If customer Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("customer", GetType(ICustomer))

        ' First throws if there is no configuration row. A store counts as headquarters-created
        ' when HQCreationDate has a value.
        Dim storeIsHQ As Boolean = EditorDataContext.RetrieveDataLayer(Of IConfiguration).Select(Function(c) c).First.HQCreationDate IsNot Nothing
        Dim result As DialogResult
        CustomerPropertiesForm.Customer = customer
        ' Headquarters mode applies only to an existing global customer at such a store. New or
        ' local customers always open in normal mode.
        CustomerPropertiesForm.HeadquartersMode = (storeIsHQ AndAlso customer.GlobalCustomer AndAlso Not customer.IsNew)
        result = CustomerPropertiesForm.ShowDialog(parent)
        If result = DialogResult.OK Then
            If customer.IsNew Then
                EditorDataContext.InsertEntity(Of ICustomer)(customer)
            End If
            ' The new primary ship-to is detached, inserted and committed on its own before the
            ' customer points to it again. The commit below then saves that reference along with
            ' the other customer changes.
            If customer.PrimaryShipTo IsNot Nothing AndAlso customer.PrimaryShipTo.IsNew Then
                Dim shipTo As IShipTo = customer.PrimaryShipTo
                customer.PrimaryShipTo = Nothing
                EditorDataContext.InsertEntity(Of IShipTo)(shipTo)
                EditorDataContext.CommitChanges(ConflictMode.ContinueOnConflict)
                customer.PrimaryShipTo = shipTo
            End If
            EditorDataContext.CommitChanges(ConflictMode.ContinueOnConflict)
            Dim subset As CustomerSubset = CreateSubsetFromEntity(customer)
            ' Only a row already in the lookup list, found by CustomerSubset's own equality, is
            ' replaced. ResetItem makes bound grids redraw that row. A customer that is not found
            ' is not added here.
            Dim index As Integer = EntityLookupDataSource.IndexOf(subset)
            If index >= 0 Then
                EntityLookupDataSource(index) = subset
                EntityLookupDataSource.ResetItem(index)
            End If
        Else
            ' A new customer was never inserted, so there is nothing to roll back. For an existing
            ' one, the loop runs backwards because Remove shortens the list it walks. Unsaved
            ' ship-tos are dropped and saved ones are reloaded before the customer itself is
            ' reloaded.
            If Not customer.IsNew Then
                For i As Integer = customer.ShipToAddresses.Count - 1 To 0 Step -1
                    Dim shipTo As IShipTo = customer.ShipToAddresses(i)
                    If shipTo Is Nothing Then Continue For
                    If shipTo.IsNew Then
                        customer.ShipToAddresses.Remove(shipTo)
                    Else
                        EditorDataContext.RefreshEntity(RefreshMode.OverwriteCurrentValues, shipTo)
                    End If
                Next
                EditorDataContext.RefreshEntity(Of ICustomer)(RefreshMode.OverwriteCurrentValues, customer)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The base class's generic edit request goes to EditCustomer, so both entry points behave the
    ''' same.
    ''' </summary>
    Protected Overrides Sub EditEntity(ByVal entity As ICustomer, ByVal parent As System.Windows.Forms.IWin32Window)
        EditCustomer(entity, parent)
    End Sub

    ''' <summary>
    ''' Lookup rows come from the SQL text kept in the SelectCustomerSubsetQuery resource, not from
    ''' a LINQ query.
    ''' </summary>
    Protected Overrides Function FetchLookupData() As System.Collections.Generic.IEnumerable(Of CustomerSubset)
        Return EditorDataContext.ExecuteQuery(Of CustomerSubset)(My.Resources.SelectCustomerSubsetQuery)
    End Function

    ''' <summary>
    ''' Loads the full customer whose Id matches the subset row. A null subset, or an Id with no
    ''' row, returns Nothing.
    ''' </summary>
    Protected Overrides Function FindEntityFromSubset(ByVal subset As CustomerSubset) As ICustomer
        If subset Is Nothing Then Return Nothing
        Return EditorDataContext.RetrieveDataLayer(Of ICustomer).Where(Function(customer) customer.Id = subset.Id).FirstOrDefault
    End Function

    ''' <summary>
    ''' Asks before a ship-to is deleted, with No as the default button. Any answer but Yes sets
    ''' Cancel, so the form keeps the address.
    ''' </summary>
    Protected Overridable Sub OnDeletingShipToAddress(ByVal e As RALVELIX.Data.ValidateEntityEventArgs(Of RALVELIX.Pos.Entities.IShipTo))
        Dim result As DialogResult
        result = RalvelixMessageBox.Show(My.Resources.DeleteShipToPrompt, My.Resources.DeleteShipToPromptTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        If result <> Windows.Forms.DialogResult.Yes Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' For a null ShipTo, a customer with no addresses can take one built from its own details
    ''' without any dialog, marked as primary. Otherwise a blank one is created. An existing ship-to
    ''' is snapshotted so Cancel can restore it. For a new ship-to, revertableShipTo is Nothing
    ''' because it was cast from Nothing, so there is no snapshot and a cancel just sets Cancel.
    ''' </summary>
    Protected Overridable Sub OnEditingShipToAddress(ByVal e As EditShipToEventArgs)
        If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(EditShipToEventArgs))
        Dim result As DialogResult
        Dim revertableShipTo As IRevertableEntity = TryCast(e.ShipTo, IRevertableEntity)
        'NULL IRevertableEntity Check
        If e.ShipTo Is Nothing Then
            ' Comparing an Integer with Nothing compares it with 0, so this branch runs only when
            ' the customer has no ship-to addresses yet.
            If e.Customer.ShipToAddresses.Count = Nothing Then
                result = RalvelixMessageBox.Show(My.Resources.CreateShipToFromCustomerPrompt, My.Resources.ShipToPromptTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                If result = DialogResult.Yes Then
                    ' Returns before the ship-to form is shown. Cancel stays unset, so the form
                    ' accepts the built address as is.
                    e.ShipTo = CreateShipToFromCustomer(e.Customer)
                    e.SetAsPrimary = True
                    Return
                End If
            End If
            e.ShipTo = CreateNewShipTo()
        Else
            If revertableShipTo IsNot Nothing Then revertableShipTo.TakeSnapshot()
        End If
        ShipToPropertiesForm.ShipTo = e.ShipTo
        ShipToPropertiesForm.SetAsPrimary = e.SetAsPrimary
        result = ShipToPropertiesForm.ShowDialog()
        If result <> DialogResult.OK Then
            ' On a dialog result other than OK, the snapshot undoes the edits made in the form. On
            ' OK the snapshot is dropped and the form's primary choice is copied back to the
            ' event.
            If revertableShipTo IsNot Nothing Then revertableShipTo.RevertToSnapshot()
            e.Cancel = True
        Else
            If revertableShipTo IsNot Nothing Then revertableShipTo.DeleteSnapshot()
            e.SetAsPrimary = ShipToPropertiesForm.SetAsPrimary
        End If
    End Sub


    ''' <summary>
    ''' Fills the results with every stored custom caption whose Style is one of the styles in
    ''' e.Key.
    ''' </summary>
    Protected Overridable Sub OnListingCustomCaptions(ByVal e As RALVELIX.Data.LookupListEventArgs(Of RALVELIX.Pos.Entities.CustomCaptionStyle(), RALVELIX.Pos.Entities.ICustomCaption))
        If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(RALVELIX.Data.LookupListEventArgs(Of RALVELIX.Pos.Entities.CustomCaptionStyle(), RALVELIX.Pos.Entities.ICustomCaption)))
        e.Results.AddRange(EditorDataContext.RetrieveDataLayer(Of ICustomCaption) _
          .Where(Function(CustomCaption) e.Key.Contains(CustomCaption.Style)).ToArray)
    End Sub

    ''' <summary>
    ''' Returns one history row for each transaction entry whose transaction belongs to the customer
    ''' with Id e.Key. Each row carries the transaction's time, reference and number, and the item's
    ''' description, lookup code, quantity and price. Entries whose transaction has no customer are
    ''' left out.
    ''' </summary>
    Protected Overridable Sub OnListingPurchaseHistory(ByVal e As RALVELIX.Data.LookupListEventArgs(Of Integer, CustomerPurchaseHistory))
        e.Results.AddRange((From te In EditorDataContext.RetrieveDataLayer(Of ITransactionEntry) Where te.Transaction.Customer IsNot Nothing AndAlso _
          te.Transaction.Customer.Id = e.Key Select New CustomerPurchaseHistory( _
          te.Transaction.Customer.Id, te.Transaction.Time, te.Item.Description, te.Item.ItemLookupCode, te.Quantity, _
          te.Transaction.ReferenceNumber, te.Price, te.Transaction.TransactionNumber)).ToList)
    End Sub

    ''' <summary>
    ''' The picture folder is read from RmsRegistrySettings.RmsPicturesPath, not from the database.
    ''' </summary>
    Protected Overridable Sub OnResolvingPictureDirectory(ByVal e As RALVELIX.Data.SelectingEntityEventArgs(Of String))
        e.Selection = RmsRegistrySettings.RmsPicturesPath
    End Sub

    ''' <summary>
    ''' Opens an account-type lookup with the current choice passed as its edit set. e.Selection
    ''' becomes the first entity returned, which is Nothing when nothing is chosen.
    ''' </summary>
    Protected Overridable Sub OnSelectingAccountType(ByVal e As RALVELIX.Data.SelectingEntityEventArgs(Of IAccountType))
        If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(RALVELIX.Data.SelectingEntityEventArgs(Of IAccountType)))
        Dim editSet As IEnumerable(Of IAccountType) = Nothing
        If e.Selection IsNot Nothing Then editSet = New IAccountType() {e.Selection}
        ' Like the cashier and sales rep editors, this one is parented to this editor, so the
        ' chosen account type belongs to the customer's data context. Each one is disposed when
        ' the lookup closes.
        Using editor As New AccountTypeEditor(Me)
            e.Selection = editor.LookupEntities(LookupOptions.AllowSelection, Nothing, editSet).FirstOrDefault
        End Using
    End Sub

    Protected Overridable Sub OnSelectingCashier(ByVal e As RALVELIX.Data.SelectingEntityEventArgs(Of ICashier))
        If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(RALVELIX.Data.SelectingEntityEventArgs(Of ICashier)))
        Dim editSet As IEnumerable(Of ICashier) = Nothing
        If e.Selection IsNot Nothing Then editSet = New ICashier() {e.Selection}
        ' Same pattern as the account-type picker: the current cashier is offered as the edit set,
        ' and the first returned entity, or Nothing, replaces it.
        Using editor As New CashierEditor(Me)
            e.Selection = editor.LookupEntities(LookupOptions.AllowSelection, Nothing, editSet).FirstOrDefault
        End Using
    End Sub

    Protected Overridable Sub OnSelectingSalesRep(ByVal e As RALVELIX.Data.SelectingEntityEventArgs(Of ISalesRep))
        If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(RALVELIX.Data.SelectingEntityEventArgs(Of ISalesRep)))
        Dim editSet As IEnumerable(Of ISalesRep) = Nothing
        If e.Selection IsNot Nothing Then editSet = New ISalesRep() {e.Selection}
        ' Same pattern again for the primary sales rep.
        Using editor As New SalesRepEditor(Me)
            e.Selection = editor.LookupEntities(LookupOptions.AllowSelection, Nothing, editSet).FirstOrDefault
        End Using
    End Sub

    ''' <summary>
    ''' A blank account number may be filled in automatically after the user agrees. An unchanged
    ''' number passes at once. Any other number must not belong to a different customer, or the save
    ''' is cancelled with a message.
    ''' </summary>
    Protected Overridable Sub OnValidatingCustomer(ByVal e As RALVELIX.Data.ValidateEntityEventArgs(Of String, ICustomer))
        If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(RALVELIX.Data.ValidateEntityEventArgs(Of String, ICustomer)))
        'CUSTOMER VALIDATION
        'START BY EXTRACTING THE NEW VALUE.
        Dim accountNumber As String = e.Entity.AccountNumber
        'FIRST RULE IS THAT CUSTOMER CANNOT BE BLANK.
        If String.IsNullOrEmpty(accountNumber) Then
            Dim result As DialogResult = RalvelixMessageBox.Show(My.Resources.AutoGenerateAccountNumberPrompt, My.Resources.AccountNumberPromptTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If result <> DialogResult.Yes Then
                e.Cancel = True
                Return
            End If
            accountNumber = AutoGenerateAccountNumber()
            ' Refuses a blank generated number, so a customer is never saved without an account
            ' number.
            If String.IsNullOrEmpty(accountNumber) Then
                'WE NEED TO ALERT THE USER THAT THEY HAVE SET UP THEIR STORE ID ON THE HQ SERVER.
                RalvelixMessageBox.Show(My.Resources.AccountNumberCannotBeBlankMessage, My.Resources.AccountNumberPromptTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                e.Cancel = True
                Return
            End If
            e.Entity.AccountNumber = accountNumber
        End If
        'AN ACCOUNT NUMBER THAT WAS NOT CHANGED NEEDS NO FURTHER CHECK.
        If String.Equals(e.ValidationKey, accountNumber, StringComparison.OrdinalIgnoreCase) Then
            Exit Sub
        End If
        'IF RULE 1 PASSED THEN LOOKUP THE CUSTOMER TO MAKE SURE IT'S UNIQUE; ITS OWN ROW DOESN'T COUNT.
        Dim customerId As Integer = e.Entity.Id
        ' Excluding the entity's own Id stops a customer from clashing with its own stored row.
        Dim isRepeated As Boolean = EditorDataContext.RetrieveDataLayer(Of ICustomer).Any(Function(customers) customers.AccountNumber = e.Entity.AccountNumber AndAlso customers.Id <> customerId)
        If Not isRepeated Then Return
        RalvelixMessageBox.Show(My.Resources.AccountNumberMustBeUniqueMessage, My.Resources.AccountNumberPromptTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        e.Cancel = True
    End Sub

    Protected Overridable Sub OnValidatingShipTo(ByVal e As RALVELIX.Data.ValidateEntityEventArgs(Of RALVELIX.Pos.Entities.IShipTo))
        'NOTHING TO VALIDATE AT THIS TIME.
    End Sub


    ''' <summary>
    ''' Runs once for each form instance, from the CustomerPropertiesForm property, so each handler
    ''' is attached exactly once.
    ''' </summary>
    Protected Overridable Sub WireCustomerPropertiesFormEventHandlers(ByVal form As CustomerPropertiesForm)
        If form Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("form", GetType(CustomerPropertiesForm))
        AddHandler form.DeletingShipToAddress, AddressOf CustomerPropertiesForm_DeletingShipToAddress
        AddHandler form.EditingShipToAddress, AddressOf CustomerPropertiesForm_EditingShipToAddress
        AddHandler form.ListingCustomCaptions, AddressOf CustomerPropertiesForm_ListingCustomCaptions
        AddHandler form.ListingPurchaseHistory, AddressOf CustomerPropertiesForm_ListingPurchaseHistory
        AddHandler form.ResolvingPictureDirectory, AddressOf CustomerPropertiesForm_ResolvingPictureDirectory
        AddHandler form.SelectingAccountType, AddressOf CustomerPropertiesForm_SelectingAccountType
        AddHandler form.SelectingCashier, AddressOf CustomerPropertiesForm_SelectingCashier
        AddHandler form.SelectingSalesRep, AddressOf CustomerPropertiesForm_SelectingSalesRep
        AddHandler form.ValidatingCustomer, AddressOf CustomerPropertiesForm_ValidatingCustomer
    End Sub
    Protected Overridable Sub WireShipToPropertiesFormEventHandlers(ByVal form As ShipToPropertiesForm)
        If form Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("form", GetType(ShipToPropertiesForm))
        ' The ship-to form has only a validation event, which goes to the overridable
        ' OnValidatingShipTo.
        AddHandler form.ValidatingShipTo, AddressOf ShipToPropertiesForm_ValidatingShipTo
    End Sub

    ''' <summary>
    ''' Each private handler only forwards its event args to the matching overridable On… method. A
    ''' subclass changes behaviour by overriding that method, not by rewiring the form.
    ''' </summary>
    Private Sub CustomerPropertiesForm_DeletingShipToAddress(ByVal sender As Object, ByVal e As RALVELIX.Data.ValidateEntityEventArgs(Of RALVELIX.Pos.Entities.IShipTo))
        OnDeletingShipToAddress(e)
    End Sub

    Private Sub CustomerPropertiesForm_EditingShipToAddress(ByVal sender As Object, ByVal e As EditShipToEventArgs)
        OnEditingShipToAddress(e)
    End Sub

    Private Sub CustomerPropertiesForm_ListingCustomCaptions(ByVal sender As Object, ByVal e As RALVELIX.Data.LookupListEventArgs(Of RALVELIX.Pos.Entities.CustomCaptionStyle(), RALVELIX.Pos.Entities.ICustomCaption))
        OnListingCustomCaptions(e)
    End Sub

    Private Sub CustomerPropertiesForm_ListingPurchaseHistory(ByVal sender As Object, ByVal e As RALVELIX.Data.LookupListEventArgs(Of Integer, CustomerPurchaseHistory))
        OnListingPurchaseHistory(e)
    End Sub

    Private Sub CustomerPropertiesForm_ResolvingPictureDirectory(ByVal sender As Object, ByVal e As RALVELIX.Data.SelectingEntityEventArgs(Of String))
        OnResolvingPictureDirectory(e)
    End Sub

    Private Sub CustomerPropertiesForm_SelectingAccountType(ByVal sender As Object, ByVal e As RALVELIX.Data.SelectingEntityEventArgs(Of RALVELIX.Pos.Entities.IAccountType))
        OnSelectingAccountType(e)
    End Sub

    Private Sub CustomerPropertiesForm_SelectingCashier(ByVal sender As Object, ByVal e As RALVELIX.Data.SelectingEntityEventArgs(Of RALVELIX.Pos.Entities.ICashier))
        OnSelectingCashier(e)
    End Sub

    Private Sub CustomerPropertiesForm_SelectingSalesRep(ByVal sender As Object, ByVal e As RALVELIX.Data.SelectingEntityEventArgs(Of RALVELIX.Pos.Entities.ISalesRep))
        OnSelectingSalesRep(e)
    End Sub

    Private Sub CustomerPropertiesForm_ValidatingCustomer(ByVal sender As Object, ByVal e As RALVELIX.Data.ValidateEntityEventArgs(Of String, RALVELIX.Pos.Entities.ICustomer))
        OnValidatingCustomer(e)
    End Sub

    Private Sub ShipToPropertiesForm_ValidatingShipTo(ByVal sender As Object, ByVal e As RALVELIX.Data.ValidateEntityEventArgs(Of RALVELIX.Pos.Entities.IShipTo))
        OnValidatingShipTo(e)
    End Sub

#End Region

#Region " Properties "

    Private _CustomerPropertiesForm As CustomerPropertiesForm
    Protected Overridable ReadOnly Property CustomerPropertiesForm() As CustomerPropertiesForm
        Get
            ' The form is created, wired and registered for disposal on first access, then reused
            ' for every customer. EditCustomer therefore sets Customer and HeadquartersMode again
            ' before each ShowDialog.
            If _CustomerPropertiesForm Is Nothing Then
                _CustomerPropertiesForm = New CustomerPropertiesForm
                WireCustomerPropertiesFormEventHandlers(_CustomerPropertiesForm)
                AddDisposableItem(_CustomerPropertiesForm)
            End If
            Return _CustomerPropertiesForm
        End Get
    End Property

    Protected Overrides ReadOnly Property DefaultSortProperty() As String
        Get
            ' A sort column already set in the base class wins. Otherwise the lookup list sorts by
            ' AccountNumber.
            If Not String.IsNullOrEmpty(MyBase.DefaultSortProperty) Then Return MyBase.DefaultSortProperty
            Return "AccountNumber"
        End Get
    End Property

    Protected Overrides ReadOnly Property EntityLookupFormDataGridViewColumns() As System.Windows.Forms.DataGridViewColumn()
        Get
            ' The lookup grid columns come from EntityColumnManager, called with False.
            Return EntityColumnManager.GenerateCustomerListColumns(False)
        End Get
    End Property

    Protected Overrides ReadOnly Property EntityLookupFormTitle() As String
        Get
            Return My.Resources.CustomerLookup_Title
        End Get
    End Property

    Private _ShipToPropertiesForm As ShipToPropertiesForm
    Protected Overridable ReadOnly Property ShipToPropertiesForm() As ShipToPropertiesForm
        Get
            ' Created, wired and registered for disposal once, like the customer form.
            ' OnEditingShipToAddress resets ShipTo and SetAsPrimary before each use.
            If _ShipToPropertiesForm Is Nothing Then
                _ShipToPropertiesForm = New ShipToPropertiesForm
                WireShipToPropertiesFormEventHandlers(_ShipToPropertiesForm)
                AddDisposableItem(_ShipToPropertiesForm)
            End If
            Return _ShipToPropertiesForm
        End Get
    End Property

    ''' <summary>
    ''' Enables the base class's copy action, which produces its copies through CopyEntity.
    ''' </summary>
    Protected Overrides ReadOnly Property SupportsCopying() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Enables editing from the lookup list, which goes through EditEntity to EditCustomer.
    ''' </summary>
    Protected Overrides ReadOnly Property SupportsEditing() As Boolean
        Get
            Return True
        End Get
    End Property

#End Region

End Class
