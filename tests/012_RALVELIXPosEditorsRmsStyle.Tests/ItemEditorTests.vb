Imports RALVELIX.Common
Imports RALVELIX.Pos.Editors
Imports RALVELIX.Pos.Editors.RmsStyle

''' <summary>
''' Drives ItemEditor through its lookup list and ItemPropertiesForm with UiDriver, then checks the
''' Item, Serial, Alias, Substitute, Department, QuantityDiscount and SupplierList rows that result.
''' Each test builds a code from a letter, 012 and the time to the millisecond, and seeds what it
''' needs with StoreDatabase.Execute. Its Finally deletes the rows that refer to other rows before
''' the rows they point at. Nested dialogs such as the serial prompt, the alias, department and
''' supplier lookups and message boxes are handled by later steps in the same chain. Ready is the
''' readiness check for the first lookup step, here and in CustomerEditorTests.
''' </summary>
Public Class ItemEditorTests

    ''' <summary>
    ''' The first step of each chain waits on this, so the list is not used before the form has
    ''' enabled its New button.
    ''' </summary>
    Friend Shared Function Ready(ByVal form As EntityLookupForm) As Boolean
        Return UiDriver.Find(Of Button)(form, "NewButton").Enabled
    End Function

    <Fact>
    Public Sub NewItemWithASerialNumberIsSavedEditedAndADuplicateLookupCodeIsRefused()
        ' Used both as the lookup code and as the serial number, so the Serial row can be found
        ' and deleted by it.
        Dim code As String = "T012" & DateTime.Now.ToString("HHmmssfff")
        Dim messages As New List(Of String)
        Dim selection As IItem
        Using editor As New ItemEditor(ConnectionManager.PrimaryConnection)
            Dim driver As New UiDriver()
            driver.When(Of EntityLookupForm)(AddressOf Ready, Sub(f) UiDriver.Click(f, "NewButton")) _
                .When(Of ItemPropertiesForm)(Sub(f)
                                                 UiDriver.SetText(f, "txtItemLookupCode", code)
                                                 UiDriver.SetText(f, "txtDescription", "Test item 012")
                                                 ' Price 2.50 and cost 1.25 are typed as text; the
                                                 ' stored Price is checked later as 2.5.
                                                 UiDriver.SetText(f, "rtxtGeneralPrice", "2.50")
                                                 UiDriver.SetText(f, "rtxtGeneralCost", "1.25")
                                                 ' Index 1 picks the second entry in the item type
                                                 ' list. A serial entry is added on the serial tab
                                                 ' before OK, and the chain next expects a plain
                                                 ' prompt form.
                                                 UiDriver.Find(Of ComboBox)(f, "cmbItemType").SelectedIndex = 1
                                                 Dim tabs As TabControl = UiDriver.Find(Of TabControl)(f, "tcMain")
                                                 tabs.SelectedTab = UiDriver.Find(Of TabPage)(f, "tpSerial")
                                                 UiDriver.Click(f, "btnAddSerialEntry")
                                                 UiDriver.Click(f, "btnOk")
                                             End Sub) _
                .When(Of Form)(Function(f) f.GetType() Is GetType(Form),
                               Sub(f)
                                   f.Controls.OfType(Of TextBox)().Single().Text = code
                                   f.AcceptButton.PerformClick()
                               End Sub) _
                .When(Of EntityLookupForm)(Sub(f) UiDriver.Click(f, "PropertiesButton")) _
                .When(Of ItemPropertiesForm)(Sub(f)
                                                 Assert.Equal(code, UiDriver.Find(Of TextBox)(f, "txtItemLookupCode").Text)
                                                 UiDriver.SetText(f, "txtDescription", "Edited 012")
                                                 UiDriver.Click(f, "btnOk")
                                             End Sub) _
                .When(Of EntityLookupForm)(Sub(f) UiDriver.Click(f, "NewButton")) _
                .When(Of ItemPropertiesForm)(Sub(f)
                                                 UiDriver.SetText(f, "txtItemLookupCode", code)
                                                 UiDriver.SetText(f, "txtDescription", "Duplicate")
                                                 UiDriver.Click(f, "btnOk")
                                             End Sub) _
                .Answer("Ok", messages) _
                .When(Of ItemPropertiesForm)(Sub(f) UiDriver.Click(f, "btnCancel")) _
                .When(Of EntityLookupForm)(Sub(f) UiDriver.Click(f, "OkButton"))
            Dim result As IList(Of IItem) = Nothing
            ' result is assigned inside the lambda, so LookupEntities' return value, the items
            ' chosen with OK, is still available after Run.
            driver.Run(Sub() result = editor.LookupEntities(LookupOptions.All))
            ' Single() requires exactly one chosen item, and the next assert requires it to be the
            ' new one.
            selection = result.Single()
            Assert.Equal(code, selection.ItemLookupCode)
        End Using
        Try
            ' The only message is the refusal of the duplicate code. The checks below show the
            ' edit was saved, the price stored as 2.5, the duplicate not stored and the serial
            ' number linked to the item.
            Assert.Equal({"Item lookup code must be unique"}, messages.ToArray())
            Assert.Equal("Edited 012", StoreDatabase.Execute("SELECT [Description] FROM [Item] WHERE [ItemLookupCode] = @p0", code))
            Assert.Equal(2.5D, CDec(StoreDatabase.Execute("SELECT [Price] FROM [Item] WHERE [ItemLookupCode] = @p0", code)))
            Assert.Equal(1, CInt(StoreDatabase.Execute("SELECT COUNT(*) FROM [Item] WHERE [ItemLookupCode] = @p0", code)))
            Assert.Equal(code, StoreDatabase.Execute("SELECT s.[SerialNumber] FROM [Serial] s JOIN [Item] i ON i.[ID] = s.[ItemID] WHERE i.[ItemLookupCode] = @p0", code))
        Finally
            ' The serial row refers to the item by ItemID, so it is deleted first.
            StoreDatabase.Execute("DELETE FROM [Serial] WHERE [SerialNumber] = @p0", code)
            StoreDatabase.Execute("DELETE FROM [Item] WHERE [ItemLookupCode] = @p0", code)
        End Try
    End Sub

    <Fact>
    Public Sub ItemPropertiesFormSavesPricesAliasDepartmentPictureAndSubstitute()
        ' Department name, substitute code (code plus S) and alias (code plus A) all derive from
        ' code, so each can be found and removed.
        Dim code As String = "P012" & DateTime.Now.ToString("HHmmssfff")
        Dim departmentName As String = "Dept " & code
        StoreDatabase.Execute("INSERT INTO [Item] ([ItemLookupCode], [Description], [Price], [Cost]) VALUES (@p0, 'Item 012', 2, 1)", code)
        ' The department code is the first 10 of code's 13 characters; for example, P012093015123
        ' gives P012093015.
        StoreDatabase.Execute("INSERT INTO [Department] ([Name], [Code]) VALUES (@p0, @p1)", departmentName, code.Substring(0, 10))
        StoreDatabase.Execute("INSERT INTO [Item] ([ItemLookupCode], [Description], [Price], [Cost]) VALUES (@p0, 'Substitute 012', 2, 1)", code & "S")
        Try
            Using editor As New ItemEditor(ConnectionManager.PrimaryConnection)
                Dim driver As New UiDriver()
                driver.When(Of EntityLookupForm)(AddressOf Ready,
                                                 Sub(f)
                                                     f.SelectEntity(DirectCast(f.DataSource, IEnumerable(Of ItemSubset)).First(Function(i) i.ItemLookupCode = code))
                                                     UiDriver.Click(f, "PropertiesButton")
                                                 End Sub) _
                    .When(Of ItemPropertiesForm)(Sub(f)
                                                     ' Each tab is selected before its controls are used,
                                                     ' ending on Substitutes before OK.
                                                     Dim tabs As TabControl = UiDriver.Find(Of TabControl)(f, "tcMain")
                                                     tabs.SelectedTab = UiDriver.Find(Of TabPage)(f, "tpPricing")
                                                     UiDriver.SetText(f, "rtxtPriceLevelA", "3.25")
                                                     tabs.SelectedTab = UiDriver.Find(Of TabPage)(f, "tpAliases")
                                                     UiDriver.Click(f, "btnAddAlias")
                                                     tabs.SelectedTab = UiDriver.Find(Of TabPage)(f, "tpGeneral")
                                                     ' The department picker is a selection box, and its
                                                     ' inner btnLookupSelection button opens the
                                                     ' department lookup handled further down the chain.
                                                     UiDriver.Click(UiDriver.Find(Of Control)(f, "rsbDepartment"), "btnLookupSelection")
                                                     tabs.SelectedTab = UiDriver.Find(Of TabPage)(f, "tpSpecial")
                                                     UiDriver.SetText(f, "rsbPictureName", "item012.png")
                                                     tabs.SelectedTab = UiDriver.Find(Of TabPage)(f, "tpSubstitutes")
                                                     UiDriver.Click(f, "btnAddSubstitution")
                                                     UiDriver.Click(f, "btnOk")
                                                 End Sub) _
                    .When(Of AddItemAliasForm)(Sub(f)
                                                   UiDriver.SetText(f, "txtAlias", code & "A")
                                                   UiDriver.Click(f, "btnOk")
                                               End Sub) _
                    .When(Of ItemGroupLookupForm)(Function(f) UiDriver.Find(Of Button)(f, "OkButton").Enabled,
                                                  Sub(f)
                                                      f.SelectEntity(DirectCast(f.DataSource, IEnumerable(Of IDepartment)).First(Function(d) d.Name = departmentName))
                                                      UiDriver.Click(f, "OkButton")
                                                  End Sub) _
                    .When(Of EntityLookupForm)(Function(f) UiDriver.Find(Of Button)(f, "OkButton").Enabled,
                                               Sub(f)
                                                   ' The substitute is chosen from another
                                                   ' EntityLookupForm once its OK button is enabled;
                                                   ' the last step closes the main list.
                                                   f.SelectEntity(DirectCast(f.DataSource, IEnumerable(Of ItemSubset)).First(Function(i) i.ItemLookupCode = code & "S"))
                                                   UiDriver.Click(f, "OkButton")
                                               End Sub) _
                    .When(Of EntityLookupForm)(Sub(f) UiDriver.Click(f, "CloseButton"))
                driver.Run(Sub() editor.LookupEntities(LookupOptions.All))
            End Using
            ' Everything below is checked through the item's ID after the editor is disposed.
            Dim itemId As Integer = CInt(StoreDatabase.Execute("SELECT [ID] FROM [Item] WHERE [ItemLookupCode] = @p0", code))
            Assert.Equal(3.25D, CDec(StoreDatabase.Execute("SELECT [PriceA] FROM [Item] WHERE [ID] = @p0", itemId)))
            Assert.Equal("item012.png", StoreDatabase.Execute("SELECT [PictureName] FROM [Item] WHERE [ID] = @p0", itemId))
            Assert.Equal(departmentName, StoreDatabase.Execute("SELECT d.[Name] FROM [Item] i JOIN [Department] d ON d.[ID] = i.[DepartmentID] WHERE i.[ID] = @p0", itemId))
            Assert.Equal(code & "A", StoreDatabase.Execute("SELECT [Alias] FROM [Alias] WHERE [ItemID] = @p0", itemId))
            Assert.Equal(code & "S", StoreDatabase.Execute("SELECT i.[ItemLookupCode] FROM [Substitute] s JOIN [Item] i ON i.[ID] = s.[SubstituteItemID] WHERE s.[ItemID] = @p0", itemId))
        Finally
            ' Alias and Substitute rows go first, then both items, then the department.
            StoreDatabase.Execute("DELETE FROM [Alias] WHERE [Alias] = @p0", code & "A")
            StoreDatabase.Execute("DELETE s FROM [Substitute] s JOIN [Item] i ON i.[ID] = s.[ItemID] WHERE i.[ItemLookupCode] = @p0", code)
            StoreDatabase.Execute("DELETE FROM [Item] WHERE [ItemLookupCode] IN (@p0, @p1)", code, code & "S")
            StoreDatabase.Execute("DELETE FROM [Department] WHERE [Name] = @p0", departmentName)
        End Try
    End Sub

    <Fact>
    Public Sub AnExistingItemShowsItsMarginAndSerialNumbersAndSavesQuantityPricing()
        Dim code As String = "Q012" & DateTime.Now.ToString("HHmmssfff")
        ' Price 4 and cost 2 fix the margin that is shown. ItemType 1 and one Serial row numbered
        ' with the code give the serial grid a single entry.
        StoreDatabase.Execute("INSERT INTO [Item] ([ItemLookupCode], [Description], [Price], [Cost], [ItemType]) VALUES (@p0, 'Quantity 012', 4, 2, 1)", code)
        Dim itemId As Integer = CInt(StoreDatabase.Execute("SELECT [ID] FROM [Item] WHERE [ItemLookupCode] = @p0", code))
        StoreDatabase.Execute("INSERT INTO [Serial] ([ItemID], [SerialNumber]) VALUES (@p0, @p1)", itemId, code)
        Dim margins As New List(Of String)
        Dim serialNumbers As New List(Of Object)
        ' Shared by both main-lookup steps: it selects the seeded item and opens it.
        Dim open As Action(Of EntityLookupForm) = Sub(f)
                                                      f.SelectEntity(DirectCast(f.DataSource, IEnumerable(Of ItemSubset)).First(Function(i) i.ItemLookupCode = code))
                                                      UiDriver.Click(f, "PropertiesButton")
                                                  End Sub
        Try
            Using editor As New ItemEditor(ConnectionManager.PrimaryConnection)
                Dim driver As New UiDriver()
                driver.When(Of EntityLookupForm)(AddressOf Ready, open) _
                    .When(Of ItemPropertiesForm)(Sub(f)
                                                     ' The margin text is recorded before anything is
                                                     ' changed.
                                                     margins.Add(UiDriver.Find(Of Control)(f, "rtxtGeneralProfitMargin").Text)
                                                     Dim tabs As TabControl = UiDriver.Find(Of TabControl)(f, "tcMain")
                                                     tabs.SelectedTab = UiDriver.Find(Of TabPage)(f, "tpSerial")
                                                     serialNumbers.AddRange(UiDriver.Find(Of DataGridView)(f, "dgvSerialNumbers").Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(0).Value))
                                                     tabs.SelectedTab = UiDriver.Find(Of TabPage)(f, "tpDiscounts")
                                                     UiDriver.Find(Of RadioButton)(f, "rdoQuantityPricing").Checked = True
                                                     Dim table As DataGridView = UiDriver.Find(Of DataGridView)(f, "dgvPricingTable")
                                                     ' Quantity pricing is chosen and row 0 of the
                                                     ' pricing table becomes quantity 5 at 3.50.
                                                     table.Rows(0).Cells("Quantity").Value = 5.0R
                                                     table.Rows(0).Cells("Price").Value = 3.5D
                                                     UiDriver.Click(f, "btnOk")
                                                 End Sub) _
                    .When(Of EntityLookupForm)(open) _
                    .When(Of ItemPropertiesForm)(Sub(f)
                                                     ' On reopening, quantity pricing must still be
                                                     ' selected, which shows it was saved; row 0's price
                                                     ' is then changed to 3.25.
                                                     UiDriver.Find(Of TabControl)(f, "tcMain").SelectedTab = UiDriver.Find(Of TabPage)(f, "tpDiscounts")
                                                     Assert.True(UiDriver.Find(Of RadioButton)(f, "rdoQuantityPricing").Checked)
                                                     UiDriver.Find(Of DataGridView)(f, "dgvPricingTable").Rows(0).Cells("Price").Value = 3.25D
                                                     UiDriver.Click(f, "btnOk")
                                                 End Sub) _
                    .When(Of EntityLookupForm)(Sub(f) UiDriver.Click(f, "CloseButton"))
                driver.Run(Sub() editor.LookupEntities(LookupOptions.All))
            End Using
            ' With price 4 and cost 2, (4 - 2) / 4 × 100 = 50, so the margin is taken on price; a
            ' markup on cost would give 100. The expected text is 50 formatted N3 in the current
            ' culture, compared after the percent symbol is removed and spaces are trimmed.
            Assert.Equal(50D.ToString("N3"), margins.Single().Replace(Globalization.CultureInfo.CurrentCulture.NumberFormat.PercentSymbol, "").Trim())
            ' Exactly one value comes from the serial grid's first column: the seeded serial
            ' number.
            Assert.Equal({CObj(code)}, serialNumbers.ToArray())
            Dim discountId As Object = StoreDatabase.Execute("SELECT [QuantityDiscountID] FROM [Item] WHERE [ID] = @p0", itemId)
            ' The discount the item now points to must have Type 0, quantity 5 and the edited
            ' price 3.25, not the first 3.5.
            Assert.Equal(1, CInt(StoreDatabase.Execute("SELECT COUNT(*) FROM [QuantityDiscount] WHERE [ID] = @p0 AND [Type] = 0 AND [Quantity1] = 5 AND [Price1] = 3.25", discountId)))
        Finally
            ' The discount is found through the item, so it must be deleted before the item row.
            StoreDatabase.Execute("DELETE FROM [QuantityDiscount] WHERE [ID] = (SELECT [QuantityDiscountID] FROM [Item] WHERE [ID] = @p0)", itemId)
            StoreDatabase.Execute("DELETE FROM [Serial] WHERE [ItemID] = @p0", itemId)
            StoreDatabase.Execute("DELETE FROM [Item] WHERE [ID] = @p0", itemId)
        End Try
    End Sub

    <Fact>
    Public Sub AnItemWithoutCostKeepsItsPriceWhenItsMarginIsLeft()
        Dim code As String = "Z012" & DateTime.Now.ToString("HHmmssfff")
        ' Cost 0 with price 4; the test expects that entering and leaving the margin box without
        ' typing keeps the price at 4.
        StoreDatabase.Execute("INSERT INTO [Item] ([ItemLookupCode], [Description], [Price], [Cost]) VALUES (@p0, 'No cost 012', 4, 0)", code)
        Try
            Using editor As New ItemEditor(ConnectionManager.PrimaryConnection)
                Dim driver As New UiDriver()
                driver.When(Of EntityLookupForm)(AddressOf Ready,
                                                 Sub(f)
                                                     f.SelectEntity(DirectCast(f.DataSource, IEnumerable(Of ItemSubset)).First(Function(i) i.ItemLookupCode = code))
                                                     UiDriver.Click(f, "PropertiesButton")
                                                 End Sub) _
                    .When(Of ItemPropertiesForm)(Sub(f)
                                                     ' Setting ActiveControl to the margin box and then
                                                     ' to the description moves focus as tabbing would,
                                                     ' so the margin box gets its enter and leave
                                                     ' handling with no edit.
                                                     f.ActiveControl = UiDriver.Find(Of Control)(f, "rtxtGeneralProfitMargin")
                                                     f.ActiveControl = UiDriver.Find(Of Control)(f, "txtDescription")
                                                     UiDriver.Click(f, "btnOk")
                                                 End Sub) _
                    .When(Of EntityLookupForm)(Sub(f) UiDriver.Click(f, "CloseButton"))
                driver.Run(Sub() editor.LookupEntities(LookupOptions.All))
            End Using
            Assert.Equal(4D, CDec(StoreDatabase.Execute("SELECT [Price] FROM [Item] WHERE [ItemLookupCode] = @p0", code)))
        Finally
            StoreDatabase.Execute("DELETE FROM [Item] WHERE [ItemLookupCode] = @p0", code)
        End Try
    End Sub

    <Fact>
    Public Sub AnItemIsCopiedUnderANewLookupCodeAndDeleted()
        Dim code As String = "K012" & DateTime.Now.ToString("HHmmssfff")
        StoreDatabase.Execute("INSERT INTO [Item] ([ItemLookupCode], [Description], [Price], [Cost]) VALUES (@p0, 'Copied 012', 4, 2)", code)
        Try
            Using editor As New ItemEditor(ConnectionManager.PrimaryConnection)
                Dim driver As New UiDriver()
                driver.When(Of EntityLookupForm)(AddressOf Ready,
                                                 Sub(f)
                                                     f.SelectEntity(DirectCast(f.DataSource, IEnumerable(Of ItemSubset)).First(Function(i) i.ItemLookupCode = code))
                                                     ' CopyButton opens ItemPropertiesForm filled from
                                                     ' the selected item, as the description assert
                                                     ' shows, and saving it under code plus C creates a
                                                     ' second item.
                                                     UiDriver.Click(f, "CopyButton")
                                                 End Sub) _
                    .When(Of ItemPropertiesForm)(Sub(f)
                                                     Assert.Equal("Copied 012", UiDriver.Find(Of TextBox)(f, "txtDescription").Text)
                                                     UiDriver.SetText(f, "txtItemLookupCode", code & "C")
                                                     UiDriver.Click(f, "btnOk")
                                                 End Sub) _
                    .When(Of EntityLookupForm)(Sub(f)
                                                   f.SelectEntity(DirectCast(f.DataSource, IEnumerable(Of ItemSubset)).First(Function(i) i.ItemLookupCode = code))
                                                   ' Deletes the original, and the confirmation
                                                   ' question is answered Yes.
                                                   UiDriver.Click(f, "DeleteButton")
                                               End Sub) _
                    .Answer("Yes") _
                    .When(Of EntityLookupForm)(Sub(f) UiDriver.Click(f, "CloseButton"))
                driver.Run(Sub() editor.LookupEntities(LookupOptions.All))
            End Using
            Assert.Equal(0, CInt(StoreDatabase.Execute("SELECT COUNT(*) FROM [Item] WHERE [ItemLookupCode] = @p0", code)))
            Assert.Equal("Copied 012", StoreDatabase.Execute("SELECT [Description] FROM [Item] WHERE [ItemLookupCode] = @p0", code & "C"))
            Assert.Equal(4D, CDec(StoreDatabase.Execute("SELECT [Price] FROM [Item] WHERE [ItemLookupCode] = @p0", code & "C")))
        Finally
            ' Both codes are removed in case the test stopped before the delete or the copy.
            StoreDatabase.Execute("DELETE FROM [Item] WHERE [ItemLookupCode] IN (@p0, @p1)", code, code & "C")
        End Try
    End Sub

    <Fact>
    Public Sub ASupplierAddedAndDeletedOrCancelledIsNotSaved()
        Dim code As String = "V012" & DateTime.Now.ToString("HHmmssfff")
        StoreDatabase.Execute("INSERT INTO [Item] ([ItemLookupCode], [Description], [Price], [Cost]) VALUES (@p0, 'Supplied 012', 2, 1)", code)
        ' Item and supplier are seeded unlinked; the supplier's name and code are both the code,
        ' passed once as @p0.
        StoreDatabase.Execute("INSERT INTO [Supplier] ([SupplierName], [Code]) VALUES (@p0, @p0)", code)
        Try
            Using editor As New ItemEditor(ConnectionManager.PrimaryConnection)
                Dim driver As New UiDriver()
                driver.When(Of EntityLookupForm)(AddressOf Ready,
                                                 Sub(f)
                                                     f.SelectEntity(DirectCast(f.DataSource, IEnumerable(Of ItemSubset)).First(Function(i) i.ItemLookupCode = code))
                                                     UiDriver.Click(f, "PropertiesButton")
                                                 End Sub) _
                    .When(Of ItemPropertiesForm)(Sub(f)
                                                     ' First pass: a supplier entry is added, then
                                                     ' deleted, and the dialog saved with OK; the chain
                                                     ' then expects the supplier lookup and a question
                                                     ' answered Yes.
                                                     UiDriver.Find(Of TabControl)(f, "tcMain").SelectedTab = UiDriver.Find(Of TabPage)(f, "tpSuppliers")
                                                     UiDriver.Click(f, "btnAddSupplier")
                                                     UiDriver.Click(f, "btnDeleteSupplier")
                                                     UiDriver.Click(f, "btnOk")
                                                 End Sub) _
                    .When(Of EntityLookupForm)(Function(f) UiDriver.Find(Of Button)(f, "OkButton").Enabled,
                                               Sub(f)
                                                   f.SelectEntity(DirectCast(f.DataSource, IEnumerable(Of ISupplier)).First(Function(s) s.Code = code))
                                                   UiDriver.Click(f, "OkButton")
                                               End Sub) _
                    .Answer("Yes") _
                    .When(Of EntityLookupForm)(Sub(f) UiDriver.Click(f, "PropertiesButton")) _
                    .When(Of ItemPropertiesForm)(Sub(f)
                                                     ' Second pass: a supplier is added and the dialog
                                                     ' cancelled.
                                                     UiDriver.Find(Of TabControl)(f, "tcMain").SelectedTab = UiDriver.Find(Of TabPage)(f, "tpSuppliers")
                                                     UiDriver.Click(f, "btnAddSupplier")
                                                     UiDriver.Click(f, "btnCancel")
                                                 End Sub) _
                    .When(Of EntityLookupForm)(Function(f) UiDriver.Find(Of Button)(f, "OkButton").Enabled,
                                               Sub(f)
                                                   f.SelectEntity(DirectCast(f.DataSource, IEnumerable(Of ISupplier)).First(Function(s) s.Code = code))
                                                   UiDriver.Click(f, "OkButton")
                                               End Sub) _
                    .When(Of EntityLookupForm)(Sub(f) UiDriver.Click(f, "PropertiesButton")) _
                    .When(Of ItemPropertiesForm)(Sub(f) UiDriver.Click(f, "btnOk")) _
                    .When(Of EntityLookupForm)(Sub(f) UiDriver.Click(f, "CloseButton"))
                driver.Run(Sub() editor.LookupEntities(LookupOptions.All))
            End Using
            Assert.Equal(0, CInt(StoreDatabase.Execute("SELECT COUNT(*) FROM [SupplierList] l JOIN [Supplier] s ON s.[ID] = l.[SupplierID] WHERE s.[Code] = @p0", code)))
        Finally
            ' SupplierList rows go first, then the supplier, then the item.
            StoreDatabase.Execute("DELETE l FROM [SupplierList] l JOIN [Supplier] s ON s.[ID] = l.[SupplierID] WHERE s.[Code] = @p0", code)
            StoreDatabase.Execute("DELETE FROM [Supplier] WHERE [Code] = @p0", code)
            StoreDatabase.Execute("DELETE FROM [Item] WHERE [ItemLookupCode] = @p0", code)
        End Try
    End Sub

    <Fact>
    Public Sub ACopyListsTheCopiedSupplierEntryAndRefusesItAgain()
        Dim code As String = "W012" & DateTime.Now.ToString("HHmmssfff")
        StoreDatabase.Execute("INSERT INTO [Item] ([ItemLookupCode], [Description], [Price], [Cost]) VALUES (@p0, 'Supplied 012', 2, 1)", code)
        StoreDatabase.Execute("INSERT INTO [Supplier] ([SupplierName], [Code]) VALUES (@p0, @p0)", code)
        ' The WHERE on both codes picks exactly one pair from the cross join, giving one
        ' SupplierList row that links the seeded item to the seeded supplier.
        StoreDatabase.Execute("INSERT INTO [SupplierList] ([ItemID], [SupplierID]) SELECT i.[ID], s.[ID] FROM [Item] i, [Supplier] s WHERE i.[ItemLookupCode] = @p0 AND s.[Code] = @p0", code)
        Dim messages As New List(Of String)
        Try
            Using editor As New ItemEditor(ConnectionManager.PrimaryConnection)
                Dim driver As New UiDriver()
                driver.When(Of EntityLookupForm)(AddressOf Ready,
                                                 Sub(f)
                                                     f.SelectEntity(DirectCast(f.DataSource, IEnumerable(Of ItemSubset)).First(Function(i) i.ItemLookupCode = code))
                                                     UiDriver.Click(f, "CopyButton")
                                                 End Sub) _
                    .When(Of ItemPropertiesForm)(Sub(f)
                                                     UiDriver.SetText(f, "txtItemLookupCode", code & "C")
                                                     UiDriver.Find(Of TabControl)(f, "tcMain").SelectedTab = UiDriver.Find(Of TabPage)(f, "tpSuppliers")
                                                     ' The copy already lists the original's supplier
                                                     ' entry before anything is added.
                                                     Assert.Equal(1, UiDriver.Find(Of DataGridView)(f, "dgvSupplierList").Rows.Count)
                                                     ' Adding the same supplier again is refused with the
                                                     ' message collected below, and the copy is saved
                                                     ' holding only the copied entry, as the final count
                                                     ' shows.
                                                     UiDriver.Click(f, "btnAddSupplier")
                                                     UiDriver.Click(f, "btnOk")
                                                 End Sub) _
                    .When(Of EntityLookupForm)(Function(f) UiDriver.Find(Of Button)(f, "OkButton").Enabled,
                                               Sub(f)
                                                   f.SelectEntity(DirectCast(f.DataSource, IEnumerable(Of ISupplier)).First(Function(s) s.Code = code))
                                                   UiDriver.Click(f, "OkButton")
                                               End Sub) _
                    .Answer("Ok", messages) _
                    .When(Of EntityLookupForm)(Sub(f) UiDriver.Click(f, "CloseButton"))
                driver.Run(Sub() editor.LookupEntities(LookupOptions.All))
            End Using
            Assert.Equal({"Supplier entry exists for item."}, messages.ToArray())
            Assert.Equal(1, CInt(StoreDatabase.Execute("SELECT COUNT(*) FROM [SupplierList] l JOIN [Item] i ON i.[ID] = l.[ItemID] WHERE i.[ItemLookupCode] = @p0", code & "C")))
        Finally
            ' Deleting by supplier code removes the entries of both the original and the copy.
            StoreDatabase.Execute("DELETE l FROM [SupplierList] l JOIN [Supplier] s ON s.[ID] = l.[SupplierID] WHERE s.[Code] = @p0", code)
            StoreDatabase.Execute("DELETE FROM [Supplier] WHERE [Code] = @p0", code)
            StoreDatabase.Execute("DELETE FROM [Item] WHERE [ItemLookupCode] IN (@p0, @p1)", code, code & "C")
        End Try
    End Sub

    <Fact>
    Public Sub ASupplierRefusedAsADuplicateIsNotSaved()
        Dim code As String = "U012" & DateTime.Now.ToString("HHmmssfff")
        StoreDatabase.Execute("INSERT INTO [Item] ([ItemLookupCode], [Description], [Price], [Cost]) VALUES (@p0, 'Supplied 012', 2, 1)", code)
        StoreDatabase.Execute("INSERT INTO [Supplier] ([SupplierName], [Code]) VALUES (@p0, @p0)", code)
        Dim messages As New List(Of String)
        ' Used by both supplier-lookup steps below: the first Add is accepted, and the second
        ' picks the same supplier and is refused as a duplicate.
        Dim pickSupplier As Action(Of EntityLookupForm) =
            Sub(f)
                f.SelectEntity(DirectCast(f.DataSource, IEnumerable(Of ISupplier)).First(Function(s) s.Code = code))
                UiDriver.Click(f, "OkButton")
            End Sub
        Try
            Using editor As New ItemEditor(ConnectionManager.PrimaryConnection)
                Dim driver As New UiDriver()
                driver.When(Of EntityLookupForm)(AddressOf Ready,
                                                 Sub(f)
                                                     f.SelectEntity(DirectCast(f.DataSource, IEnumerable(Of ItemSubset)).First(Function(i) i.ItemLookupCode = code))
                                                     UiDriver.Click(f, "PropertiesButton")
                                                 End Sub) _
                    .When(Of ItemPropertiesForm)(Sub(f)
                                                     UiDriver.Find(Of TabControl)(f, "tcMain").SelectedTab = UiDriver.Find(Of TabPage)(f, "tpSuppliers")
                                                     UiDriver.Click(f, "btnAddSupplier")
                                                     UiDriver.Click(f, "btnAddSupplier")
                                                     UiDriver.Click(f, "btnOk")
                                                 End Sub) _
                    .When(Of EntityLookupForm)(Function(f) UiDriver.Find(Of Button)(f, "OkButton").Enabled, pickSupplier) _
                    .When(Of EntityLookupForm)(Function(f) UiDriver.Find(Of Button)(f, "OkButton").Enabled, pickSupplier) _
                    .Answer("Ok", messages) _
                    .When(Of EntityLookupForm)(Sub(f) UiDriver.Click(f, "CloseButton"))
                driver.Run(Sub() editor.LookupEntities(LookupOptions.All))
            End Using
            ' Exactly one refusal and exactly one saved entry for this supplier.
            Assert.Equal({"Supplier entry exists for item."}, messages.ToArray())
            Assert.Equal(1, CInt(StoreDatabase.Execute("SELECT COUNT(*) FROM [SupplierList] l JOIN [Supplier] s ON s.[ID] = l.[SupplierID] WHERE s.[Code] = @p0", code)))
        Finally
            StoreDatabase.Execute("DELETE l FROM [SupplierList] l JOIN [Supplier] s ON s.[ID] = l.[SupplierID] WHERE s.[Code] = @p0", code)
            StoreDatabase.Execute("DELETE FROM [Supplier] WHERE [Code] = @p0", code)
            StoreDatabase.Execute("DELETE FROM [Item] WHERE [ItemLookupCode] = @p0", code)
        End Try
    End Sub

End Class
