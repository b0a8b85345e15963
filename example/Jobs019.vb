Imports RALVELIX.RmsInterop
Imports StoreOperations

Partial Public Class Jobs

    ''' <summary>
    ''' The host opens a POS session and its window, and hands the session to a hook's Process, as
    ''' the POS does when a hook fires.
    ''' </summary>
    Public Shared Sub Job_RmsHook()
        ' The session already carries a cashier, store data and an initialized transaction, so the
        ' window can list the transaction and the hook can read all of them.
        Dim session As QSRules.SessionClass = NewHostSession()
        Using window As New PosWindow(session)
            window.Show()
            Dim hook As New ExampleRmsHook()
            ' The session is passed as a plain Object, which is the form the hook's Process takes.
            hook.Process(session)
            Console.WriteLine(hook.Report)
            ' Passing the window as owner keeps the report box above the POS window until the
            ' Using disposes that window.
            MessageBox.Show(window, hook.Report, "RMS hook")
        End Using
    End Sub

    ''' <summary>
    ''' Round-trips a long, repetitive text through RmsMethods. Twenty copies of the 34-character
    ''' sentence plus 19 joining spaces make 699 characters, and that count is compared with the
    ''' compressed length.
    ''' </summary>
    Public Shared Sub Job_RmsCompress()
        Dim text As String = String.Join(" ", Enumerable.Repeat("Store Operations POS receipt line.", 20))
        Dim packed As String = RmsMethods.Compress(text)
        Dim unpacked As String = RmsMethods.Decompress(packed)
        Dim report As String = String.Format("Text: {0} characters{1}Compressed: {2} characters{1}{3}{1}Decompressed equals the text: {4}",
                                             text.Length, vbCrLf, packed.Length, packed, unpacked = text)
        Console.WriteLine(report)
        MessageBox.Show(report, "RMS compression")
    End Sub

    ''' <summary>
    ''' Checks a cashier number and password against the primary store database (set it in the
    ''' Connection Manager job).
    ''' </summary>
    Public Shared Sub Job_RmsAuthenticateCashier()
        ' The host's business rules (QSRules) are loaded, as on a register.
        Dim rules As Type = GetType(QSRules.SessionClass)
        ' InputBox returns an empty string when the user cancels, so an empty number or password
        ' still reaches AuthenticateCashier.
        Dim number As String = InputBox("Cashier number", "Authenticate cashier")
        Dim password As String = InputBox("Password", "Authenticate cashier")
        Dim report As String = "Cashier " & number & If(RmsMethods.AuthenticateCashier(number, password), " accepted.", " refused.")
        Console.WriteLine(report)
        MessageBox.Show(report, "Authenticate cashier")
    End Sub

    ''' <summary>
    ''' The host's POS window is open; an add-in shows a window and then a dialog owned by it.
    ''' </summary>
    Public Shared Sub Job_RmsWindowManager()
        ' The session is not kept in a variable here, since only the window uses it.
        Using window As New PosWindow(NewHostSession())
            window.Show()
            Dim child As New Form With {.Text = "Add-in window", .Width = 300, .Height = 120}
            RmsWindowManager.ShowStoreOperationsPosChild(child)
            Dim dialog As New Form With {.Text = "Add-in dialog", .Width = 300, .Height = 160}
            Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}
            ' The label is built after the child window has been shown, so it reports whatever
            ' owner the window manager gave that window.
            dialog.Controls.Add(New Label With {.Text = "Owner: " & If(child.Owner Is Nothing, "(none)", child.Owner.Text), .Dock = DockStyle.Fill})
            dialog.Controls.Add(ok)
            dialog.AcceptButton = ok
            ' The OK button carries DialogResult.OK and is the AcceptButton, so both a click and
            ' Enter close the modal dialog with OK.
            Dim result As DialogResult = RmsWindowManager.ShowStoreOperationsPosChildDialog(dialog)
            Console.WriteLine("Window owner: {0}; dialog closed with {1}", If(child.Owner Is Nothing, "(none)", child.Owner.Text), result)
            ' The child is not in the Using block, so it is closed here before the POS window is
            ' disposed.
            child.Close()
        End Using
    End Sub

    ''' <summary>
    ''' The host's part: a register session with a logged-on cashier and the store's data.
    ''' </summary>
    Private Shared Function NewHostSession() As QSRules.SessionClass
        Dim session As New QSRules.SessionClass()
        session.Store.ID = 1
        session.Store.Name = "Example Store"
        session.Cashier = New QSRules.Cashier With {.ID = 1, .Number = "100", .Name = "Example Cashier"}
        ' This option is read back by the hook's report as "Prompt for customer".
        session.Configuration.Option(ConfigurationOption.PromptForCustomer) = True
        ' The IDs given here, and those of the customer, sales rep, reason code and tender below,
        ' are the ones the hook passes to SetCustomer, SetSalesRep, ReasonCodes.Find and
        ' Tenders.Find.
        session.Items.Add(New QSRules.Item With {.ID = 1, .ItemLookupCode = "100", .Description = "Coffee mug", .Price = 4.5D, .Taxable = True, .TaxPercentage = 8})
        session.Items.Add(New QSRules.Item With {.ID = 2, .ItemLookupCode = "200", .Description = "Gift card", .Price = 25D})
        session.Customers.Add(New QSRules.Customer With {.ID = 1, .AccountNumber = "C-1", .FirstName = "Pat", .LastName = "Doe"})
        session.SalesReps.Add(New QSRules.SalesRep With {.ID = 1, .Number = "7", .Name = "Sam Seller"})
        session.ReasonCodes.Add(New QSRules.ReasonCode With {.ID = 1, .Code = "PROMO", .Description = "Promotion", .Type = ReasonCodeType.CustomerDiscount})
        session.TenderDescriptors.Add(New QSRules.TenderDescriptor With {.ID = 1, .Description = "Cash", .TenderType = TenderType.Cash})
        ' This must run after the data is set up and before a PosWindow is built, because the
        ' window's constructor lists session.Transaction at once.
        session.InitializeTransaction()
        Return session
    End Function

End Class

''' <summary>
''' The example's hook: what an add-in registered in a hook slot does with the session the POS
''' hands it.
''' </summary>
Public Class ExampleRmsHook
    Implements IRmsHook

    ''' <summary>
    ''' The adapter over the session that the hook receives.
    ''' </summary>
    Private Class HookSession
        Inherits RmsSessionAdapter

        Public Sub New(ByVal rmsSession As Object)
            MyBase.New(rmsSession)
        End Sub
    End Class

    Public Property Report As String

    Public Function Process(ByVal rmsSession As Object) As Boolean Implements IRmsHook.Process
        Dim session As New HookSession(rmsSession)
        Dim lines As New List(Of String)
        lines.Add(String.Format("Cashier {0} ({1}) on register {2}, batch {3}, store {4}",
                                session.Cashier.Name, session.Cashier.Number, session.Register.Number, session.CurrentBatchNumber, session.Store.Name))
        lines.Add("Prompt for customer: " & session.Configuration(ConfigurationOption.PromptForCustomer))

        Dim transaction As TransactionAdapter = session.Transaction
        ' The mug is named by item ID 1 with an empty lookup code, at quantity 2. The next Add
        ' names the gift card by lookup code "200" with ID 0 instead.
        Dim mug As TransactionEntryAdapter = transaction.Entries.Add(1, String.Empty, 2, 0)
        mug.AppendComment("Added by the example hook")
        transaction.Entries.Add(0, "200", 1, 0)
        transaction.SetCustomer(1)
        transaction.SetSalesRep(1)
        transaction.DefaultDiscountReasonCode = session.ReasonCodes.Find(1)
        ' ExtendedPrice, Subtotal, SalesTax and Total are read only after this call.
        transaction.CalculateTotals()
        For Each entry As TransactionEntryAdapter In transaction.Entries
            lines.Add(String.Format("  {0} x {1}: {2:0.00} {3}", entry.Quantity, entry.Description, entry.ExtendedPrice, entry.Comment))
        Next
        lines.Add(String.Format("Customer {0} {1}, sales rep {2}, reason code {3}",
                                transaction.Customer.FirstName, transaction.Customer.LastName, transaction.SalesRep.Name, transaction.DefaultDiscountReasonCode.Code))
        lines.Add(String.Format("Subtotal {0:0.00}, tax {1:0.00}, total {2:0.00}", transaction.Subtotal, transaction.SalesTax, transaction.Total))

        ' The number is taken before holding, because afterwards session.Transaction is a fresh
        ' transaction, as the "entries now" count shows, and the recall needs the held number.
        Dim number As Integer = transaction.TransactionNumber
        session.PlaceCurrentTransactionOnHold("Held by the example hook")
        lines.Add(String.Format("Held transaction {0}; on hold: {1}; entries now: {2}", number, session.OnHoldTransactionCount, session.Transaction.TransactionEntryCount))
        session.RecallTransaction(RmsRecallType.TransactionOnHold, number)
        ' The variable is reassigned after the recall so that it reads the recalled transaction
        ' rather than the adapter taken before the hold.
        transaction = session.Transaction
        lines.Add(String.Format("Recalled transaction {0} with {1} entries", transaction.TransactionNumber, transaction.TransactionEntryCount))

        ' Tender descriptor 1 is Cash. Tendering exactly the total leaves the balance that the
        ' next line reports.
        transaction.Tenders.Find(1).AmountIn = transaction.Total
        lines.Add(String.Format("Tendered {0:0.00}, balance {1:0.00}", transaction.TotalTendered, transaction.Balance))
        session.CancelCurrentTransaction()
        lines.Add(String.Format("Cancelled; current transaction {0} has {1} entries", session.Transaction.TransactionNumber, session.Transaction.TransactionEntryCount))

        Me.Report = String.Join(vbCrLf, lines)
        ' Report is set before the hook returns, so the caller reads it after Process.
        Return True
    End Function

End Class
