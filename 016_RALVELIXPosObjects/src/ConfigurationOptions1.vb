Imports System.Diagnostics.CodeAnalysis
''' <summary>
''' Bit flags in one Integer: each member from AllowNewCustomer to IncludeDuplicate is a single
''' bit, 1 to 1073741824 (bit 30) and then bit 31, which is negative. Combine with Or and test
''' with And ... &lt;&gt; 0.
''' </summary>
<Flags()> _
Public Enum ConfigurationOptions1
    ''' <summary>
    ''' Each member shifts 1 left by its position, so every value is a distinct single bit. For
    ''' example, AllowNewCustomer Or DisplayOutOfStock is 1 Or 8 = 9, and 9 And CalculateKitCost (2)
    ''' is 0, so that flag is off.
    ''' </summary>
    AllowNewCustomer = 1 << 0
    CalculateKitCost = 1 << 1
    DefaultGlobalCustomer = 1 << 2
    DisplayOutOfStock = 1 << 3
    ''' <summary>
    ''' The attribute only silences a code-analysis naming warning; EnableBackOrder keeps its value
    ''' 1 &lt;&lt; 4 = 16.
    ''' </summary>
    <SuppressMessage("Microsoft.Naming", "CA1702:CompoundWordsShouldBeCasedCorrectly", MessageId := "BackOrder", Justification:="Correct casing.")> _
    EnableBackOrder = 1 << 4
    EnableGlobalCustomers = 1 << 5
    EnforceUniqueSerialNumbers = 1 << 6
    <SuppressMessage("Microsoft.Naming", "CA1702:CompoundWordsShouldBeCasedCorrectly", MessageId := "Logon", Justification:="Correct casing.")> _
    ForceLogonEachSale = 1 << 7
    ForceOpenCloseAmounts = 1 << 8
    LookupUnknownItems = 1 << 9
    PrintNoSaleReceipt = 1 << 10
    PromptForCustomer = 1 << 11
    PromptForSalesRep = 1 << 12
    POUpdateSupplierCost = 1 << 13
    PromptForDetails = 1 << 14
    RecordComments = 1 << 15
    RequireCustomer = 1 << 16
    RequireCustomerForOrders = 1 << 17
    RequireCustomerForQuotes = 1 << 18
    RequireDecimalEntry = 1 << 19
    RequireSerialNumberAtPos = 1 << 20
    ReturnLocalCurrency = 1 << 21
    DisplayUnknownItemScreen = 1 << 22
    EnforceOutOfStock = 1 << 23
    SuppressBackupMessage = 1 << 24
    UseChangeCalculator = 1 << 25
    PosSerialNumberCreation = 1 << 26
    <SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId := "Upc", Justification:="Correct spelling.")> _
    RandomWeightUpc = 1 << 27
    AutomaticShipping = 1 << 28
    RequireSalesRep = 1 << 29
    <SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId := "SNs", Justification:="Used to maintain compatiability.")> _
    SynchQuantityWithSNs = 1 << 30
    ''' <summary>
    ''' Shifting 1 into bit 31 of the 32-bit Integer gives -2147483648. This member takes the last
    ''' free bit, so the type has no room for another flag.
    ''' </summary>
    IncludeDuplicate = 1 << 31
End Enum
