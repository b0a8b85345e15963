Imports RALVELIX.Common
Imports RALVELIX.PosObjects
Imports RALVELIX.PosObjects.DataAccess
Imports RALVELIX.PosObjects.Forms
Imports RALVELIX.PosObjects.Processes

Partial Public Class Jobs

    ''' <summary>The lookup modes of an editing lookup: new, edit, copy, delete and find.</summary>
    Private Const PosObjectsEditModes As LookupProcessModes = LookupProcessModes.Editable Or LookupProcessModes.EnableFind Or LookupProcessModes.EnableCopy

    ''' <summary>Customers listed, found, added, edited, copied and deleted.</summary>
    Public Shared Sub Job_PosObjectsCustomerLookup()
        ' LookupObjects runs the lookup with the shared edit modes, and SelectedObject is read
        ' only after it returns. Nothing means no row was chosen.
        Using process As New CustomerLookupProcessController(ConnectionManager.PrimaryConnection)
            process.LookupObjects(PosObjectsEditModes)
            PosObjectsShowSelection(process.SelectedObject)
        End Using
    End Sub

    ''' <summary>The same, over read-only customer rows.</summary>
    Public Shared Sub Job_PosObjectsLightweightCustomerLookup()
        Using process As New LightweightCustomerLookupProcessController(ConnectionManager.PrimaryConnection)
            ' The same shared modes apply here as in the full customer lookup.
            process.LookupObjects(PosObjectsEditModes)
            PosObjectsShowSelection(process.SelectedObject)
        End Using
    End Sub

    ''' <summary>Departments and their categories edited.</summary>
    Public Shared Sub Job_PosObjectsDepartmentsAndCategories()
        Using process As New DepartmentAndCategoryEditProcessController(ConnectionManager.PrimaryConnection)
            ' This process only edits; Start returns nothing that is displayed.
            process.Start()
        End Using
    End Sub

    ''' <summary>Reason codes of every style listed and edited.</summary>
    Public Shared Sub Job_PosObjectsReasonCodes()
        Using process As New ReasonCodeLookupProcessController(ConnectionManager.PrimaryConnection)
            ' The style filter is set before LookupObjects, so the lookup already includes every
            ' reason-code style.
            process.ReasonCodeStyles = ReasonCodeStyles.All
            ' EnableFind is left out here, unlike the shared edit modes.
            process.LookupObjects(LookupProcessModes.Editable Or LookupProcessModes.EnableCopy)
            PosObjectsShowSelection(process.SelectedObject)
        End Using
    End Sub

    Public Shared Sub Job_PosObjectsAccountTypeLookup()
        Using process As New AccountTypeLookupProcessController(ConnectionManager.PrimaryConnection)
            process.LookupObjects(LookupProcessModes.Default)
            PosObjectsShowSelection(process.SelectedObject)
        End Using
    End Sub

    ''' <summary>Cashiers listed; Properties opens a cashier in CashierPropertiesForm and saves it.</summary>
    Public Shared Sub Job_PosObjectsCashierLookup()
        Using process As New CashierLookupProcessController(ConnectionManager.PrimaryConnection)
            ' DisableNew and DisableDelete leave editing of existing cashiers as the only change
            ' allowed.
            process.LookupObjects(LookupProcessModes.Editable Or LookupProcessModes.DisableNew Or LookupProcessModes.DisableDelete)
            PosObjectsShowSelection(process.SelectedObject)
        End Using
    End Sub

    Public Shared Sub Job_PosObjectsSalesRepLookup()
        Using process As New SalesRepLookupProcessController(ConnectionManager.PrimaryConnection)
            process.LookupObjects(LookupProcessModes.Default)
            PosObjectsShowSelection(process.SelectedObject)
        End Using
    End Sub

    Public Shared Sub Job_PosObjectsSupplierLookup()
        Using process As New SupplierLookupProcessController(ConnectionManager.PrimaryConnection)
            process.LookupObjects(LookupProcessModes.Default)
            PosObjectsShowSelection(process.SelectedObject)
        End Using
    End Sub

    Public Shared Sub Job_PosObjectsItemMessageLookup()
        Using process As New ItemMessageLookupProcessController(ConnectionManager.PrimaryConnection)
            process.LookupObjects(LookupProcessModes.Default)
            PosObjectsShowSelection(process.SelectedObject)
        End Using
    End Sub

    Public Shared Sub Job_PosObjectsDepartmentLookup()
        Using process As New DepartmentLookupProcessController(ConnectionManager.PrimaryConnection)
            process.Start(0)
            PosObjectsShowSelection(process.SelectedObject)
        End Using
    End Sub

    ''' <summary>The categories of the first department.</summary>
    Public Shared Sub Job_PosObjectsCategoryLookup()
        ' The first department is read through a separate data layer, which is disposed before the
        ' category process opens.
        Dim department As Department
        Using departments As New DepartmentDataLayer(ConnectionManager.PrimaryConnection)
            department = departments.ListBusinessObjects().FirstOrDefault()
        End Using
        Using process As New CategoryLookupProcessController(ConnectionManager.PrimaryConnection)
            ' When no department exists, FirstOrDefault gives Nothing and 0 is passed instead of
            ' an ID.
            process.Start(If(department Is Nothing, 0, department.ID))
            PosObjectsShowSelection(process.SelectedObject)
        End Using
    End Sub

    ''' <summary>A cashier logs on with number and password.</summary>
    Public Shared Sub Job_PosObjectsLogon()
        Using process As New LogonProcessController()
            ' Start returns the logon result directly; no logon shows "Nothing selected".
            PosObjectsShowSelection(process.Start("RALVELIX example", LogonRights.Any))
        End Using
    End Sub

    ''' <summary>A custom POS button is added once, then the store configuration is read and written back.</summary>
    Public Shared Sub Job_PosObjectsCustomButtonAndConfiguration()
        Using buttons As New CustomButtonDataLayer(ConnectionManager.PrimaryConnection)
            ' A button is created on every run of this job and is not removed afterwards, unlike
            ' the custom-button job in Jobs012.
            buttons.CreateButton(CustomButtonStyle.ComObjectSessionObject, "RALVELIX.Example.PosObjects", "Example", "Added by the example")
        End Using
        Using configuration As New ConfigurationDataLayer(ConnectionManager.PrimaryConnection)
            Dim options As RmsConfigurationOptions = configuration.RetrieveLocalStoreConfiguration()
            ' The options are written back unchanged, as a read/write round trip of the store
            ' configuration.
            configuration.UpdateLocalStoreConfiguration(options)
            Dim store As Store = configuration.RetrieveLocalStoreInformation()
            MessageBox.Show("Store " & options.StoreId & ": " & options.StoreName & vbCrLf & store.GetShippingAddress(AddressType.Extended), "Configuration")
        End Using
    End Sub

    ''' <summary>A new purchase order edited in PurchaseOrderEditForm and saved on OK.</summary>
    Public Shared Sub Job_PosObjectsPurchaseOrderEdit()
        ' The order has a time-based PO number, is due seven days from today and uses the default
        ' currency, all set before the form opens.
        Dim order As New PurchaseOrder(0)
        order.PoNumber = "EX-" & DateTime.Now.ToString("HHmmss")
        order.RequiredDate = DateTime.Today.AddDays(7)
        Using currencies As New CurrencyDataLayer(ConnectionManager.PrimaryConnection)
            order.Currency = currencies.GetDefaultCurrency()
        End Using
        Using form As New PurchaseOrderEditForm()
            form.PurchaseOrder = order
            ' Cancelling returns before any data layer opens, so nothing is saved; the Using block
            ' still disposes the form.
            If form.ShowDialog() <> DialogResult.OK Then Return
        End Using
        Using orders As New PurchaseOrderDataLayer(ConnectionManager.PrimaryConnection)
            ' The value returned by SaveBusinessObject is displayed through its ToString.
            PosObjectsShowSelection(orders.SaveBusinessObject(order))
        End Using
    End Sub

    ''' <summary>
    ''' Every PosObjects job reports its result through this method: Nothing shows "Nothing
    ''' selected", and anything else shows its ToString text.
    ''' </summary>
    Private Shared Sub PosObjectsShowSelection(ByVal selection As Object)
        MessageBox.Show(If(selection Is Nothing, "Nothing selected", selection.ToString()), "Result")
    End Sub

End Class
