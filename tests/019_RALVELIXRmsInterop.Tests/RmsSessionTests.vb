Imports RALVELIX.RmsInterop

Public Class RmsSessionTests

    ''' <summary>
    ''' A hook's adapter over the session the POS hands it.
    ''' </summary>
    Private Class HookSession
        Inherits RmsSessionAdapter

        ''' <summary>
        ''' This only hands the host session to the base adapter, so the tests exercise
        ''' RmsSessionAdapter's own members.
        ''' </summary>
        Public Sub New(ByVal rmsSession As Object)
            MyBase.New(rmsSession)
        End Sub
    End Class

    ''' <summary>
    ''' The host stand-in's register session with a cashier and the store's data.
    ''' </summary>
    Private Shared Function NewHostSession() As QSRules.SessionClass
        ' Item 1 is taxable at 10 percent and item 2 isn't, and only RequireCustomer is switched
        ' on. InitializeTransaction is called after all lists are filled and just before the
        ' session is returned.
        Dim session As New QSRules.SessionClass()
        session.Store.Name = "Test Store"
        session.Cashier = New QSRules.Cashier With {.ID = 3, .Number = "300", .Name = "Test Cashier"}
        session.Configuration.Option(ConfigurationOption.RequireCustomer) = True
        session.Items.Add(New QSRules.Item With {.ID = 1, .ItemLookupCode = "100", .Description = "Mug", .Price = 4.5D, .Taxable = True, .TaxPercentage = 10})
        session.Items.Add(New QSRules.Item With {.ID = 2, .ItemLookupCode = "200", .Description = "Card", .Price = 25D})
        session.Customers.Add(New QSRules.Customer With {.ID = 1, .FirstName = "Pat", .LastName = "Doe"})
        session.SalesReps.Add(New QSRules.SalesRep With {.ID = 1, .Name = "Sam"})
        session.ReasonCodes.Add(New QSRules.ReasonCode With {.ID = 1, .Code = "PROMO"})
        session.TenderDescriptors.Add(New QSRules.TenderDescriptor With {.ID = 1, .Description = "Cash"})
        session.InitializeTransaction()
        Return session
    End Function

    <Fact>
    Public Sub HookReadsTheSessionAndWorksTheTransaction()
        Dim session As New HookSession(NewHostSession())
        Assert.Equal("Test Cashier", session.Cashier.Name)
        Assert.Equal(1, session.Register.Number)
        Assert.Equal(1, session.CurrentBatchNumber)
        Assert.Equal("Test Store", session.Store.Name)
        Assert.True(session.Configuration(ConfigurationOption.RequireCustomer))
        Assert.False(session.Configuration(ConfigurationOption.RequireSalesRep))

        Dim transaction As TransactionAdapter = session.Transaction
        ' Item 1 is added by ID with quantity 2, and item 2 by lookup code "200" with ID 0, so
        ' both ways of naming an item are covered. Each AppendComment adds a line, which makes the
        ' comment the two texts joined by a newline.
        Dim mug As TransactionEntryAdapter = transaction.Entries.Add(1, String.Empty, 2, 0)
        mug.AppendComment("first")
        mug.AppendComment("second")
        transaction.Entries.Add(0, "200", 1, 0)
        transaction.SetCustomer(1)
        transaction.SetSalesRep(1)
        transaction.DefaultDiscountReasonCode = session.ReasonCodes.Find(1)
        Assert.Equal("first" & Environment.NewLine & "second", transaction.Entries(0).Comment)
        Assert.Equal({"Mug", "Card"}, transaction.Entries.Select(Function(e) e.Description).ToArray())
        ' The subtotal is 2 × 4.50 + 25 = 34. Tax falls only on the taxable mug, 10% of 9 = 0.90,
        ' so the total is 34.90.
        Assert.Equal(34D, transaction.Subtotal)
        Assert.Equal(0.9D, transaction.SalesTax)
        Assert.Equal(34.9D, transaction.Total)
        Assert.Equal("Doe", transaction.Customer.LastName)
        Assert.Equal("Sam", transaction.SalesRep.Name)
        Assert.Equal("PROMO", transaction.DefaultDiscountReasonCode.Code)

        ' Putting the transaction on hold leaves an empty current transaction. Recalling it by the
        ' saved number brings back both entries under the same number.
        Dim number As Integer = transaction.TransactionNumber
        session.PlaceCurrentTransactionOnHold("later")
        Assert.Equal(1, session.OnHoldTransactionCount)
        Assert.Equal(0, session.Transaction.TransactionEntryCount)
        session.RecallTransaction(RmsRecallType.TransactionOnHold, number)
        transaction = session.Transaction
        Assert.Equal(number, transaction.TransactionNumber)
        Assert.Equal(2, transaction.TransactionEntryCount)

        ' Tender 1 takes 40 against the 34.90 total, giving a balance of 34.90 − 40 = −5.10.
        transaction.Tenders.Find(1).AmountIn = 40D
        Assert.Equal(-5.1D, transaction.Balance)
        transaction.Entries.Remove(transaction.Entries(0))
        Assert.Equal(1, transaction.Entries.Count)
        transaction.ClearCustomer()
        Assert.Null(transaction.Customer)

        ' Cancelling replaces the transaction with an empty one under a different number.
        session.CancelCurrentTransaction()
        Assert.NotEqual(number, session.Transaction.TransactionNumber)
        Assert.Equal(0, session.Transaction.TransactionEntryCount)
    End Sub

    <Fact>
    Public Sub RefusedHostCallsThrowRmsExceptionWithTheHostsStatus()
        Dim session As New HookSession(NewHostSession())
        Dim transaction As TransactionAdapter = session.Transaction

        ' A refused host call raises RmsException carrying the host's status category and message,
        ' and leaves the transaction unchanged.
        Dim unknownCustomer As RmsException = Assert.Throws(Of RmsException)(Sub() transaction.SetCustomer(99))
        Assert.Equal(StatusCategory.NotFound, unknownCustomer.Status)
        Assert.Equal("Customer 99 was not found.", unknownCustomer.Message)
        Assert.Null(transaction.Customer)

        Assert.Equal(StatusCategory.NotFound, Assert.Throws(Of RmsException)(Sub() transaction.SetSalesRep(99)).Status)
        ' Holding a transaction with no entries gives InvalidOperation, and recalling an unknown
        ' hold number gives NotFound.
        Assert.Equal(StatusCategory.InvalidOperation, Assert.Throws(Of RmsException)(Sub() session.PlaceCurrentTransactionOnHold()).Status)
        Assert.Equal(StatusCategory.NotFound, Assert.Throws(Of RmsException)(Sub() session.RecallTransaction(RmsRecallType.TransactionOnHold, 99)).Status)
        ' An unknown item makes Add return Nothing rather than throw. Index 11 is outside the
        ' session's indexer range.
        Assert.Null(transaction.Entries.Add(99, String.Empty, 1, 0))
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() session(11))
    End Sub

    <Fact>
    Public Sub SalesRepZeroClearsTheRep()
        Dim session As New HookSession(NewHostSession())
        ' Setting rep 0 after rep 1 leaves a SalesRep whose Id is 0 rather than Nothing.
        session.Transaction.SetSalesRep(1)
        session.Transaction.SetSalesRep(0)
        Assert.Equal(0, session.Transaction.SalesRep.Id)
    End Sub

End Class
