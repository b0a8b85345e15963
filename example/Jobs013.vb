Imports System.Data.SqlClient
Imports RALVELIX.Common
Imports RALVELIX.Pos.Entities

Partial Public Class Jobs

    ''' <summary>
    ''' The "POS2009" gateway on the POS 2009 database: creates a department, a supplier, an item
    ''' message and an item with an alias and a supplier entry, lists them, saves a message edit,
    ''' and deletes them again.
    ''' </summary>
    Public Shared Sub Job_Pos2009Gateway()
        ' One time-based code, for example "EX140509", serves as department code, supplier code,
        ' message title, item lookup code and reorder number; the alias appends "-A".
        Dim code As String = "EX" & DateTime.Now.ToString("HHmmss")
        Dim report As New Text.StringBuilder()
        Dim itemId As Integer
        Using data As IPosDataContext = PosGateway.CreatePosDataLayer(CreatePos2009Connection(), "POS2009", False)
            Dim department As IDepartment = data.CreateInstance(Of IDepartment)()
            department.Code = code
            department.Name = "Example department"
            ' Department, supplier and message are inserted on their own before the item that
            ' refers to them.
            data.InsertEntity(department)
            Dim supplier As ISupplier = data.CreateInstance(Of ISupplier)()
            supplier.SupplierName = "Example supplier"
            supplier.Code = code
            data.InsertEntity(supplier)
            Dim message As IItemMessage = data.CreateInstance(Of IItemMessage)()
            message.Title = code
            message.Message = "Ask for ID"
            message.AgeLimit = 18
            data.InsertEntity(message)
            Dim item As IItem = data.CreateInstance(Of IItem)()
            item.ItemLookupCode = code
            item.Description = "Example item"
            item.Price = 9.99D
            item.Department = department
            item.Message = message
            Dim itemAlias As IItemAlias = data.CreateInstance(Of IItemAlias)()
            itemAlias.Alias = code & "-A"
            ' The alias and the supplier entry are added only through the item's collections and
            ' are not inserted separately. They are written with the item when CommitChanges runs.
            item.Aliases.Add(itemAlias)
            Dim entry As ISupplierListEntry = data.CreateInstance(Of ISupplierListEntry)()
            entry.Supplier = supplier
            entry.Cost = 4.5D
            entry.ReorderNumber = code
            item.Suppliers.Add(entry)
            data.InsertEntity(item)
            data.CommitChanges()
            ' The Id is read after CommitChanges and kept, because each later block opens a fresh
            ' context that must find the same row.
            itemId = item.Id
        End Using

        ' A second context reads back what was committed, rather than the objects still held by
        ' the first.
        Using data As IPosDataContext = PosGateway.CreatePosDataLayer(CreatePos2009Connection(), "POS2009", False)
            report.AppendLine("Departments: " & String.Join(", ", data.ListEntities(Of IDepartment)().Select(Function(d) d.Code)))
            ' Single throws if no item, or more than one, has this Id.
            Dim item As IItem = data.ListEntities(Of IItem)().Single(Function(i) i.Id = itemId)
            ' Single on Aliases and Suppliers requires exactly one of each, which matches what was
            ' created above. The "C" format uses the current culture's currency.
            report.AppendLine("Item " & item.ItemLookupCode & " in " & item.Department.Name & ", alias " & item.Aliases.Single().Alias & ", supplier " & item.Suppliers.Single().Supplier.Code & " at " & item.Suppliers.Single().Cost.ToString("C"))
            For Each message As IItemMessage In data.ListEntities(Of IItemMessage)()
                report.AppendLine("Message " & message.Title & ": " & message.Message & " (age " & message.AgeLimit & ")")
            Next
            ' The message is reached through the item's navigation property and changed from 18 to
            ' 21. The commit writes it back.
            item.Message.AgeLimit = 21
            data.CommitChanges()
        End Using

        Using data As IPosDataContext = PosGateway.CreatePosDataLayer(CreatePos2009Connection(), "POS2009", False)
            Dim item As IItem = data.ListEntities(Of IItem)().Single(Function(i) i.Id = itemId)
            ' A third, fresh context reads the limit, so 21 here shows that the earlier commit
            ' reached the database.
            report.AppendLine("Saved message age limit: " & item.Message.AgeLimit)
            Dim message As IItemMessage = item.Message
            Dim department As IDepartment = item.Department
            Dim supplier As ISupplier = item.Suppliers.Single().Supplier
            ' ToList copies each collection first, so deleting entries does not change the
            ' collection being looped over.
            For Each itemAlias As IItemAlias In item.Aliases.ToList()
                data.DeleteEntity(itemAlias)
            Next
            For Each entry As ISupplierListEntry In item.Suppliers.ToList()
                data.DeleteEntity(entry)
            Next
            ' Children (aliases and supplier entries) are deleted before the item, and the item
            ' before the message, department and supplier it refers to.
            data.DeleteEntity(item)
            data.DeleteEntity(message)
            data.DeleteEntity(department)
            data.DeleteEntity(supplier)
            data.CommitChanges()
            report.AppendLine("Deleted; items now: " & data.ListEntities(Of IItem)().Count())
        End Using
        Console.WriteLine(report.ToString())
        MessageBox.Show(report.ToString(), "POS 2009 gateway")
    End Sub

    ''' <summary>
    ''' The POS 2009 database sits on the same server as the store database of the connection
    ''' settings.
    ''' </summary>
    Private Shared Function Pos2009ConnectionString() As String
        ' Only the catalog is replaced: server, credentials and the other settings come from the
        ' store connection string.
        Dim builder As New SqlConnectionStringBuilder(ConnectionManager.PrimaryConnection.CreateDbConnection().ConnectionString)
        builder.InitialCatalog = "pos2009"
        Return builder.ConnectionString
    End Function

    Private Shared Function CreatePos2009Connection() As IDbConnection
        ' The connection is returned unopened; the data layer receiving it handles opening it.
        Return New SqlConnection(Pos2009ConnectionString())
    End Function

End Class
