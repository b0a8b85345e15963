Imports System.ComponentModel
Imports RALVELIX.Data



''' <summary>
''' Settings record for one store: store details, tax, accounting, layaway, quote, work-order
''' and voucher settings, and three words of on/off switches. It is Serializable, so its private
''' fields are what gets written. Renaming or retyping a field can stop older serialized data
''' from reading back with formatters that store fields by name.
''' </summary>
<Serializable()> _
Public Class RmsConfigurationOptions
    Inherits BusinessObjectBase(Of RmsConfigurationOptions)


#Region "Ctors"


    ''PROTECTED CTOR
    Protected Friend Sub New(ByVal id As Integer, ByVal lastUpdated As Date)
        ' Id and LastUpdated are set only here; both properties are read-only. SerialNumber
        ' starts as an empty string. Every other string field stays Nothing until its setter
        ' runs, so those getters can return Nothing on a fresh object, while a setter never
        ' stores Nothing.
        Me.m_ID = id
        ' Both constructor arguments are copied into their fields without any check, so a negative
        ' id or Date.MinValue is kept as given. Fields not written here keep their type's default
        ' value: 0 for the numeric fields, False for the Boolean ones, no value for the two
        ' Nullable dates, and the zero value of each enum. A fresh switch word of 0 therefore
        ' reads as off for every switch whose mask is non-zero.
        Me.m_LastUpdated = lastUpdated
        ' The field is written directly rather than through the SerialNumber property.
        ' Construction therefore reports no property change and skips the Nothing check and the
        ' 50-character cut, which an empty string does not need.
        Me.m_SerialNumber = String.Empty
    End Sub

    ''' <summary>
    ''' Marked Obsolete with error set to True, so any call to it fails to compile. It survives
    ''' only to point callers to the two-argument constructor. It passes Date.MinValue for
    ''' LastUpdated.
    ''' </summary>
    <EditorBrowsable(ComponentModel.EditorBrowsableState.Never), _
    Obsolete("Please use new main constructor.", True)> _
    Protected Friend Sub New(ByVal id As Integer)
        ' VB requires a call to another constructor to be the first statement. Because the call
        ' chains, the two-argument body runs here too, so SerialNumber also starts as an empty
        ' string on this path. Code that reaches this constructor at run time, for example through
        ' reflection, gets the same object as New(id, Date.MinValue).
        Me.New(id, Date.MinValue)
    End Sub


#End Region  'Ctors


#Region "Fields"


    ''' <summary>
    ''' Plain storage for the properties below. Setters go through SetProperty so that changes
    ''' are reported. Writing a field directly skips that report.
    ''' </summary>
    Private m_AccountDefaultID As Integer
    Private m_AccountingCompany As String
    Private m_AccountingFilename As String
    ''' <summary>
    ''' Enum fields such as this one, m_CostUpdateMethod, m_PriceCalculationRule and the three tax
    ''' fields start at the enum's zero value, whether or not the enum names a member for 0.
    ''' </summary>
    Private m_AccountingInterface As RmsAccountingInterface
    Private m_AccountMonthlyClosingDay As Short
    Private m_BackOrderExpirationDays As Short
    Private m_BillPostingAccount As String
    Private m_CostUpdateMethod As CostUpdateMethod
    ''' <summary>
    ''' This Boolean is stored apart from the DefaultGlobalCustomer bit in Options1. IsOptionSet and
    ''' SetOption use only the bit, so changing one leaves the other as it was.
    ''' </summary>
    Private m_DefaultGlobalCustomer As Boolean
    Private m_DefaultTenderID As Integer
    Private m_EDCTimeout As Integer
    ''' <summary>
    ''' Likewise separate from the EnableGlobalCustomers bit of Options1. SetOption never writes
    ''' this field, and IsOptionSet never reads it.
    ''' </summary>
    Private m_EnableGlobalCustomers As Boolean
    ''' <summary>
    ''' A Nullable field, so a new object has no date here (HasValue is False). That is different
    ''' from Date.MinValue, which m_LastUpdated receives from the obsolete constructor.
    ''' </summary>
    Private m_HQCreationDate As System.Nullable(Of Date)
    ''' <summary>
    ''' Written only by the constructor. No setter in this class assigns it, and GetIdValue reaches
    ''' it through the Id property rather than reading the field.
    ''' </summary>
    Private m_ID As Integer
    Private m_ItemTaxID As Integer
    ''' <summary>
    ''' Also Nullable and empty on a new object. In this class only the LastBackupMessage setter
    ''' changes it.
    ''' </summary>
    Private m_LastBackupMessage As System.Nullable(Of Date)
    Private m_LastUpdated As Date
    Private m_LayawayDeposit As Integer
    Private m_LayawayExpirationDays As Short
    Private m_LayawayFee As Decimal
    Private m_LimitItem As Double
    Private m_LimitPurchase As Decimal
    Private m_LimitTimeFrame As Integer
    Private m_LimitType As Integer
    Private m_NextAutoAccountNumber As Integer
    ''' <summary>
    ''' Options1 is backed by m_Options, which has no numeric suffix, unlike m_Options2 and
    ''' m_Options3.
    ''' </summary>
    Private m_Options As ConfigurationOptions1
    ''' <summary>
    ''' Options2 and Options3 are flag enums like Options1. Each word is either changed one bit at a
    ''' time by SetOption or replaced whole through its property.
    ''' </summary>
    Private m_Options2 As ConfigurationOptions2
    Private m_Options3 As ConfigurationOptions3
    ''' <summary>
    ''' A plain Integer with no enum, so its bits carry no names in this class. Any value from
    ''' Integer.MinValue to Integer.MaxValue can be stored and read back unchanged.
    ''' </summary>
    Private m_Options4 As Integer
    Private m_PriceCalculationRule As PriceCalculationRule
    Private m_QuoteExpirationDays As Short
    Private m_ReceiptCount As Integer
    Private m_ReceiptCount2 As Integer
    Private m_SerialNumber As String
    Private m_SoftwareValidation1 As String
    Private m_SoftwareValidation2 As String
    Private m_SoftwareValidation3 As String
    Private m_SoftwareValidation4 As String
    Private m_SoftwareValidation5 As String
    Private m_StoreAddress1 As String
    Private m_StoreAddress2 As String
    Private m_StoreCity As String
    Private m_StoreCountry As String
    Private m_StoreEmail As String
    Private m_StoreFax As String
    ''' <summary>
    ''' Set through the StoreId property. Unlike Id, this number can change after construction, and
    ''' it is not what GetIdValue returns.
    ''' </summary>
    Private m_StoreID As Integer
    Private m_StoreName As String
    Private m_StorePhone As String
    Private m_StoreState As String
    Private m_StoreZip As String
    Private m_SyncID As Integer
    ''' <summary>
    ''' The three tax settings are independent enums. No setter in this class checks that their
    ''' values fit together.
    ''' </summary>
    Private m_TaxBasis As TaxScheduleBasis
    Private m_TaxField As CustomerTaxField
    Private m_TaxSystem As TaxSystem
    Private m_VATDetailID As String
    Private m_VATRegistrationNumber As String
    Private m_VoucherExpirationDays As Integer
    Private m_WorkOrderDeposit As Double
    ''' <summary>
    ''' A Short like the other day counts, except m_VoucherExpirationDays, which is an Integer.
    ''' </summary>
    Private m_WorkOrderDueDays As Short


#End Region  'Fields


#Region "Methods"


    ''' <summary>
    ''' Returns Id for the base class's identity handling.
    ''' </summary>
    Public Overrides Function GetIdValue() As Integer
        ' The value comes from the constructor, so two objects built with the same id give the
        ' same result here even if every other field differs.
        Return Me.Id
    End Function

    ''' <summary>
    ''' Reports whether one switch is on. Each switch belongs to exactly one of Options1,
    ''' Options2 or Options3, and this Select is the only place that mapping is written down. A
    ''' new ConfigurationOption member needs a Case here and a matching Case in SetOption.
    ''' Without the Case it reads as False here and is ignored by SetOption, with no error from
    ''' either.
    ''' </summary>
    Public Overridable Function IsOptionSet( _
    ByVal [option] As ConfigurationOption) As Boolean
        ' A value that matches no Case falls out of the Select and the function returns False,
        ' the Boolean default. "Not set" and "not mapped" therefore look the same to callers.
        Select Case [option]
            ' Select Case compares enum values, not names. If two ConfigurationOption members ever
            ' shared a value, the first matching Case would answer for both, and SetOption would
            ' likewise act only on its first matching Case.
            Case ConfigurationOption.AllowNewCustomer
                ' The test is (word And mask) = mask, not <> 0. If a mask ever held more than
                ' one bit, it would count as set only when every one of those bits was on.
                Return (Me.Options1 And ConfigurationOptions1.AllowNewCustomer) = ConfigurationOptions1.AllowNewCustomer
            ' Example with made-up masks: if CalculateKitCost were 2 and Options1 held 7, then 7
            ' And 2 gives 2, which equals the mask, so the result is True. With Options1 at 5, 5
            ' And 2 gives 0 and the result is False.
            Case ConfigurationOption.CalculateKitCost
                Return (Me.Options1 And ConfigurationOptions1.CalculateKitCost) = ConfigurationOptions1.CalculateKitCost
            ' Reads only the bit in Options1. The separate Boolean field m_DefaultGlobalCustomer
            ' plays no part in this answer.
            Case ConfigurationOption.DefaultGlobalCustomer
                Return (Me.Options1 And ConfigurationOptions1.DefaultGlobalCustomer) = ConfigurationOptions1.DefaultGlobalCustomer
            Case ConfigurationOption.DisplayOutOfStock
                Return (Me.Options1 And ConfigurationOptions1.DisplayOutOfStock) = ConfigurationOptions1.DisplayOutOfStock
            Case ConfigurationOption.EnableBackOrder
                Return (Me.Options1 And ConfigurationOptions1.EnableBackOrder) = ConfigurationOptions1.EnableBackOrder
            ' As with DefaultGlobalCustomer, the answer comes from the Options1 bit, not from the
            ' field m_EnableGlobalCustomers.
            Case ConfigurationOption.EnableGlobalCustomers
                Return (Me.Options1 And ConfigurationOptions1.EnableGlobalCustomers) = ConfigurationOptions1.EnableGlobalCustomers
            Case ConfigurationOption.EnforceUniqueSerialNumbers
                Return (Me.Options1 And ConfigurationOptions1.EnforceUniqueSerialNumbers) = ConfigurationOptions1.EnforceUniqueSerialNumbers
            Case ConfigurationOption.ForceLogonEachSale
                Return (Me.Options1 And ConfigurationOptions1.ForceLogonEachSale) = ConfigurationOptions1.ForceLogonEachSale
            Case ConfigurationOption.ForceOpenCloseAmounts
                Return (Me.Options1 And ConfigurationOptions1.ForceOpenCloseAmounts) = ConfigurationOptions1.ForceOpenCloseAmounts
            Case ConfigurationOption.LookupUnknownItems
                Return (Me.Options1 And ConfigurationOptions1.LookupUnknownItems) = ConfigurationOptions1.LookupUnknownItems
            Case ConfigurationOption.PrintNoSaleReceipt
                Return (Me.Options1 And ConfigurationOptions1.PrintNoSaleReceipt) = ConfigurationOptions1.PrintNoSaleReceipt
            Case ConfigurationOption.PromptForCustomer
                Return (Me.Options1 And ConfigurationOptions1.PromptForCustomer) = ConfigurationOptions1.PromptForCustomer
            Case ConfigurationOption.PromptForSalesRep
                Return (Me.Options1 And ConfigurationOptions1.PromptForSalesRep) = ConfigurationOptions1.PromptForSalesRep
            Case ConfigurationOption.POUpdateSupplierCost
                Return (Me.Options1 And ConfigurationOptions1.POUpdateSupplierCost) = ConfigurationOptions1.POUpdateSupplierCost
            Case ConfigurationOption.PromptForDetails
                Return (Me.Options1 And ConfigurationOptions1.PromptForDetails) = ConfigurationOptions1.PromptForDetails
            Case ConfigurationOption.RecordComments
                Return (Me.Options1 And ConfigurationOptions1.RecordComments) = ConfigurationOptions1.RecordComments
            Case ConfigurationOption.RequireCustomer
                Return (Me.Options1 And ConfigurationOptions1.RequireCustomer) = ConfigurationOptions1.RequireCustomer
            Case ConfigurationOption.RequireCustomerForOrders
                Return (Me.Options1 And ConfigurationOptions1.RequireCustomerForOrders) = ConfigurationOptions1.RequireCustomerForOrders
            Case ConfigurationOption.RequireCustomerForQuotes
                Return (Me.Options1 And ConfigurationOptions1.RequireCustomerForQuotes) = ConfigurationOptions1.RequireCustomerForQuotes
            Case ConfigurationOption.RequireDecimalEntry
                Return (Me.Options1 And ConfigurationOptions1.RequireDecimalEntry) = ConfigurationOptions1.RequireDecimalEntry
            ' RequireSerialNumberAtPos is a different bit from
            ' RequireSerialNumberOnInventoryReceive, which is read from Options2. Turning one on
            ' says nothing about the other.
            Case ConfigurationOption.RequireSerialNumberAtPos
                Return (Me.Options1 And ConfigurationOptions1.RequireSerialNumberAtPos) = ConfigurationOptions1.RequireSerialNumberAtPos
            Case ConfigurationOption.ReturnLocalCurrency
                Return (Me.Options1 And ConfigurationOptions1.ReturnLocalCurrency) = ConfigurationOptions1.ReturnLocalCurrency
            Case ConfigurationOption.DisplayUnknownItemScreen
                Return (Me.Options1 And ConfigurationOptions1.DisplayUnknownItemScreen) = ConfigurationOptions1.DisplayUnknownItemScreen
            Case ConfigurationOption.EnforceOutOfStock
                Return (Me.Options1 And ConfigurationOptions1.EnforceOutOfStock) = ConfigurationOptions1.EnforceOutOfStock
            Case ConfigurationOption.SuppressBackupMessage
                Return (Me.Options1 And ConfigurationOptions1.SuppressBackupMessage) = ConfigurationOptions1.SuppressBackupMessage
            Case ConfigurationOption.UseChangeCalculator
                Return (Me.Options1 And ConfigurationOptions1.UseChangeCalculator) = ConfigurationOptions1.UseChangeCalculator
            Case ConfigurationOption.PosSerialNumberCreation
                Return (Me.Options1 And ConfigurationOptions1.PosSerialNumberCreation) = ConfigurationOptions1.PosSerialNumberCreation
            ' RandomWeightUpc is read from Options1, while RandomWeightEan is read from Options2.
            ' The two are checked in different words and can be on or off independently.
            Case ConfigurationOption.RandomWeightUpc
                Return (Me.Options1 And ConfigurationOptions1.RandomWeightUpc) = ConfigurationOptions1.RandomWeightUpc
            Case ConfigurationOption.AutomaticShipping
                Return (Me.Options1 And ConfigurationOptions1.AutomaticShipping) = ConfigurationOptions1.AutomaticShipping
            Case ConfigurationOption.RequireSalesRep
                Return (Me.Options1 And ConfigurationOptions1.RequireSalesRep) = ConfigurationOptions1.RequireSalesRep
            Case ConfigurationOption.SynchQuantityWithSNs
                Return (Me.Options1 And ConfigurationOptions1.SynchQuantityWithSNs) = ConfigurationOptions1.SynchQuantityWithSNs
            Case ConfigurationOption.IncludeDuplicate
                ' IncludeDuplicate is the last Options1 Case. The order of Cases does not affect
                ' which word is read, so a new Options1 switch can go anywhere in this block, as
                ' long as SetOption writes the same word and mask.
                Return (Me.Options1 And ConfigurationOptions1.IncludeDuplicate) = ConfigurationOptions1.IncludeDuplicate

            ' From here on every switch lives in Options2. The Case must name the same word as
            ' the matching Case in SetOption, or a switch would be written to one word and
            ' read from another.
            Case ConfigurationOption.ReasonCodePromptOnManualAdjust
                Return (Me.Options2 And ConfigurationOptions2.ReasonCodePromptOnManualAdjust) = ConfigurationOptions2.ReasonCodePromptOnManualAdjust
            Case ConfigurationOption.NoItemList
                Return (Me.Options2 And ConfigurationOptions2.NoItemList) = ConfigurationOptions2.NoItemList
            Case ConfigurationOption.NoCustomerList
                Return (Me.Options2 And ConfigurationOptions2.NoCustomerList) = ConfigurationOptions2.NoCustomerList
            ' Returns, discounts, manual adjustments, no-sales, tax changes and account
            ' adjustments each have a separate Prompt bit and Required bit. Each bit is read on
            ' its own, so both, either or neither can be on.
            Case ConfigurationOption.ReasonCodeRequiredOnReturns
                Return (Me.Options2 And ConfigurationOptions2.ReasonCodeRequiredOnReturns) = ConfigurationOptions2.ReasonCodeRequiredOnReturns
            Case ConfigurationOption.ReasonCodeRequiredOnDiscounts
                Return (Me.Options2 And ConfigurationOptions2.ReasonCodeRequiredOnDiscounts) = ConfigurationOptions2.ReasonCodeRequiredOnDiscounts
            Case ConfigurationOption.ReasonCodeRequiredOnManualAdjust
                Return (Me.Options2 And ConfigurationOptions2.ReasonCodeRequiredOnManualAdjust) = ConfigurationOptions2.ReasonCodeRequiredOnManualAdjust
            Case ConfigurationOption.ReasonCodePromptOnReturns
                Return (Me.Options2 And ConfigurationOptions2.ReasonCodePromptOnReturns) = ConfigurationOptions2.ReasonCodePromptOnReturns
            Case ConfigurationOption.ReasonCodePromptOnDiscounts
                Return (Me.Options2 And ConfigurationOptions2.ReasonCodePromptOnDiscounts) = ConfigurationOptions2.ReasonCodePromptOnDiscounts
            Case ConfigurationOption.ReasonCodeRequiredOnNoSales
                Return (Me.Options2 And ConfigurationOptions2.ReasonCodeRequiredOnNoSales) = ConfigurationOptions2.ReasonCodeRequiredOnNoSales
            Case ConfigurationOption.ReasonCodePromptOnNoSales
                Return (Me.Options2 And ConfigurationOptions2.ReasonCodePromptOnNoSales) = ConfigurationOptions2.ReasonCodePromptOnNoSales
            Case ConfigurationOption.ReasonCodePromptOnTaxChange
                Return (Me.Options2 And ConfigurationOptions2.ReasonCodePromptOnTaxChange) = ConfigurationOptions2.ReasonCodePromptOnTaxChange
            Case ConfigurationOption.ReasonCodeRequiredOnTaxChange
                Return (Me.Options2 And ConfigurationOptions2.ReasonCodeRequiredOnTaxChange) = ConfigurationOptions2.ReasonCodeRequiredOnTaxChange
            Case ConfigurationOption.ReasonCodePromptOnAccountAdjustment
                Return (Me.Options2 And ConfigurationOptions2.ReasonCodePromptOnAccountAdjustment) = ConfigurationOptions2.ReasonCodePromptOnAccountAdjustment
            Case ConfigurationOption.ReasonCodeRequiredOnAccountAdjustment
                Return (Me.Options2 And ConfigurationOptions2.ReasonCodeRequiredOnAccountAdjustment) = ConfigurationOptions2.ReasonCodeRequiredOnAccountAdjustment
            Case ConfigurationOption.PosShowSubDescriptions
                Return (Me.Options2 And ConfigurationOptions2.PosShowSubDescriptions) = ConfigurationOptions2.PosShowSubDescriptions
            Case ConfigurationOption.PosShowExtendedDescription
                Return (Me.Options2 And ConfigurationOptions2.PosShowExtendedDescription) = ConfigurationOptions2.PosShowExtendedDescription
            Case ConfigurationOption.PosShowItemNotes
                Return (Me.Options2 And ConfigurationOptions2.PosShowItemNotes) = ConfigurationOptions2.PosShowItemNotes
            Case ConfigurationOption.SharePrinter
                Return (Me.Options2 And ConfigurationOptions2.SharePrinter) = ConfigurationOptions2.SharePrinter
            Case ConfigurationOption.EnableQSNetService
                Return (Me.Options2 And ConfigurationOptions2.EnableQSNetService) = ConfigurationOptions2.EnableQSNetService
            Case ConfigurationOption.RequireFullDepositOnBackOrders
                Return (Me.Options2 And ConfigurationOptions2.RequireFullDepositOnBackOrders) = ConfigurationOptions2.RequireFullDepositOnBackOrders
            Case ConfigurationOption.RandomWeightEan
                Return (Me.Options2 And ConfigurationOptions2.RandomWeightEan) = ConfigurationOptions2.RandomWeightEan
            Case ConfigurationOption.ShowAlternateTextOnPoleDisplay
                Return (Me.Options2 And ConfigurationOptions2.ShowAlternateTextOnPoleDisplay) = ConfigurationOptions2.ShowAlternateTextOnPoleDisplay
            Case ConfigurationOption.RequireSerialNumberOnInventoryReceive
                Return (Me.Options2 And ConfigurationOptions2.RequireSerialNumberOnInventoryReceive) = ConfigurationOptions2.RequireSerialNumberOnInventoryReceive
            Case ConfigurationOption.DropDownItemSubDescriptions
                Return (Me.Options2 And ConfigurationOptions2.DropDownItemSubDescriptions) = ConfigurationOptions2.DropDownItemSubDescriptions
            Case ConfigurationOption.TenderQuotes
                Return (Me.Options2 And ConfigurationOptions2.TenderQuotes) = ConfigurationOptions2.TenderQuotes
            ' Physical count adjustments, drops and payouts each have only a Required bit among
            ' these Cases. No Prompt switch is read for them here.
            Case ConfigurationOption.ReasonCodeRequiredOnPhysicalInventoryCountAdjustment
                Return (Me.Options2 And ConfigurationOptions2.ReasonCodeRequiredOnPhysicalInventoryCountAdjustment) = ConfigurationOptions2.ReasonCodeRequiredOnPhysicalInventoryCountAdjustment
            Case ConfigurationOption.DontRoundFoodStamps
                Return (Me.Options2 And ConfigurationOptions2.DontRoundFoodStamps) = ConfigurationOptions2.DontRoundFoodStamps
            Case ConfigurationOption.MaskCreditCardNumbers
                Return (Me.Options2 And ConfigurationOptions2.MaskCreditCardNumbers) = ConfigurationOptions2.MaskCreditCardNumbers
            Case ConfigurationOption.ReasonCodeRequiredOnDrops
                Return (Me.Options2 And ConfigurationOptions2.ReasonCodeRequiredOnDrops) = ConfigurationOptions2.ReasonCodeRequiredOnDrops
            Case ConfigurationOption.ReasonCodeRequiredOnPayouts
                Return (Me.Options2 And ConfigurationOptions2.ReasonCodeRequiredOnPayouts) = ConfigurationOptions2.ReasonCodeRequiredOnPayouts
            Case ConfigurationOption.DontRememberListSorts
                Return (Me.Options2 And ConfigurationOptions2.DontRememberListSorts) = ConfigurationOptions2.DontRememberListSorts
            Case ConfigurationOption.AllowEditClosedPurchaseOrders
                ' AllowEditClosedPurchaseOrders is the last Options2 Case. After it come only the
                ' three Options3 Cases. Any other value leaves the Select without reaching a
                ' Return.
                Return (Me.Options2 And ConfigurationOptions2.AllowEditClosedPurchaseOrders) = ConfigurationOptions2.AllowEditClosedPurchaseOrders

            ' These switches live in Options3. Options4 is a plain Integer that no Case reads
            ' or writes; its bits are reached only through the Options4 property.
            Case ConfigurationOption.ConnectHQForCustomerOpenARs
                Return (Me.Options3 And ConfigurationOptions3.ConnectHQForCustomerOpenARs) = ConfigurationOptions3.ConnectHQForCustomerOpenARs
            Case ConfigurationOption.AutomaticallyCloseChangeScreen
                ' Any Options3 bit not named in these Cases can be reached only through the
                ' Options3 property, by reading or assigning the whole word.
                Return (Me.Options3 And ConfigurationOptions3.AutomaticallyCloseChangeScreen) = ConfigurationOptions3.AutomaticallyCloseChangeScreen
            ' Last is treated as an ordinary bit of Options3, read and written like any other
            ' switch.
            Case ConfigurationOption.Last
                Return (Me.Options3 And ConfigurationOptions3.Last) = ConfigurationOptions3.Last
        End Select
    End Function

    ''' <summary>
    ''' Turns one switch on or off and leaves every other bit in the same word as it was.
    ''' Calling it twice with the same value changes nothing the second time. A value that
    ''' matches no Case is ignored silently.
    ''' </summary>
    Public Overridable Sub SetOption( _
    ByVal [option] As ConfigurationOption, ByVal enabled As Boolean)
        ' The Select mirrors IsOptionSet Case for Case. Each switch is written with the same word
        ' and mask that IsOptionSet reads, so a switch set here reads back through the same test.
        Select Case [option]
            ' The change is reported under the word's name, Options1, not under the switch name,
            ' because SetProperty only sees the whole word. A listener learns only that Options1
            ' changed and has to call IsOptionSet to find which switch moved.
            Case ConfigurationOption.AllowNewCustomer
                If enabled Then
                    ' The word is read and written through the Options1 property, not the
                    ' field. The change therefore passes through SetProperty and is reported
                    ' like any other edit, and a subclass that overrides Options1 sees it too.
                    Me.Options1 = Me.Options1 Or ConfigurationOptions1.AllowNewCustomer
                Else
                    ' And Not clears only this flag's bits. For example, a word with bits 1
                    ' and 4 set, after clearing mask 4, keeps bit 1.
                    Me.Options1 = Me.Options1 And Not ConfigurationOptions1.AllowNewCustomer
                End If
            Case ConfigurationOption.CalculateKitCost
                If enabled Then
                    ' Enabling a bit that is already on gives back the same word, because word Or
                    ' mask equals word when every mask bit is already set. The value handed to
                    ' SetProperty then matches the stored word.
                    Me.Options1 = Me.Options1 Or ConfigurationOptions1.CalculateKitCost
                Else
                    ' Clearing a bit that is already off returns the word unchanged, because And
                    ' Not only removes bits that are present.
                    Me.Options1 = Me.Options1 And Not ConfigurationOptions1.CalculateKitCost
                End If
            Case ConfigurationOption.DefaultGlobalCustomer
                If enabled Then
                    ' Only the Options1 bit changes here. The Boolean field
                    ' m_DefaultGlobalCustomer keeps whatever value it had.
                    Me.Options1 = Me.Options1 Or ConfigurationOptions1.DefaultGlobalCustomer
                Else
                    Me.Options1 = Me.Options1 And Not ConfigurationOptions1.DefaultGlobalCustomer
                End If
            Case ConfigurationOption.DisplayOutOfStock
                If enabled Then
                    Me.Options1 = Me.Options1 Or ConfigurationOptions1.DisplayOutOfStock
                Else
                    Me.Options1 = Me.Options1 And Not ConfigurationOptions1.DisplayOutOfStock
                End If
            Case ConfigurationOption.EnableBackOrder
                If enabled Then
                    Me.Options1 = Me.Options1 Or ConfigurationOptions1.EnableBackOrder
                Else
                    Me.Options1 = Me.Options1 And Not ConfigurationOptions1.EnableBackOrder
                End If
            Case ConfigurationOption.EnableGlobalCustomers
                If enabled Then
                    ' As with DefaultGlobalCustomer, only the Options1 bit moves;
                    ' m_EnableGlobalCustomers is left as it was.
                    Me.Options1 = Me.Options1 Or ConfigurationOptions1.EnableGlobalCustomers
                Else
                    Me.Options1 = Me.Options1 And Not ConfigurationOptions1.EnableGlobalCustomers
                End If
            Case ConfigurationOption.EnforceUniqueSerialNumbers
                If enabled Then
                    Me.Options1 = Me.Options1 Or ConfigurationOptions1.EnforceUniqueSerialNumbers
                Else
                    Me.Options1 = Me.Options1 And Not ConfigurationOptions1.EnforceUniqueSerialNumbers
                End If
            Case ConfigurationOption.ForceLogonEachSale
                If enabled Then
                    Me.Options1 = Me.Options1 Or ConfigurationOptions1.ForceLogonEachSale
                Else
                    Me.Options1 = Me.Options1 And Not ConfigurationOptions1.ForceLogonEachSale
                End If
            Case ConfigurationOption.ForceOpenCloseAmounts
                If enabled Then
                    Me.Options1 = Me.Options1 Or ConfigurationOptions1.ForceOpenCloseAmounts
                Else
                    Me.Options1 = Me.Options1 And Not ConfigurationOptions1.ForceOpenCloseAmounts
                End If
            Case ConfigurationOption.LookupUnknownItems
                If enabled Then
                    Me.Options1 = Me.Options1 Or ConfigurationOptions1.LookupUnknownItems
                Else
                    Me.Options1 = Me.Options1 And Not ConfigurationOptions1.LookupUnknownItems
                End If
            Case ConfigurationOption.PrintNoSaleReceipt
                If enabled Then
                    Me.Options1 = Me.Options1 Or ConfigurationOptions1.PrintNoSaleReceipt
                Else
                    Me.Options1 = Me.Options1 And Not ConfigurationOptions1.PrintNoSaleReceipt
                End If
            Case ConfigurationOption.PromptForCustomer
                If enabled Then
                    Me.Options1 = Me.Options1 Or ConfigurationOptions1.PromptForCustomer
                Else
                    Me.Options1 = Me.Options1 And Not ConfigurationOptions1.PromptForCustomer
                End If
            Case ConfigurationOption.PromptForSalesRep
                If enabled Then
                    Me.Options1 = Me.Options1 Or ConfigurationOptions1.PromptForSalesRep
                Else
                    Me.Options1 = Me.Options1 And Not ConfigurationOptions1.PromptForSalesRep
                End If
            Case ConfigurationOption.POUpdateSupplierCost
                If enabled Then
                    Me.Options1 = Me.Options1 Or ConfigurationOptions1.POUpdateSupplierCost
                Else
                    Me.Options1 = Me.Options1 And Not ConfigurationOptions1.POUpdateSupplierCost
                End If
            Case ConfigurationOption.PromptForDetails
                If enabled Then
                    Me.Options1 = Me.Options1 Or ConfigurationOptions1.PromptForDetails
                Else
                    Me.Options1 = Me.Options1 And Not ConfigurationOptions1.PromptForDetails
                End If
            Case ConfigurationOption.RecordComments
                If enabled Then
                    Me.Options1 = Me.Options1 Or ConfigurationOptions1.RecordComments
                Else
                    Me.Options1 = Me.Options1 And Not ConfigurationOptions1.RecordComments
                End If
            Case ConfigurationOption.RequireCustomer
                If enabled Then
                    Me.Options1 = Me.Options1 Or ConfigurationOptions1.RequireCustomer
                Else
                    Me.Options1 = Me.Options1 And Not ConfigurationOptions1.RequireCustomer
                End If
            Case ConfigurationOption.RequireCustomerForOrders
                If enabled Then
                    Me.Options1 = Me.Options1 Or ConfigurationOptions1.RequireCustomerForOrders
                Else
                    Me.Options1 = Me.Options1 And Not ConfigurationOptions1.RequireCustomerForOrders
                End If
            Case ConfigurationOption.RequireCustomerForQuotes
                If enabled Then
                    Me.Options1 = Me.Options1 Or ConfigurationOptions1.RequireCustomerForQuotes
                Else
                    Me.Options1 = Me.Options1 And Not ConfigurationOptions1.RequireCustomerForQuotes
                End If
            Case ConfigurationOption.RequireDecimalEntry
                If enabled Then
                    Me.Options1 = Me.Options1 Or ConfigurationOptions1.RequireDecimalEntry
                Else
                    Me.Options1 = Me.Options1 And Not ConfigurationOptions1.RequireDecimalEntry
                End If
            Case ConfigurationOption.RequireSerialNumberAtPos
                If enabled Then
                    Me.Options1 = Me.Options1 Or ConfigurationOptions1.RequireSerialNumberAtPos
                Else
                    Me.Options1 = Me.Options1 And Not ConfigurationOptions1.RequireSerialNumberAtPos
                End If
            Case ConfigurationOption.ReturnLocalCurrency
                If enabled Then
                    Me.Options1 = Me.Options1 Or ConfigurationOptions1.ReturnLocalCurrency
                Else
                    Me.Options1 = Me.Options1 And Not ConfigurationOptions1.ReturnLocalCurrency
                End If
            ' DisplayUnknownItemScreen and LookupUnknownItems are separate bits in Options1.
            ' SetOption changes one per call, so turning this one on leaves LookupUnknownItems as
            ' it was.
            Case ConfigurationOption.DisplayUnknownItemScreen
                If enabled Then
                    Me.Options1 = Me.Options1 Or ConfigurationOptions1.DisplayUnknownItemScreen
                Else
                    Me.Options1 = Me.Options1 And Not ConfigurationOptions1.DisplayUnknownItemScreen
                End If
            Case ConfigurationOption.EnforceOutOfStock
                If enabled Then
                    Me.Options1 = Me.Options1 Or ConfigurationOptions1.EnforceOutOfStock
                Else
                    Me.Options1 = Me.Options1 And Not ConfigurationOptions1.EnforceOutOfStock
                End If
            Case ConfigurationOption.SuppressBackupMessage
                If enabled Then
                    Me.Options1 = Me.Options1 Or ConfigurationOptions1.SuppressBackupMessage
                Else
                    Me.Options1 = Me.Options1 And Not ConfigurationOptions1.SuppressBackupMessage
                End If
            Case ConfigurationOption.UseChangeCalculator
                If enabled Then
                    Me.Options1 = Me.Options1 Or ConfigurationOptions1.UseChangeCalculator
                Else
                    Me.Options1 = Me.Options1 And Not ConfigurationOptions1.UseChangeCalculator
                End If
            Case ConfigurationOption.PosSerialNumberCreation
                If enabled Then
                    Me.Options1 = Me.Options1 Or ConfigurationOptions1.PosSerialNumberCreation
                Else
                    Me.Options1 = Me.Options1 And Not ConfigurationOptions1.PosSerialNumberCreation
                End If
            Case ConfigurationOption.RandomWeightUpc
                If enabled Then
                    Me.Options1 = Me.Options1 Or ConfigurationOptions1.RandomWeightUpc
                Else
                    Me.Options1 = Me.Options1 And Not ConfigurationOptions1.RandomWeightUpc
                End If
            Case ConfigurationOption.AutomaticShipping
                If enabled Then
                    Me.Options1 = Me.Options1 Or ConfigurationOptions1.AutomaticShipping
                Else
                    Me.Options1 = Me.Options1 And Not ConfigurationOptions1.AutomaticShipping
                End If
            Case ConfigurationOption.RequireSalesRep
                If enabled Then
                    Me.Options1 = Me.Options1 Or ConfigurationOptions1.RequireSalesRep
                Else
                    Me.Options1 = Me.Options1 And Not ConfigurationOptions1.RequireSalesRep
                End If
            Case ConfigurationOption.SynchQuantityWithSNs
                If enabled Then
                    Me.Options1 = Me.Options1 Or ConfigurationOptions1.SynchQuantityWithSNs
                Else
                    Me.Options1 = Me.Options1 And Not ConfigurationOptions1.SynchQuantityWithSNs
                End If
            ' This is the last Options1 branch. A new branch needs both the Or form and the And
            ' Not form. With only one of them, SetOption could turn the switch on but never off,
            ' or the reverse.
            Case ConfigurationOption.IncludeDuplicate
                If enabled Then
                    Me.Options1 = Me.Options1 Or ConfigurationOptions1.IncludeDuplicate
                Else
                    Me.Options1 = Me.Options1 And Not ConfigurationOptions1.IncludeDuplicate
                End If

            ' Options2 branches start here. Each writes through the Options2 property, so the
            ' change is reported as Options2, and a subclass override of Options2 sees every
            ' change.
            Case ConfigurationOption.ReasonCodePromptOnManualAdjust
                If enabled Then
                    Me.Options2 = Me.Options2 Or ConfigurationOptions2.ReasonCodePromptOnManualAdjust
                Else
                    Me.Options2 = Me.Options2 And Not ConfigurationOptions2.ReasonCodePromptOnManualAdjust
                End If
            Case ConfigurationOption.NoItemList
                If enabled Then
                    Me.Options2 = Me.Options2 Or ConfigurationOptions2.NoItemList
                Else
                    Me.Options2 = Me.Options2 And Not ConfigurationOptions2.NoItemList
                End If
            Case ConfigurationOption.NoCustomerList
                If enabled Then
                    Me.Options2 = Me.Options2 Or ConfigurationOptions2.NoCustomerList
                Else
                    Me.Options2 = Me.Options2 And Not ConfigurationOptions2.NoCustomerList
                End If
            Case ConfigurationOption.ReasonCodeRequiredOnReturns
                If enabled Then
                    Me.Options2 = Me.Options2 Or ConfigurationOptions2.ReasonCodeRequiredOnReturns
                Else
                    Me.Options2 = Me.Options2 And Not ConfigurationOptions2.ReasonCodeRequiredOnReturns
                End If
            Case ConfigurationOption.ReasonCodeRequiredOnDiscounts
                If enabled Then
                    Me.Options2 = Me.Options2 Or ConfigurationOptions2.ReasonCodeRequiredOnDiscounts
                Else
                    Me.Options2 = Me.Options2 And Not ConfigurationOptions2.ReasonCodeRequiredOnDiscounts
                End If
            Case ConfigurationOption.ReasonCodeRequiredOnManualAdjust
                If enabled Then
                    Me.Options2 = Me.Options2 Or ConfigurationOptions2.ReasonCodeRequiredOnManualAdjust
                Else
                    Me.Options2 = Me.Options2 And Not ConfigurationOptions2.ReasonCodeRequiredOnManualAdjust
                End If
            Case ConfigurationOption.ReasonCodePromptOnReturns
                If enabled Then
                    Me.Options2 = Me.Options2 Or ConfigurationOptions2.ReasonCodePromptOnReturns
                Else
                    Me.Options2 = Me.Options2 And Not ConfigurationOptions2.ReasonCodePromptOnReturns
                End If
            Case ConfigurationOption.ReasonCodePromptOnDiscounts
                If enabled Then
                    Me.Options2 = Me.Options2 Or ConfigurationOptions2.ReasonCodePromptOnDiscounts
                Else
                    Me.Options2 = Me.Options2 And Not ConfigurationOptions2.ReasonCodePromptOnDiscounts
                End If
            Case ConfigurationOption.ReasonCodeRequiredOnNoSales
                If enabled Then
                    Me.Options2 = Me.Options2 Or ConfigurationOptions2.ReasonCodeRequiredOnNoSales
                Else
                    Me.Options2 = Me.Options2 And Not ConfigurationOptions2.ReasonCodeRequiredOnNoSales
                End If
            Case ConfigurationOption.ReasonCodePromptOnNoSales
                If enabled Then
                    Me.Options2 = Me.Options2 Or ConfigurationOptions2.ReasonCodePromptOnNoSales
                Else
                    Me.Options2 = Me.Options2 And Not ConfigurationOptions2.ReasonCodePromptOnNoSales
                End If
            Case ConfigurationOption.ReasonCodePromptOnTaxChange
                If enabled Then
                    Me.Options2 = Me.Options2 Or ConfigurationOptions2.ReasonCodePromptOnTaxChange
                Else
                    Me.Options2 = Me.Options2 And Not ConfigurationOptions2.ReasonCodePromptOnTaxChange
                End If
            Case ConfigurationOption.ReasonCodeRequiredOnTaxChange
                If enabled Then
                    Me.Options2 = Me.Options2 Or ConfigurationOptions2.ReasonCodeRequiredOnTaxChange
                Else
                    Me.Options2 = Me.Options2 And Not ConfigurationOptions2.ReasonCodeRequiredOnTaxChange
                End If
            Case ConfigurationOption.ReasonCodePromptOnAccountAdjustment
                If enabled Then
                    Me.Options2 = Me.Options2 Or ConfigurationOptions2.ReasonCodePromptOnAccountAdjustment
                Else
                    Me.Options2 = Me.Options2 And Not ConfigurationOptions2.ReasonCodePromptOnAccountAdjustment
                End If
            Case ConfigurationOption.ReasonCodeRequiredOnAccountAdjustment
                If enabled Then
                    Me.Options2 = Me.Options2 Or ConfigurationOptions2.ReasonCodeRequiredOnAccountAdjustment
                Else
                    Me.Options2 = Me.Options2 And Not ConfigurationOptions2.ReasonCodeRequiredOnAccountAdjustment
                End If
            Case ConfigurationOption.PosShowSubDescriptions
                If enabled Then
                    Me.Options2 = Me.Options2 Or ConfigurationOptions2.PosShowSubDescriptions
                Else
                    Me.Options2 = Me.Options2 And Not ConfigurationOptions2.PosShowSubDescriptions
                End If
            Case ConfigurationOption.PosShowExtendedDescription
                If enabled Then
                    Me.Options2 = Me.Options2 Or ConfigurationOptions2.PosShowExtendedDescription
                Else
                    Me.Options2 = Me.Options2 And Not ConfigurationOptions2.PosShowExtendedDescription
                End If
            Case ConfigurationOption.PosShowItemNotes
                If enabled Then
                    Me.Options2 = Me.Options2 Or ConfigurationOptions2.PosShowItemNotes
                Else
                    Me.Options2 = Me.Options2 And Not ConfigurationOptions2.PosShowItemNotes
                End If
            Case ConfigurationOption.SharePrinter
                If enabled Then
                    Me.Options2 = Me.Options2 Or ConfigurationOptions2.SharePrinter
                Else
                    Me.Options2 = Me.Options2 And Not ConfigurationOptions2.SharePrinter
                End If
            Case ConfigurationOption.EnableQSNetService
                If enabled Then
                    Me.Options2 = Me.Options2 Or ConfigurationOptions2.EnableQSNetService
                Else
                    Me.Options2 = Me.Options2 And Not ConfigurationOptions2.EnableQSNetService
                End If
            Case ConfigurationOption.RequireFullDepositOnBackOrders
                If enabled Then
                    Me.Options2 = Me.Options2 Or ConfigurationOptions2.RequireFullDepositOnBackOrders
                Else
                    Me.Options2 = Me.Options2 And Not ConfigurationOptions2.RequireFullDepositOnBackOrders
                End If
            Case ConfigurationOption.RandomWeightEan
                If enabled Then
                    Me.Options2 = Me.Options2 Or ConfigurationOptions2.RandomWeightEan
                Else
                    Me.Options2 = Me.Options2 And Not ConfigurationOptions2.RandomWeightEan
                End If
            Case ConfigurationOption.ShowAlternateTextOnPoleDisplay
                If enabled Then
                    Me.Options2 = Me.Options2 Or ConfigurationOptions2.ShowAlternateTextOnPoleDisplay
                Else
                    Me.Options2 = Me.Options2 And Not ConfigurationOptions2.ShowAlternateTextOnPoleDisplay
                End If
            Case ConfigurationOption.RequireSerialNumberOnInventoryReceive
                If enabled Then
                    Me.Options2 = Me.Options2 Or ConfigurationOptions2.RequireSerialNumberOnInventoryReceive
                Else
                    Me.Options2 = Me.Options2 And Not ConfigurationOptions2.RequireSerialNumberOnInventoryReceive
                End If
            Case ConfigurationOption.DropDownItemSubDescriptions
                If enabled Then
                    Me.Options2 = Me.Options2 Or ConfigurationOptions2.DropDownItemSubDescriptions
                Else
                    Me.Options2 = Me.Options2 And Not ConfigurationOptions2.DropDownItemSubDescriptions
                End If
            Case ConfigurationOption.TenderQuotes
                If enabled Then
                    Me.Options2 = Me.Options2 Or ConfigurationOptions2.TenderQuotes
                Else
                    Me.Options2 = Me.Options2 And Not ConfigurationOptions2.TenderQuotes
                End If
            Case ConfigurationOption.ReasonCodeRequiredOnPhysicalInventoryCountAdjustment
                If enabled Then
                    Me.Options2 = Me.Options2 Or ConfigurationOptions2.ReasonCodeRequiredOnPhysicalInventoryCountAdjustment
                Else
                    Me.Options2 = Me.Options2 And Not ConfigurationOptions2.ReasonCodeRequiredOnPhysicalInventoryCountAdjustment
                End If
            Case ConfigurationOption.DontRoundFoodStamps
                If enabled Then
                    Me.Options2 = Me.Options2 Or ConfigurationOptions2.DontRoundFoodStamps
                Else
                    Me.Options2 = Me.Options2 And Not ConfigurationOptions2.DontRoundFoodStamps
                End If
            Case ConfigurationOption.MaskCreditCardNumbers
                If enabled Then
                    Me.Options2 = Me.Options2 Or ConfigurationOptions2.MaskCreditCardNumbers
                Else
                    Me.Options2 = Me.Options2 And Not ConfigurationOptions2.MaskCreditCardNumbers
                End If
            Case ConfigurationOption.ReasonCodeRequiredOnDrops
                If enabled Then
                    Me.Options2 = Me.Options2 Or ConfigurationOptions2.ReasonCodeRequiredOnDrops
                Else
                    Me.Options2 = Me.Options2 And Not ConfigurationOptions2.ReasonCodeRequiredOnDrops
                End If
            Case ConfigurationOption.ReasonCodeRequiredOnPayouts
                If enabled Then
                    Me.Options2 = Me.Options2 Or ConfigurationOptions2.ReasonCodeRequiredOnPayouts
                Else
                    Me.Options2 = Me.Options2 And Not ConfigurationOptions2.ReasonCodeRequiredOnPayouts
                End If
            Case ConfigurationOption.DontRememberListSorts
                If enabled Then
                    Me.Options2 = Me.Options2 Or ConfigurationOptions2.DontRememberListSorts
                Else
                    Me.Options2 = Me.Options2 And Not ConfigurationOptions2.DontRememberListSorts
                End If
            ' This is the last Options2 branch. Values after it go to Options3 or match nothing,
            ' and a value that matches nothing leaves all three words untouched.
            Case ConfigurationOption.AllowEditClosedPurchaseOrders
                If enabled Then
                    Me.Options2 = Me.Options2 Or ConfigurationOptions2.AllowEditClosedPurchaseOrders
                Else
                    Me.Options2 = Me.Options2 And Not ConfigurationOptions2.AllowEditClosedPurchaseOrders
                End If

            ' Options3 switches. Keep this list in step with the Options3 cases in
            ' IsOptionSet.
            Case ConfigurationOption.ConnectHQForCustomerOpenARs
                If enabled Then
                    Me.Options3 = Me.Options3 Or ConfigurationOptions3.ConnectHQForCustomerOpenARs
                Else
                    Me.Options3 = Me.Options3 And Not ConfigurationOptions3.ConnectHQForCustomerOpenARs
                End If
            Case ConfigurationOption.AutomaticallyCloseChangeScreen
                If enabled Then
                    Me.Options3 = Me.Options3 Or ConfigurationOptions3.AutomaticallyCloseChangeScreen
                Else
                    Me.Options3 = Me.Options3 And Not ConfigurationOptions3.AutomaticallyCloseChangeScreen
                End If
            Case ConfigurationOption.Last
                If enabled Then
                    Me.Options3 = Me.Options3 Or ConfigurationOptions3.Last
                Else
                    Me.Options3 = Me.Options3 And Not ConfigurationOptions3.Last
                End If
        End Select
    End Sub


#End Region  'Methods


#Region "Properties"


    ''' <summary>
    ''' Every string property below follows one shape. Nothing becomes an empty string, the text is
    ''' cut to a fixed length, and SetProperty then receives the property name, the field and the
    ''' final value. Only the cap differs from one property to the next.
    ''' </summary>
    Public Overridable Property AccountingCompany() As String
        Get
            Return Me.m_AccountingCompany
        End Get
        Set(ByVal value As String)
            ' Nothing is stored as an empty string, so after any set the getter never returns
            ' Nothing.
            If value Is Nothing Then
                ' This replacement has to come before the Length test below. Reading Length on
                ' Nothing would throw a NullReferenceException.
                value = String.Empty
            End If
            ' The text is cut silently to the column size of 100 characters. For example, 130
            ' characters keep the first 100. The cut happens before SetProperty, so the
            ' reported new value is the shortened one.
            If value.Length > 100 Then value = value.Substring(0, 100)
            ' The test is Length > 100, so a value of exactly 100 characters passes unchanged, and
            ' only characters from the 101st on are dropped. Text is not trimmed, so leading or
            ' trailing spaces count toward the limit.
            Me.SetProperty( _
             "AccountingCompany", Me.m_AccountingCompany, value)
        End Set
    End Property

    Public Overridable Property AccountingFilename() As String
        Get
            Return Me.m_AccountingFilename
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then
                ' An empty string and Nothing both end up stored as an empty string, so after a
                ' set the two cannot be told apart.
                value = String.Empty
            End If
            ' Cut to 150 characters. A longer path is stored shortened, without any error.
            If value.Length > 150 Then value = value.Substring(0, 150)
            ' Length counts UTF-16 code units, so a character outside the Basic Multilingual Plane
            ' takes two of the 150 places.
            Me.SetProperty( _
             "AccountingFilename", Me.m_AccountingFilename, value)
        End Set
    End Property

    Public Overridable Property AccountingInterface() As RmsAccountingInterface
        Get
            ' Returns the enum's zero value on a new object until the setter runs.
            Return Me.m_AccountingInterface
        End Get
        Set(ByVal value As RmsAccountingInterface)
            ' VB does not check enum values on assignment. Any value of the enum's underlying type
            ' is stored, including one that names no member of RmsAccountingInterface.
            Me.SetProperty( _
             "AccountingInterface", Me.m_AccountingInterface, value)
        End Set
    End Property

    ''' <summary>
    ''' Day of the month on which the accounting month closes. The setter clamps every value
    ''' into 1 to 31.
    ''' </summary>
    Public Overridable Property AccountMonthlyClosingDay() As Short
        Get
            Return Me.m_AccountMonthlyClosingDay
        End Get
        Set(ByVal value As Short)
            ' Clamped to the range 1 to 31. For example, 0 or a negative value becomes 1, and
            ' 45 becomes 31. The day is not checked against the length of any month. Until the
            ' setter runs, the field holds 0, which the getter returns.
            If value < 1 Then value = 1
            ' Example: 31 passes both tests unchanged, 32 becomes 31, and -5 becomes 1 at the
            ' first test. Because 1 is below 31, at most one of the two tests changes the value.
            If value > 31 Then value = 31
            ' SetProperty receives the clamped value, so a caller that set 45 reads back 31, and
            ' any reported change shows 31.
            Me.SetProperty( _
             "AccountMonthlyClosingDay", Me.m_AccountMonthlyClosingDay, value)
        End Set
    End Property

    ''' <summary>
    ''' Any Short is accepted, including zero and negative values.
    ''' </summary>
    Public Overridable Property BackOrderExpirationDays() As Short
        Get
            Return Me.m_BackOrderExpirationDays
        End Get
        Set(ByVal value As Short)
            ' Unlike AccountMonthlyClosingDay, nothing here clamps the value. A new object returns
            ' 0 until this setter runs.
            Me.SetProperty( _
             "BackOrderExpirationDays", Me.m_BackOrderExpirationDays, value)
        End Set
    End Property

    Public Overridable Property BillPostingAccount() As String
        Get
            Return Me.m_BillPostingAccount
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then
                value = String.Empty
            End If
            ' Cut to 100 characters, the same limit as AccountingCompany.
            If value.Length > 100 Then value = value.Substring(0, 100)
            Me.SetProperty( _
             "BillPostingAccount", Me.m_BillPostingAccount, value)
        End Set
    End Property

    Public Overridable Property CostUpdateMethod() As CostUpdateMethod
        Get
            Return Me.m_CostUpdateMethod
        End Get
        Set(ByVal value As CostUpdateMethod)
            ' The enum value is stored unchecked, as with AccountingInterface. A value with no
            ' named member is kept as given.
            Me.SetProperty( _
             "CostUpdateMethod", Me.m_CostUpdateMethod, value)
        End Set
    End Property

    ''' <summary>
    ''' The property name and the reported name "DefaultAccountId" differ from the field name
    ''' m_AccountDefaultID. When renaming, keep the string passed to SetProperty equal to the
    ''' property name.
    ''' </summary>
    Public Overridable Property DefaultAccountId() As Integer
        Get
            ' Reads m_AccountDefaultID. A new object returns 0 here until the setter runs.
            Return Me.m_AccountDefaultID
        End Get
        Set(ByVal value As Integer)
            Me.SetProperty( _
             "DefaultAccountId", Me.m_AccountDefaultID, value)
        End Set
    End Property

    ''' <summary>
    ''' Backed by m_ItemTaxID. The reported name is the property name, not the field name.
    ''' </summary>
    Public Overridable Property DefaultItemTaxId() As Integer
        Get
            Return Me.m_ItemTaxID
        End Get
        Set(ByVal value As Integer)
            ' Passes m_ItemTaxID to SetProperty under the name DefaultItemTaxId. Code that looks
            ' up changes by name sees DefaultItemTaxId, never ItemTaxID.
            Me.SetProperty( _
             "DefaultItemTaxId", Me.m_ItemTaxID, value)
        End Set
    End Property

    Public Overridable Property DefaultTenderId() As Integer
        Get
            Return Me.m_DefaultTenderID
        End Get
        Set(ByVal value As Integer)
            ' No check is made that the number refers to anything. 0, the default, is stored and
            ' returned like any other value.
            Me.SetProperty( _
             "DefaultTenderId", Me.m_DefaultTenderID, value)
        End Set
    End Property

    ''' <summary>
    ''' Nothing means no date is recorded.
    ''' </summary>
    Public Overridable Property HQCreationDate() As System.Nullable(Of Date)
        Get
            ' Returns Nothing on a new object. Reading Value without first testing HasValue throws
            ' an InvalidOperationException when no date is held.
            Return Me.m_HQCreationDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            ' Setting Nothing clears the date. Setting a date stores it unchanged, including
            ' Date.MinValue, which stays distinct from Nothing.
            Me.SetProperty( _
             "HQCreationDate", Me.m_HQCreationDate, value)
        End Set
    End Property

    ''' <summary>
    ''' Key of the record, fixed by the constructor. GetIdValue returns it through this
    ''' property, so an override is honoured there as well.
    ''' </summary>
    Public Overridable ReadOnly Property Id() As Integer
        Get
            ' Returns the id from the constructor. With no setter, the value stays the same for
            ' the life of the object.
            Return Me.m_ID
        End Get
    End Property

    ''' <summary>
    ''' Nothing means no date is recorded.
    ''' </summary>
    Public Overridable Property LastBackupMessage() As System.Nullable(Of Date)
        Get
            Return Me.m_LastBackupMessage
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            ' Same Nullable rules as HQCreationDate: Nothing clears the date, and any Date is kept
            ' as given.
            Me.SetProperty( _
             "LastBackupMessage", Me.m_LastBackupMessage, value)
        End Set
    End Property

    ''' <summary>
    ''' Fixed by the constructor. The obsolete constructor supplies Date.MinValue here.
    ''' </summary>
    Public Overridable ReadOnly Property LastUpdated() As Date
        Get
            ' Fixed at construction. Assigning other properties does not update this value,
            ' because nothing in this class writes m_LastUpdated after the constructor.
            Return Me.m_LastUpdated
        End Get
    End Property

    ''' <summary>
    ''' Stored as given, with no range check, unlike AccountMonthlyClosingDay.
    ''' </summary>
    Public Overridable Property LayawayDeposit() As Integer
        Get
            Return Me.m_LayawayDeposit
        End Get
        Set(ByVal value As Integer)
            ' Any Integer is stored, including 0, negative values and values above 100.
            Me.SetProperty( _
             "LayawayDeposit", Me.m_LayawayDeposit, value)
        End Set
    End Property

    Public Overridable Property LayawayExpirationDays() As Short
        Get
            Return Me.m_LayawayExpirationDays
        End Get
        Set(ByVal value As Short)
            ' A Short like QuoteExpirationDays and WorkOrderDueDays, so the largest value is 32767
            ' days. Nothing clamps zero or negative values.
            Me.SetProperty( _
             "LayawayExpirationDays", Me.m_LayawayExpirationDays, value)
        End Set
    End Property

    ''' <summary>
    ''' The raw switch word. IsOptionSet and SetOption go through this property, so an override
    ''' here changes how every Options1 switch is read and written.
    ''' </summary>
    <EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)> _
    Public Overridable Property Options1() As ConfigurationOptions1
        Get
            ' Returns the whole word. Testing one switch through IsOptionSet is the same as
            ' masking this value with that switch's ConfigurationOptions1 member and comparing the
            ' result with the mask.
            Return Me.m_Options
        End Get
        Set(ByVal value As ConfigurationOptions1)
            ' Assigning a whole word replaces every Options1 switch at once. Bits that no
            ' ConfigurationOption maps to are stored and returned as given.
            Me.SetProperty("Options1", Me.m_Options, value)
        End Set
    End Property

    ''' <summary>
    ''' Advanced browsability hides the word from IntelliSense in editors set to show only common
    ''' members. Code can still read and write it normally.
    ''' </summary>
    <EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)> _
    Public Overridable Property Options2() As ConfigurationOptions2
        Get
            Return Me.m_Options2
        End Get
        Set(ByVal value As ConfigurationOptions2)
            ' Setting Options2 directly bypasses SetOption. It can change many switches in one
            ' SetProperty call, which is reported once under Options2.
            Me.SetProperty("Options2", Me.m_Options2, value)
        End Set
    End Property

    <EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)> _
    Public Overridable Property Options3() As ConfigurationOptions3
        Get
            Return Me.m_Options3
        End Get
        Set(ByVal value As ConfigurationOptions3)
            ' Works as Options2 does. Assigning the whole word changes the three mapped Options3
            ' switches together, along with any unmapped bits.
            Me.SetProperty("Options3", Me.m_Options3, value)
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other three words this is an Integer, not a flag enum, and no
    ''' ConfigurationOption maps to it.
    ''' </summary>
    <EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)> _
    Public Overridable Property Options4() As Integer
        Get
            ' Read back exactly as stored. A new object returns 0.
            Return Me.m_Options4
        End Get
        Set(ByVal value As Integer)
            ' Reported as Options4. No ConfigurationOption maps to this word, so SetOption never
            ' causes this report.
            Me.SetProperty("Options4", Me.m_Options4, value)
        End Set
    End Property

    Public Overridable Property PriceCalculationRule() As PriceCalculationRule
        Get
            Return Me.m_PriceCalculationRule
        End Get
        Set(ByVal value As PriceCalculationRule)
            ' Stored unchecked like the other enum properties. The zero value is returned until
            ' the first set.
            Me.SetProperty( _
             "PriceCalculationRule", Me.m_PriceCalculationRule, value)
        End Set
    End Property

    Public Overridable Property QuoteExpirationDays() As Short
        Get
            Return Me.m_QuoteExpirationDays
        End Get
        Set(ByVal value As Short)
            ' Any Short is accepted. Nothing ties it to VoucherExpirationDays or to the other day
            ' counts.
            Me.SetProperty( _
             "QuoteExpirationDays", Me.m_QuoteExpirationDays, value)
        End Set
    End Property

    Public Overridable Property SerialNumber() As String
        Get
            ' Returns an empty string, not Nothing, on a new object, unlike the other string
            ' getters.
            Return Me.m_SerialNumber
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then
                value = String.Empty
            End If
            ' Cut to 50 characters. The constructor already sets this field to an empty
            ' string, so it is never Nothing, even before the first set.
            If value.Length > 50 Then value = value.Substring(0, 50)
            ' Example: 60 characters keep the first 50, and exactly 50 pass unchanged.
            Me.SetProperty( _
             "SerialNumber", Me.m_SerialNumber, value)
        End Set
    End Property

    Public Overridable Property StoreAddress1() As String
        Get
            Return Me.m_StoreAddress1
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then
                value = String.Empty
            End If
            ' Cut to 30 characters. For example, a 35-character line keeps its first 30.
            If value.Length > 30 Then value = value.Substring(0, 30)
            ' The cap of 30 is shared by both address lines, the city and the store name. Each
            ' line is cut on its own, so no text carries over from StoreAddress1 into
            ' StoreAddress2.
            Me.SetProperty( _
             "StoreAddress1", Me.m_StoreAddress1, value)
        End Set
    End Property

    Public Overridable Property StoreAddress2() As String
        Get
            Return Me.m_StoreAddress2
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then
                value = String.Empty
            End If
            ' Cut to 30 characters, the same limit as StoreAddress1.
            If value.Length > 30 Then value = value.Substring(0, 30)
            Me.SetProperty( _
             "StoreAddress2", Me.m_StoreAddress2, value)
        End Set
    End Property

    Public Overridable Property StoreCity() As String
        Get
            Return Me.m_StoreCity
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then
                value = String.Empty
            End If
            ' Cut to 30 characters.
            If value.Length > 30 Then value = value.Substring(0, 30)
            Me.SetProperty( _
             "StoreCity", Me.m_StoreCity, value)
        End Set
    End Property

    Public Overridable Property StoreCountry() As String
        Get
            Return Me.m_StoreCountry
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then
                value = String.Empty
            End If
            ' Cut to 20 characters.
            If value.Length > 20 Then value = value.Substring(0, 20)
            ' Country and state share a cap of 20. For example, a 24-character country name keeps
            ' its first 20 characters.
            Me.SetProperty( _
             "StoreCountry", Me.m_StoreCountry, value)
        End Set
    End Property

    Public Overridable Property StoreEmail() As String
        Get
            Return Me.m_StoreEmail
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then
                value = String.Empty
            End If
            ' Cut to 255 characters. The text is not checked as an address.
            If value.Length > 255 Then value = value.Substring(0, 255)
            ' A value of exactly 255 characters is kept, while 256 characters lose the last one.
            Me.SetProperty( _
             "StoreEmail", Me.m_StoreEmail, value)
        End Set
    End Property

    Public Overridable Property StoreFax() As String
        Get
            Return Me.m_StoreFax
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then
                value = String.Empty
            End If
            ' Cut to 14 characters. Longer formatted numbers lose their trailing characters.
            If value.Length > 14 Then value = value.Substring(0, 14)
            Me.SetProperty( _
             "StoreFax", Me.m_StoreFax, value)
        End Set
    End Property

    Public Overridable Property StoreId() As Integer
        Get
            ' Returns 0 on a new object until the setter runs.
            Return Me.m_StoreID
        End Get
        Set(value As Integer)
            ' The parameter above has no ByVal keyword, but VB passes by value by default, so this
            ' setter behaves like the others.
            Me.SetProperty( _
             "StoreId", Me.m_StoreID, value)
        End Set
    End Property

    Public Overridable Property StoreName() As String
        Get
            Return Me.m_StoreName
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then
                value = String.Empty
            End If
            ' Cut to 30 characters.
            If value.Length > 30 Then value = value.Substring(0, 30)
            ' The cut happens before SetProperty, so after any set StoreName is never longer than
            ' 30 characters.
            Me.SetProperty( _
             "StoreName", Me.m_StoreName, value)
        End Set
    End Property

    Public Overridable Property StorePhone() As String
        Get
            Return Me.m_StorePhone
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then
                value = String.Empty
            End If
            ' Cut to 14 characters, the same as StoreFax.
            If value.Length > 14 Then value = value.Substring(0, 14)
            Me.SetProperty( _
             "StorePhone", Me.m_StorePhone, value)
        End Set
    End Property

    Public Overridable Property StoreState() As String
        Get
            Return Me.m_StoreState
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then
                value = String.Empty
            End If
            ' Cut to 20 characters.
            If value.Length > 20 Then value = value.Substring(0, 20)
            Me.SetProperty( _
             "StoreState", Me.m_StoreState, value)
        End Set
    End Property

    Public Overridable Property StoreZip() As String
        Get
            Return Me.m_StoreZip
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then
                value = String.Empty
            End If
            ' Cut to 15 characters.
            If value.Length > 15 Then value = value.Substring(0, 15)
            ' The cap here is 15. For example, a 10-character postal code fits, and anything over
            ' 15 characters is shortened.
            Me.SetProperty( _
             "StoreZip", Me.m_StoreZip, value)
        End Set
    End Property

    Public Overridable Property TaxBasis() As TaxScheduleBasis
        Get
            Return Me.m_TaxBasis
        End Get
        Set(ByVal value As TaxScheduleBasis)
            Me.SetProperty( _
             "TaxBasis", Me.m_TaxBasis, value)
        End Set
    End Property

    Public Overridable Property TaxField() As CustomerTaxField
        Get
            Return Me.m_TaxField
        End Get
        Set(ByVal value As CustomerTaxField)
            ' Stored unchecked. Nothing here relates TaxField to TaxSystem or TaxBasis.
            Me.SetProperty( _
             "TaxField", Me.m_TaxField, value)
        End Set
    End Property

    Public Overridable Property TaxSystem() As TaxSystem
        Get
            Return Me.m_TaxSystem
        End Get
        Set(ByVal value As TaxSystem)
            ' Any value of the enum's underlying type is kept, as with the other enum properties.
            Me.SetProperty( _
             "TaxSystem", Me.m_TaxSystem, value)
        End Set
    End Property

    Public Overridable Property VatDetailId() As String
        Get
            Return Me.m_VATDetailID
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then
                value = String.Empty
            End If
            ' Cut to 50 characters, even though this is an identifier.
            If value.Length > 50 Then value = value.Substring(0, 50)
            ' Example: an identifier of 55 characters keeps its first 50. The text is stored as a
            ' string and is not parsed as a number.
            Me.SetProperty( _
             "VatDetailId", Me.m_VATDetailID, value)
        End Set
    End Property

    Public Overridable Property VatRegistrationNumber() As String
        Get
            Return Me.m_VATRegistrationNumber
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then
                value = String.Empty
            End If
            ' Cut to 20 characters.
            If value.Length > 20 Then value = value.Substring(0, 20)
            ' Only the length is enforced here. The registration number is not checked for any
            ' format.
            Me.SetProperty( _
             "VatRegistrationNumber", Me.m_VATRegistrationNumber, value)
        End Set
    End Property

    ''' <summary>
    ''' Any Integer is accepted, including zero and negative values.
    ''' </summary>
    Public Overridable Property VoucherExpirationDays() As Integer
        Get
            Return Me.m_VoucherExpirationDays
        End Get
        Set(ByVal value As Integer)
            ' An Integer, while the other expiration day counts are Short, so values above 32767
            ' are kept here.
            Me.SetProperty( _
             "VoucherExpirationDays", Me.m_VoucherExpirationDays, value)
        End Set
    End Property

    ''' <summary>
    ''' A Double, unlike LayawayFee and LimitPurchase, which are Decimal. No range check is
    ''' made.
    ''' </summary>
    Public Overridable Property WorkOrderDeposit() As Double
        Get
            Return Me.m_WorkOrderDeposit
        End Get
        Set(ByVal value As Double)
            ' As a Double, a value such as 0.1 is held in binary floating point and may not be
            ' exactly 0.1. NaN and infinities are also accepted and stored.
            Me.SetProperty( _
             "WorkOrderDeposit", Me.m_WorkOrderDeposit, value)
        End Set
    End Property

    Public Overridable Property WorkOrderDueDays() As Short
        Get
            Return Me.m_WorkOrderDueDays
        End Get
        Set(ByVal value As Short)
            ' Any Short is stored. Like every setter in this class, it reports the change under
            ' its own property name through SetProperty.
            Me.SetProperty( _
             "WorkOrderDueDays", Me.m_WorkOrderDueDays, value)
        End Set
    End Property


#End Region  'Properties


End Class
