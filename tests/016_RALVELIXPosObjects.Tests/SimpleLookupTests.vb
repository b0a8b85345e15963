Imports RALVELIX.Common
Imports RALVELIX.Common.Forms
Imports RALVELIX.PosObjects
Imports RALVELIX.PosObjects.Processes

Public Class SimpleLookupTests

    ''' <summary>
    ''' Each lookup lists its table's rows, its first column showing the picked row, and returns
    ''' the row picked with OK.
    ''' </summary>
    <Theory>
    <InlineData("AccountType", "INSERT INTO [AccountType] ([Code], [Description]) VALUES ('T16L', 'Tester016')", "Code")>
    <InlineData("Cashier", "INSERT INTO [Cashier] ([Number], [Name]) VALUES ('T16L', 'Tester016')", "Number")>
    <InlineData("SalesRep", "INSERT INTO [SalesRep] ([Number], [Name]) VALUES ('T16L', 'Tester016')", "Number")>
    <InlineData("Supplier", "INSERT INTO [Supplier] ([Code], [SupplierName]) VALUES ('T16L', 'Tester016')", "Code")>
    <InlineData("ItemMessage", "INSERT INTO [ItemMessage] ([Title], [Message]) VALUES ('T16L', 'Tester016')", "Title")>
    <InlineData("Department", "INSERT INTO [Department] ([Code], [Name]) VALUES ('T16L', 'Tester016')", "Code")>
    Public Sub LookupListsAndSelects(ByVal table As String, ByVal insert As String, ByVal key As String)
        ' The table and key names are joined into the SQL from the test data, so each data row
        ' cleans its own table.
        StoreDatabase.Execute("DELETE FROM [" & table & "] WHERE [" & key & "] = 'T16L'")
        StoreDatabase.Execute(insert)
        ' The controller is found by name in the assembly that holds LookupProcessModes. For
        ' example, Cashier gives RALVELIX.PosObjects.Processes.CashierLookupProcessController.
        Dim processType As Type = GetType(LookupProcessModes).Assembly.GetType("RALVELIX.PosObjects.Processes." & table & "LookupProcessController")
        ' Each controller is built with the primary connection and treated only as IDisposable, so
        ' one Using block fits every table.
        Using process As IDisposable = DirectCast(Activator.CreateInstance(processType, ConnectionManager.PrimaryConnection), IDisposable)
            ' Department is started with Start(0), and every other table with
            ' LookupObjects(EnableFind). Both calls are late-bound by name.
            Dim selected As Object = PickRow(process, key, Sub() If table = "Department" Then CallByName(process, "Start", CallType.Method, 0) Else CallByName(process, "LookupObjects", CallType.Method, LookupProcessModes.EnableFind))
            Assert.Equal("T16L", CStr(CallByName(selected, key, CallType.Get)))
        End Using
    End Sub

    ''' <summary>
    ''' The category lookup started for one department lists only that department's categories.
    ''' </summary>
    <Fact>
    Public Sub CategoryLookupIsLimitedToOneDepartment()
        StoreDatabase.Execute("DELETE FROM [Category] WHERE [Code] IN ('T16L', 'T16X')")
        StoreDatabase.Execute("DELETE FROM [Department] WHERE [Code] = 'T16L'")
        StoreDatabase.Execute("INSERT INTO [Department] ([Code], [Name]) VALUES ('T16L', 'Tester016')")
        Dim departmentId As Integer = CInt(StoreDatabase.Execute("SELECT [ID] FROM [Department] WHERE [Code] = 'T16L'"))
        StoreDatabase.Execute("INSERT INTO [Category] ([Code], [Name], [DepartmentID]) VALUES ('T16L', 'Tester016', @p0)", departmentId)
        ' This category's department ID is offset by 1000 from the test department, so it should
        ' not appear when the lookup is limited to that department.
        StoreDatabase.Execute("INSERT INTO [Category] ([Code], [Name], [DepartmentID]) VALUES ('T16X', 'Tester016', @p0)", departmentId + 1000)
        Dim listed As New List(Of String)
        Using process As New CategoryLookupProcessController(ConnectionManager.PrimaryConnection)
            ' The listed keys are collected, so the test can check which categories the lookup
            ' offered.
            Dim selected As Category = DirectCast(PickRow(process, "Code", Sub() process.Start(departmentId), listed), Category)
            Assert.Equal("T16L", selected.Code)
        End Using
        Assert.DoesNotContain("T16X", listed)
    End Sub

    ''' <summary>
    ''' Registers one step for either a LookupForm or an ItemGroupLookupForm once it has rows. The
    ''' step picks the row whose key is T16L, confirms with that form's own OK button, and after Run
    ''' returns the controller's SelectedObject by name.
    ''' </summary>
    Private Shared Function PickRow(ByVal process As Object, ByVal key As String, ByVal start As Action, Optional ByVal listed As List(Of String) = Nothing) As Object
        ' DataSource is read late-bound because the two form types share no typed access to it.
        Dim rowsOf As Func(Of Form, List(Of Object)) = Function(f) CType(CallByName(f, "DataSource", CallType.Get), IEnumerable).Cast(Of Object)().ToList()
        Dim driver As New UiDriver()
        driver.When(Of Form)(Function(f) (TypeOf f Is LookupForm OrElse TypeOf f Is RALVELIX.PosObjects.Forms.ItemGroupLookupForm) AndAlso rowsOf(f).Any(),
                             Sub(f)
                                 Dim rows As List(Of Object) = rowsOf(f)
                                 If listed IsNot Nothing Then listed.AddRange(rows.Select(Function(r) CStr(CallByName(r, key, CallType.Get))))
                                 ' First throws when no row has key T16L.
                                 Dim row As Object = rows.First(Function(r) CStr(CallByName(r, key, CallType.Get)) = "T16L")
                                 If TypeOf f Is LookupForm Then
                                     DirectCast(f, LookupForm).SelectSingleObject(row)
                                     ' The first column's formatted value must not be empty for
                                     ' the picked row.
                                     Assert.NotEmpty(CStr(UiDriver.Find(Of DataGridView)(f, "LookupDataGridView").CurrentRow.Cells(0).FormattedValue))
                                     UiDriver.Click(f, "OkButton")
                                 Else
                                     ' An item group form is selected through SelectGroup, which
                                     ' takes the row as IItemGroup.
                                     DirectCast(f, RALVELIX.PosObjects.Forms.ItemGroupLookupForm).SelectGroup(DirectCast(row, IItemGroup))
                                     UiDriver.Click(f, "btnOk")
                                 End If
                             End Sub)
        driver.Run(start)
        Return CallByName(process, "SelectedObject", CallType.Get)
    End Function

End Class
