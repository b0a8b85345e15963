' Lists the configuration options as an enum whose numbers depend on position. Members without an
' explicit value count up by one from AllowNewCustomer at 0, so the order of declaration fixes
' every value. The code-analysis attributes on some members only silence naming warnings and never
' change a value. One misspelled member is kept only as a blocked alias of its corrected spelling.
Imports System.ComponentModel
Imports System.Diagnostics.CodeAnalysis

' ConfigurationOption is created to replace the Config tables
' and constants inside of those tables.  

' Do NOT add anything to this list unless you add it to the Config table!
Public Enum ConfigurationOption
    ''' <summary>
    ''' Implicit numbering starts here at 0. Inserting or reordering any member above
    ''' DontRememberListSorts shifts every later implicit value; for example, one new member near
    ''' the top would move DontRememberListSorts from 62 to 63.
    ''' </summary>
    AllowNewCustomer
    CalculateKitCost
    DefaultGlobalCustomer
    DisplayOutOfStock
    <SuppressMessage( _
        "Microsoft.Naming", _
        "CA1702:CompoundWordsShouldBeCasedCorrectly", _
        MessageId:="BackOrder", _
        Justification:="Correct casing.")> _
    EnableBackOrder
    EnableGlobalCustomers
    EnforceUniqueSerialNumbers
    <SuppressMessage( _
        "Microsoft.Naming", _
        "CA1702:CompoundWordsShouldBeCasedCorrectly", _
        MessageId:="Logon", _
        Justification:="Correct casing.")> _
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
    <SuppressMessage( _
        "Microsoft.Naming", _
        "CA1704:IdentifiersShouldBeSpelledCorrectly", _
        MessageId:="Upc", _
        Justification:="Correct spelling.")> _
    RandomWeightUpc
    AutomaticShipping
    RequireSalesRep
    <SuppressMessage( _
        "Microsoft.Naming", _
        "CA1704:IdentifiersShouldBeSpelledCorrectly", _
        MessageId:="SNs", _
        Justification:="Used to maintain compatiability.")> _
    SynchQuantityWithSNs
    IncludeDuplicate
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
    <SuppressMessage( _
        "Microsoft.Naming", _
        "CA1702:CompoundWordsShouldBeCasedCorrectly", _
        MessageId:="BackOrders", _
        Justification:="Correct casing.")> _
    RequireFullDepositOnBackOrders
    <SuppressMessage( _
        "Microsoft.Naming", _
        "CA1704:IdentifiersShouldBeSpelledCorrectly", _
        MessageId:="Ean", _
        Justification:="Correct spelling.")> _
    RandomWeightEan
    ShowAlternateTextOnPoleDisplay
    RequireSerialNumberOnInventoryReceive
    DropDownItemSubDescriptions
    TenderQuotes
    ReasonCodeRequiredOnPhysicalInventoryCountAdjustment
    <SuppressMessage( _
        "Microsoft.Naming", _
        "CA1726:UsePreferredTerms", _
        MessageId:="Dont", _
        Justification:="Done to match RMS Syntax.")> _
    DontRoundFoodStamps
    MaskCreditCardNumbers
    ReasonCodeRequiredOnDrops
    ReasonCodeRequiredOnPayouts
    <SuppressMessage( _
        "Microsoft.Naming", _
        "CA1726:UsePreferredTerms", _
        MessageId:="Dont", _
        Justification:="Done to match RMS Syntax.")> _
    DontRememberListSorts

    ''' <summary>
    ''' Obsolete: Use AllowEditClosedPurchaseOrders instead.
    ''' </summary>
    <Obsolete("Use AllowEditClosedPurchaseOrders instead.", True)> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    AllowEditClosedPuchaseOrders

    ''' <summary>
    ''' Counting gives the obsolete misspelled member above the value 63, since
    ''' DontRememberListSorts is 62. Assigning 63 here makes both names the same number, so a stored
    ''' 63 reads the same under either name. The True flag on Obsolete turns any use of the old
    ''' spelling into a compile error.
    ''' </summary>
    AllowEditClosedPurchaseOrders = 63

    ''' <summary>
    ''' Counting resumes from the explicit 63, so this member is 64 and
    ''' AutomaticallyCloseChangeScreen is 65.
    ''' </summary>
    <SuppressMessage( _
        "Microsoft.Naming", _
        "CA1704:IdentifiersShouldBeSpelledCorrectly", _
        MessageId:="ARs", _
        Justification:="Used to maintain compatiability.")> _
    ConnectHQForCustomerOpenARs
    AutomaticallyCloseChangeScreen

    ''' <summary>
    ''' Last comes out as 66, one past the final option, so it can bound the range. A new option
    ''' must go above it to stay below that bound.
    ''' </summary>
    Last
End Enum
