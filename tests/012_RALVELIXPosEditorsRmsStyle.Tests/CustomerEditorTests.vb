Imports RALVELIX.Common
Imports RALVELIX.Pos.Editors
Imports RALVELIX.Pos.Editors.RmsStyle

''' <summary>
''' Drives CustomerEditor through its lookup list and CustomerPropertiesForm with UiDriver, then
''' reads the Customer and ShipTo tables back to check what was saved. Each chain lists, in order,
''' the form type to act on, an optional readiness check and the action. Answer replies to a message
''' box with the named button and, when given a list, collects the box's text for the asserts. Test
''' rows are keyed by a last name or account number made unique with the time to the millisecond,
''' and Finally deletes them.
''' </summary>
Public Class CustomerEditorTests

    <Fact>
    Public Sub NewCustomerGetsTheNextAccountNumberIsEditedAgainAndADuplicateNumberIsRefused()
        Dim lastName As String = "T012" & DateTime.Now.ToString("HHmmssfff")
        ' Read before the editor runs, so the generated account number can be checked to be seven
        ' digits and greater than this value.
        Dim nextNumber As Integer = CInt(StoreDatabase.Execute("SELECT [NextAutoAccountNumber] FROM [Configuration] WHERE [ID] = 1"))
        Dim messages As New List(Of String)
        Dim generated As String = Nothing
        Try
            Using editor As New CustomerEditor(ConnectionManager.PrimaryConnection)
                Dim driver As New UiDriver()
                ' The first lookup step waits for ItemEditorTests.Ready; a new customer is saved
                ' with only a last name, and the question about generating an account number is
                ' answered Yes.
                driver.When(Of EntityLookupForm)(AddressOf ItemEditorTests.Ready, Sub(f) UiDriver.Click(f, "NewButton")) _
                    .When(Of CustomerPropertiesForm)(Sub(f)
                                                         UiDriver.SetText(f, "txtLastName", lastName)
                                                         UiDriver.Click(f, "btnOk")
                                                     End Sub) _
                    .Answer("Yes", messages) _
                    .When(Of EntityLookupForm)(Sub(f)
                                                   ' The generated number is read back by the unique
                                                   ' last name, and that row is then selected in the
                                                   ' list and reopened so its company can be changed.
                                                   generated = CStr(StoreDatabase.Execute("SELECT [AccountNumber] FROM [Customer] WHERE [LastName] = @p0", lastName))
                                                   f.SelectEntity(DirectCast(f.DataSource, IEnumerable(Of CustomerSubset)).First(Function(c) c.AccountNumber = generated))
                                                   UiDriver.Click(f, "PropertiesButton")
                                               End Sub) _
                    .When(Of CustomerPropertiesForm)(Sub(f)
                                                         UiDriver.SetText(f, "txtCompany", "Edited 012")
                                                         UiDriver.Click(f, "btnOk")
                                                     End Sub) _
                    .When(Of EntityLookupForm)(Sub(f) UiDriver.Click(f, "NewButton")) _
                    .When(Of CustomerPropertiesForm)(Sub(f)
                                                         ' A second new customer reuses the generated number;
                                                         ' the uniqueness message is acknowledged and the
                                                         ' dialog cancelled, so only one row with this last
                                                         ' name may exist.
                                                         UiDriver.SetText(f, "txtAccountNumber", generated)
                                                         UiDriver.SetText(f, "txtLastName", lastName)
                                                         UiDriver.Click(f, "btnOk")
                                                     End Sub) _
                    .Answer("Ok", messages) _
                    .When(Of CustomerPropertiesForm)(Sub(f) UiDriver.Click(f, "btnCancel")) _
                    .When(Of EntityLookupForm)(Sub(f) UiDriver.Click(f, "CloseButton"))
                driver.Run(Sub() editor.LookupEntities(LookupOptions.All))
            End Using
            ' Messages arrive in order: the generation question first, then the uniqueness
            ' refusal.
            Assert.Equal({"Generate account number?", "Account number must be unique."}, messages.ToArray())
            Assert.Matches("^\d{7}$", generated)
            Assert.True(CInt(generated) > nextNumber)
            Assert.Equal(1, CInt(StoreDatabase.Execute("SELECT COUNT(*) FROM [Customer] WHERE [LastName] = @p0", lastName)))
            Assert.Equal("Edited 012", StoreDatabase.Execute("SELECT [Company] FROM [Customer] WHERE [LastName] = @p0", lastName))
        Finally
            StoreDatabase.Execute("DELETE FROM [Customer] WHERE [LastName] = @p0", lastName)
        End Try
    End Sub

    <Fact>
    Public Sub AShipToAddressIsAddedToACustomerAndThePurchaseHistoryShown()
        Dim account As String = "S012" & DateTime.Now.ToString("HHmmssfff")
        ' Only account number and last name are inserted; the editor must still list the row under
        ' this account.
        StoreDatabase.Execute("INSERT INTO [Customer] ([AccountNumber], [LastName]) VALUES (@p0, 'Shipping 012')", account)
        Try
            Using editor As New CustomerEditor(ConnectionManager.PrimaryConnection)
                Dim driver As New UiDriver()
                driver.When(Of EntityLookupForm)(AddressOf ItemEditorTests.Ready,
                                                 Sub(f)
                                                     f.SelectEntity(DirectCast(f.DataSource, IEnumerable(Of CustomerSubset)).First(Function(c) c.AccountNumber = account))
                                                     UiDriver.Click(f, "PropertiesButton")
                                                 End Sub) _
                    .When(Of CustomerPropertiesForm)(Sub(f)
                                                         ' The shipping tab is selected before its New button
                                                         ' is clicked, and the purchase history page is shown
                                                         ' before OK. The chain then expects a question
                                                         ' answered No and the ShipToPropertiesForm, where
                                                         ' name and city are entered.
                                                         Dim tabs As TabControl = UiDriver.Find(Of TabControl)(f, "rtcMain")
                                                         tabs.SelectedTab = UiDriver.Find(Of TabPage)(f, "tpShippingInformation")
                                                         UiDriver.Click(f, "btnNew")
                                                         tabs.SelectedTab = UiDriver.Find(Of TabPage)(f, "tpPurchaseHistory")
                                                         UiDriver.Click(f, "btnOk")
                                                     End Sub) _
                    .Answer("No") _
                    .When(Of ShipToPropertiesForm)(Sub(f)
                                                       UiDriver.SetText(f, "txtName", "Home 012")
                                                       UiDriver.SetText(f, "txtCity", "Springfield")
                                                       UiDriver.Click(f, "btnOk")
                                                   End Sub) _
                    .When(Of EntityLookupForm)(Sub(f) UiDriver.Click(f, "CloseButton"))
                driver.Run(Sub() editor.LookupEntities(LookupOptions.All))
            End Using
            ' The new address is found through its CustomerID link to this account and its name.
            Assert.Equal("Springfield", StoreDatabase.Execute("SELECT s.[City] FROM [ShipTo] s JOIN [Customer] c ON c.[ID] = s.[CustomerID] WHERE c.[AccountNumber] = @p0 AND s.[Name] = 'Home 012'", account))
        Finally
            ' Ship-to rows are removed through the join before the customer whose ID they refer
            ' to.
            StoreDatabase.Execute("DELETE s FROM [ShipTo] s JOIN [Customer] c ON c.[ID] = s.[CustomerID] WHERE c.[AccountNumber] = @p0", account)
            StoreDatabase.Execute("DELETE FROM [Customer] WHERE [AccountNumber] = @p0", account)
        End Try
    End Sub

    <Fact>
    Public Sub AnEditedCustomerIsShownInTheListAsSavedWhenTheDialogReturns()
        Dim account As String = "U012" & DateTime.Now.ToString("HHmmssfff")
        ' Starts with phone 555-0100, so the grid first paints the old number.
        StoreDatabase.Execute("INSERT INTO [Customer] ([AccountNumber], [LastName], [PhoneNumber]) VALUES (@p0, 'Before 012', '555-0100')", account)
        Dim painted As String = Nothing
        Dim shown As String = Nothing
        Try
            Using editor As New CustomerEditor(ConnectionManager.PrimaryConnection)
                Dim driver As New UiDriver()
                driver.When(Of EntityLookupForm)(AddressOf ItemEditorTests.Ready,
                                                 Sub(f)
                                                     ' The list is the lookup's own data source, and the
                                                     ' test takes the customer's index in it as its grid
                                                     ' row.
                                                     Dim customers = DirectCast(f.DataSource, IList(Of CustomerSubset))
                                                     Dim row As Integer = customers.IndexOf(customers.First(Function(c) c.AccountNumber = account))
                                                     Dim grid As DataGridView = UiDriver.Find(Of DataGridView)(f, "LookupDataGridView")
                                                     ' What the screen last got in the row's phone cell: a paint draws only inside its clip.
                                                     AddHandler grid.CellPainting,
                                                         Sub(sender, e)
                                                             If e.RowIndex = row AndAlso e.ColumnIndex = grid.Columns("PhoneNumber").Index AndAlso e.ClipBounds.IntersectsWith(e.CellBounds) Then painted = CStr(e.FormattedValue)
                                                         End Sub
                                                     f.SelectEntity(customers(row))
                                                     UiDriver.Click(f, "PropertiesButton")
                                                 End Sub) _
                    .When(Of CustomerPropertiesForm)(Sub(f)
                                                         UiDriver.SetText(f, "txtPhoneNumber", "555-0199")
                                                         UiDriver.Click(f, "btnOk")
                                                     End Sub) _
                    .When(Of EntityLookupForm)(Sub(f)
                                                   ' Runs once the lookup is back after the dialog's
                                                   ' OK. At that point painted holds what the phone
                                                   ' cell last drew, so the second assert shows that
                                                   ' the list was repainted with the saved value, not
                                                   ' only that the database changed.
                                                   shown = painted
                                                   UiDriver.Click(f, "CloseButton")
                                               End Sub)
                driver.Run(Sub() editor.LookupEntities(LookupOptions.All))
            End Using
            Assert.Equal("555-0199", StoreDatabase.Execute("SELECT [PhoneNumber] FROM [Customer] WHERE [AccountNumber] = @p0", account))
            Assert.Equal("555-0199", shown)
        Finally
            StoreDatabase.Execute("DELETE FROM [Customer] WHERE [AccountNumber] = @p0", account)
        End Try
    End Sub

End Class
