Imports RALVELIX.Common
Imports RALVELIX.PosObjects
Imports RALVELIX.PosObjects.DataAccess
Imports RALVELIX.PosObjects.Forms
Imports RALVELIX.PosObjects.Processes

Public Class PropertiesFormTests

    ''' <summary>
    ''' The cashier lookup's Properties opens CashierPropertiesForm, and OK saves its edits; an
    ''' amount typed in cents shows as currency and is read back from that text.
    ''' </summary>
    <Fact>
    Public Sub CashierPropertiesAreEditedFromTheLookup()
        StoreDatabase.Execute("DELETE FROM [Cashier] WHERE [Number] = 'T16CP'")
        StoreDatabase.Execute("INSERT INTO [Cashier] ([Number], [Name]) VALUES ('T16CP', 'Tester016')")
        Using process As New CashierLookupProcessController(ConnectionManager.PrimaryConnection)
            Dim driver As New UiDriver()
            driver.When(Of EditableObjectLookupForm)(Function(f) CType(f.DataSource, IEnumerable).Cast(Of Object)().Any(),
                                                     Sub(f)
                                                         ' Single throws unless exactly one listed cashier
                                                         ' has number T16CP. The condition above only waits
                                                         ' for the list to have rows.
                                                         f.SelectSingleObject(CType(f.DataSource, IEnumerable).Cast(Of Cashier)().Single(Function(c) c.Number = "T16CP"))
                                                         UiDriver.Click(f, "btnProperties")
                                                     End Sub) _
                .When(Of CashierPropertiesForm)(Sub(f)
                                                   UiDriver.SetText(f, "txtName", "Edited016")
                                                   ' The indexes chosen here are read back as the
                                                   ' stored values, so index 2 must give drawer 2 and
                                                   ' index 5 security level 5.
                                                   UiDriver.Find(Of ComboBox)(f, "cmbCashDrawer").SelectedIndex = 2
                                                   UiDriver.Find(Of ComboBox)(f, "cmbSecuirtyLevel").SelectedIndex = 5
                                                   ' The amount is typed as keystrokes rather than set
                                                   ' as text. The digits 2500 are taken as cents, shown
                                                   ' as 25.00 and stored as 25, which is checked below.
                                                   ItemTests.TypeKeys(f, "rtxtFloorLimit", "2500")
                                                   UiDriver.Click(f, "btnOk")
                                               End Sub) _
                .When(Of EditableObjectLookupForm)(Sub(f) UiDriver.Click(f, "ButtonCancel"))
            ' DisableNew is added to the flags, and the test only uses Properties.
            driver.Run(Sub() process.LookupObjects(LookupProcessModes.Editable Or LookupProcessModes.DisableNew))
        End Using
        ' A reader is used here because four columns are checked at once, while the other queries
        ' in these tests read one value each.
        Using connection As IDbConnection = StoreDatabase.Connect(), command As IDbCommand = connection.CreateCommand()
            command.CommandText = "SELECT [Name], [CashDrawerNumber], [SecurityLevel], [FloorLimit] FROM [Cashier] WHERE [Number] = 'T16CP'"
            Using reader As IDataReader = command.ExecuteReader()
                Assert.True(reader.Read())
                Assert.Equal("Edited016", reader.GetString(0))
                Assert.Equal(2, CInt(reader(1)))
                Assert.Equal(5, CInt(reader(2)))
                Assert.Equal(25D, CDec(reader(3)))
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' PurchaseOrderEditForm writes its edits and the supplier picked for To into the order on OK,
    ''' and the order saves.
    ''' </summary>
    <Fact>
    Public Sub PurchaseOrderEditsAreKeptAndSaved()
        StoreDatabase.Execute("DELETE FROM [PurchaseOrder] WHERE [PONumber] = 'T16PO'")
        StoreDatabase.Execute("DELETE FROM [Supplier] WHERE [Code] = 'T16PO'")
        StoreDatabase.Execute("INSERT INTO [Supplier] ([Code], [SupplierName]) VALUES ('T16PO', 'Supplier016')")
        Dim order As New PurchaseOrder(0)
        order.PoNumber = "T16PO"
        order.RequiredDate = DateTime.Today.AddDays(7)
        Using form As New PurchaseOrderEditForm()
            ' The form is bound to this order object, so the edits made on OK are checked on the
            ' same instance after the dialog closes.
            form.PurchaseOrder = order
            Dim driver As New UiDriver()
            driver.When(Of PurchaseOrderEditForm)(Sub(f)
                                                     UiDriver.SetText(f, "txtRequisitioner", "Tester016")
                                                     UiDriver.SetText(f, "txtRemarks", "Edited016")
                                                     UiDriver.Click(f, "btnLookupTo")
                                                 End Sub) _
                .When(Of RALVELIX.Common.Forms.LookupForm)(Function(f) CType(f.DataSource, IEnumerable).Cast(Of Supplier)().Any(Function(r) r.Code = "T16PO"),
                                                           Sub(f)
                                                               f.SelectSingleObject(CType(f.DataSource, IEnumerable).Cast(Of Supplier)().Single(Function(r) r.Code = "T16PO"))
                                                               UiDriver.Click(f, "OkButton")
                                                           End Sub) _
                .When(Of PurchaseOrderEditForm)(Sub(f) UiDriver.Click(f, "btnOk"))
            ' ShowDialog is called inside Run so the registered steps can act on the modal form.
            ' Its result must be OK.
            driver.Run(Sub() Assert.Equal(DialogResult.OK, form.ShowDialog()))
        End Using
        Assert.Equal("Edited016", order.Remarks)
        ' Only the start of To is checked, so any further text the form adds after the supplier
        ' name does not affect the test.
        Assert.StartsWith("Supplier016", order.To)
        Using orders As New PurchaseOrderDataLayer(ConnectionManager.PrimaryConnection)
            orders.SaveBusinessObject(order)
        End Using
        ' The requisitioner is read from the saved row, not from the object, to show it survived
        ' the save.
        Assert.Equal("Tester016", StoreDatabase.Execute("SELECT [Requisitioner] FROM [PurchaseOrder] WHERE [PONumber] = 'T16PO'"))
    End Sub

    ''' <summary>
    ''' CustomerPropertiesForm opened again for another customer after the options tab was shown
    ''' keeps that customer's stored price level.
    ''' </summary>
    <Fact>
    Public Sub ReopenedCustomerFormKeepsThePriceLevel()
        StoreDatabase.Execute("DELETE FROM [Customer] WHERE [AccountNumber] IN ('T16PA', 'T16PB')")
        ' The two customers have different price levels, 2 and 3, so keeping the first customer's
        ' level would be visible on the second.
        StoreDatabase.Execute("INSERT INTO [Customer] ([AccountNumber], [LastName], [PriceLevel]) VALUES ('T16PA', 'Tester016', 2), ('T16PB', 'Tester016', 3)")
        ' This shared step selects a customer by account and opens its properties. It is used for
        ' both customers.
        Dim open As Action(Of EditableObjectLookupForm, String) = Sub(f, account)
                                                                       f.SelectSingleObject(CType(f.DataSource, IEnumerable).Cast(Of Customer)().Single(Function(c) c.AccountNumber = account))
                                                                       UiDriver.Click(f, "btnProperties")
                                                                   End Sub
        Using process As New CustomerLookupProcessController(ConnectionManager.PrimaryConnection)
            Dim driver As New UiDriver()
            driver.When(Of EditableObjectLookupForm)(Function(f) UiDriver.Find(Of Button)(f, "btnNew").Enabled, Sub(f) open(f, "T16PA")) _
                .When(Of CustomerPropertiesForm)(Sub(f)
                                                    ' The options tab is shown for the first customer,
                                                    ' and that form is then cancelled so this customer
                                                    ' is not saved.
                                                    UiDriver.Find(Of TabControl)(f, "rtcMain").SelectedTab = UiDriver.Find(Of TabPage)(f, "tpCustomerOptions")
                                                    UiDriver.Click(f, "btnCancel")
                                                End Sub) _
                .When(Of EditableObjectLookupForm)(Sub(f) open(f, "T16PB")) _
                .When(Of CustomerPropertiesForm)(Sub(f) UiDriver.Click(f, "btnOk")) _
                .When(Of EditableObjectLookupForm)(Sub(f) UiDriver.Click(f, "ButtonCancel"))
            driver.Run(Sub() process.LookupObjects(LookupProcessModes.Editable))
        End Using
        Dim level As Object = StoreDatabase.Execute("SELECT [PriceLevel] FROM [Customer] WHERE [AccountNumber] = 'T16PB'")
        ' The rows are deleted before the assert, so cleanup still happens if the level is wrong.
        StoreDatabase.Execute("DELETE FROM [Customer] WHERE [AccountNumber] IN ('T16PA', 'T16PB')")
        Assert.Equal(3, CInt(level))
    End Sub

End Class
