' Lists every configuration option as one sequential index. Members 32 through 63 follow the bit
' order of ConfigurationOptions2, and members 64 and 65 follow the bit order of
' ConfigurationOptions3. An option's position therefore also gives its flag bit in those enums.
' Last comes after all of them.
Imports System.Diagnostics.CodeAnalysis
Public Enum ConfigurationOption
    AllowNewCustomer
    CalculateKitCost
    DefaultGlobalCustomer
    DisplayOutOfStock
    ''' <summary>
    ''' The SuppressMessage attributes in this enum only silence code-analysis naming rules for the
    ''' member that follows; they leave its implicit value unchanged.
    ''' </summary>
    <SuppressMessage("Microsoft.Naming", "CA1702:CompoundWordsShouldBeCasedCorrectly", MessageId := "BackOrder", Justification:="Correct casing.")> _
    EnableBackOrder
    EnableGlobalCustomers
    EnforceUniqueSerialNumbers
    <SuppressMessage("Microsoft.Naming", "CA1702:CompoundWordsShouldBeCasedCorrectly", MessageId := "Logon", Justification:="Correct casing.")> _
    ForceLogonEachSale
    ForceOpenCloseAmounts
    LookupUnknownItems
    PrintNoSaleReceipt
    PromptForCustomer
    PromptForSalesRep
    POUpdateSupplierCost
    PromptForDetails
    RecordComments
    RequireCustomer
    RequireCustomerForOrders
    RequireCustomerForQuotes
    RequireDecimalEntry
    RequireSerialNumberAtPos
    ReturnLocalCurrency
    DisplayUnknownItemScreen
    EnforceOutOfStock
    SuppressBackupMessage
    UseChangeCalculator
    PosSerialNumberCreation
    <SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId := "Upc", Justification:="Correct spelling.")> _
    RandomWeightUpc
    AutomaticShipping
    RequireSalesRep
    <SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId := "SNs", Justification:="Used to maintain compatiability.")> _
    SynchQuantityWithSNs
    IncludeDuplicate
    ''' <summary>
    ''' Implicit numbering makes this member 32. From here through AllowEditClosedPurchaseOrders
    ''' (63), each value minus 32 is the bit position of the same-named ConfigurationOptions2
    ''' member; for example, SharePrinter is 49 here and 1 &lt;&lt; 17 there. Inserting or
    ''' reordering a member above this line shifts every later value and breaks that match.
    ''' </summary>
    ReasonCodePromptOnManualAdjust
    NoItemList
    NoCustomerList
    ReasonCodeRequiredOnReturns
    ReasonCodeRequiredOnDiscounts
    ReasonCodeRequiredOnManualAdjust
    ReasonCodePromptOnReturns
    ReasonCodePromptOnDiscounts
    ReasonCodeRequiredOnNoSales
    ReasonCodePromptOnNoSales
    ReasonCodePromptOnTaxChange
    ReasonCodeRequiredOnTaxChange
    ReasonCodePromptOnAccountAdjustment
    ReasonCodeRequiredOnAccountAdjustment
    PosShowSubDescriptions
    PosShowExtendedDescription
    PosShowItemNotes
	SharePrinter
	EnableQSNetService
	<SuppressMessage("Microsoft.Naming", "CA1702:CompoundWordsShouldBeCasedCorrectly", MessageId := "BackOrders", Justification:="Correct casing.")> _
	RequireFullDepositOnBackOrders
	<SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId := "Ean", Justification:="Correct spelling.")> _
	RandomWeightEan
	ShowAlternateTextOnPoleDisplay
	RequireSerialNumberOnInventoryReceive
	DropDownItemSubDescriptions
	TenderQuotes    
    ReasonCodeRequiredOnPhysicalInventoryCountAdjustment
    <SuppressMessage("Microsoft.Naming", "CA1726:UsePreferredTerms", MessageId:="Dont", Justification:="Done to match RMS Syntax.")> _
    DontRoundFoodStamps
	MaskCreditCardNumbers
	ReasonCodeRequiredOnDrops
	ReasonCodeRequiredOnPayouts
	<SuppressMessage("Microsoft.Naming", "CA1726:UsePreferredTerms", MessageId:="Dont", Justification:="Done to match RMS Syntax.")> _
	DontRememberListSorts
	AllowEditClosedPurchaseOrders
	<SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId:="ARs", Justification:="Used to maintain compatiability.")> _
	ConnectHQForCustomerOpenARs
    AutomaticallyCloseChangeScreen
    ''' <summary>
    ''' Last is 66, the count of real options before it; keep it last so that stays true.
    ''' </summary>
    Last
End Enum
