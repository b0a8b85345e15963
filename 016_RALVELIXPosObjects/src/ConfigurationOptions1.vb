Imports System.Diagnostics.CodeAnalysis
''' <summary>
''' Bit flags in one Integer: each member from AllowNewCustomer to SynchQuantityWithSNs is a single
''' bit, 1 to 1073741824 (bit 30). Combine with Or and test with And ... &lt;&gt; 0. No member uses
''' bit 31, so every value here is non-negative.
''' </summary>
<Flags()> _
Public Enum ConfigurationOptions1
    AllowNewCustomer = CInt(1 << 0)
    CalculateKitCost = CInt(1 << 1)
    DefaultGlobalCustomer = CInt(1 << 2)
    DisplayOutOfStock = CInt(1 << 3)
    <SuppressMessage("Microsoft.Naming", "CA1702:CompoundWordsShouldBeCasedCorrectly", MessageId := "BackOrder", Justification:="Correct casing.")> _
    EnableBackOrder = CInt(1 << 4)
    EnableGlobalCustomers = CInt(1 << 5)
    EnforceUniqueSerialNumbers = CInt(1 << 6)
    <SuppressMessage("Microsoft.Naming", "CA1702:CompoundWordsShouldBeCasedCorrectly", MessageId := "Logon", Justification:="Correct casing.")> _
    ForceLogonEachSale = CInt(1 << 7)
    ForceOpenCloseAmounts = CInt(1 << 8)
    LookupUnknownItems = CInt(1 << 9)
    PrintNoSaleReceipt = CInt(1 << 10)
    PromptForCustomer = CInt(1 << 11)
    PromptForSalesRep = CInt(1 << 12)
    POUpdateSupplierCost = CInt(1 << 13)
    PromptForDetails = CInt(1 << 14)
    RecordComments = CInt(1 << 15)
    RequireCustomer = CInt(1 << 16)
    RequireCustomerForOrders = CInt(1 << 17)
    RequireCustomerForQuotes = CInt(1 << 18)
    RequireDecimalEntry = CInt(1 << 19)
    RequireSerialNumberAtPos = CInt(1 << 20)
    ReturnLocalCurrency = CInt(1 << 21)
    DisplayUnknownItemScreen = CInt(1 << 22)
    EnforceOutOfStock = CInt(1 << 23)
    SuppressBackupMessage = CInt(1 << 24)
    UseChangeCalculator = CInt(1 << 25)
    PosSerialNumberCreation = CInt(1 << 26)
    <SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId := "Upc", Justification:="Correct spelling.")> _
    RandomWeightUpc = CInt(1 << 27)
    AutomaticShipping = CInt(1 << 28)
    RequireSalesRep = CInt(1 << 29)
    <SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId := "SNs", Justification:="Used to maintain compatiability.")> _
    SynchQuantityWithSNs = CInt(1 << 30)
    IncludeDuplicate = CInt(1 << 30) Or CInt(1 << 0)
End Enum
