Imports System.Data.Linq
Imports System.Data.SqlClient

''' <summary>
''' The "RMS" gateway through the SQL Server stand-in (127.0.0.1,14330, database rmsstore).
''' </summary>
Public Class RmsGatewayTests

    ''' <summary>
    ''' Each call returns a new, unopened connection, so every data layer here gets its own, and
    ''' StoreReadsItsParentStore can open one itself while a data layer uses another.
    ''' </summary>
    Private Shared Function OpenStore() As SqlConnection
        Return New SqlConnection(My.Settings.StoreConnectionString)
    End Function

    <Fact>
    Public Sub CreatesEditsAndDeletesAnItemWithAliasAndSupplier()
        ' Appends the tick count from its ninth digit on, so the code differs between runs; with
        ' an 18-digit count such as 638400000012345678 this gives "T0012345678".
        Dim code As String = "T" & DateTime.Now.Ticks.ToString().Substring(8)
        Dim itemId As Integer
        ' This phase does all its work through one context and one CommitChanges. Later phases
        ' open fresh contexts, so they read what was stored and not objects this context still
        ' tracks.
        Using data As IPosDataContext = PosGateway.CreatePosDataLayer(OpenStore(), "RMS", False)
            Dim supplier As ISupplier = data.CreateInstance(Of ISupplier)()
            supplier.SupplierName = "Supplier " & code
            supplier.Code = code
            ' Only the supplier and the item go to InsertEntity. The alias and the supplier entry
            ' are only added to the item's collections, so the reads in the next context show they
            ' were saved with the item.
            data.InsertEntity(supplier)

            Dim item As IItem = data.CreateInstance(Of IItem)()
            item.ItemLookupCode = code
            item.Description = "Test item"
            item.Price = 2.5D
            Dim itemAlias As IItemAlias = data.CreateInstance(Of IItemAlias)()
            itemAlias.Alias = code & "A"
            item.Aliases.Add(itemAlias)
            Dim entry As ISupplierListEntry = data.CreateInstance(Of ISupplierListEntry)()
            entry.Supplier = supplier
            entry.Cost = 1.25D
            item.Suppliers.Add(entry)
            data.InsertEntity(item)
            data.CommitChanges()
            Assert.False(item.IsNew)
            ' The Id is taken only after CommitChanges, once IsNew is False, and it is the one key
            ' the later contexts use to find the row.
            itemId = item.Id
        End Using

        Using data As IPosDataContext = PosGateway.CreatePosDataLayer(OpenStore(), "RMS", False)
            Dim item As IItem = data.ListEntities(Of IItem)().Single(Function(i) i.Id = itemId)
            Assert.Equal(code & "A", item.Aliases.Single().Alias)
            Assert.Equal(1.25D, item.Suppliers.Single().Cost)
            Assert.Equal(code, item.Suppliers.Single().Supplier.Code)
            ' Listing customers is checked only for running without an exception; its contents are
            ' not examined.
            Assert.NotNull(data.ListEntities(Of ICustomer)().ToList())
            item.Price = 3.75D
            data.CommitChanges()
        End Using

        Using data As IPosDataContext = PosGateway.CreatePosDataLayer(OpenStore(), "RMS", False)
            Dim item As IItem = data.ListEntities(Of IItem)().Single(Function(i) i.Id = itemId)
            Assert.Equal(3.75D, item.Price)
            ' ToList takes a copy first, so the loop does not enumerate Aliases while DeleteEntity
            ' acts on its members. The aliases and supplier entries are deleted before the item
            ' they hang from, all in one commit.
            For Each a As IItemAlias In item.Aliases.ToList()
                data.DeleteEntity(a)
            Next
            For Each s As ISupplierListEntry In item.Suppliers.ToList()
                data.DeleteEntity(s)
            Next
            data.DeleteEntity(item)
            data.CommitChanges()
        End Using

        ' Like the other contexts here opened with True, this one is never committed; it only
        ' confirms the deleted Id is no longer listed.
        Using data As IPosDataContext = PosGateway.CreatePosDataLayer(OpenStore(), "RMS", True)
            Assert.DoesNotContain(data.ListEntities(Of IItem)(), Function(i) i.Id = itemId)
        End Using
    End Sub

    <Fact>
    Public Sub ConcurrentEditIsRefusedByTheRowVersion()
        Dim code As String = "C" & DateTime.Now.Ticks.ToString().Substring(8)
        Dim itemId As Integer
        Using data As IPosDataContext = PosGateway.CreatePosDataLayer(OpenStore(), "RMS", False)
            Dim item As IItem = data.CreateInstance(Of IItem)()
            item.ItemLookupCode = code
            item.Description = "Concurrency"
            data.InsertEntity(item)
            data.CommitChanges()
            itemId = item.Id
        End Using

        ' Two independent contexts load the same row. When first commits its edit, the values b
        ' was read with no longer match the stored row, so second's commit must raise
        ' ChangeConflictException.
        Using first As IPosDataContext = PosGateway.CreatePosDataLayer(OpenStore(), "RMS", False),
              second As IPosDataContext = PosGateway.CreatePosDataLayer(OpenStore(), "RMS", False)
            Dim a As IItem = first.ListEntities(Of IItem)().Single(Function(i) i.Id = itemId)
            Dim b As IItem = second.ListEntities(Of IItem)().Single(Function(i) i.Id = itemId)
            a.Description = "First edit"
            first.CommitChanges()
            b.Description = "Second edit"
            Assert.Throws(Of ChangeConflictException)(Sub() second.CommitChanges())
        End Using
    End Sub

    <Fact>
    Public Sub UnknownProviderAndUnmappedEntityAreRefused()
        ' A provider key the gateway does not know raises ArgumentException before any context
        ' exists. A Function lambda is used because CreatePosDataLayer returns a value.
        Assert.Throws(Of ArgumentException)(Function() PosGateway.CreatePosDataLayer(OpenStore(), "NOSUCH", False))
        Using data As IPosDataContext = PosGateway.CreatePosDataLayer(OpenStore(), "RMS", True)
            ' CreateInstance refuses an entity interface that has no mapping in this provider,
            ' raising NotSupportedException rather than returning an object.
            Assert.Throws(Of NotSupportedException)(Function() data.CreateInstance(Of IHQEntity)())
        End Using
    End Sub

    <Fact>
    Public Sub SaleLineIsSavedAndPricedFromItsPrice()
        Using data As IPosDataContext = PosGateway.CreatePosDataLayer(OpenStore(), "RMS", False)
            Dim sale As ITransaction = data.CreateInstance(Of ITransaction)()
            Dim line As ITransactionEntry = data.CreateInstance(Of ITransactionEntry)()
            ' Only the sale is inserted; the line is saved through sale.Entries. Its ExtendedPrice
            ' is price times quantity, 4.5 × 2 = 9, and the cost of 2 plays no part.
            line.Price = 4.5D
            line.Cost = 2D
            line.Quantity = 2
            sale.Entries.Add(line)
            data.InsertEntity(sale)
            data.CommitChanges()
            Assert.False(line.IsNew)
            ' ExtendedPrice is read on the concrete TransactionEntry class, not through
            ' ITransactionEntry.
            Assert.Equal(9D, DirectCast(line, TransactionEntry).ExtendedPrice)
            data.DeleteEntity(line)
            data.DeleteEntity(sale)
            data.CommitChanges()
        End Using
    End Sub

    <Fact>
    Public Sub ClearedPrimaryShipToIsSaved()
        Dim customerId As Integer
        Using data As IPosDataContext = PosGateway.CreatePosDataLayer(OpenStore(), "RMS", False)
            Dim customer As ICustomer = data.CreateInstance(Of ICustomer)()
            customer.AccountNumber = "S" & DateTime.Now.Ticks.ToString().Substring(8)
            customer.LastName = "Ship-to"
            Dim shipTo As IShipTo = data.CreateInstance(Of IShipTo)()
            shipTo.Name = "Home"
            customer.ShipToAddresses.Add(shipTo)
            data.InsertEntity(customer)
            data.CommitChanges()
            ' PrimaryShipTo is set only after the first commit has saved the customer and its
            ' ship-to, and a second commit on the same context writes it.
            customer.PrimaryShipTo = shipTo
            data.CommitChanges()
            customerId = customer.Id
        End Using

        Using data As IPosDataContext = PosGateway.CreatePosDataLayer(OpenStore(), "RMS", False)
            Dim customer As ICustomer = data.ListEntities(Of ICustomer)().Single(Function(c) c.Id = customerId)
            Assert.NotNull(customer.PrimaryShipTo)
            ' Clearing the reference to Nothing must itself be saved, because the next context has
            ' to read it back as Nothing.
            customer.PrimaryShipTo = Nothing
            data.CommitChanges()
        End Using

        Using data As IPosDataContext = PosGateway.CreatePosDataLayer(OpenStore(), "RMS", False)
            Dim customer As ICustomer = data.ListEntities(Of ICustomer)().Single(Function(c) c.Id = customerId)
            Assert.Null(customer.PrimaryShipTo)
            For Each shipTo As IShipTo In customer.ShipToAddresses.ToList()
                data.DeleteEntity(shipTo)
            Next
            data.DeleteEntity(customer)
            data.CommitChanges()
        End Using
    End Sub

    <Fact>
    Public Sub HeldTransactionKeepsItsDueDate()
        Dim holdId As Integer
        Dim dueDate As New Date(2031, 5, 6)
        Using data As IPosDataContext = PosGateway.CreatePosDataLayer(OpenStore(), "RMS", False)
            Dim hold As ITransactionHold = data.CreateInstance(Of ITransactionHold)()
            hold.HoldComment = "Due date"
            ' The due date is stored on insert and must come back equal when it is read in a new
            ' context.
            hold.ExpirationOrDueDate = dueDate
            data.InsertEntity(hold)
            data.CommitChanges()
            holdId = hold.Id
        End Using

        Using data As IPosDataContext = PosGateway.CreatePosDataLayer(OpenStore(), "RMS", False)
            Dim hold As ITransactionHold = data.ListEntities(Of ITransactionHold)().Single(Function(h) h.Id = holdId)
            Assert.Equal(dueDate, hold.ExpirationOrDueDate)
            data.DeleteEntity(hold)
            data.CommitChanges()
        End Using
    End Sub

    <Fact>
    Public Sub StoreReadsItsParentStore()
        Using connection As SqlConnection = OpenStore(), command As SqlCommand = connection.CreateCommand()
            connection.Open()
            ' The two Store rows are written with plain SQL and fixed IDs. The head row gets
            ' ParentStoreID 0, and the branch points at the head.
            command.Parameters.AddWithValue("@head", 9101)
            command.Parameters.AddWithValue("@branch", 9102)
            command.CommandText = "INSERT INTO Store (ID, Name, ParentStoreID) VALUES (@head, 'Head office', 0), (@branch, 'Branch', @head)"
            command.ExecuteNonQuery()
            ' The Finally removes both rows even when an assertion fails. It reuses the same
            ' command and its two parameters for the DELETE.
            Try
                Using data As IPosDataContext = PosGateway.CreatePosDataLayer(OpenStore(), "RMS", False)
                    ' The branch, 9102, resolves its ParentStore to the row with ID 9101, while
                    ' the head's ParentStoreID of 0 resolves to no parent at all.
                    Assert.Equal(9101, data.ListEntities(Of IStore)().Single(Function(s) s.Id = 9102).ParentStore.Id)
                    Assert.Null(data.ListEntities(Of IStore)().Single(Function(s) s.Id = 9101).ParentStore)
                End Using
            Finally
                command.CommandText = "DELETE FROM Store WHERE ID IN (@head, @branch)"
                command.ExecuteNonQuery()
            End Try
        End Using
    End Sub
End Class

''' <summary>
''' The save hooks of the RMS data context: each record is prepared before it is written, and an
''' edit is written.
''' </summary>
Public Class RmsSaveHookTests

    <Fact>
    Public Sub CurrencyEditIsWritten()
        Dim currencyId As Integer
        ' One context inserts the currency, commits, edits the description and commits again, so
        ' the second commit updates a row it just saved. A fresh context then reads the edit back.
        Using data As IPosDataContext = PosGateway.CreatePosDataLayer(New SqlConnection(My.Settings.StoreConnectionString), "RMS", False)
            Dim currency As ICurrency = data.CreateInstance(Of ICurrency)()
            currency.Code = "TST"
            currency.Description = "Test currency"
            data.InsertEntity(currency)
            data.CommitChanges()
            currencyId = currency.Id
            currency.Description = "Edited currency"
            data.CommitChanges()
        End Using
        Using data As IPosDataContext = PosGateway.CreatePosDataLayer(New SqlConnection(My.Settings.StoreConnectionString), "RMS", True)
            Assert.Equal("Edited currency", data.ListEntities(Of ICurrency)().Single(Function(c) c.Id = currencyId).Description)
        End Using
    End Sub

    <Fact>
    Public Sub PhysicalInventoryIsPreparedBeforeItIsSaved()
        Using data As IPosDataContext = PosGateway.CreatePosDataLayer(New SqlConnection(My.Settings.StoreConnectionString), "RMS", False)
            Dim count As IPhysicalInventory = data.CreateInstance(Of IPhysicalInventory)()
            ' After the insert, the 20-character code comes back 17 characters long. After the
            ' update, a 20-character "D" code is stored as 17 "D"s, so both save paths shorten it.
            count.Code = New String("C"c, 20)
            count.Description = "Count"
            data.InsertEntity(count)
            data.CommitChanges()
            Assert.Equal(17, count.Code.Length)
            count.Code = New String("D"c, 20)
            data.CommitChanges()
            Assert.Equal(New String("D"c, 17), count.Code)
        End Using
    End Sub
End Class
