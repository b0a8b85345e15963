Imports System.Collections
Imports RALVELIX.Common
Imports RALVELIX.Common.Forms
Imports RALVELIX.PosObjects
Imports RALVELIX.PosObjects.DataAccess
Imports RALVELIX.PosObjects.Forms
Imports RALVELIX.PosObjects.Processes
Imports RALVELIX.PosObjects.ReadOnly

''' <summary>
''' The item lookup and ItemPropertiesForm, driven as an add-in drives them. Every row made here
''' has a lookup code starting with this run's prefix and is removed afterwards.
''' </summary>
Public Class ItemTests
    Implements IDisposable

    ''' <summary>
    ''' The three flags are joined with Or, so one value carries editing, Find and Copy. Every
    ''' LookupObjects call in this class passes it.
    ''' </summary>
    Private Const Modes As LookupProcessModes = LookupProcessModes.Editable Or LookupProcessModes.EnableFind Or LookupProcessModes.EnableCopy
    ''' <summary>
    ''' The prefix is the tick count modulo 100000000, so it has at most eight digits after "T016I".
    ''' Ticks ending in 12345678 give "T016I12345678". xUnit builds a new instance of the class for
    ''' each test, so each test gets its own prefix and Dispose runs after it. The prefix differs
    ''' from the "T016M" codes used elsewhere, so this cleanup leaves those rows alone.
    ''' </summary>
    Private ReadOnly m_Prefix As String = "T016I" & (DateTime.Now.Ticks Mod 100000000).ToString()

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Child rows are found through a subquery on Item. They must be deleted before the Item
        ' rows further down, or the subquery would find no IDs and leave these rows behind.
        For Each table As String In New String() {"Alias", "Substitute", "SupplierList", "Serial"}
            StoreDatabase.Execute("DELETE FROM [" & table & "] WHERE [ItemID] IN (SELECT [ID] FROM [Item] WHERE [ItemLookupCode] LIKE @p0)", m_Prefix & "%")
        Next
        ' Quantity discounts made through the form are matched by their Description rather than
        ' through the item.
        StoreDatabase.Execute("DELETE FROM [QuantityDiscount] WHERE [Description] LIKE @p0", m_Prefix & "%")
        ' LIKE covers both supplier codes the tests insert: the bare prefix and the prefix plus
        ' "O".
        StoreDatabase.Execute("DELETE FROM [Supplier] WHERE [Code] LIKE @p0", m_Prefix & "%")
        ' The department code is the bare prefix, so an exact match is enough here.
        StoreDatabase.Execute("DELETE FROM [Department] WHERE [Code] = @p0", m_Prefix)
        ' The message title is the prefix plus "MSG", as inserted by the properties test.
        StoreDatabase.Execute("DELETE FROM [ItemMessage] WHERE [Title] = @p0", m_Prefix & "MSG")
        ' Item rows go last among the item-linked deletes, since the child-table subqueries above
        ' depend on them.
        StoreDatabase.Execute("DELETE FROM [Item] WHERE [ItemLookupCode] LIKE @p0", m_Prefix & "%")
        ' The Find test inserts captions that start with the prefix, so LIKE removes exactly
        ' those.
        StoreDatabase.Execute("DELETE FROM [CustomCaption] WHERE [Caption] LIKE @p0", m_Prefix & "%")
    End Sub

    Private Function NewItem(ByVal suffix As String, Optional ByVal inactive As Boolean = False) As Item
        Using items As New ItemDataLayer(ConnectionManager.PrimaryConnection)
            ' Each item gets the same text as both lookup code and description, plus a nonzero
            ' price. Tests locate it afterwards by prefix plus suffix.
            Dim item As New Item With {.ItemLookupCode = m_Prefix & suffix, .Description = m_Prefix & suffix, .Inactive = inactive, .Price = 2.5D}
            ' The tests use the object returned here, not the one built above, as the saved item,
            ' for example to read its ID.
            Return items.SaveBusinessObject(item)
        End Using
    End Function

    Private Function Scalar(ByVal column As String, ByVal suffix As String) As Object
        ' The column name is joined into the SQL, while the lookup code goes in as a parameter.
        ' The cancel-lookup test expects Nothing back when no item has the code.
        Return StoreDatabase.Execute("SELECT [" & column & "] FROM [Item] WHERE [ItemLookupCode] = @p0", m_Prefix & suffix)
    End Function

    Private Shared Function Rows(ByVal form As LookupForm) As IEnumerable(Of Object)
        ' The non-generic IEnumerable and Cast(Of Object) let LINQ work on whatever list the
        ' lookup binds, without knowing its element type.
        Return DirectCast(form.DataSource, IEnumerable).Cast(Of Object)()
    End Function

    Private Shared Function Codes(ByVal form As LookupForm) As List(Of String)
        ' OfType drops any bound row that is not a ReadOnlyItem, so the list holds item lookup
        ' codes only.
        Return Rows(form).OfType(Of ReadOnlyItem)().Select(Function(i) i.ItemLookupCode).ToList()
    End Function

    ''' <summary>Picks the row whose text is the given value in a picker and accepts it.</summary>
    Private Shared Function Pick(ByVal driver As UiDriver, ByVal text As String) As UiDriver
        ' The step waits for a LookupForm that is not the editable item lookup and already lists a
        ' row with the text. The item lookup also lists ReadOnlyItem rows, so without the type
        ' test a pick for an item code could act on it instead of on the picker.
        Return driver.When(Of LookupForm)(Function(f) Not TypeOf f Is EditableObjectLookupForm AndAlso Rows(f).Any(Function(r) RowText(r) = text),
                                          Sub(f)
                                              ' The condition above already found a matching row,
                                              ' so First always finds one here.
                                              f.SelectSingleObject(Rows(f).First(Function(r) RowText(r) = text))
                                              ' Accepting through AcceptButton closes the picker
                                              ' as a user's OK would. The driver is returned so
                                              ' the caller can chain the next step.
                                              f.AcceptButton.PerformClick()
                                          End Sub)
    End Function

    Private Shared Function Groups(ByVal form As ItemGroupLookupForm) As IEnumerable(Of IItemGroup)
        ' OfType skips bound rows that are not item groups.
        Return DirectCast(form.DataSource, IEnumerable).OfType(Of IItemGroup)()
    End Function

    Private Shared Function RowText(ByVal row As Object) As String
        Dim item As ReadOnlyItem = TryCast(row, ReadOnlyItem)
        ' Items are matched by lookup code, suppliers by name, and any other row by its ToString
        ' text.
        If item IsNot Nothing Then Return item.ItemLookupCode
        Dim supplier As Supplier = TryCast(row, Supplier)
        If supplier IsNot Nothing Then Return supplier.SupplierName
        Return row.ToString()
    End Function

    ''' <summary>
    ''' A new item keeps the price and cost typed key by key and the values typed on its supplier
    ''' row; of two new supplier rows, Delete removes the selected one.
    ''' </summary>
    <Fact>
    Public Sub ItemLookupListsAddsEditsCopiesAndDeletesItems()
        ' An inactive item is made first so the listing can be checked both without and with
        ' ShowInactiveItems.
        NewItem("X", inactive:=True)
        ' Two suppliers are made so that both can be added to the new item and the second one
        ' deleted.
        StoreDatabase.Execute("INSERT INTO [Supplier] ([Code], [SupplierName]) VALUES (@p0, @p1)", m_Prefix, m_Prefix & " Supplies")
        StoreDatabase.Execute("INSERT INTO [Supplier] ([Code], [SupplierName]) VALUES (@p0, @p1)", m_Prefix & "O", m_Prefix & " Other")
        Dim listed As List(Of String) = Nothing
        Dim listedWithInactive As List(Of String) = Nothing
        Using process As New ItemLookupProcessController(ConnectionManager.PrimaryConnection)
            Dim driver As New UiDriver()
            ' The lookup is acted on only once btnNew is enabled. The listing is captured at that
            ' point, before any item is added.
            driver.When(Of EditableObjectLookupForm)(Function(f) UiDriver.Find(Of Button)(f, "btnNew").Enabled,
                                                     Sub(f)
                                                         listed = Codes(f)
                                                         UiDriver.Click(f, "btnNew")
                                                     End Sub) _
                .When(Of ItemPropertiesForm)(Sub(f)
                                                 ' Plain text boxes are set directly, while price and
                                                 ' cost go through TypeKeys so their keystroke
                                                 ' handling runs.
                                                 Type(f, "txtItemLookupCode", m_Prefix & "A")
                                                 Type(f, "txtDescription", "Added")
                                                 TypeKeys(f, "atbGeneralPrice", "12.50")
                                                 TypeKeys(f, "atbGeneralCost", "7.25")
                                                 ' This opens the supplier picker. The next chained
                                                 ' step picks "Supplies" and then opens the picker
                                                 ' again for "Other".
                                                 Press(f, "btnAddSupplier")
                                             End Sub)
            Pick(driver, m_Prefix & " Supplies") _
                .When(Of ItemPropertiesForm)(Sub(f) Press(f, "btnAddSupplier"))
            Pick(driver, m_Prefix & " Other") _
                .When(Of ItemPropertiesForm)(Sub(f)
                                                 ' Show brings the supplier tab forward before the
                                                 ' grid is used.
                                                 Dim grid As DataGridView = Show(Of DataGridView)(f, "dgvSupplierList")
                                                 ' Setting the current cell on the second row selects
                                                 ' the "Other" supplier, so Delete removes that row
                                                 ' and not the first.
                                                 grid.CurrentCell = grid.Rows(1).Cells("dgvtbcMinOrder")
                                                 Press(f, "btnDeleteSupplier")
                                             End Sub) _
                .Answer("Yes") _
                .When(Of ItemPropertiesForm)(Sub(f)
                                                 ' After the delete, row 0 is the remaining
                                                 ' "Supplies" row. Its values are checked in
                                                 ' SupplierList after saving.
                                                 Dim row As DataGridViewRow = Show(Of DataGridView)(f, "dgvSupplierList").Rows(0)
                                                 row.Cells("dgvtbcMinOrder").Value = 5.0
                                                 row.Cells("dgvtbcCost").Value = 3.75D
                                                 UiDriver.Click(f, "btnOk")
                                             End Sub) _
                .When(Of EditableObjectLookupForm)(Function(f) f.CurrentSelection IsNot Nothing, Sub(f) UiDriver.Click(f, "btnProperties")) _
                .When(Of ItemPropertiesForm)(Sub(f)
                                                 Type(f, "txtDescription", "Edited")
                                                 UiDriver.Click(f, "btnOk")
                                             End Sub) _
                .When(Of EditableObjectLookupForm)(Sub(f) UiDriver.Click(f, "btnCopy")) _
                .When(Of ItemPropertiesForm)(Sub(f)
                                                 ' The copy is given its own lookup code so it can be
                                                 ' saved next to A.
                                                 Type(f, "txtItemLookupCode", m_Prefix & "C")
                                                 UiDriver.Click(f, "btnOk")
                                             End Sub) _
                .When(Of EditableObjectLookupForm)(Function(f) Codes(f).Contains(m_Prefix & "C"), Sub(f) UiDriver.Click(f, "btnDelete")) _
                .When(Of EditableObjectLookupForm)(Sub(f) DirectCast(f.CancelButton, Button).PerformClick())
            ' LookupObjects runs inside the driver, and the steps above act on each form as the
            ' flow shows it.
            driver.Run(Sub() process.LookupObjects(Modes))

            ' The second lookup runs with a fresh driver and with inactive items shown, so X
            ' should now be listed.
            process.ShowInactiveItems = True
            Dim second As New UiDriver()
            ' Waiting for A makes sure the listing is taken only once it includes rows saved in
            ' the first run.
            second.When(Of EditableObjectLookupForm)(Function(f) Codes(f).Contains(m_Prefix & "A"),
                                                     Sub(f)
                                                         listedWithInactive = Codes(f)
                                                         DirectCast(f.CancelButton, Button).PerformClick()
                                                     End Sub)
            second.Run(Sub() process.LookupObjects(Modes))
        End Using
        Assert.DoesNotContain(m_Prefix & "X", listed)
        Assert.Contains(m_Prefix & "X", listedWithInactive)
        Assert.Equal("Edited", Scalar("Description", "A"))
        Assert.Equal(12.5D, CDec(Scalar("Price", "A")))
        Assert.Equal(7.25D, CDec(Scalar("Cost", "A")))
        ' The supplier left on A's SupplierList row is "Supplies", which shows the delete removed
        ' "Other".
        Assert.Equal(StoreDatabase.Execute("SELECT [ID] FROM [Supplier] WHERE [Code] = @p0", m_Prefix), StoreDatabase.Execute("SELECT [SupplierID] FROM [SupplierList] WHERE [ItemID] = @p0", Scalar("ID", "A")))
        Assert.Equal(5.0, CDbl(StoreDatabase.Execute("SELECT [MinimumOrder] FROM [SupplierList] WHERE [ItemID] = @p0", Scalar("ID", "A"))))
        Assert.Equal(3.75D, CDec(StoreDatabase.Execute("SELECT [Cost] FROM [SupplierList] WHERE [ItemID] = @p0", Scalar("ID", "A"))))
        ' The copy was deleted through the lookup, so no item row has its code.
        Assert.Null(Scalar("ID", "C"))
    End Sub

    ''' <summary>
    ''' The form is kept for the next item: closed on the Aliases tab, it shows the next item's
    ''' own aliases.
    ''' </summary>
    <Fact>
    Public Sub NextItemShowsItsOwnAliasesAfterClosingOnTheAliasesTab()
        Dim first As Item = NewItem("V1")
        Dim second As Item = NewItem("V2")
        ' These aliases exist only on the objects in memory and are never saved, so the form can
        ' only get them from the item it is handed.
        first.Aliases.Add(m_Prefix & "V1A")
        second.Aliases.Add(m_Prefix & "V2A")
        second.Aliases.Add(m_Prefix & "V2B")
        Dim aliases As List(Of String) = Nothing
        Using process As New ItemLookupProcessController(ConnectionManager.PrimaryConnection)
            Dim driver As New UiDriver()
            driver.When(Of ItemPropertiesForm)(Sub(f)
                                                   ' Showing the alias grid leaves the Aliases tab
                                                   ' selected when the first form is cancelled.
                                                   Show(Of DataGridView)(f, "dgvAliases")
                                                   UiDriver.Click(f, "btnCancel")
                                               End Sub) _
                .When(Of ItemPropertiesForm)(Sub(f)
                                                 ' The second form's grid is read through its
                                                 ' formatted cell text, which is what a user would
                                                 ' see.
                                                 aliases = Show(Of DataGridView)(f, "dgvAliases").Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).FormattedValue)).ToList()
                                                 UiDriver.Click(f, "btnCancel")
                                             End Sub)
            ' Both edits run in one driver run, so the second form opens only after the first is
            ' closed.
            driver.Run(Sub()
                           process.EditItem(first)
                           process.EditItem(second)
                       End Sub)
        End Using
        ' Only V2's two aliases are expected; a leftover V1A would mean the kept form still showed
        ' the first item's rows.
        Assert.Equal({m_Prefix & "V2A", m_Prefix & "V2B"}, aliases)
    End Sub

    ''' <summary>Shows the tab of a control of the form, as a user does before using it.</summary>
    Private Shared Function Show(Of TControl As Control)(ByVal form As Control, ByVal name As String) As TControl
        ' The control is found anywhere in the form, then its parents are walked up to the nearest
        ' TabPage.
        Dim control As TControl = UiDriver.Find(Of TControl)(form, name)
        Dim page As Control = control.Parent
        Do Until page Is Nothing OrElse TypeOf page Is TabPage
            page = page.Parent
        Loop
        ' A control that is not on any tab page is returned unchanged. Otherwise, the page's
        ' parent is cast to TabControl, and that page is made the selected tab.
        If page IsNot Nothing Then DirectCast(page.Parent, TabControl).SelectedTab = DirectCast(page, TabPage)
        Return control
    End Function

    Private Shared Sub Press(ByVal form As Control, ByVal name As String)
        ' The button's tab is shown before the click, as a user would have to do.
        Show(Of Button)(form, name).PerformClick()
    End Sub

    Private Shared Sub Type(ByVal form As Control, ByVal name As String, ByVal text As String)
        ' The control is shown first, so the text is set on a visible tab.
        Show(Of Control)(form, name)
        UiDriver.SetText(form, name, text)
    End Sub

    ''' <summary>Types into a box one key at a time at the caret, after selecting its text as tabbing in does.</summary>
    Friend Shared Sub TypeKeys(ByVal form As Control, ByVal name As String, ByVal text As String)
        Dim box As TextBox = Show(Of TextBox)(form, name)
        ' SelectAll makes the first key replace the whole old text. For example, typing "12.50"
        ' over "0.00" gives "1" first, and each further key is added at the caret, ending at
        ' "12.50".
        box.SelectAll()
        For Each key As Char In text
            ' Assigning SelectedText one character at a time inserts each key at the caret, rather
            ' than setting Text in one go.
            box.SelectedText = key
        Next
    End Sub

    ''' <summary>
    ''' Find lists the items whose chosen field holds the phrase in the results grid; the one
    ''' picked is selected in the lookup. The sub-description fields carry the store's captions.
    ''' </summary>
    <Fact>
    Public Sub FindListsMatchingItemsAndSelectsThePickedOne()
        ' Both items carry the prefix plus "F", so a search for that phrase should find both.
        NewItem("F1")
        NewItem("F2")
        ' Existing captions for these two styles are removed so that the ones inserted next are
        ' the only ones for them.
        StoreDatabase.Execute("DELETE FROM [CustomCaption] WHERE [Style] IN (16, 17)")
        StoreDatabase.Execute("INSERT INTO [CustomCaption] ([Style], [Caption]) VALUES (16, @p0), (17, @p1)", m_Prefix & "Colour", m_Prefix & "Size")
        Dim found As List(Of String) = Nothing
        Dim titles As List(Of String) = Nothing
        Dim selected As ReadOnlyItem
        Using process As New ItemLookupProcessController(ConnectionManager.PrimaryConnection)
            Dim driver As New UiDriver()
            ' The lookup is acted on once btnNew is enabled, and Find is opened from it.
            driver.When(Of EditableObjectLookupForm)(Function(f) UiDriver.Find(Of Button)(f, "btnNew").Enabled, Sub(f) UiDriver.Click(f, "FindButton")) _
                .When(Of FindForm)(Sub(f)
                                       UiDriver.Find(Of ComboBox)(f, "cmbSearch").Text = m_Prefix & "F"
                                       Dim fields As CheckedListBox = UiDriver.Find(Of CheckedListBox)(f, "clbFields")
                                       ' The field titles are captured before searching so the
                                       ' captions can be checked.
                                       titles = fields.Items.Cast(Of Object)().Select(Function(i) i.ToString()).ToList()
                                       ' Only the first listed field is checked for the search.
                                       fields.SetItemChecked(0, True)
                                       UiDriver.Click(f, "btnFindNow")
                                       Dim grid As DataGridView = UiDriver.Find(Of DataGridView)(f, "rdgvResults")
                                       found = grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).FormattedValue)).ToList()
                                       ' The row is chosen by F2's position in the captured list,
                                       ' so the result order does not matter. The check on the
                                       ' found codes sorts them for the same reason.
                                       grid.CurrentCell = grid.Rows(found.IndexOf(m_Prefix & "F2")).Cells(0)
                                       UiDriver.Click(f, "btnOk")
                                   End Sub) _
                .When(Of EditableObjectLookupForm)(Sub(f) f.AcceptButton.PerformClick())
            driver.Run(Sub() process.LookupObjects(Modes))
            selected = process.SelectedObject
        End Using
        Assert.Equal({m_Prefix & "F1", m_Prefix & "F2"}, found.OrderBy(Function(c) c))
        Assert.Equal(m_Prefix & "F2", selected.ItemLookupCode)
        ' Subset checks that the two inserted captions and the uncaptioned "Sub Description 3" are
        ' all among the field titles, whatever else is listed.
        Assert.Subset(titles.ToHashSet(), {m_Prefix & "Colour", m_Prefix & "Size", "Sub Description 3"}.ToHashSet())
    End Sub

    Private Shared Sub Check(ByVal form As Control, ByVal name As String)
        Dim button As Control = Show(Of Control)(form, name)
        ' Radio buttons and check boxes are both set to checked; any other control type fails the
        ' DirectCast.
        If TypeOf button Is RadioButton Then DirectCast(button, RadioButton).Checked = True Else DirectCast(button, CheckBox).Checked = True
    End Sub

    ''' <summary>
    ''' Every tab's edits are saved on OK; an alias that another item has is refused first, and of
    ''' two new aliases the one selected is deleted.
    ''' </summary>
    <Fact>
    Public Sub ItemPropertiesFormSavesEveryTabOnOk()
        Dim item As Item = NewItem("M")
        ' The alias PA belongs to item P, so adding it to M is refused with the not-unique
        ' message. P later serves as M's parent.
        StoreDatabase.Execute("INSERT INTO [Alias] ([Alias], [ItemID]) VALUES (@p0, @p1)", m_Prefix & "PA", NewItem("P").ID)
        ' Item S is picked later as M's substitute.
        NewItem("S")
        StoreDatabase.Execute("INSERT INTO [Supplier] ([Code], [SupplierName]) VALUES (@p0, @p1)", m_Prefix, m_Prefix & " Supplies")
        StoreDatabase.Execute("INSERT INTO [Department] ([Code], [Name]) VALUES (@p0, @p1)", m_Prefix, m_Prefix & " Dept")
        StoreDatabase.Execute("INSERT INTO [ItemMessage] ([Title], [Message]) VALUES (@p0, @p1)", m_Prefix & "MSG", "Check the ID")
        Dim serials As List(Of String) = Nothing
        Dim messages As New List(Of String)
        Dim aliases As List(Of String) = Nothing
        Dim scheduleEnabled As Boolean
        Using process As New ItemLookupProcessController(ConnectionManager.PrimaryConnection)
            Dim driver As New UiDriver()
            driver.When(Of ItemPropertiesForm)(Sub(f)
                                                   Type(f, "txtSubDescription1", "Sub one")
                                                   ' Barcode index 3 and item type index 1 are checked
                                                   ' afterwards as BarcodeFormat 3 and
                                                   ' ItemType.Serialized.
                                                   UiDriver.Find(Of ComboBox)(f, "cmbBarcode").SelectedIndex = 3
                                                   UiDriver.Find(Of ComboBox)(f, "cmbItemType").SelectedIndex = 1
                                                   Type(f, "atbPriceLevelA", "3.25")
                                                   Check(f, "chkOnSale")
                                                   Check(f, "rdoSpecificPeriod")
                                                   ' Checking the start date gives the specific sale
                                                   ' period a start, so SaleStartDate is saved as
                                                   ' non-null.
                                                   Show(Of DateTimePicker)(f, "dtpStartDate").Checked = True
                                                   Check(f, "rdoCommissionBySchedule")
                                                   ' This records whether the schedule group is enabled
                                                   ' right after choosing commission by schedule.
                                                   scheduleEnabled = UiDriver.Find(Of GroupBox)(f, "grpCommissionSchedule").Enabled
                                                   Type(f, "atbCommissionPercentOfSale", "5")
                                                   ' Two serial numbers per unit is saved as
                                                   ' SerialNumberCount 2, and the serial form then
                                                   ' takes two numbers.
                                                   Check(f, "rdo2SerialNumbers")
                                                   Check(f, "chkBlockSales")
                                                   Type(f, "txtBlockSalesReason", "Recall")
                                                   Check(f, "rdoQuantityPricing")
                                                   Dim table As DataGridView = Show(Of DataGridView)(f, "dgvPricingTable")
                                                   ' The first pricing row is set to quantity 2 at
                                                   ' price 2.25. It is checked in the QuantityDiscount
                                                   ' row linked from M.
                                                   table.Rows(0).Cells(0).Value = 2.0
                                                   table.Rows(0).Cells(1).Value = 2.25D
                                                   Press(f, "btnAddAlias")
                                               End Sub) _
                .When(Of AddAliasForm)(Sub(f)
                                           Type(f, "txtAlias", m_Prefix & "PA")
                                           UiDriver.Click(f, "btnOk")
                                       End Sub) _
                .Answer("OK", messages) _
                .When(Of AddAliasForm)(Sub(f)
                                           Type(f, "txtAlias", m_Prefix & "AL")
                                           UiDriver.Click(f, "btnOk")
                                       End Sub) _
                .When(Of ItemPropertiesForm)(Sub(f) Press(f, "btnAddAlias")) _
                .When(Of AddAliasForm)(Sub(f)
                                           Type(f, "txtAlias", m_Prefix & "DX")
                                           UiDriver.Click(f, "btnOk")
                                       End Sub) _
                .When(Of ItemPropertiesForm)(Sub(f)
                                                 Dim grid As DataGridView = UiDriver.Find(Of DataGridView)(f, "dgvAliases")
                                                 ' Row 1 holds DX, the second new alias; selecting it
                                                 ' makes Delete remove DX and keep AL.
                                                 grid.CurrentCell = grid.Rows(1).Cells(0)
                                                 Press(f, "btnDeleteAlias")
                                             End Sub) _
                .Answer("Yes") _
                .When(Of ItemPropertiesForm)(Sub(f)
                                                 ' Only AL should remain before the save.
                                                 aliases = UiDriver.Find(Of DataGridView)(f, "dgvAliases").Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)).ToList()
                                                 ' This opens the parent item picker; P is picked
                                                 ' next and a child quantity of 2 is typed.
                                                 Press(f, "btnLookupParentItem")
                                             End Sub)
            Pick(driver, m_Prefix & "P") _
                .When(Of ItemPropertiesForm)(Sub(f)
                                                 Type(f, "atbChildQuantity", "2")
                                                 Press(f, "btnAddSupplier")
                                             End Sub)
            Pick(driver, m_Prefix & " Supplies") _
                .When(Of ItemPropertiesForm)(Sub(f) Press(f, "btnAddSubstitution"))
            Pick(driver, m_Prefix & "S") _
                .When(Of ItemPropertiesForm)(Sub(f) Press(f, "btnLookupDepartment")) _
                .When(Of ItemGroupLookupForm)(Function(f) Groups(f).Any(Function(g) g.Code = m_Prefix),
                                              Sub(f)
                                                  f.SelectGroup(Groups(f).First(Function(g) g.Code = m_Prefix))
                                                  UiDriver.Click(f, "btnOk")
                                              End Sub) _
                .When(Of ItemPropertiesForm)(Sub(f) Press(f, "btnLookupItemMessage"))
            Pick(driver, m_Prefix & "MSG") _
                .When(Of ItemPropertiesForm)(Sub(f) Press(f, "btnSerialAdd")) _
                .When(Of AddSerialNumberForm)(Sub(f)
                                                  UiDriver.SetText(f, "txtSerialNumber1", "SN1")
                                                  UiDriver.SetText(f, "txtSerialNumber2", "SN2")
                                                  UiDriver.Click(f, "btnOk")
                                              End Sub) _
                .When(Of ItemPropertiesForm)(Sub(f)
                                                 ' The serial grid holds one row for the unit; column
                                                 ' 1 of that row is expected to hold the second
                                                 ' number, SN2.
                                                 serials = UiDriver.Find(Of DataGridView)(f, "dgvtbcSerialNumbers").Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(1).Value)).ToList()
                                                 UiDriver.Click(f, "btnOk")
                                             End Sub)
            Dim result As DialogResult
            driver.Run(Sub() result = process.EditItem(item))
            ' OK on the last form makes EditItem return OK, which is what triggers the save
            ' checked below.
            Assert.Equal(DialogResult.OK, result)
        End Using
        Dim id As Object = Scalar("ID", "M")
        Assert.Equal({"SN2"}, serials)
        Assert.Equal({New Resources.ResourceManager("Resources", GetType(Item).Assembly).GetString("AliasNotUniqueMessage")}, messages)
        Assert.Equal({m_Prefix & "AL"}, aliases)
        Assert.True(scheduleEnabled)
        Assert.Equal("Sub one", Scalar("SubDescription1", "M"))
        Assert.Equal(3, CInt(Scalar("BarcodeFormat", "M")))
        Assert.Equal(CInt(ItemType.Serialized), CInt(Scalar("ItemType", "M")))
        Assert.Equal(3.25D, CDec(Scalar("PriceA", "M")))
        Assert.Equal(CInt(SaleType.SpecificPeriod), CInt(Scalar("SaleType", "M")))
        Assert.NotNull(Scalar("SaleStartDate", "M"))
        Assert.Equal(CInt(CommissionMode.BySchedule), CInt(Scalar("CommissionMode", "M")))
        Assert.Equal(5.0, CDbl(Scalar("CommissionPercentSale", "M")))
        Assert.Equal(2, CInt(Scalar("SerialNumberCount", "M")))
        Assert.Equal(CInt(BlockSalesType.Period), CInt(Scalar("BlockSalesType", "M")))
        Assert.Equal("Recall", Scalar("BlockSalesReason", "M"))
        Assert.Equal(Scalar("ID", "P"), Scalar("ParentItem", "M"))
        Assert.Equal(2.0, CDbl(Scalar("ParentQuantity", "M")))
        Assert.Equal(id, StoreDatabase.Execute("SELECT [ItemID] FROM [Alias] WHERE [Alias] = @p0", m_Prefix & "AL"))
        Assert.Equal(Scalar("ID", "S"), StoreDatabase.Execute("SELECT [SubstituteItemID] FROM [Substitute] WHERE [ItemID] = @p0", id))
        Using substitutes As New SubstituteDataLayer(ConnectionManager.PrimaryConnection)
            ' No substitute row for M other than S may exist, so S is M's only substitute.
            Assert.Empty(substitutes.Query(New RALVELIX.Data.DataFilter(substitutes.DataMappings("ItemId"), id), New RALVELIX.Data.DataFilter(substitutes.DataMappings("SubstituteItemId"), Scalar("ID", "S"), RALVELIX.Data.OperatorType.NotEqual)))
        End Using
        Dim supplierId As Object = StoreDatabase.Execute("SELECT [ID] FROM [Supplier] WHERE [Code] = @p0", m_Prefix)
        Assert.Equal(supplierId, StoreDatabase.Execute("SELECT [SupplierID] FROM [SupplierList] WHERE [ItemID] = @p0", id))
        ' M's own SupplierID is also the supplier added on its supplier list.
        Assert.Equal(supplierId, Scalar("SupplierID", "M"))
        Assert.Equal(StoreDatabase.Execute("SELECT [ID] FROM [Department] WHERE [Code] = @p0", m_Prefix), Scalar("DepartmentID", "M"))
        Assert.Equal(StoreDatabase.Execute("SELECT [ID] FROM [ItemMessage] WHERE [Title] = @p0", m_Prefix & "MSG"), Scalar("MessageID", "M"))
        ' The pricing table was saved as a QuantityDiscount row that M points to.
        Dim discountId As Object = Scalar("QuantityDiscountID", "M")
        Assert.Equal(2.0, CDbl(StoreDatabase.Execute("SELECT [Quantity1] FROM [QuantityDiscount] WHERE [ID] = @p0", discountId)))
        Assert.Equal(2.25D, CDec(StoreDatabase.Execute("SELECT [Price1] FROM [QuantityDiscount] WHERE [ID] = @p0", discountId)))
    End Sub

    ''' <summary>
    ''' On Cancel, edits made in the form, including an alias added through AddAliasForm, reach
    ''' neither the item object passed in nor the database.
    ''' </summary>
    <Fact>
    Public Sub CancelLeavesTheItemUnchanged()
        Dim item As Item = NewItem("K")
        Using process As New ItemLookupProcessController(ConnectionManager.PrimaryConnection)
            Dim driver As New UiDriver()
            driver.When(Of ItemPropertiesForm)(Sub(f)
                                                   Type(f, "txtDescription", "Changed")
                                                   ' The inactive flag, commission mode and alias are
                                                   ' all changed, so each can be checked as unchanged
                                                   ' afterwards.
                                                   Check(f, "chkInactive")
                                                   Check(f, "rdoCommissionBySchedule")
                                                   Press(f, "btnAddAlias")
                                               End Sub) _
                .When(Of AddAliasForm)(Sub(f)
                                           Type(f, "txtAlias", m_Prefix & "KA")
                                           UiDriver.Click(f, "btnOk")
                                       End Sub) _
                .When(Of ItemPropertiesForm)(Sub(f) UiDriver.Click(f, "btnCancel"))
            Dim result As DialogResult
            driver.Run(Sub() result = process.EditItem(item))
            Assert.Equal(DialogResult.Cancel, result)
        End Using
        ' These checks read the object passed to EditItem, not a reloaded one.
        Assert.Equal(m_Prefix & "K", item.Description)
        Assert.False(item.Inactive)
        Assert.Equal(CommissionMode.NoCommission, item.CommissionMode)
        Assert.Empty(item.Aliases)
        Assert.Equal(m_Prefix & "K", Scalar("Description", "K"))
        ' The alias added before cancelling must not have been written.
        Assert.Null(StoreDatabase.Execute("SELECT [ID] FROM [Alias] WHERE [Alias] = @p0", m_Prefix & "KA"))
    End Sub

    ''' <summary>
    ''' A lookup code that another item has, and a child quantity of zero under a parent item, are
    ''' refused with their messages and nothing is saved.
    ''' </summary>
    <Fact>
    Public Sub DuplicateLookupCodeAndZeroChildQuantityAreRefused()
        Dim parent As Item = NewItem("Q")
        Dim item As Item = NewItem("R")
        ' R is saved as a child of Q with no quantity typed; the end checks expect the
        ' ParentQuantity stored here to read 0.
        item.ParentItemId = parent.ID
        Using items As New ItemDataLayer(ConnectionManager.PrimaryConnection)
            item = items.SaveBusinessObject(item)
        End Using
        Dim messages As New List(Of String)
        Using process As New ItemLookupProcessController(ConnectionManager.PrimaryConnection)
            Dim driver As New UiDriver()
            driver.When(Of ItemPropertiesForm)(Sub(f)
                                                   ' The child quantity is valid, so only the lookup
                                                   ' code, which Q already has, is refused first.
                                                   Type(f, "atbChildQuantity", "1")
                                                   Type(f, "txtItemLookupCode", m_Prefix & "Q")
                                                   UiDriver.Click(f, "btnOk")
                                               End Sub) _
                .Answer("OK", messages) _
                .When(Of ItemPropertiesForm)(Sub(f)
                                                 ' Restoring R's own code leaves the zero child
                                                 ' quantity as the only error for the second OK.
                                                 Type(f, "txtItemLookupCode", m_Prefix & "R")
                                                 Type(f, "atbChildQuantity", "0")
                                                 UiDriver.Click(f, "btnOk")
                                             End Sub) _
                .Answer("OK", messages) _
                .When(Of ItemPropertiesForm)(Sub(f) UiDriver.Click(f, "btnCancel"))
            Dim result As DialogResult
            driver.Run(Sub() result = process.EditItem(item))
            Assert.Equal(DialogResult.Cancel, result)
        End Using
        Dim texts As New Resources.ResourceManager("Resources", GetType(Item).Assembly)
        Assert.Equal({texts.GetString("ItemLookupCodeNotUniqueMessage"), texts.GetString("ChildItemQuantityCannotBeZeroMessage")}, messages)
        ' The parent is kept and the quantity is still 0, which shows that the 1 typed earlier was
        ' never saved.
        Assert.Equal(parent.ID, CInt(Scalar("ParentItem", "R")))
        Assert.Equal(0.0, CDbl(Scalar("ParentQuantity", "R")))
    End Sub

    ''' <summary>
    ''' Paging leaves inactive items out of the offset as out of the page, so a list read a page at
    ''' a time holds each active item once, with an inactive item before the last active ones.
    ''' </summary>
    <Fact>
    Public Sub PagedListingReadsEachActiveItemOnce()
        ' The inactive item is made before the two active ones, so it falls between items the
        ' paging must count.
        NewItem("Y1", inactive:=True)
        NewItem("Y2")
        NewItem("Y3")
        Using items As New ReadOnlyItemDataLayer(ConnectionManager.PrimaryConnection)
            Dim paged As New List(Of Integer)
            Do
                ' The offset is the count of active items read so far, and pages hold 2. For
                ' example, with five active items the offsets are 0, 2 and 4, and the last page
                ' holds one.
                Dim page As IList(Of ReadOnlyItem) = items.ListItems(False, paged.Count, 2)
                paged.AddRange(page.Select(Function(i) i.Id))
                ' A short page ends the loop. If the last page is exactly full, one more read
                ' returns an empty page, which also ends it.
                If page.Count < 2 Then Exit Do
            Loop
            ' The paged IDs must match the unpaged active listing in the same order, with no item
            ' repeated or skipped.
            Assert.Equal(items.ListItems(False).Select(Function(i) i.Id), paged)
        End Using
    End Sub

End Class
