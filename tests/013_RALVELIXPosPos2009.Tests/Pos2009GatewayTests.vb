Imports System.Data.Linq
Imports System.Data.SqlClient

''' <summary>
''' The "POS2009" gateway through the SQL Server stand-in (127.0.0.1,14330, database pos2009).
''' </summary>
Public Class Pos2009GatewayTests

    ''' <summary>
    ''' Every Open call builds a new SqlConnection from this string. The two contexts in the
    ''' conflict test therefore load rows independently.
    ''' </summary>
    Private Const Pos2009ConnectionString As String = "Data Source=127.0.0.1,14330;Initial Catalog=pos2009;User ID=sa;Password=ralvelix"

    Private Shared Function Open(Optional ByVal [readOnly] As Boolean = False) As IPosDataContext
        ' "POS2009" selects the gateway's data layer. readOnly is passed straight through and is
        ' set only for the final existence check.
        Return PosGateway.CreatePosDataLayer(New SqlConnection(Pos2009ConnectionString), "POS2009", [readOnly])
    End Function

    Private Shared Function NewCode(ByVal prefix As String) As String
        ' Substring(8) drops the leading digits of the tick count. For an 18-digit count it keeps
        ' the last 10 digits, which change on every tick.
        Return prefix & DateTime.Now.Ticks.ToString().Substring(8)
    End Function

    <Fact>
    Public Sub ListsDepartmentsAndSavesAnItemWithAliasSupplierAndMessage()
        Dim code As String = NewCode("P")
        Dim itemId As Integer
        Using data As IPosDataContext = Open()
            Dim department As IDepartment = data.CreateInstance(Of IDepartment)()
            department.Code = code
            department.Name = "Department " & code
            data.InsertEntity(department)
            Dim supplier As ISupplier = data.CreateInstance(Of ISupplier)()
            supplier.SupplierName = "Supplier " & code
            supplier.Code = code
            data.InsertEntity(supplier)
            Dim message As IItemMessage = data.CreateInstance(Of IItemMessage)()
            message.Title = code
            message.Message = "Check the customer's age"
            message.AgeLimit = 18
            data.InsertEntity(message)

            ' The item refers to the department and message inserted above. Its alias and supplier
            ' entry are only added to its collections, not inserted on their own, yet they are
            ' expected to be saved by the single commit.
            Dim item As IItem = data.CreateInstance(Of IItem)()
            item.ItemLookupCode = code
            item.Description = "Test item"
            item.Price = 2.5D
            item.Department = department
            item.Message = message
            Dim itemAlias As IItemAlias = data.CreateInstance(Of IItemAlias)()
            itemAlias.Alias = code & "A"
            item.Aliases.Add(itemAlias)
            Dim entry As ISupplierListEntry = data.CreateInstance(Of ISupplierListEntry)()
            entry.Supplier = supplier
            entry.Cost = 1.25D
            entry.ReorderNumber = code
            item.Suppliers.Add(entry)
            data.InsertEntity(item)
            data.CommitChanges()
            ' After the commit the item is no longer new and carries the Id used to reload it from
            ' fresh contexts.
            Assert.False(item.IsNew)
            itemId = item.Id
        End Using

        Using data As IPosDataContext = Open()
            Assert.Contains(data.ListEntities(Of IDepartment)(), Function(d) d.Code = code)
            ' The second context checks that every relation came back, and it changes AgeLimit so
            ' that saving an update is also covered.
            Dim message As IItemMessage = data.ListEntities(Of IItemMessage)().Single(Function(m) m.Title = code)
            message.AgeLimit = 21
            Dim item As IItem = data.ListEntities(Of IItem)().Single(Function(i) i.Id = itemId)
            Assert.Equal(code & "A", item.Aliases.Single().Alias)
            Assert.Equal(1.25D, item.Suppliers.Single().Cost)
            Assert.Equal(code, item.Suppliers.Single().Supplier.Code)
            Assert.Equal(code, item.Department.Code)
            Assert.Equal(code, item.Message.Title)
            data.CommitChanges()
        End Using

        Using data As IPosDataContext = Open()
            Dim item As IItem = data.ListEntities(Of IItem)().Single(Function(i) i.Id = itemId)
            Dim message As IItemMessage = item.Message
            ' The 21S literal matches AgeLimit's Short type.
            Assert.Equal(21S, message.AgeLimit)
            Dim department As IDepartment = item.Department
            Dim supplier As ISupplier = item.Suppliers.Single().Supplier
            ' ToList makes each loop run over a copy, not over the collection the deletes act on.
            ' The aliases and supplier entries go first, then the item, then the rows the item
            ' refers to.
            For Each a As IItemAlias In item.Aliases.ToList()
                data.DeleteEntity(a)
            Next
            For Each s As ISupplierListEntry In item.Suppliers.ToList()
                data.DeleteEntity(s)
            Next
            data.DeleteEntity(item)
            data.DeleteEntity(message)
            data.DeleteEntity(department)
            data.DeleteEntity(supplier)
            data.CommitChanges()
        End Using

        ' A read-only context is enough to confirm that the item is gone.
        Using data As IPosDataContext = Open(True)
            Assert.DoesNotContain(data.ListEntities(Of IItem)(), Function(i) i.Id = itemId)
        End Using
    End Sub

    <Fact>
    Public Sub DepartmentNameIsCutToItsColumnOnSave()
        Dim code As String = NewCode("N")
        Using data As IPosDataContext = Open()
            Dim department As IDepartment = data.CreateInstance(Of IDepartment)()
            department.Code = code
            ' Forty characters are written and only thirty are expected back, so the name is cut
            ' to its column length on save.
            department.Name = New String("x"c, 40)
            data.InsertEntity(department)
            data.CommitChanges()
        End Using
        Using data As IPosDataContext = Open()
            Dim department As IDepartment = data.ListEntities(Of IDepartment)().Single(Function(d) d.Code = code)
            Assert.Equal(30, department.Name.Length)
            data.DeleteEntity(department)
            data.CommitChanges()
        End Using
    End Sub

    <Fact>
    Public Sub ConcurrentMessageEditIsRefusedByTheRowVersion()
        Dim code As String = NewCode("C")
        Using data As IPosDataContext = Open()
            Dim message As IItemMessage = data.CreateInstance(Of IItemMessage)()
            message.Title = code
            message.Message = "First"
            data.InsertEntity(message)
            data.CommitChanges()
        End Using
        ' Both contexts load the same message row with the same version before either one changes
        ' it.
        Using first As IPosDataContext = Open(), second As IPosDataContext = Open()
            Dim edited As IItemMessage = first.ListEntities(Of IItemMessage)().Single(Function(m) m.Title = code)
            Dim stale As IItemMessage = second.ListEntities(Of IItemMessage)().Single(Function(m) m.Title = code)
            edited.Message = "Second"
            first.CommitChanges()
            stale.Message = "Stale"
            ' The first commit changed the row's version, so the second context's update carries a
            ' stale version and is rejected with ChangeConflictException.
            Assert.Throws(Of ChangeConflictException)(Sub() second.CommitChanges())
            ' Cleanup goes through the first context, which holds the current version.
            first.DeleteEntity(edited)
            first.CommitChanges()
        End Using
    End Sub

End Class
