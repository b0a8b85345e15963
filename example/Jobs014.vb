Imports System.Data.Linq
Imports RALVELIX.Common
Imports RALVELIX.Pos.Entities
Imports RALVELIX.Pos.Rms

Partial Public Class Jobs

    ''' <summary>
    ''' The "RMS" gateway on the store database: lists customers and items, creates an item with an
    ''' alias and a supplier, edits it, shows a concurrent edit refused, and deletes them.
    ''' </summary>
    Public Shared Sub Job_RmsGateway()
        Dim code As String = "EX" & DateTime.Now.ToString("HHmmss")
        Dim report As New Text.StringBuilder()
        Dim itemId As Integer
        Using data As IPosDataContext = PosGateway.CreatePosDataLayer(ConnectionManager.PrimaryConnection.CreateDbConnection(), "RMS", False)
            ' The counts are taken before anything is created, so they do not include the example
            ' item.
            report.AppendLine("Customers: " & data.ListEntities(Of ICustomer)().Count() & ", items: " & data.ListEntities(Of IItem)().Count())
            Dim supplier As ISupplier = data.CreateInstance(Of ISupplier)()
            supplier.SupplierName = "Example supplier"
            supplier.Code = code
            data.InsertEntity(supplier)
            Dim item As IItem = data.CreateInstance(Of IItem)()
            item.ItemLookupCode = code
            item.Description = "Example item"
            item.Price = 9.99D
            Dim itemAlias As IItemAlias = data.CreateInstance(Of IItemAlias)()
            itemAlias.Alias = code & "-A"
            item.Aliases.Add(itemAlias)
            Dim entry As ISupplierListEntry = data.CreateInstance(Of ISupplierListEntry)()
            entry.Supplier = supplier
            entry.Cost = 4.5D
            item.Suppliers.Add(entry)
            ' Unlike the POS 2009 job, no department or message is attached; the item carries only
            ' the alias and the supplier entry.
            data.InsertEntity(item)
            data.CommitChanges()
            itemId = item.Id
            ' The report lines are built after the commit and read back from the same context's
            ' objects.
            report.AppendLine("Created item " & itemId & " " & item.ItemLookupCode & ", alias " & item.Aliases.Single().Alias & ", supplier " & item.Suppliers.Single().Supplier.Code)
        End Using

        ' Two contexts on separate connections each load the same item, imitating two users
        ' editing at once.
        Using first As IPosDataContext = PosGateway.CreatePosDataLayer(ConnectionManager.PrimaryConnection.CreateDbConnection(), "RMS", False),
              second As IPosDataContext = PosGateway.CreatePosDataLayer(ConnectionManager.PrimaryConnection.CreateDbConnection(), "RMS", False)
            Dim edited As IItem = first.ListEntities(Of IItem)().Single(Function(i) i.Id = itemId)
            Dim stale As IItem = second.ListEntities(Of IItem)().Single(Function(i) i.Id = itemId)
            edited.Price = 12.49D
            ' The first context commits 12.49 while the second still holds the row as it was
            ' loaded.
            first.CommitChanges()
            report.AppendLine("Edited price: " & edited.Price.ToString("C"))
            stale.Price = 1D
            Try
                ' Committing the stale copy either raises ChangeConflictException or writes 1.00
                ' over 12.49. The report records which of the two happened.
                second.CommitChanges()
                report.AppendLine("Concurrent edit was written")
            Catch ex As ChangeConflictException
                report.AppendLine("Concurrent edit refused: " & ex.Message)
            End Try
        End Using

        ' A fresh context is used for cleanup, so it sees the price that was actually stored.
        Using data As IPosDataContext = PosGateway.CreatePosDataLayer(ConnectionManager.PrimaryConnection.CreateDbConnection(), "RMS", False)
            Dim item As IItem = data.ListEntities(Of IItem)().Single(Function(i) i.Id = itemId)
            For Each itemAlias As IItemAlias In item.Aliases.ToList()
                data.DeleteEntity(itemAlias)
            Next
            For Each entry As ISupplierListEntry In item.Suppliers.ToList()
                data.DeleteEntity(entry)
                ' Each entry's supplier is deleted right after the entry. This job created exactly
                ' one supplier for the item, so nothing shared is touched in that case.
                data.DeleteEntity(entry.Supplier)
            Next
            data.DeleteEntity(item)
            data.CommitChanges()
            report.AppendLine("Deleted; items now: " & data.ListEntities(Of IItem)().Count())
        End Using
        ShowRms(report.ToString(), "RMS gateway")
    End Sub

    ''' <summary>
    ''' The rules of the RMS entities: configuration option bits, cashier rights, ship-to snapshot.
    ''' </summary>
    Public Shared Sub Job_RmsEntityRules()
        Dim report As New Text.StringBuilder()
        Dim configuration As New RmsConfiguration()
        ' Only these two options are set. The report then shows CalculateKitCost, which is not set
        ' here, along with the raw Options1 and Options2 values that the option flags are stored
        ' in.
        configuration.SetOption(ConfigurationOption.AllowNewCustomer, True)
        configuration.SetOption(ConfigurationOption.MaskCreditCardNumbers, True)
        report.AppendLine("AllowNewCustomer " & configuration.IsOptionSet(ConfigurationOption.AllowNewCustomer) & ", CalculateKitCost " & configuration.IsOptionSet(ConfigurationOption.CalculateKitCost) & ", Options1 " & CInt(configuration.Options1) & ", Options2 " & CInt(configuration.Options2))

        Dim cashier As New Cashier()
        ' Rights are flags combined with Or, so HasRights can test ExitPos, which was set, against
        ' ManagerRights, which was not.
        cashier.Privileges = CashierRights.ExitPos Or CashierRights.PutTransactionsOnHold
        ' The cashier is also an IPrincipal, so IsInRole is queried with the right's name as text.
        Dim principal As Security.Principal.IPrincipal = cashier
        report.AppendLine("Cashier ExitPos " & cashier.HasRights(CashierRights.ExitPos) & ", ManagerRights " & cashier.HasRights(CashierRights.ManagerRights) & ", in role PutTransactionsOnHold " & principal.IsInRole("PutTransactionsOnHold"))

        Dim shipTo As New ShipTo()
        shipTo.City = "Springfield"
        shipTo.TakeSnapshot()
        shipTo.City = "Shelbyville"
        ' The city was Springfield when the snapshot was taken; the report shows what
        ' RevertToSnapshot leaves after the change to Shelbyville.
        shipTo.RevertToSnapshot()
        report.AppendLine("Ship-to city after revert: " & shipTo.City)
        ShowRms(report.ToString(), "RMS entity rules")
    End Sub

    ''' <summary>
    ''' Writes the report to the console before showing it, so the text stays visible after the
    ''' dialog is closed.
    ''' </summary>
    Private Shared Sub ShowRms(ByVal report As String, ByVal caption As String)
        Console.WriteLine(report)
        MessageBox.Show(report, caption)
    End Sub

End Class
