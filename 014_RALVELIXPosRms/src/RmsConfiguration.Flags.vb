#Const CODE_ANALYSIS = True

Imports System.Diagnostics.CodeAnalysis

#Region " Settings "

''' <summary>
''' RMS Cashier Rights
''' </summary>
<Flags()> _
Public Enum CashierRights
    ''' <summary>
    ''' With no bits set, a value means no rights at all; testing HasFlag against None is always
    ''' true, so check specific rights instead.
    ''' </summary>
    None = 0
    ''' <summary>
    ''' Each right is meant to be its own bit so rights combine with Or; for example
    ''' ViewCostInformation Or ExitPos = 1 + 4 = 5.
    ''' </summary>
    ViewCostInformation = 1
    ReviewPrintedJournal = 2
    ExitPos = 4
    ViewSalesGraphs = 8
    GenerateXReports = 16
    EditTimeClockEntries = 32
    ViewOtherTimeClockEntries = 64
    EnterOpeningAmounts = 128
    EnterClosingAmounts = 256
    ''' <summary>
    ''' ManagerRights and AdministratorRights are single bits like any other right and do not
    ''' imply the lower rights; test each right separately.
    ''' </summary>
    ManagerRights = 512
    AccessPricing = 1024
    ChangeTaxStatus = 2048
    PerformNoSales = 4096
    PerformDropsAndPayouts = 8192
    PutTransactionsOnHold = 16384
    PerformCloseouts = 32768
    AdministratorRights = 65536
    GenerateZAndZZReports = 131072
    DeleteEntriesFromTransactions = 262144
    ViewAndEditAllCustomers = 524288
    PostEmptyTransactions = 1048576
    SellToEmployeesWithDiscounts = 2097152
    AbortTransactions = 4194304
End Enum

''' <summary>
''' Configuration settings
''' </summary>
<Flags(), SuppressMessage("Microsoft.Naming", "CA1714:FlagsEnumsShouldHavePluralNames", Justification:="Design choice.")> _
Public Enum ConfigurationOptions1

    ''' <summary>
    ''' Allow New Customer?
    ''' </summary>
    AllowNewCustomer = 1

    ''' <summary>
    ''' Calculate kit cost?
    ''' </summary>
    CalculateKitCost = 2

    ''' <summary>
    ''' Default to global customer?
    ''' </summary>
    DefaultGlobalCustomer = 4

    ''' <summary>
    ''' Display out of stock?
    ''' </summary>
    DisplayOutOfStock = 8

    ''' <summary>
    ''' Enable back orders?
    ''' </summary>
    <SuppressMessage("Microsoft.Naming", "CA1702:CompoundWordsShouldBeCasedCorrectly", MessageId:="BackOrder", Justification:="Correct casing.")> _
    EnableBackOrder = 16

    ''' <summary>
    ''' Enable global customers?
    ''' </summary>
    EnableGlobalCustomers = 32

    ''' <summary>
    ''' Enforce unique serial numbers?
    ''' </summary>
    EnforceUniqueSerialNumbers = 64

    ''' <summary>
    ''' Force logon each sale?
    ''' </summary>
    <SuppressMessage("Microsoft.Naming", "CA1702:CompoundWordsShouldBeCasedCorrectly", MessageId:="Logon", Justification:="Correct casing.")> _
    ForceLogonEachSale = 128

    ''' <summary>
    ''' Force open/close amounts?
    ''' </summary>
    ForceOpenCloseAmounts = 256

    ''' <summary>
    ''' Lookup unknown items?
    ''' </summary>
    LookupUnknownItems = 512

    ''' <summary>
    ''' Print no sale receipt?
    ''' </summary>
    PrintNoSaleReceipt = 1024

    ''' <summary>
    ''' Prompt for customer?
    ''' </summary>
    PromptForCustomer = 2048

    ''' <summary>
    ''' Prompt for sales rep?
    ''' </summary>
    PromptForSalesRep = 4096

    ''' <summary>
    ''' This is bit 13 (2^13 = 8192) of the first options word.
    ''' </summary>
    POUpdateSupplierCost = 8192

    ''' <summary>
    ''' POS Prompt for Contact Information
    ''' </summary>
    PromptForDetails = 16384

    ''' <summary>
    ''' Anchor Desk Record Comments
    ''' </summary>
    RecordComments = 32768

    ''' <summary>
    ''' POS Require Customer
    ''' </summary>
    RequireCustomer = 65536

    ''' <summary>
    ''' Require POS Customer For Orders
    ''' </summary>
    RequireCustomerForOrders = 131072

    ''' <summary>
    ''' Require POS Customer For Quotes
    ''' </summary>
    RequireCustomerForQuotes = 262144

    ''' <summary>
    ''' Require decimal entry?
    ''' </summary>
    RequireDecimalEntry = 524288

    ''' <summary>
    ''' Require serial number entry?
    ''' </summary>
    RequireSerialNumberAtPos = 1048576

    ''' <summary>
    ''' Return local currency?
    ''' </summary>
    ReturnLocalCurrency = 2097152

    ''' <summary>
    ''' Display "unknown item" screen?
    ''' </summary>
    DisplayUnknownItemScreen = 4194304

    ''' <summary>
    ''' Enforce out of stock?
    ''' </summary>
    EnforceOutOfStock = 8388608

    ''' <summary>
    ''' Suppress Backup Message
    ''' </summary>
    SuppressBackupMessage = 16777216

    ''' <summary>
    ''' Use change calculator?
    ''' </summary>
    UseChangeCalculator = 33554432

    ''' <summary>
    ''' Pos Generate Duplicate Serial Number
    ''' </summary>
    PosSerialNumberCreation = 67108864

    ''' <summary>
    ''' Random weight UPC code?
    ''' </summary>
    <SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId:="Upc", Justification:="Correct spelling.")> _
    RandomWeightUpc = 134217728

    ''' <summary>
    ''' Automatic shipping?
    ''' </summary>
    AutomaticShipping = 268435456

    ''' <summary>
    ''' Require sales rep to be selected for every transaction
    ''' </summary>
    RequireSalesRep = 536870912

    ''' <summary>
    ''' Synchronize quantity with SNs?
    ''' </summary>
    <SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId:="SNs", Justification:="Used to maintain compatiability.")> _
    SynchQuantityWithSNs = 1073741824

    IncludeDuplicate = &H80000000
End Enum

''' <summary>
''' Configuration settings
''' </summary>
<SuppressMessage("Microsoft.Naming", "CA1714:FlagsEnumsShouldHavePluralNames", Justification:="Design choice.")> _
<Flags(), SuppressMessage("Microsoft.Usage", "CA2217:DoNotMarkEnumsWithFlags", _
  Justification:="Done to match RMS options.")> _
Public Enum ConfigurationOptions2
    ''' <summary>
    ''' The reason code options come in prompt and required pairs for each action (returns,
    ''' discounts, manual adjust, no sales, tax change, account adjustment), and each member of
    ''' a pair has its own bit.
    ''' </summary>
    ReasonCodePromptOnManualAdjust = 1

    ''' <summary>
    ''' Do not show items in lookup screen.
    ''' </summary>
    NoItemList = 2

    ''' <summary>
    ''' Do not show customers in lookup screen.
    ''' </summary>
    NoCustomerList = 4

    ''' <summary>
    ''' Required on returns is 8 and prompt on returns is 64, so the two bits of a pair are not
    ''' next to each other.
    ''' </summary>
    ReasonCodeRequiredOnReturns = 8

    ''' <summary>
    ''' The discount pair is 16 (required) and 128 (prompt); the manual adjust pair is 32
    ''' (required) and 1 (prompt).
    ''' </summary>
    ReasonCodeRequiredOnDiscounts = 16
    ReasonCodeRequiredOnManualAdjust = 32

    ReasonCodePromptOnReturns = 64
    ReasonCodePromptOnDiscounts = 128
    ''' <summary>
    ''' Here the required bit comes before the prompt bit: no sales are 256 (required) and 512
    ''' (prompt).
    ''' </summary>
    ReasonCodeRequiredOnNoSales = 256
    ReasonCodePromptOnNoSales = 512
    ''' <summary>
    ''' Tax change and account adjustment list prompt before required: 1024/2048 and 4096/8192.
    ''' </summary>
    ReasonCodePromptOnTaxChange = 1024
    ReasonCodeRequiredOnTaxChange = 2048
    ReasonCodePromptOnAccountAdjustment = 4096
    ReasonCodeRequiredOnAccountAdjustment = 8192

    ''' <summary>
    ''' Show sub-descriptions in pos lookups?
    ''' </summary>
    PosShowSubDescriptions = 16384

    ''' <summary>
    ''' Show extended description in pos lookups?
    ''' </summary>
    PosShowExtendedDescription = 32768

    ''' <summary>
    ''' Show item notes in pos lookups?
    ''' </summary>
    PosShowItemNotes = &H10000

    ''' <summary>
    ''' Share Printers Across Multiple Terminals?
    ''' </summary>
    SharePrinter = &H20000

    ''' <summary>
    ''' Enable QSNet Service?
    ''' </summary>
    EnableQSNetService = &H40000

    ''' <summary>
    ''' Require full deposit on back orders?
    ''' </summary>
    <SuppressMessage("Microsoft.Naming", "CA1702:CompoundWordsShouldBeCasedCorrectly", _
          MessageId:="BackOrders", Justification:="Correct casing.")> _
    RequireFullDepositOnBackOrders = &H80000

    ''' <summary>
    ''' POS Random Weight EAN
    ''' </summary>
    <SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId:="Ean", Justification:="Correct spelling.")> _
    RandomWeightEan = &H100000

    ''' <summary>
    ''' POS Show Alternative Text On Pole Display
    ''' </summary>
    ShowAlternateTextOnPoleDisplay = &H200000

    ''' <summary>
    ''' Inventory receive require manual entry of serial numbers.
    ''' </summary>
    RequireSerialNumberOnInventoryReceive = &H400000

    ''' <summary>
    ''' Display item subdescriptions in drop down list in pos lookups.
    ''' </summary>
    DropDownItemSubDescriptions = &H800000

    ''' <summary>
    ''' Pos Allow Multiple Quotes To Be Tendered With a Single Transaction
    ''' </summary>
    TenderQuotes = &H1000000

    ''' <summary>
    ''' Physical Inventory Require Adjustment Reason On Count That is 
    ''' Different Then the PDA
    ''' </summary>
    ReasonCodeRequiredOnPhysicalInventoryCountAdjustment = &H2000000

    ''' <summary>
    ''' Do Not Round Food Stamps?
    ''' </summary>
    <SuppressMessage("Microsoft.Naming", "CA1726:UsePreferredTerms", MessageId:="Dont", _
           Justification:="Done to match RMS Syntax.")> _
    DontRoundFoodStamps = &H4000000

    ''' <summary>
    ''' Mask Credit Card Numbers Option
    ''' </summary>
    MaskCreditCardNumbers = &H8000000

    ''' <summary>
    ''' Drops must have Reason Codes
    ''' </summary>
    ReasonCodeRequiredOnDrops = &H10000000

    ''' <summary>
    ''' Payouts must have a Reason Code
    ''' </summary>
    ReasonCodeRequiredOnPayouts = &H20000000

    ''' <summary>
    ''' Retail Desk List Cache
    ''' </summary>
    <SuppressMessage("Microsoft.Naming", "CA1726:UsePreferredTerms", MessageId:="Dont", _
       Justification:="Done to match RMS Syntax.")> _
    DontRememberListSorts = &H40000000

    ''' <summary>
    ''' This literal fills the sign bit of the Integer base type, so the value reads as
    ''' -2147483648; test it with (value And AllowEditClosedPurchaseOrders) &lt;&gt; 0 rather
    ''' than a sign or magnitude comparison.
    ''' </summary>
    AllowEditClosedPurchaseOrders = &H80000000

End Enum

''' <summary>
''' Third row of Configuration Options
''' </summary>
<SuppressMessage("Microsoft.Naming", "CA1714:FlagsEnumsShouldHavePluralNames", Justification:="Design choice.")> _
<Flags()> _
Public Enum ConfigurationOptions3

    ''' <summary>
    ''' Connects to HQ to see if the customer is over their credit limit.
    ''' </summary>
    <SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", _
        MessageId:="ARs", Justification:="Used to maintain compatiability.")> _
    ConnectHQForCustomerOpenARs = &H1

    ''' <summary>
    ''' This is the second bit of the third options word (value 2).
    ''' </summary>
    AutomaticallyCloseChangeScreen = &H2

    ''' <summary>
    ''' &amp;H3 is ConnectHQForCustomerOpenARs Or AutomaticallyCloseChangeScreen, so this value
    ''' has both bits set.
    ''' </summary>
    Last = &H3
End Enum
#End Region
