' Packs 32 on/off settings into one Integer, one bit per member. The members follow the same order
' as ConfigurationOption members 32 through 63. Bit n here therefore matches ConfigurationOption
' value 32 + n. Combine settings with Or and test them with And.
Imports System.Diagnostics.CodeAnalysis
''' <summary>
''' Flags makes a combined value such as SharePrinter Or TenderQuotes format as a comma-separated
''' list of member names.
''' </summary>
<FlagsAttribute()> _
Public Enum ConfigurationOptions2
    ReasonCodePromptOnManualAdjust = 1 << 0
    NoItemList = 1 << 1
    NoCustomerList = 1 << 2
    ReasonCodeRequiredOnReturns = 1 << 3
    ReasonCodeRequiredOnDiscounts = 1 << 4
    ReasonCodeRequiredOnManualAdjust = 1 << 5
    ReasonCodePromptOnReturns = 1 << 6
    ReasonCodePromptOnDiscounts = 1 << 7
    ReasonCodeRequiredOnNoSales = 1 << 8
    ReasonCodePromptOnNoSales = 1 << 9
    ReasonCodePromptOnTaxChange = 1 << 10
    ReasonCodeRequiredOnTaxChange = 1 << 11
    ReasonCodePromptOnAccountAdjustment = 1 << 12
    ReasonCodeRequiredOnAccountAdjustment = 1 << 13
    PosShowSubDescriptions = 1 << 14
    PosShowExtendedDescription = 1 << 15
    PosShowItemNotes = 1 << 16
    SharePrinter = 1 << 17
	EnableQSNetService = 1 << 18
	<SuppressMessage("Microsoft.Naming", "CA1702:CompoundWordsShouldBeCasedCorrectly", MessageId:="BackOrders", Justification:="Correct casing.")> _
	RequireFullDepositOnBackOrders = 1 << 19
	<SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId:="Ean", Justification:="Correct spelling.")> _
	RandomWeightEan = 1 << 20
	ShowAlternateTextOnPoleDisplay = 1 << 21
	RequireSerialNumberOnInventoryReceive = 1 << 22
	DropDownItemSubDescriptions = 1 << 23
	TenderQuotes = 1 << 24
	ReasonCodeRequiredOnPhysicalInventoryCountAdjustment = 1 << 25
	<SuppressMessage("Microsoft.Naming", "CA1726:UsePreferredTerms", MessageId:="Dont", Justification:="Done to match RMS Syntax.")> _
	DontRoundFoodStamps = 1 << 26
	MaskCreditCardNumbers = 1 << 27
	ReasonCodeRequiredOnDrops = 1 << 28
	ReasonCodeRequiredOnPayouts = 1 << 29
	<SuppressMessage("Microsoft.Naming", "CA1726:UsePreferredTerms", MessageId:="Dont", Justification:="Done to match RMS Syntax.")> _
	DontRememberListSorts = 1 << 30
	''' <summary>
	''' 1 &lt;&lt; 31 sets the sign bit of the underlying Integer, so this member's numeric value is
	''' -2147483648.
	''' </summary>
	AllowEditClosedPurchaseOrders = 1 << 31
End Enum
