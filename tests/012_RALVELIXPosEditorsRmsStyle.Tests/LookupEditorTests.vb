Imports RALVELIX.Common
Imports RALVELIX.Pos.Editors
Imports RALVELIX.Pos.Editors.RmsStyle

Public Class LookupEditorTests

    ''' <summary>Opens a lookup, selects the row whose text matches and returns what the editor hands back.</summary>
    Private Shared Function PickRow(Of T As {Class, IEntity})(ByVal lookup As Func(Of IList(Of T)), ByVal match As Func(Of T, Boolean)) As IList(Of T)
        Dim result As IList(Of T) = Nothing
        Dim driver As New UiDriver()
        ' The handler runs on an EntityLookupForm only once its OkButton is enabled. It takes the
        ' first row of the form's DataSource that satisfies match, selects it and clicks OK. First
        ' throws if no row matches, and DirectCast throws if DataSource is not an IEnumerable(Of
        ' T).
        driver.When(Of EntityLookupForm)(Function(f) UiDriver.Find(Of Button)(f, "OkButton").Enabled,
                                         Sub(f)
                                             f.SelectEntity(DirectCast(f.DataSource, IEnumerable(Of T)).First(match))
                                             UiDriver.Click(f, "OkButton")
                                         End Sub)
        ' Run drives the editor's lookup. The lambda writes the lookup's return value into result
        ' through the closure, so result is read only after Run has returned.
        driver.Run(Sub() result = lookup())
        Return result
    End Function

    <Fact>
    Public Sub LookupOnlyEditorsListAndReturnTheSelection()
        ' The code is "L012" plus nine time digits, 13 characters in all. At 14:03:07.123 it is
        ' "L012140307123", and its first 10 characters are "L012140307".
        Dim code As String = "L012" & DateTime.Now.ToString("HHmmssfff")
        StoreDatabase.Execute("INSERT INTO [Supplier] ([SupplierName], [Code]) VALUES (@p0, @p1)", "Supplier " & code, code)
        ' Department and PhysicalInventory get the 10-character cut of the code, so their rows are
        ' later matched and deleted by name or description rather than by code.
        StoreDatabase.Execute("INSERT INTO [Department] ([Name], [Code]) VALUES (@p0, @p1)", "Department " & code, code.Substring(0, 10))
        StoreDatabase.Execute("INSERT INTO [PhysicalInventory] ([Description], [Code]) VALUES (@p0, @p1)", "Count " & code, code.Substring(0, 10))
        Try
            Using editor As New SupplierEditor(ConnectionManager.PrimaryConnection)
                ' Single asserts that the editor returned exactly one entity, the row chosen in
                ' the form.
                Dim picked = PickRow(Of ISupplier)(Function() editor.LookupEntities(LookupOptions.MultiSelect), Function(s) s.Code = code)
                Assert.Equal("Supplier " & code, picked.Single().SupplierName)
            End Using
            Using editor As New DepartmentEditor(ConnectionManager.PrimaryConnection)
                Dim picked = PickRow(Of IDepartment)(Function() editor.LookupEntities(LookupOptions.AllowSelection), Function(d) d.Name = "Department " & code)
                Assert.Equal("Department " & code, picked.Single().Name)
            End Using
            Using editor As New PhysicalInventoryEditor(ConnectionManager.PrimaryConnection)
                Dim picked = PickRow(Of IPhysicalInventory)(Function() editor.LookupEntities(LookupOptions.MultiSelect), Function(p) p.Description = "Count " & code)
                Assert.Equal("Count " & code, picked.Single().Description)
            End Using
        Finally
            ' The cleanup uses the same values the inserts wrote, so it still runs when an
            ' assertion above fails.
            StoreDatabase.Execute("DELETE FROM [PhysicalInventory] WHERE [Description] = @p0", "Count " & code)
            StoreDatabase.Execute("DELETE FROM [Supplier] WHERE [Code] = @p0", code)
            StoreDatabase.Execute("DELETE FROM [Department] WHERE [Name] = @p0", "Department " & code)
        End Try
    End Sub

End Class
