Imports RALVELIX.Common
Imports RALVELIX.PosObjects
Imports RALVELIX.PosObjects.Forms
Imports RALVELIX.PosObjects.Processes

Public Class CustomerLookupTests

    ''' <summary>
    ''' The lookup is opened editable, with Find and Copy enabled, because the buttons clicked below
    ''' need them.
    ''' </summary>
    Private Const Modes As LookupProcessModes = LookupProcessModes.Editable Or LookupProcessModes.EnableFind Or LookupProcessModes.EnableCopy

    ''' <summary>
    ''' Used as a When condition: the lookup form counts as ready once its New button is enabled.
    ''' </summary>
    Private Shared Function Ready(ByVal form As EditableObjectLookupForm) As Boolean
        Return UiDriver.Find(Of Button)(form, "btnNew").Enabled
    End Function

    ''' <summary>
    ''' Ready for acting on a row: there is a current selection and the Properties button has become
    ''' enabled.
    ''' </summary>
    Private Shared Function Selected(ByVal form As EditableObjectLookupForm) As Boolean
        Return form.CurrentSelection IsNot Nothing AndAlso UiDriver.Find(Of Button)(form, "btnProperties").Enabled
    End Function

    Private Shared Function Customers(ByVal lastName As String) As Integer
        Return CInt(StoreDatabase.Execute("SELECT COUNT(*) FROM [Customer] WHERE [LastName] = @p0", lastName))
    End Function

    ''' <summary>
    ''' New with a blank account number gets a generated one, Properties edits it, a copy under a
    ''' taken account number is refused until it gets its own, and Delete removes the original
    ''' with its stored shipping address.
    ''' </summary>
    <Fact>
    Public Sub CustomerIsAddedEditedCopiedAndDeleted()
        ' Rows left by an earlier run are removed first, by the last name and ship-to name this
        ' test uses.
        StoreDatabase.Execute("DELETE FROM [Customer] WHERE [LastName] = 'Tester016'")
        StoreDatabase.Execute("DELETE FROM [ShipTo] WHERE [Name] = 'Deleted016'")
        ' A handler fills this during the run; the later handlers and the assertions after the run
        ' read it.
        Dim original As String = Nothing
        Dim messages As New List(Of String)
        Using process As New CustomerLookupProcessController(ConnectionManager.PrimaryConnection)
            Dim driver As New UiDriver()
            ' The steps are chained in the order the forms and message boxes are expected to
            ' appear. New with no account number entered, then OK, then Yes to the prompt that
            ' follows, saves a customer with a generated number.
            driver.When(Of EditableObjectLookupForm)(AddressOf Ready, Sub(f) UiDriver.Click(f, "btnNew")) _
                .When(Of CustomerPropertiesForm)(Sub(f)
                                                    UiDriver.SetText(f, "txtLastName", "Tester016")
                                                    UiDriver.Click(f, "btnOk")
                                                End Sub) _
                .Answer("Yes") _
                .When(Of EditableObjectLookupForm)(AddressOf Selected, Sub(f)
                                                                         ' The new customer's generated account number is
                                                                         ' kept. Later it is given to the copy to force the
                                                                         ' uniqueness refusal, and it is used to find the
                                                                         ' original again.
                                                                         original = DirectCast(f.CurrentSelection, Customer).AccountNumber
                                                                         UiDriver.Click(f, "btnProperties")
                                                                     End Sub) _
                .When(Of CustomerPropertiesForm)(Sub(f)
                                                    UiDriver.SetText(f, "txtFirstName", "Edited")
                                                    UiDriver.Click(f, "btnOk")
                                                End Sub) _
                .When(Of EditableObjectLookupForm)(AddressOf Selected, Sub(f) UiDriver.Click(f, "btnCopy")) _
                .When(Of CustomerPropertiesForm)(Sub(f)
                                                    ' The copy gets the original's account number, so
                                                    ' saving it is refused. Answer("OK", messages)
                                                    ' closes that message and records its text, and the
                                                    ' next step expects the properties form again for a
                                                    ' second try.
                                                    UiDriver.SetText(f, "txtAccountNumber", original)
                                                    UiDriver.Click(f, "btnOk")
                                                End Sub) _
                .Answer("OK", messages) _
                .When(Of CustomerPropertiesForm)(Sub(f)
                                                    ' With an account number of its own, the copy saves.
                                                    ' It carries the first name "Edited", which is
                                                    ' checked at the end.
                                                    UiDriver.SetText(f, "txtAccountNumber", "T016COPY")
                                                    UiDriver.Click(f, "btnOk")
                                                End Sub) _
                .When(Of EditableObjectLookupForm)(AddressOf Selected, Sub(f)
                                                                         ' The original is selected explicitly by its account
                                                                         ' number, so Delete acts on it whatever row is
                                                                         ' current after the copy.
                                                                         f.SelectSingleObject(CType(f.DataSource, IEnumerable).Cast(Of Customer)().Single(Function(c) c.AccountNumber = original))
                                                                         ' A ship-to row is added for the original straight
                                                                         ' in the database just before Delete. This lets the
                                                                         ' test show that deleting the customer also removes
                                                                         ' its stored shipping address.
                                                                         StoreDatabase.Execute("INSERT INTO [ShipTo] ([CustomerID], [Name]) SELECT [ID], 'Deleted016' FROM [Customer] WHERE [AccountNumber] = @p0", original)
                                                                         UiDriver.Click(f, "btnDelete")
                                                                     End Sub) _
                .When(Of EditableObjectLookupForm)(Sub(f) UiDriver.Click(f, "ButtonCancel"))
            ' Run calls LookupObjects while the steps above answer each form it shows.
            driver.Run(Sub() process.LookupObjects(Modes))
        End Using
        Assert.Matches("^\d{7}$", original)
        ' Exactly one message was answered with OK, and its text is the one stored under
        ' AccountNumberMustBeUnique.
        Assert.Equal(StoreDatabase.Text("AccountNumberMustBeUnique"), messages.Single())
        ' If maps a Nothing result to DBNull.Value, so either empty result compares equal, while
        ' any ID found for the original number fails the assertion.
        Assert.Equal(DBNull.Value, If(StoreDatabase.Execute("SELECT [ID] FROM [Customer] WHERE [AccountNumber] = @p0", original), DBNull.Value))
        Assert.Equal("Edited", StoreDatabase.Execute("SELECT [FirstName] FROM [Customer] WHERE [AccountNumber] = 'T016COPY'"))
        Assert.Equal(0, CInt(StoreDatabase.Execute("SELECT COUNT(*) FROM [ShipTo] WHERE [Name] = 'Deleted016'")))
    End Sub

    ''' <summary>The lookup lists a customer's company; the find form lists its company and email address.</summary>
    <Fact>
    Public Sub ListedAndFoundCustomerShowsItsCompanyAndEmailAddress()
        ' The fixture customer has both a company and an email address, which the lookup grid and
        ' the find results must show.
        StoreDatabase.Execute("DELETE FROM [Customer] WHERE [AccountNumber] = 'T16EM'")
        StoreDatabase.Execute("INSERT INTO [Customer] ([AccountNumber], [LastName], [Company], [EmailAddress]) VALUES ('T16EM', 'Tester016EM', 'Acme016EM', 'em016@example.com')")
        Dim shown As New List(Of Object)
        Using process As New CustomerLookupProcessController(ConnectionManager.PrimaryConnection)
            Dim driver As New UiDriver()
            driver.When(Of EditableObjectLookupForm)(AddressOf Ready, Sub(f)
                                                                         ' The Company cell is read from the lookup row whose
                                                                         ' account cell is "T16EM", before Find is pressed.
                                                                         shown.Add(UiDriver.Find(Of DataGridView)(f, "lookupDataGridView").Rows.Cast(Of DataGridViewRow)().
                                                                             Single(Function(r) Equals(r.Cells("dgvtbcAccountNumber").Value, "T16EM")).Cells("dgvtbcCompany").Value)
                                                                         UiDriver.Click(f, "FindButton")
                                                                     End Sub) _
                .When(Of FindForm)(Sub(f)
                                      ' The second entry of clbFields is checked before searching
                                      ' for the last name "Tester016EM". The first result row
                                      ' supplies the company and the email.
                                      UiDriver.Find(Of CheckedListBox)(f, "clbFields").SetItemChecked(1, True)
                                      UiDriver.Find(Of ComboBox)(f, "cmbSearch").Text = "Tester016EM"
                                      UiDriver.Click(f, "btnFindNow")
                                      Dim row As DataGridViewRow = UiDriver.Find(Of DataGridView)(f, "rdgvResults").Rows(0)
                                      shown.Add(row.Cells("dgvtbcCompany").Value)
                                      shown.Add(row.Cells("dtvtbcEmail").Value)
                                      UiDriver.Click(f, "btnCancel")
                                  End Sub) _
                .When(Of EditableObjectLookupForm)(Sub(f) UiDriver.Click(f, "ButtonCancel"))
            driver.Run(Sub() process.LookupObjects(Modes))
        End Using
        ' The fixture row is removed before the assertion runs.
        StoreDatabase.Execute("DELETE FROM [Customer] WHERE [AccountNumber] = 'T16EM'")
        ' The values are expected in capture order: the lookup grid's company, then the find
        ' form's company and email.
        Assert.Equal(New Object() {"Acme016EM", "Acme016EM", "em016@example.com"}, shown)
    End Sub

    ''' <summary>
    ''' Every tab of CustomerPropertiesForm loads; the first shipping address is made from the
    ''' billing information and a second one through ShippingAddressPropertiesForm, and both save.
    ''' </summary>
    <Fact>
    Public Sub ShippingAddressesAreAddedOnTheCustomerForm()
        ' Ship-to rows are removed before their customer. The customer is then inserted with
        ' billing fields, among them Company "Acme016".
        StoreDatabase.Execute("DELETE FROM [ShipTo] WHERE [CustomerID] IN (SELECT [ID] FROM [Customer] WHERE [AccountNumber] = 'T16SH')")
        StoreDatabase.Execute("DELETE FROM [Customer] WHERE [AccountNumber] = 'T16SH'")
        StoreDatabase.Execute("INSERT INTO [Customer] ([AccountNumber], [FirstName], [LastName], [Company], [City]) VALUES ('T16SH', 'Ann', 'Tester016', 'Acme016', 'Springfield')")
        Using process As New CustomerLookupProcessController(ConnectionManager.PrimaryConnection)
            Dim driver As New UiDriver()
            driver.When(Of EditableObjectLookupForm)(AddressOf Ready, Sub(f)
                                                                         f.SelectSingleObject(CType(f.DataSource, IEnumerable).Cast(Of Customer)().Single(Function(c) c.AccountNumber = "T16SH"))
                                                                         UiDriver.Click(f, "btnProperties")
                                                                     End Sub) _
                .When(Of CustomerPropertiesForm)(Sub(f)
                                                    ' Each tab is selected in turn, so every page is
                                                    ' loaded once before the shipping tab is chosen.
                                                    Dim tabs As TabControl = UiDriver.Find(Of TabControl)(f, "rtcMain")
                                                    For index As Integer = 0 To tabs.TabCount - 1
                                                        tabs.SelectedIndex = index
                                                    Next
                                                    tabs.SelectedTab = UiDriver.Find(Of TabPage)(f, "tpShippingInformation")
                                                    ' The first New on the shipping tab asks a question.
                                                    ' Answered Yes, it gives an address made from the
                                                    ' billing information; the second New then opens
                                                    ' ShippingAddressPropertiesForm for "Ship016".
                                                    UiDriver.Click(f, "btnNew")
                                                End Sub) _
                .Answer("Yes") _
                .When(Of CustomerPropertiesForm)(Sub(f) UiDriver.Click(f, "btnNew")) _
                .When(Of ShippingAddressPropertiesForm)(Sub(f)
                                                           UiDriver.SetText(f, "txtName", "Ship016")
                                                           UiDriver.Click(f, "btnOk")
                                                       End Sub) _
                .When(Of CustomerPropertiesForm)(Sub(f) UiDriver.Click(f, "btnOk")) _
                .When(Of EditableObjectLookupForm)(Sub(f) UiDriver.Click(f, "ButtonCancel"))
            driver.Run(Sub() process.LookupObjects(Modes))
        End Using
        Dim customerId As Object = StoreDatabase.Execute("SELECT [ID] FROM [Customer] WHERE [AccountNumber] = 'T16SH'")
        ' The address that is not "Ship016" took its Company from the customer, which shows it was
        ' made from the billing information. The customer's ID is passed as @p0.
        Assert.Equal("Acme016", StoreDatabase.Execute("SELECT [Company] FROM [ShipTo] WHERE [CustomerID] = @p0 AND [Name] <> 'Ship016'", customerId))
        ' Exactly one "Ship016" row was saved, so the second address is not doubled.
        Assert.Equal(1, CInt(StoreDatabase.Execute("SELECT COUNT(*) FROM [ShipTo] WHERE [CustomerID] = @p0 AND [Name] = 'Ship016'", customerId)))
    End Sub

    ''' <summary>A listed customer opens on CustomerPropertiesForm with its stored shipping addresses.</summary>
    <Fact>
    Public Sub EditedCustomerShowsItsStoredShippingAddresses()
        StoreDatabase.Execute("DELETE FROM [ShipTo] WHERE [CustomerID] IN (SELECT [ID] FROM [Customer] WHERE [AccountNumber] = 'T16ST')")
        StoreDatabase.Execute("DELETE FROM [Customer] WHERE [AccountNumber] = 'T16ST'")
        StoreDatabase.Execute("INSERT INTO [Customer] ([AccountNumber], [LastName]) VALUES ('T16ST', 'Tester016')")
        StoreDatabase.Execute("INSERT INTO [ShipTo] ([CustomerID], [Name]) SELECT [ID], 'Stored016' FROM [Customer] WHERE [AccountNumber] = 'T16ST'")
        ' Starts at -1, so a handler that never ran cannot pass the count check.
        Dim shown As Integer = -1
        Using process As New CustomerLookupProcessController(ConnectionManager.PrimaryConnection)
            Dim driver As New UiDriver()
            driver.When(Of EditableObjectLookupForm)(AddressOf Ready, Sub(f)
                                                                         f.SelectSingleObject(CType(f.DataSource, IEnumerable).Cast(Of Customer)().Single(Function(c) c.AccountNumber = "T16ST"))
                                                                         UiDriver.Click(f, "btnProperties")
                                                                     End Sub) _
                .When(Of CustomerPropertiesForm)(Sub(f)
                                                    UiDriver.Find(Of TabControl)(f, "rtcMain").SelectedTab = UiDriver.Find(Of TabPage)(f, "tpShippingInformation")
                                                    ' Row count of the shipping grid once its tab is
                                                    ' shown; one stored address must give one row.
                                                    shown = UiDriver.Find(Of DataGridView)(f, "rdgvShippingAddresses").Rows.Count
                                                    UiDriver.Click(f, "btnCancel")
                                                End Sub) _
                .When(Of EditableObjectLookupForm)(Sub(f) UiDriver.Click(f, "ButtonCancel"))
            driver.Run(Sub() process.LookupObjects(Modes))
        End Using
        StoreDatabase.Execute("DELETE FROM [ShipTo] WHERE [Name] = 'Stored016'")
        Assert.Equal(1, shown)
    End Sub

    ''' <summary>A layaway customer that is loaded and saved again keeps its layaway flag.</summary>
    <Fact>
    Public Sub SavedCustomerKeepsItsLayawayFlag()
        StoreDatabase.Execute("DELETE FROM [Customer] WHERE [AccountNumber] = 'T16LA'")
        StoreDatabase.Execute("INSERT INTO [Customer] ([AccountNumber], [LastName], [LayawayCustomer]) VALUES ('T16LA', 'Tester016', 1)")
        ' The customer is loaded and saved through CustomerDataLayer alone, with no form involved.
        Using customers As New DataAccess.CustomerDataLayer(ConnectionManager.PrimaryConnection)
            Dim customer As Customer = customers.GetSingle(CInt(StoreDatabase.Execute("SELECT [ID] FROM [Customer] WHERE [AccountNumber] = 'T16LA'")))
            customer.FirstName = "Edited"
            ' Only FirstName changes, yet the save must still keep the layaway flag as set.
            customers.SaveBusinessObject(customer)
        End Using
        ' Read before the fixture row is deleted, and checked only after that.
        Dim layaway As Object = StoreDatabase.Execute("SELECT [LayawayCustomer] FROM [Customer] WHERE [AccountNumber] = 'T16LA'")
        StoreDatabase.Execute("DELETE FROM [Customer] WHERE [AccountNumber] = 'T16LA'")
        Assert.True(CBool(layaway))
    End Sub

End Class
