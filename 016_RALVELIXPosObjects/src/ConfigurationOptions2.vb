Imports System.Diagnostics.CodeAnalysis
''' <summary>
''' FlagsAttribute is the same attribute as Flags; each member is one bit of a 32-bit Integer,
''' tested with And ... &lt;&gt; 0.
''' </summary>
<FlagsAttribute()> _
Public Enum ConfigurationOptions2
    ReasonCodePromptOnManualAdjust = CInt(1 << 0)
    NoItemList = CInt(1 << 1)
    NoCustomerList = CInt(1 << 2)
    ReasonCodeRequiredOnReturns = CInt(1 << 3)
    ReasonCodeRequiredOnDiscounts = CInt(1 << 4)
    ReasonCodeRequiredOnManualAdjust = CInt(1 << 5)
    ReasonCodePromptOnReturns = CInt(1 << 6)
    ReasonCodePromptOnDiscounts = CInt(1 << 7)
    ReasonCodeRequiredOnNoSales = CInt(1 << 8)
    ReasonCodePromptOnNoSales = CInt(1 << 9)
    ReasonCodePromptOnTaxChange = CInt(1 << 10)
    ReasonCodeRequiredOnTaxChange = CInt(1 << 11)
    ReasonCodePromptOnAccountAdjustment = CInt(1 << 12)
    ReasonCodeRequiredOnAccountAdjustment = CInt(1 << 13)
    PosShowSubDescriptions = CInt(1 << 14)
    PosShowExtendedDescription = CInt(1 << 15)
    PosShowItemNotes = CInt(1 << 16)
    SharePrinter = CInt(1 << 17)
	EnableQSNetService = CInt(1 << 18)
	<SuppressMessage("Microsoft.Naming", "CA1702:CompoundWordsShouldBeCasedCorrectly", MessageId:="BackOrders", Justification:="Correct casing.")> _
	RequireFullDepositOnBackOrders = CInt(1 << 19)
	<SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId:="Ean", Justification:="Correct spelling.")> _
	RandomWeightEan = CInt(1 << 20)
	ShowAlternateTextOnPoleDisplay = CInt(1 << 21)
	RequireSerialNumberOnInventoryReceive = CInt(1 << 22)
	DropDownItemSubDescriptions = CInt(1 << 23)
	TenderQuotes = CInt(1 << 24)
	ReasonCodeRequiredOnPhysicalInventoryCountAdjustment = CInt(1 << 25)
	<SuppressMessage("Microsoft.Naming", "CA1726:UsePreferredTerms", MessageId:="Dont", Justification:="Done to match RMS Syntax.")> _
	DontRoundFoodStamps = CInt(1 << 26)
	MaskCreditCardNumbers = DontRoundFoodStamps Or CInt(1 << 0)
	ReasonCodeRequiredOnDrops = CInt(1 << 28)
	ReasonCodeRequiredOnPayouts = CInt(1 << 29)
	<SuppressMessage("Microsoft.Naming", "CA1726:UsePreferredTerms", MessageId:="Dont", Justification:="Done to match RMS Syntax.")> _
	DontRememberListSorts = CType(1 << 30, Integer)
	''' <summary>
	''' 1 &lt;&lt; 31 on an Integer gives Integer.MinValue, -2147483648, so this flag is negative;
	''' test it with And ... &lt;&gt; 0, not &gt; 0.
	''' </summary>
	AllowEditClosedPurchaseOrders = CInt(1 << 31)
End Enum
