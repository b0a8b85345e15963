' Maps one row of the dbo.Configuration table for LINQ to SQL and exposes it through
' IConfiguration, IStore and the two property-change notification interfaces. Yes/no settings are
' stored as bit flags in the Options1, Options2 and Options3 columns. IsOptionSet and SetOption
' turn a ConfigurationOption value into a test or a toggle of the matching flag, so callers never
' handle the raw masks. Every writable mapped property follows the same setter pattern: compare,
' call SendPropertyChanging, store the field, then call SendPropertyChanged, so edits made
' directly or through the private interface members are visible to listeners.
' PrepareInstanceForUpdate must run on an instance before it is written back; it fits strings to
' their column widths, replaces null foreign keys with 0 and stamps LastUpdated. Concurrency rests
' on the DBTimeStamp rowversion column, because every other column is mapped with
' UpdateCheck.Never.
Option Strict On
Imports RALVELIX.Pos.Entities
Imports System.ComponentModel
Imports System.Data.Linq.Mapping
Imports RALVELIX.Common
Imports System.Diagnostics.CodeAnalysis

''' <summary>
''' The entity maps to dbo.Configuration. IConfiguration, and IStore apart from its mapped parts,
''' are implemented by private members that forward to the public mapped properties or return fixed
''' values. The members of IEntity are implemented here as well, so that interface must reach this
''' class through IConfiguration or IStore.
''' </summary>
<SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId:="Rms", Justification:="Correct spelling."), TableAttribute(Name:="dbo.Configuration")> _
Public Class RmsConfiguration
    Implements INotifyPropertyChanging, INotifyPropertyChanged, IConfiguration, IStore

    ''' <summary>
    ''' Checks one setting by picking the options column that holds its flag and testing it with a
    ''' bitwise And. The first group of cases reads Options1, the next group Options2 and the last
    ''' group Options3. A value that matches no Case falls out of the Select, and the Function then
    ''' returns the Boolean default, False.
    ''' </summary>
    Public Function IsOptionSet(ByVal [option] As ConfigurationOption) As Boolean
        Select Case [option]
            ' The test uses "(flags And mask) = mask" rather than "<> 0", so a mask that covers
            ' several bits counts as set only when all of them are on. Example: with Options1
            ' holding RecordComments only, masking with AllowNewCustomer leaves no flags; that
            ' differs from AllowNewCustomer, so the result is False.
            Case ConfigurationOption.AllowNewCustomer
                Return (Me.Options1 And ConfigurationOptions1.AllowNewCustomer) = ConfigurationOptions1.AllowNewCustomer
            Case ConfigurationOption.CalculateKitCost
                Return (Me.Options1 And ConfigurationOptions1.CalculateKitCost) = ConfigurationOptions1.CalculateKitCost
            Case ConfigurationOption.DefaultGlobalCustomer
                Return (Me.Options1 And ConfigurationOptions1.DefaultGlobalCustomer) = ConfigurationOptions1.DefaultGlobalCustomer
            Case ConfigurationOption.DisplayOutOfStock
                Return (Me.Options1 And ConfigurationOptions1.DisplayOutOfStock) = ConfigurationOptions1.DisplayOutOfStock
            Case ConfigurationOption.EnableBackorder
                Return (Me.Options1 And ConfigurationOptions1.EnableBackOrder) = ConfigurationOptions1.EnableBackOrder
            ' This reads the EnableGlobalCustomers flag inside Options1, not the separate
            ' EnableGlobalCustomers Bit column mapped further down. The two values are stored and
            ' changed independently.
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
            Case ConfigurationOption.RandomWeightUpc
                Return (Me.Options1 And ConfigurationOptions1.RandomWeightUpc) = ConfigurationOptions1.RandomWeightUpc
            Case ConfigurationOption.AutomaticShipping
                Return (Me.Options1 And ConfigurationOptions1.AutomaticShipping) = ConfigurationOptions1.AutomaticShipping
            Case ConfigurationOption.RequireSalesRep
                Return (Me.Options1 And ConfigurationOptions1.RequireSalesRep) = ConfigurationOptions1.RequireSalesRep
            Case ConfigurationOption.SynchQuantityWithSNs
                Return (Me.Options1 And ConfigurationOptions1.SynchQuantityWithSNs) = ConfigurationOptions1.SynchQuantityWithSNs
            Case ConfigurationOption.IncludeDuplicate
                Return (Me.Options1 And ConfigurationOptions1.IncludeDuplicate) = ConfigurationOptions1.IncludeDuplicate
            ' From this case onward the flags come from the ConfigurationOptions2 enum held in the
            ' Options2 column. The same ConfigurationOption name therefore maps to a different
            ' column here than the Options1 cases above.
            Case ConfigurationOption.ReasonCodePromptOnManualAdjust
                Return (Me.Options2 And ConfigurationOptions2.ReasonCodePromptOnManualAdjust) = ConfigurationOptions2.ReasonCodePromptOnManualAdjust
            Case ConfigurationOption.NoItemList
                Return (Me.Options2 And ConfigurationOptions2.NoItemList) = ConfigurationOptions2.NoItemList
            Case ConfigurationOption.NoCustomerList
                Return (Me.Options2 And ConfigurationOptions2.NoCustomerList) = ConfigurationOptions2.NoCustomerList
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
                Return (Me.Options2 And ConfigurationOptions2.AllowEditClosedPurchaseOrders) = ConfigurationOptions2.AllowEditClosedPurchaseOrders
            ' These last cases read ConfigurationOptions3 flags from the Options3 column. Options4
            ' is never consulted by this method.
            Case ConfigurationOption.ConnectHQForCustomerOpenARs
                Return (Me.Options3 And ConfigurationOptions3.ConnectHQForCustomerOpenARs) = ConfigurationOptions3.ConnectHQForCustomerOpenARs
            Case ConfigurationOption.AutomaticallyCloseChangeScreen
                Return (Me.Options3 And ConfigurationOptions3.AutomaticallyCloseChangeScreen) = ConfigurationOptions3.AutomaticallyCloseChangeScreen
            ' Last is handled like any other member: it tests the ConfigurationOptions3.Last flag
            ' in Options3.
            Case ConfigurationOption.Last
                Return (Me.Options3 And ConfigurationOptions3.Last) = ConfigurationOptions3.Last
        End Select
    End Function

    ''' <summary>
    ''' Normalizes an instance just before it is written. Strings are fitted to the widths of their
    ''' columns, nullable foreign-key ids that map to Int NOT NULL columns get 0 instead of Nothing,
    ''' and the caller's timestamp goes into LastUpdated. It is Shared and takes the instance as an
    ''' argument, so a caller inside the assembly or a subclass can apply it to any tracked
    ''' configuration object.
    ''' </summary>
    Protected Friend Shared Sub PrepareInstanceForUpdate(ByVal instance As RmsConfiguration, ByVal currentDateTime As Date)
        ' A Nothing instance is ignored rather than rejected, so callers may pass a possibly
        ' missing entity without checking it first.
        If instance Is Nothing Then
            Exit Sub
        End If
        With instance
            ' Each Truncate width matches the NVarChar length declared on that property's column
            ' mapping: AccountingCompany 100, AccountingFileName 150, StoreName 30, StoreEmail
            ' 255, StoreFax 14. Each value is assigned through its public setter, so a changed
            ' value raises both change events.
            .AccountingCompany = .AccountingCompany.Truncate(100)
            .AccountingFileName = .AccountingFileName.Truncate(150)
            .BillPostingAccount = .BillPostingAccount.Truncate(100)
            ' AccountDefaultID, ItemTaxID and DefaultTenderID are Int NOT NULL columns, but their
            ' properties are Nullable. An unset id is written as 0 here so the row can still be
            ' stored. A value that is already present is left untouched.
            If Not .AccountDefaultId.HasValue Then
                .AccountDefaultId = 0
            End If
            If Not .DefaultItemTaxId.HasValue Then

                .DefaultItemTaxId = 0
            End If
            If Not .DefaultTenderId.HasValue Then
                .DefaultTenderId = 0
            End If
            ' LastUpdated is read-only, so the backing field is assigned directly. A direct field
            ' write raises neither PropertyChanging nor PropertyChanged. Apart from the
            ' constructor, this is the only place in the class that changes the value.
            ._LastUpdated = currentDateTime
            ' SerialNumber is mapped to NVarChar(50), hence the limit of 50.
            .SerialNumber = .SerialNumber.Truncate(50)
            ' The store address block uses the widths from the column mappings: 30 each for the
            ' two address lines and the city, 20 for country and state, 14 for phone and fax, and
            ' 15 for the zip code.
            .StoreAddress1 = .StoreAddress1.Truncate(30)
            .StoreAddress2 = .StoreAddress2.Truncate(30)
            .StoreCity = .StoreCity.Truncate(30)
            .StoreCountry = .StoreCountry.Truncate(20)
            .StoreEmail = .StoreEmail.Truncate(255)
            .StoreFax = .StoreFax.Truncate(14)
            .StoreName = .StoreName.Truncate(30)
            .StorePhone = .StorePhone.Truncate(14)
            .StoreState = .StoreState.Truncate(20)
            .StoreZip = .StoreZip.Truncate(15)
            ' VatDetailId is also limited to 50 by its IConfiguration setter, so a value that
            ' arrives through the interface is already within range. VatRegistrationNumber uses
            ' the 20 of its NVarChar(20) column.
            .VatDetailId = .VatDetailId.Truncate(50)
            .VatRegistrationNumber = .VatRegistrationNumber.Truncate(20)
        End With
    End Sub

    ''' <summary>
    ''' Turns a single setting on or off while preserving every other flag in the same column. Or
    ''' sets the flag's bits and And Not clears only them. The result is written through the
    ''' OptionsN property, so a real change raises both change events. A value matching no Case
    ''' leaves all columns unchanged.
    ''' </summary>
    Public Sub SetOption(ByVal [option] As ConfigurationOption, ByVal enabled As Boolean)
        Select Case [option]
            ' Example: if Options1 holds RecordComments and the call passes AllowNewCustomer with
            ' enabled True, Or gives RecordComments plus AllowNewCustomer. Calling again with
            ' enabled False masks with Not AllowNewCustomer, which leaves RecordComments as it
            ' was.
            Case ConfigurationOption.AllowNewCustomer
                If enabled Then
                    Me.Options1 = Me.Options1 Or ConfigurationOptions1.AllowNewCustomer
                Else
                    Me.Options1 = Me.Options1 And Not ConfigurationOptions1.AllowNewCustomer
                End If
            Case ConfigurationOption.CalculateKitCost
                If enabled Then
                    Me.Options1 = Me.Options1 Or ConfigurationOptions1.CalculateKitCost
                Else
                    Me.Options1 = Me.Options1 And Not ConfigurationOptions1.CalculateKitCost
                End If
            Case ConfigurationOption.DefaultGlobalCustomer
                If enabled Then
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
            Case ConfigurationOption.EnableBackorder
                If enabled Then
                    Me.Options1 = Me.Options1 Or ConfigurationOptions1.EnableBackOrder
                Else
                    Me.Options1 = Me.Options1 And Not ConfigurationOptions1.EnableBackOrder
                End If
            ' This toggles the Options1 flag only. The separate EnableGlobalCustomers Bit property
            ' keeps its own value.
            Case ConfigurationOption.EnableGlobalCustomers
                If enabled Then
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
            Case ConfigurationOption.IncludeDuplicate
                If enabled Then
                    Me.Options1 = Me.Options1 Or ConfigurationOptions1.IncludeDuplicate
                Else
                    Me.Options1 = Me.Options1 And Not ConfigurationOptions1.IncludeDuplicate
                End If
            ' Options2 flags start here, mirroring the case split in IsOptionSet. When a new
            ' ConfigurationOption member is added, both methods need a matching case pointing at
            ' the same column and enum.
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
            Case ConfigurationOption.AllowEditClosedPurchaseOrders
                If enabled Then
                    Me.Options2 = Me.Options2 Or ConfigurationOptions2.AllowEditClosedPurchaseOrders
                Else
                    Me.Options2 = Me.Options2 And Not ConfigurationOptions2.AllowEditClosedPurchaseOrders
                End If
            ' The remaining cases write to Options3 through its property, which compares the enum
            ' values before raising events.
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
            ' Last is set and cleared like any other flag, in Options3.
            Case ConfigurationOption.Last
                If enabled Then
                    Me.Options3 = Me.Options3 Or ConfigurationOptions3.Last
                Else
                    Me.Options3 = Me.Options3 And Not ConfigurationOptions3.Last
                End If
        End Select
    End Sub

#Region "IStore"
    Private ReadOnly Property IStore_Name() As String
        Get
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Each IConfiguration property from here on forwards to the public mapped property of the same
    ''' meaning. Writes made through the interface therefore go through the same equality check and
    ''' change notification as direct writes.
    ''' </summary>
    Private Property IConfiguration_AccountingCompany() As String Implements IConfiguration.AccountingCompany
        Get
            Return Me.AccountingCompany
        End Get
        Set(ByVal value As String)
            Me.AccountingCompany = value
        End Set
    End Property

    Private Property IConfiguration_AccountingFileName() As String Implements IConfiguration.AccountingFileName
        Get
            Return Me.AccountingFileName
        End Get
        Set(ByVal value As String)
            Me.AccountingFileName = value
        End Set
    End Property

    Private Property IConfiguration_AccountingInterface() As AccountingInterface Implements IConfiguration.AccountingInterface
        Get
            Return Me.AccountingInterface
        End Get
        Set(ByVal value As AccountingInterface)
            Me.AccountingInterface = value
        End Set
    End Property

    ''' <summary>
    ''' The interface uses Short here, matching the SmallInt column, so values outside −32768 to
    ''' 32767 cannot be passed in.
    ''' </summary>
    Private Property IConfiguration_AccountMonthlyClosingDay() As Short Implements IConfiguration.AccountMonthlyClosingDay
        Get
            Return Me.AccountMonthlyClosingDay
        End Get
        Set(ByVal value As Short)
            Me.AccountMonthlyClosingDay = value
        End Set
    End Property

    Private Property IConfiguration_BackorderExpirationDays() As Short Implements IConfiguration.BackorderExpirationDays
        Get
            Return Me.BackorderExpirationDays
        End Get
        Set(ByVal value As Short)
            Me.BackorderExpirationDays = value
        End Set
    End Property

    Private Property IConfiguration_BillPostingAccount() As String Implements IConfiguration.BillPostingAccount
        Get
            Return Me.BillPostingAccount
        End Get
        Set(ByVal value As String)
            Me.BillPostingAccount = value
        End Set
    End Property

    Private Property IConfiguration_CostUpdateMethod() As CostUpdateMethod Implements IConfiguration.CostUpdateMethod
        Get
            Return Me.CostUpdateMethod
        End Get
        Set(ByVal value As CostUpdateMethod)
            Me.CostUpdateMethod = value
        End Set
    End Property

    ''' <summary>
    ''' The getter widens AccountType to IAccountType. The setter narrows with TryCast, so an
    ''' IAccountType implementation that is not this AccountType class becomes Nothing and clears
    ''' the association instead of throwing.
    ''' </summary>
    Private Property IConfiguration_DefaultAccount() As Entities.IAccountType Implements IConfiguration.DefaultAccount
        Get
            Return Me.DefaultAccountType
        End Get
        Set(ByVal value As Entities.IAccountType)
            Me.DefaultAccountType = TryCast(value, AccountType)
        End Set
    End Property

    ''' <summary>
    ''' Same narrowing as DefaultAccount. Only an ItemTax instance survives the TryCast; any other
    ''' IItemTax implementation results in Nothing being assigned.
    ''' </summary>
    Private Property IConfiguration_DefaultItemTax() As Entities.IItemTax Implements IConfiguration.DefaultItemTax
        Get
            Return Me.DefaultItemTax
        End Get
        Set(ByVal value As Entities.IItemTax)
            Me.DefaultItemTax = TryCast(value, ItemTax)
        End Set
    End Property

    ''' <summary>
    ''' Only a Tender instance is kept; any other ITender results in DefaultTender being set to
    ''' Nothing.
    ''' </summary>
    Private Property IConfiguration_DefaultTender() As ITender Implements IConfiguration.DefaultTender
        Get
            Return Me.DefaultTender
        End Get
        Set(ByVal value As ITender)
            Me.DefaultTender = TryCast(value, Tender)
        End Set
    End Property

    ''' <summary>
    ''' Both dates are Nullable and map to nullable DateTime columns, so Nothing passes straight
    ''' through to the database.
    ''' </summary>
    Private Property IConfiguration_HQCreationDate() As Date? Implements IConfiguration.HQCreationDate
        Get
            Return Me.HQCreationDate
        End Get
        Set(ByVal value As Date?)
            Me.HQCreationDate = value
        End Set
    End Property

    Private Property IConfiguration_LastBackupMessage() As Date? Implements IConfiguration.LastBackupMessage
        Get
            Return Me.LastBackupMessage
        End Get
        Set(ByVal value As Date?)
            Me.LastBackupMessage = value
        End Set
    End Property

    ''' <summary>
    ''' Read-only through the interface too. Only PrepareInstanceForUpdate, or a load from the
    ''' database, changes the value.
    ''' </summary>
    Private ReadOnly Property IConfiguration_LastUpdated() As Date Implements IConfiguration.LastUpdated
        Get
            Return Me.LastUpdated
        End Get
    End Property

    ''' <summary>
    ''' LayawayDeposit is a Single stored in a Real column, while WorkOrderDeposit below is a Double
    ''' stored in a Float column. The two interface members keep those different precisions.
    ''' </summary>
    Private Property IConfiguration_LayawayDeposit() As Single Implements IConfiguration.LayawayDeposit
        Get
            Return Me.LayawayDeposit
        End Get
        Set(ByVal value As Single)
            Me.LayawayDeposit = value
        End Set
    End Property

    Private Property IConfiguration_LayawayExpirationDays() As Short Implements IConfiguration.LayawayExpirationDays
        Get
            Return Me.LayawayExpirationDays
        End Get
        Set(ByVal value As Short)
            Me.LayawayExpirationDays = value
        End Set
    End Property

    Private Property IConfiguration_NextAutoAccountNumber() As Integer Implements IConfiguration.NextAutoAccountNumber
        Get
            Return Me.NextAutoAccountNumber
        End Get
        Set(ByVal value As Integer)
            Me.NextAutoAccountNumber = value
        End Set
    End Property

    ''' <summary>
    ''' The options enums are exposed as plain Integers. A caller gets the whole bit set and must
    ''' use IsOptionSet, SetOption or its own masks to read individual settings. These members are
    ''' read-only through the interface.
    ''' </summary>
    Private ReadOnly Property IConfiguration_Options1() As Integer Implements IConfiguration.Options1
        Get
            Return CInt(Me.Options1)
        End Get
    End Property

    Private ReadOnly Property IConfiguration_Options2() As Integer Implements IConfiguration.Options2
        Get
            Return CInt(Me.Options2)
        End Get
    End Property

    Private ReadOnly Property IConfiguration_Options3() As Integer Implements IConfiguration.Options3
        Get
            Return CInt(Me.Options3)
        End Get
    End Property

    ''' <summary>
    ''' Options4 has no enum type and is returned as stored.
    ''' </summary>
    Private ReadOnly Property IConfiguration_Options4() As Integer Implements IConfiguration.Options4
        Get
            Return Me.Options4
        End Get
    End Property

    Private Property IConfiguration_PriceCalculationRule() As PriceCalculationRule Implements IConfiguration.PriceCalculationRule
        Get
            Return Me.PriceCalculationRule
        End Get
        Set(ByVal value As PriceCalculationRule)
            Me.PriceCalculationRule = value
        End Set
    End Property

    Private Property IConfiguration_QuoteExpirationDays() As Short Implements IConfiguration.QuoteExpirationDays
        Get
            Return Me.QuoteExpirationDays
        End Get
        Set(ByVal value As Short)
            Me.QuoteExpirationDays = value
        End Set
    End Property

    ''' <summary>
    ''' SerialNumber and the store address strings are passed on without truncation. Over-long
    ''' values are cut to size only when PrepareInstanceForUpdate runs.
    ''' </summary>
    Private Property IConfiguration_SerialNumber() As String Implements IConfiguration.SerialNumber
        Get
            Return Me.SerialNumber
        End Get
        Set(ByVal value As String)
            Me.SerialNumber = value
        End Set
    End Property

    Private Property IConfiguration_StoreAddress1() As String Implements IConfiguration.StoreAddress1
        Get
            Return Me.StoreAddress1
        End Get
        Set(ByVal value As String)
            Me.StoreAddress1 = value
        End Set
    End Property

    Private Property IConfiguration_StoreAddress2() As String Implements IConfiguration.StoreAddress2
        Get
            Return Me.StoreAddress2
        End Get
        Set(ByVal value As String)
            Me.StoreAddress2 = value
        End Set
    End Property

    Private Property IConfiguration_StoreCity() As String Implements IConfiguration.StoreCity
        Get
            Return Me.StoreCity
        End Get
        Set(ByVal value As String)
            Me.StoreCity = value
        End Set
    End Property

    Private Property IConfiguration_StoreCountry() As String Implements IConfiguration.StoreCountry
        Get
            Return Me.StoreCountry
        End Get
        Set(ByVal value As String)
            Me.StoreCountry = value
        End Set
    End Property

    Private Property IConfiguration_StoreEmail() As String Implements IConfiguration.StoreEmail
        Get
            Return Me.StoreEmail
        End Get
        Set(ByVal value As String)
            Me.StoreEmail = value
        End Set
    End Property

    Private Property IConfiguration_StoreFax() As String Implements IConfiguration.StoreFax
        Get
            Return Me.StoreFax
        End Get
        Set(ByVal value As String)
            Me.StoreFax = value
        End Set
    End Property

    Private Property IConfiguration_StoreId() As Integer Implements IConfiguration.StoreId
        Get
            Return Me.StoreId
        End Get
        Set(ByVal value As Integer)
            Me.StoreId = value
        End Set
    End Property

    Private Property IConfiguration_StoreName() As String Implements IConfiguration.StoreName
        Get
            Return Me.StoreName
        End Get
        Set(ByVal value As String)
            Me.StoreName = value
        End Set
    End Property

    Private Property IConfiguration_StorePhone() As String Implements IConfiguration.StorePhone
        Get
            Return Me.StorePhone
        End Get
        Set(ByVal value As String)
            Me.StorePhone = value
        End Set
    End Property

    Private Property IConfiguration_StoreState() As String Implements IConfiguration.StoreState
        Get
            Return Me.StoreState
        End Get
        Set(ByVal value As String)
            Me.StoreState = value
        End Set
    End Property

    Private Property IConfiguration_StoreZip() As String Implements IConfiguration.StoreZip
        Get
            Return Me.StoreZip
        End Get
        Set(ByVal value As String)
            Me.StoreZip = value
        End Set
    End Property

    Private Property IConfiguration_TaxBasis() As TaxScheduleBasis Implements IConfiguration.TaxBasis
        Get
            Return Me.TaxBasis
        End Get
        Set(ByVal value As TaxScheduleBasis)
            Me.TaxBasis = value
        End Set
    End Property

    Private Property IConfiguration_TaxField() As CustomerTaxField Implements IConfiguration.TaxField
        Get
            Return Me.TaxField
        End Get
        Set(ByVal value As CustomerTaxField)
            Me.TaxField = value
        End Set
    End Property

    Private Property IConfiguration_TaxSystem() As TaxSystem Implements IConfiguration.TaxSystem
        Get
            Return Me.TaxSystem
        End Get
        Set(ByVal value As TaxSystem)
            Me.TaxSystem = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the mapped VatDetailId.
    ''' </summary>
    Private Property IConfiguration_VatDetailId() As String Implements IConfiguration.VatDetailId
        Get
            Return Me.VatDetailId
        End Get
        Set(ByVal value As String)
            ' Unlike the other string setters in this region, this one applies the 50-character
            ' column width as the value is assigned.
            Me.VatDetailId = value.Truncate(50)
        End Set
    End Property

    Private Property IConfiguration_VatRegistrationNumber() As String Implements IConfiguration.VatRegistrationNumber
        Get
            Return Me.VatRegistrationNumber
        End Get
        Set(ByVal value As String)
            Me.VatRegistrationNumber = value
        End Set
    End Property

    Private Property IConfiguration_VoucherExpirationDays() As Integer Implements IConfiguration.VoucherExpirationDays
        Get
            Return Me.VoucherExpirationDays
        End Get
        Set(ByVal value As Integer)
            Me.VoucherExpirationDays = value
        End Set
    End Property

    ''' <summary>
    ''' A Double maps to the Float column. It is compared with &lt;&gt; in the mapped setter.
    ''' </summary>
    Private Property IConfiguration_WorkOrderDeposit() As Double Implements IConfiguration.WorkOrderDeposit
        Get
            Return Me.WorkOrderDeposit
        End Get
        Set(ByVal value As Double)
            Me.WorkOrderDeposit = value
        End Set
    End Property

    Private Property IConfiguration_WorkOrderDueDays() As Short Implements IConfiguration.WorkOrderDueDays
        Get
            Return Me.WorkOrderDueDays
        End Get
        Set(ByVal value As Short)
            Me.WorkOrderDueDays = value
        End Set
    End Property

#End Region

#Region "Interface Implementations"

    ''' <summary>
    ''' Id is generated by the database, so it reads 0 until the row has been inserted and the value
    ''' synced back.
    ''' </summary>
    Private ReadOnly Property IEntity_Id() As Integer Implements IEntity.Id
        Get
            Return Me.Id
        End Get
    End Property

    Private ReadOnly Property IEntity_IsNew() As Boolean Implements IEntity.IsNew
        Get
            ' A row counts as new while its identity is still 0, the value the constructor
            ' assigns. After an insert, AutoSync.OnInsert fills Id and this becomes False.
            Return Me.Id = 0
        End Get
    End Property

    ''' <summary>
    ''' The configuration row carries no account name. The getter always returns an empty string and
    ''' the setter discards its value.
    ''' </summary>
    Private Property IStore_AccountName() As String Implements IStore.AccountName
        Get
            Return String.Empty
        End Get
        Set(ByVal value As String)

        End Set
    End Property

    ''' <summary>
    ''' LastUpdated is widened to Date?, so the result always has a value; a freshly constructed
    ''' instance reports Date.MinValue.
    ''' </summary>
    Private ReadOnly Property IStore_LastUpdated() As Date? Implements IStore.LastUpdated
        Get
            Return Me.LastUpdated
        End Get
    End Property

    ''' <summary>
    ''' The getter always returns Nothing.
    ''' </summary>
    Private Property IStore_ParentStore() As IStore Implements IStore.ParentStore
        Get
            Return Nothing
        End Get
        Set(ByVal value As IStore)
            'We can't set the parent store no matter what 
            ' because a store can't be its own parent.
        End Set
    End Property

    ''' <summary>
    ''' Region is always reported as empty, and assigned values are dropped.
    ''' </summary>
    Private Property IStore_Region() As String Implements IStore.Region
        Get
            Return String.Empty
        End Get
        Set(ByVal value As String)
            ' nothing to do here..
        End Set
    End Property

    ''' <summary>
    ''' Like Region, StoreCode is not stored by this class; the getter returns an empty string
    ''' whatever was assigned.
    ''' </summary>
    Private Property IStore_StoreCode() As String Implements IStore.StoreCode
        Get
            Return String.Empty
        End Get
        Set(ByVal value As String)
            ' nothing to do here
        End Set
    End Property

#End Region


#Region "Databound Code"

#Region "Private Variables"

    ''' <summary>
    ''' The three nullable id fields hold foreign keys for the DefaultAccountType, DefaultItemTax
    ''' and DefaultTender associations through their ThisKey settings. Their Int NOT NULL columns
    ''' are why PrepareInstanceForUpdate replaces Nothing with 0.
    ''' </summary>
    Private _AccountDefaultId As Global.System.Nullable(Of Integer)

    Private _AccountMonthlyClosingDay As Short

    Private _CostUpdateMethod As RALVELIX.Pos.Entities.CostUpdateMethod

    Private _HQCreationDate As Global.System.Nullable(Of Date)

    Private _LastBackupMessage As Global.System.Nullable(Of Date)

    ''' <summary>
    ''' Written only by the constructor and by PrepareInstanceForUpdate, or filled when LINQ to SQL
    ''' loads the row.
    ''' </summary>
    Private _LastUpdated As Date

    Private _LayawayDeposit As Single

    Private _LimitItem As Double

    Private _LimitPurchase As Decimal

    Private _LimitTimeFrame As Integer

    Private _LimitType As Integer

    Private _SerialNumber As String

    Private _StoreCountry As String

    Private _StoreId As Integer

    Private _StoreState As String

    Private _SyncId As Integer

    Private _TaxSystem As RALVELIX.Pos.Entities.TaxSystem

    Private _VATRegistrationNumber As String

    Private _Id As Integer

    Private _StoreName As String

    Private _StoreAddress1 As String

    Private _StoreAddress2 As String

    Private _StoreCity As String

    Private _StoreZip As String

    Private _StorePhone As String

    Private _StoreFax As String

    Private _QuoteExpirationDays As Short

    Private _BackOrderExpirationDays As Short

    Private _LayawayExpirationDays As Short

    Private _WorkOrderDueDays As Short

    Private _LayawayFee As Decimal

    Private _ReceiptCount As Integer

    Private _ReceiptCount2 As Integer

    Private _EdcTimeout As Integer

    Private _WorkOrderDeposit As Double

    Private _PriceCalculationRule As RALVELIX.Pos.Entities.PriceCalculationRule

    ''' <summary>
    ''' Backing field for the Options1 property, mapped to the column named Options.
    ''' </summary>
    Private _Options As ConfigurationOptions1

    Private _StoreEmail As String

    Private _TaxBasis As RALVELIX.Pos.Entities.TaxScheduleBasis

    Private _TaxField As RALVELIX.Pos.Entities.CustomerTaxField

    Private _DefaultItemTaxId As Global.System.Nullable(Of Integer)

    ''' <summary>
    ''' Holds the rowversion value that LINQ to SQL compares on update to detect concurrent changes.
    ''' </summary>
    Private _DBTimeStamp As Global.System.Data.Linq.Binary

    Private _DefaultTenderId As Global.System.Nullable(Of Integer)

    Private _Options2 As ConfigurationOptions2

    Private _VoucherExpirationDays As Integer

    ''' <summary>
    ''' These Bit columns are separate from the identically named flags in Options1; IsOptionSet and
    ''' SetOption never touch these fields.
    ''' </summary>
    Private _EnableGlobalCustomers As Boolean

    Private _DefaultGlobalCustomer As Boolean

    Private _SoftwareValidation1 As String

    Private _SoftwareValidation2 As String

    Private _SoftwareValidation3 As String

    Private _SoftwareValidation4 As String

    Private _SoftwareValidation5 As String

    Private _VatDetailId As String

    Private _Options3 As ConfigurationOptions3

    ''' <summary>
    ''' Options4 is a raw Integer, unlike the three typed options fields, and no ConfigurationOption
    ''' maps to it.
    ''' </summary>
    Private _Options4 As Integer

    Private _NextAutoAccountNumber As Integer

    Private _AccountingInterface As RALVELIX.Pos.Entities.AccountingInterface

    Private _BillPostingAccount As String

    Private _AccountingFilename As String

    Private _AccountingCompany As String

    ''' <summary>
    ''' EntityRef wrappers let LINQ to SQL load the associated AccountType, ItemTax and Tender rows
    ''' when the Entity property is first read.
    ''' </summary>
    Private _DefaultAccountType As Global.System.Data.Linq.EntityRef(Of AccountType)

    Private _DefaultItemTax As Global.System.Data.Linq.EntityRef(Of ItemTax)

    Private _DefaultTender As Global.System.Data.Linq.EntityRef(Of Tender)

#End Region

    ''' <summary>
    ''' Starts a new, unsaved configuration: Id 0 marks it as new for IEntity.IsNew, and LastUpdated
    ''' starts at Date.MinValue until PrepareInstanceForUpdate stamps it.
    ''' </summary>
    Public Sub New()
        Me._LastUpdated = Date.MinValue
        Me._Id = 0
        ' The EntityRef fields are created empty so the association getters can read .Entity
        ' before any related row is assigned.
        Me._DefaultAccountType = New Global.System.Data.Linq.EntityRef(Of AccountType)()
        Me._DefaultItemTax = New Global.System.Data.Linq.EntityRef(Of ItemTax)()
        Me._DefaultTender = New Global.System.Data.Linq.EntityRef(Of Tender)()
    End Sub

    ''' <summary>
    ''' Private because callers set the default account through DefaultAccountType. The column is
    ''' named AccountDefaultID in the table, while the DefaultAccountType association refers to this
    ''' property by its own name in ThisKey.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="AccountDefaultID", Storage:="_AccountDefaultId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Private Property AccountDefaultId() As Global.System.Nullable(Of Integer)
        Get
            Return Me._AccountDefaultId
        End Get
        Set(ByVal value As Global.System.Nullable(Of Integer))
            ' Nullable.Equals treats two Nothing values as equal, so assigning Nothing over
            ' Nothing raises no events.
            If Not Me._AccountDefaultId.Equals(value) Then
                Me.SendPropertyChanging()
                Me._AccountDefaultId = value
                Me.SendPropertyChanged("AccountDefaultId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer-like setters compare with &lt;&gt;. Assigning the current value raises no events, so
    ''' redundant writes do not produce change notifications.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AccountMonthlyClosingDay", DbType:="SmallInt NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property AccountMonthlyClosingDay() As Short
        Get
            Return Me._AccountMonthlyClosingDay
        End Get
        Set(ByVal value As Short)
            If (Me._AccountMonthlyClosingDay <> value) Then
                Me.SendPropertyChanging()
                Me._AccountMonthlyClosingDay = value
                Me.SendPropertyChanged("AccountMonthlyClosingDay")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Enum setters compare with Object.Equals, which boxes both values and compares their type and
    ''' underlying number.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CostUpdateMethod", DbType:="Int NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property CostUpdateMethod() As RALVELIX.Pos.Entities.CostUpdateMethod
        Get
            Return Me._CostUpdateMethod
        End Get
        Set(ByVal value As RALVELIX.Pos.Entities.CostUpdateMethod)
            If Not Object.Equals(Me._CostUpdateMethod, value) Then
                Me.SendPropertyChanging()
                Me._CostUpdateMethod = value
                Me.SendPropertyChanged("CostUpdateMethod")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column allows NULL (no NOT NULL in DbType), so this property may stay Nothing through a
    ''' save.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_HQCreationDate", DbType:="DateTime", UpdateCheck:=UpdateCheck.Never)> _
    Public Property HQCreationDate() As Global.System.Nullable(Of Date)
        Get
            Return Me._HQCreationDate
        End Get
        Set(ByVal value As Global.System.Nullable(Of Date))
            If Not Me._HQCreationDate.Equals(value) Then
                Me.SendPropertyChanging()
                Me._HQCreationDate = value
                Me.SendPropertyChanged("HQCreationDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LastBackupMessage", DbType:="DateTime", UpdateCheck:=UpdateCheck.Never)> _
    Public Property LastBackupMessage() As Global.System.Nullable(Of Date)
        Get
            Return Me._LastBackupMessage
        End Get
        Set(ByVal value As Global.System.Nullable(Of Date))
            If Not Me._LastBackupMessage.Equals(value) Then
                Me.SendPropertyChanging()
                Me._LastBackupMessage = value
                Me.SendPropertyChanged("LastBackupMessage")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Mapped as read-only; LINQ to SQL writes the stored value through the _LastUpdated Storage
    ''' field, not through a setter.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LastUpdated", DbType:="DateTime NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property LastUpdated() As Date
        Get
            Return Me._LastUpdated
        End Get
    End Property

    ''' <summary>
    ''' The Real column holds a Single value.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LayawayDeposit", DbType:="Real NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property LayawayDeposit() As Single
        Get
            Return Me._LayawayDeposit
        End Get
        Set(ByVal value As Single)
            ' Because NaN <> NaN evaluates to True, assigning NaN raises the events again even
            ' when the field already holds NaN.
            If (Me._LayawayDeposit <> value) Then
                Me.SendPropertyChanging()
                Me._LayawayDeposit = value
                Me.SendPropertyChanged("LayawayDeposit")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Float column is read into a Double.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LimitItem", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property LimitItem() As Double
        Get
            Return Me._LimitItem
        End Get
        Set(ByVal value As Double)
            If (Me._LimitItem <> value) Then
                Me.SendPropertyChanging()
                Me._LimitItem = value
                Me.SendPropertyChanged("LimitItem")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money maps to Decimal, compared with "=" so equal amounts such as 1.0 and 1.00 raise no
    ''' events.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LimitPurchase", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property LimitPurchase() As Decimal
        Get
            Return Me._LimitPurchase
        End Get
        Set(ByVal value As Decimal)
            If Not (Me._LimitPurchase = value) Then
                Me.SendPropertyChanging()
                Me._LimitPurchase = value
                Me.SendPropertyChanged("LimitPurchase")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column is named LimitTimeFrame, while the property and the change-event name use
    ''' LimitTimeframe.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="LimitTimeFrame", Storage:="_LimitTimeFrame", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property LimitTimeframe() As Integer
        Get
            Return Me._LimitTimeFrame
        End Get
        Set(ByVal value As Integer)
            If (Me._LimitTimeFrame <> value) Then
                Me.SendPropertyChanging()
                Me._LimitTimeFrame = value
                Me.SendPropertyChanged("LimitTimeframe")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LimitType", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property LimitType() As Integer
        Get
            Return Me._LimitType
        End Get
        Set(ByVal value As Integer)
            If (Me._LimitType <> value) Then
                Me.SendPropertyChanging()
                Me._LimitType = value
                Me.SendPropertyChanged("LimitType")
            End If
        End Set
    End Property

    ''' <summary>
    ''' String setters use String.Equals, an ordinal, case-sensitive comparison in which Nothing
    ''' equals Nothing. Changing only letter case therefore raises events.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SerialNumber", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property SerialNumber() As String
        Get
            Return Me._SerialNumber
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._SerialNumber, value) Then
                Me.SendPropertyChanging()
                Me._SerialNumber = value
                Me.SendPropertyChanged("SerialNumber")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_StoreCountry", DbType:="NVarChar(20) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property StoreCountry() As String
        Get
            Return Me._StoreCountry
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._StoreCountry, value) Then
                Me.SendPropertyChanging()
                Me._StoreCountry = value
                Me.SendPropertyChanged("StoreCountry")
            End If
        End Set
    End Property

    ''' <summary>
    ''' StoreID in the table; exposed read-write through IConfiguration.StoreId.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="StoreID", Storage:="_StoreId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property StoreId() As Integer
        Get
            Return Me._StoreId
        End Get
        Set(ByVal value As Integer)
            If (Me._StoreId <> value) Then
                Me.SendPropertyChanging()
                Me._StoreId = value
                Me.SendPropertyChanged("StoreId")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_StoreState", DbType:="NVarChar(20) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property StoreState() As String
        Get
            Return Me._StoreState
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._StoreState, value) Then
                Me.SendPropertyChanging()
                Me._StoreState = value
                Me.SendPropertyChanged("StoreState")
            End If
        End Set
    End Property

    ''' <summary>
    ''' SyncID column. No member of this class reads or writes it apart from this property.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="SyncID", Storage:="_SyncId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property SyncId() As Integer
        Get
            Return Me._SyncId
        End Get
        Set(ByVal value As Integer)
            If (Me._SyncId <> value) Then
                Me.SendPropertyChanging()
                Me._SyncId = value
                Me.SendPropertyChanged("SyncId")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TaxSystem", DbType:="Int NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property TaxSystem() As RALVELIX.Pos.Entities.TaxSystem
        Get
            Return Me._TaxSystem
        End Get
        Set(ByVal value As RALVELIX.Pos.Entities.TaxSystem)
            If Not Object.Equals(Me._TaxSystem, value) Then
                Me.SendPropertyChanging()
                Me._TaxSystem = value
                Me.SendPropertyChanged("TaxSystem")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Property and event name use VatRegistrationNumber; the column and backing field keep
    ''' VATRegistrationNumber.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="VATRegistrationNumber", Storage:="_VATRegistrationNumber", DbType:="NVarChar(20) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property VatRegistrationNumber() As String
        Get
            Return Me._VATRegistrationNumber
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._VATRegistrationNumber, value) Then
                Me.SendPropertyChanging()
                Me._VATRegistrationNumber = value
                Me.SendPropertyChanged("VatRegistrationNumber")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Identity primary key. IsDbGenerated keeps it out of inserts, and AutoSync.OnInsert copies
    ''' the generated value back into _Id after the insert. It is read-only, so code cannot assign
    ''' an id.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="ID", Storage:="_Id", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property Id() As Integer
        Get
            Return Me._Id
        End Get
    End Property

    ''' <summary>
    ''' 30 characters at most in the column, the limit PrepareInstanceForUpdate applies.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_StoreName", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property StoreName() As String
        Get
            Return Me._StoreName
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._StoreName, value) Then
                Me.SendPropertyChanging()
                Me._StoreName = value
                Me.SendPropertyChanged("StoreName")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_StoreAddress1", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property StoreAddress1() As String
        Get
            Return Me._StoreAddress1
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._StoreAddress1, value) Then
                Me.SendPropertyChanging()
                Me._StoreAddress1 = value
                Me.SendPropertyChanged("StoreAddress1")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_StoreAddress2", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property StoreAddress2() As String
        Get
            Return Me._StoreAddress2
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._StoreAddress2, value) Then
                Me.SendPropertyChanging()
                Me._StoreAddress2 = value
                Me.SendPropertyChanged("StoreAddress2")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_StoreCity", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property StoreCity() As String
        Get
            Return Me._StoreCity
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._StoreCity, value) Then
                Me.SendPropertyChanging()
                Me._StoreCity = value
                Me.SendPropertyChanged("StoreCity")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The NVarChar(15) width is the limit PrepareInstanceForUpdate uses for StoreZip.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_StoreZip", DbType:="NVarChar(15) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property StoreZip() As String
        Get
            Return Me._StoreZip
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._StoreZip, value) Then
                Me.SendPropertyChanging()
                Me._StoreZip = value
                Me.SendPropertyChanged("StoreZip")
            End If
        End Set
    End Property

    ''' <summary>
    ''' 14 characters in the column for phone and fax alike.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_StorePhone", DbType:="NVarChar(14) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property StorePhone() As String
        Get
            Return Me._StorePhone
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._StorePhone, value) Then
                Me.SendPropertyChanging()
                Me._StorePhone = value
                Me.SendPropertyChanged("StorePhone")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_StoreFax", DbType:="NVarChar(14) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property StoreFax() As String
        Get
            Return Me._StoreFax
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._StoreFax, value) Then
                Me.SendPropertyChanging()
                Me._StoreFax = value
                Me.SendPropertyChanged("StoreFax")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The expiration-day and due-day settings are Short values in SmallInt columns.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QuoteExpirationDays", DbType:="SmallInt NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property QuoteExpirationDays() As Short
        Get
            Return Me._QuoteExpirationDays
        End Get
        Set(ByVal value As Short)
            If (Me._QuoteExpirationDays <> value) Then
                Me.SendPropertyChanging()
                Me._QuoteExpirationDays = value
                Me.SendPropertyChanged("QuoteExpirationDays")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column is BackOrderExpirationDays; the property and event use BackorderExpirationDays
    ''' with a lowercase o.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="BackOrderExpirationDays", Storage:="_BackOrderExpirationDays", DbType:="SmallInt NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property BackorderExpirationDays() As Short
        Get
            Return Me._BackOrderExpirationDays
        End Get
        Set(ByVal value As Short)
            If (Me._BackOrderExpirationDays <> value) Then
                Me.SendPropertyChanging()
                Me._BackOrderExpirationDays = value
                Me.SendPropertyChanged("BackorderExpirationDays")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LayawayExpirationDays", DbType:="SmallInt NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property LayawayExpirationDays() As Short
        Get
            Return Me._LayawayExpirationDays
        End Get
        Set(ByVal value As Short)
            If (Me._LayawayExpirationDays <> value) Then
                Me.SendPropertyChanging()
                Me._LayawayExpirationDays = value
                Me.SendPropertyChanged("LayawayExpirationDays")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WorkOrderDueDays", DbType:="SmallInt NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property WorkOrderDueDays() As Short
        Get
            Return Me._WorkOrderDueDays
        End Get
        Set(ByVal value As Short)
            If (Me._WorkOrderDueDays <> value) Then
                Me.SendPropertyChanging()
                Me._WorkOrderDueDays = value
                Me.SendPropertyChanged("WorkOrderDueDays")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Money column holds a Decimal.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LayawayFee", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property LayawayFee() As Decimal
        Get
            Return Me._LayawayFee
        End Get
        Set(ByVal value As Decimal)
            If Not (Me._LayawayFee = value) Then
                Me.SendPropertyChanging()
                Me._LayawayFee = value
                Me.SendPropertyChanged("LayawayFee")
            End If
        End Set
    End Property

    ''' <summary>
    ''' ReceiptCount and ReceiptCount2 are independent Int columns.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReceiptCount", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property ReceiptCount() As Integer
        Get
            Return Me._ReceiptCount
        End Get
        Set(ByVal value As Integer)
            If (Me._ReceiptCount <> value) Then
                Me.SendPropertyChanging()
                Me._ReceiptCount = value
                Me.SendPropertyChanged("ReceiptCount")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReceiptCount2", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property ReceiptCount2() As Integer
        Get
            Return Me._ReceiptCount2
        End Get
        Set(ByVal value As Integer)
            If (Me._ReceiptCount2 <> value) Then
                Me.SendPropertyChanging()
                Me._ReceiptCount2 = value
                Me.SendPropertyChanged("ReceiptCount2")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column is named EDCTimeout; the property and event name use EdcTimeout.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="EDCTimeout", Storage:="_EdcTimeout", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property EdcTimeout() As Integer
        Get
            Return Me._EdcTimeout
        End Get
        Set(ByVal value As Integer)
            If (Me._EdcTimeout <> value) Then
                Me.SendPropertyChanging()
                Me._EdcTimeout = value
                Me.SendPropertyChanged("EdcTimeout")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Float column holds a Double, reachable through IConfiguration.WorkOrderDeposit.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WorkOrderDeposit", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property WorkOrderDeposit() As Double
        Get
            Return Me._WorkOrderDeposit
        End Get
        Set(ByVal value As Double)
            If (Me._WorkOrderDeposit <> value) Then
                Me.SendPropertyChanging()
                Me._WorkOrderDeposit = value
                Me.SendPropertyChanged("WorkOrderDeposit")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The enum is stored as its Int value; an undefined number read from the table still loads as
    ''' that enum value.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PriceCalculationRule", DbType:="Int NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property PriceCalculationRule() As RALVELIX.Pos.Entities.PriceCalculationRule
        Get
            Return Me._PriceCalculationRule
        End Get
        Set(ByVal value As RALVELIX.Pos.Entities.PriceCalculationRule)
            If Not Object.Equals(Me._PriceCalculationRule, value) Then
                Me.SendPropertyChanging()
                Me._PriceCalculationRule = value
                Me.SendPropertyChanged("PriceCalculationRule")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps the column named Options. The property carries the suffix 1 to line up with Options2
    ''' and Options3, and the change event uses the property name, not the column name.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="Options", Storage:="_Options", DbType:="Int NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property Options1() As ConfigurationOptions1
        Get
            Return Me._Options
        End Get
        Set(ByVal value As ConfigurationOptions1)
            If Not Object.Equals(Me._Options, value) Then
                Me.SendPropertyChanging()
                Me._Options = value
                Me.SendPropertyChanged("Options1")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The 255-character width is the limit PrepareInstanceForUpdate applies.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_StoreEmail", DbType:="NVarChar(255) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property StoreEmail() As String
        Get
            Return Me._StoreEmail
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._StoreEmail, value) Then
                Me.SendPropertyChanging()
                Me._StoreEmail = value
                Me.SendPropertyChanged("StoreEmail")
            End If
        End Set
    End Property

    ''' <summary>
    ''' TaxBasis and TaxField are enums stored as Int columns.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TaxBasis", DbType:="Int NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property TaxBasis() As RALVELIX.Pos.Entities.TaxScheduleBasis
        Get
            Return Me._TaxBasis
        End Get
        Set(ByVal value As RALVELIX.Pos.Entities.TaxScheduleBasis)
            If Not Object.Equals(Me._TaxBasis, value) Then
                Me.SendPropertyChanging()
                Me._TaxBasis = value
                Me.SendPropertyChanged("TaxBasis")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TaxField", DbType:="Int NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property TaxField() As RALVELIX.Pos.Entities.CustomerTaxField
        Get
            Return Me._TaxField
        End Get
        Set(ByVal value As RALVELIX.Pos.Entities.CustomerTaxField)
            If Not Object.Equals(Me._TaxField, value) Then
                Me.SendPropertyChanging()
                Me._TaxField = value
                Me.SendPropertyChanged("TaxField")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Column ItemTaxID, the foreign key behind DefaultItemTax. It is private, so callers change it
    ''' through the association or through PrepareInstanceForUpdate.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="ItemTaxID", Storage:="_DefaultItemTaxId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Private Property DefaultItemTaxId() As Global.System.Nullable(Of Integer)
        Get
            Return Me._DefaultItemTaxId
        End Get
        Set(ByVal value As Global.System.Nullable(Of Integer))
            If Not Me._DefaultItemTaxId.Equals(value) Then
                Me.SendPropertyChanging()
                Me._DefaultItemTaxId = value
                Me.SendPropertyChanged("DefaultItemTaxId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The rowversion column. IsVersion marks it as the concurrency token, IsDbGenerated keeps it
    ''' out of writes, and AutoSync.Always refreshes it after every insert and update.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, DbType:="rowversion", CanBeNull:=True, IsDbGenerated:=True, IsVersion:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private Property DBTimeStamp() As Global.System.Data.Linq.Binary
        Get
            Return Me._DBTimeStamp
        End Get
        Set(ByVal value As Global.System.Data.Linq.Binary)
            If Not Object.Equals(Me._DBTimeStamp, value) Then
                Me.SendPropertyChanging()
                Me._DBTimeStamp = value
                Me.SendPropertyChanged("DBTimeStamp")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Column DefaultTenderID, the key for the DefaultTender association.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="DefaultTenderID", Storage:="_DefaultTenderId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Private Property DefaultTenderId() As Global.System.Nullable(Of Integer)
        Get
            Return Me._DefaultTenderId
        End Get
        Set(ByVal value As Global.System.Nullable(Of Integer))
            If Not Me._DefaultTenderId.Equals(value) Then
                Me.SendPropertyChanging()
                Me._DefaultTenderId = value
                Me.SendPropertyChanged("DefaultTenderId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The second flags column, typed as ConfigurationOptions2.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Options2", DbType:="Int NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property Options2() As ConfigurationOptions2
        Get
            Return Me._Options2
        End Get
        Set(ByVal value As ConfigurationOptions2)
            If Not Object.Equals(Me._Options2, value) Then
                Me.SendPropertyChanging()
                Me._Options2 = value
                Me.SendPropertyChanged("Options2")
            End If
        End Set
    End Property

    ''' <summary>
    ''' An Int column, unlike the Short expiration-day values above.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_VoucherExpirationDays", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property VoucherExpirationDays() As Integer
        Get
            Return Me._VoucherExpirationDays
        End Get
        Set(ByVal value As Integer)
            If (Me._VoucherExpirationDays <> value) Then
                Me.SendPropertyChanging()
                Me._VoucherExpirationDays = value
                Me.SendPropertyChanged("VoucherExpirationDays")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This column is independent of the Options1 flag of the same name.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EnableGlobalCustomers", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property EnableGlobalCustomers() As Boolean
        Get
            Return Me._EnableGlobalCustomers
        End Get
        Set(ByVal value As Boolean)
            If (Me._EnableGlobalCustomers <> value) Then
                Me.SendPropertyChanging()
                Me._EnableGlobalCustomers = value
                Me.SendPropertyChanged("EnableGlobalCustomers")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored separately from the DefaultGlobalCustomer flag in Options1.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DefaultGlobalCustomer", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property DefaultGlobalCustomer() As Boolean
        Get
            Return Me._DefaultGlobalCustomer
        End Get
        Set(ByVal value As Boolean)
            If (Me._DefaultGlobalCustomer <> value) Then
                Me.SendPropertyChanging()
                Me._DefaultGlobalCustomer = value
                Me.SendPropertyChanged("DefaultGlobalCustomer")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The five SoftwareValidation strings map to NVarChar(128) columns. PrepareInstanceForUpdate
    ''' does not pass them through Truncate, and IConfiguration does not expose them.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SoftwareValidation1", DbType:="NVarChar(128) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property SoftwareValidation1() As String
        Get
            Return Me._SoftwareValidation1
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._SoftwareValidation1, value) Then
                Me.SendPropertyChanging()
                Me._SoftwareValidation1 = value
                Me.SendPropertyChanged("SoftwareValidation1")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SoftwareValidation2", DbType:="NVarChar(128) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property SoftwareValidation2() As String
        Get
            Return Me._SoftwareValidation2
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._SoftwareValidation2, value) Then
                Me.SendPropertyChanging()
                Me._SoftwareValidation2 = value
                Me.SendPropertyChanged("SoftwareValidation2")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SoftwareValidation3", DbType:="NVarChar(128) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property SoftwareValidation3() As String
        Get
            Return Me._SoftwareValidation3
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._SoftwareValidation3, value) Then
                Me.SendPropertyChanging()
                Me._SoftwareValidation3 = value
                Me.SendPropertyChanged("SoftwareValidation3")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SoftwareValidation4", DbType:="NVarChar(128) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property SoftwareValidation4() As String
        Get
            Return Me._SoftwareValidation4
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._SoftwareValidation4, value) Then
                Me.SendPropertyChanging()
                Me._SoftwareValidation4 = value
                Me.SendPropertyChanged("SoftwareValidation4")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SoftwareValidation5", DbType:="NVarChar(128) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property SoftwareValidation5() As String
        Get
            Return Me._SoftwareValidation5
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._SoftwareValidation5, value) Then
                Me.SendPropertyChanging()
                Me._SoftwareValidation5 = value
                Me.SendPropertyChanged("SoftwareValidation5")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Column VATDetailID, 50 characters. The interface setter and PrepareInstanceForUpdate both
    ''' apply that limit.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="VATDetailID", Storage:="_VatDetailId", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property VatDetailId() As String
        Get
            Return Me._VatDetailId
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._VatDetailId, value) Then
                Me.SendPropertyChanging()
                Me._VatDetailId = value
                Me.SendPropertyChanged("VatDetailId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The third flags column, read and written by the last cases of IsOptionSet and SetOption.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Options3", DbType:="Int NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property Options3() As ConfigurationOptions3
        Get
            Return Me._Options3
        End Get
        Set(ByVal value As ConfigurationOptions3)
            If Not Object.Equals(Me._Options3, value) Then
                Me.SendPropertyChanging()
                Me._Options3 = value
                Me.SendPropertyChanged("Options3")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Compared with &lt;&gt; as a plain Integer.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Options4", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Options4() As Integer
        Get
            Return Me._Options4
        End Get
        Set(ByVal value As Integer)
            If (Me._Options4 <> value) Then
                Me.SendPropertyChanging()
                Me._Options4 = value
                Me.SendPropertyChanged("Options4")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Only stored and exposed here; no member of this class advances it.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_NextAutoAccountNumber", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property NextAutoAccountNumber() As Integer
        Get
            Return Me._NextAutoAccountNumber
        End Get
        Set(ByVal value As Integer)
            If (Me._NextAutoAccountNumber <> value) Then
                Me.SendPropertyChanging()
                Me._NextAutoAccountNumber = value
                Me.SendPropertyChanged("NextAutoAccountNumber")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The enum is stored as an Int in the column.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AccountingInterface", DbType:="Int NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property AccountingInterface() As RALVELIX.Pos.Entities.AccountingInterface
        Get
            Return Me._AccountingInterface
        End Get
        Set(ByVal value As RALVELIX.Pos.Entities.AccountingInterface)
            If Not Object.Equals(Me._AccountingInterface, value) Then
                Me.SendPropertyChanging()
                Me._AccountingInterface = value
                Me.SendPropertyChanged("AccountingInterface")
            End If
        End Set
    End Property

    ''' <summary>
    ''' 100 characters, the same limit as AccountingCompany.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BillPostingAccount", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property BillPostingAccount() As String
        Get
            Return Me._BillPostingAccount
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._BillPostingAccount, value) Then
                Me.SendPropertyChanging()
                Me._BillPostingAccount = value
                Me.SendPropertyChanged("BillPostingAccount")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column is AccountingFilename with a lowercase n; the property and event use
    ''' AccountingFileName.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="AccountingFilename", Storage:="_AccountingFilename", DbType:="NVarChar(150) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property AccountingFileName() As String
        Get
            Return Me._AccountingFilename
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._AccountingFilename, value) Then
                Me.SendPropertyChanging()
                Me._AccountingFilename = value
                Me.SendPropertyChanged("AccountingFileName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' An NVarChar(100) column, so PrepareInstanceForUpdate applies Truncate(100).
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AccountingCompany", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property AccountingCompany() As String
        Get
            Return Me._AccountingCompany
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._AccountingCompany, value) Then
                Me.SendPropertyChanging()
                Me._AccountingCompany = value
                Me.SendPropertyChanged("AccountingCompany")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Association to AccountType through AccountDefaultId, with the target's Id as OtherKey.
    ''' Reading the getter may load the related row through the EntityRef.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="AccountType_RmsConfiguration", Storage:="_DefaultAccountType", ThisKey:="AccountDefaultId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property DefaultAccountType() As AccountType
        Get
            Return Me._DefaultAccountType.Entity
        End Get
        Set(ByVal value As AccountType)
            ' Object.Equals on entity references compares them with the type's own Equals, so a
            ' different instance that is equal by that rule raises no events.
            If Not Object.Equals(Me._DefaultAccountType.Entity, value) Then
                Me.SendPropertyChanging()
                ' Only the EntityRef's Entity is replaced here; the AccountDefaultId field is not
                ' written by this setter.
                Me._DefaultAccountType.Entity = value
                Me.SendPropertyChanged("DefaultAccountType")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Association from DefaultItemTaxId to ItemTax.Id. The setter follows the same pattern as
    ''' DefaultAccountType.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="ItemTax_RmsConfiguration", Storage:="_DefaultItemTax", ThisKey:="DefaultItemTaxId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property DefaultItemTax() As ItemTax
        Get
            Return Me._DefaultItemTax.Entity
        End Get
        Set(ByVal value As ItemTax)
            If Not Object.Equals(Me._DefaultItemTax.Entity, value) Then
                Me.SendPropertyChanging()
                Me._DefaultItemTax.Entity = value
                Me.SendPropertyChanged("DefaultItemTax")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Association from DefaultTenderId to Tender.Id, with the same setter pattern.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Tender_RmsConfiguration", Storage:="_DefaultTender", ThisKey:="DefaultTenderId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property DefaultTender() As Tender
        Get
            Return Me._DefaultTender.Entity
        End Get
        Set(ByVal value As Tender)
            If Not Object.Equals(Me._DefaultTender.Entity, value) Then
                Me.SendPropertyChanging()
                Me._DefaultTender.Entity = value
                Me.SendPropertyChanged("DefaultTender")
            End If
        End Set
    End Property

#Region " INotifyPropertyChanging & INotifyPropertyChanged "
    ''' <summary>
    ''' Every setter raises PropertyChanging before the field changes and PropertyChanged after it,
    ''' always in that order.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' One shared argument object with an empty property name is reused for every PropertyChanging
    ''' event, so handlers cannot tell from it which property is changing.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    ''' <summary>
    ''' Overridable so a subclass can add work before each change.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the delegate field Visual Basic generates for the event. It is
        ' Nothing when no handler is attached, and the raise is skipped in that case.
        If (Not Me.PropertyChangingEvent Is Nothing) Then
            RaiseEvent PropertyChanging(Me, RmsConfiguration.emptyChangingEventArgs)
        End If
    End Sub
    ''' <summary>
    ''' Raises PropertyChanged with the name the setter passes. That name is the property name,
    ''' which differs from the column name for Options1 and several others.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not Me.PropertyChangedEvent Is Nothing) Then
            ' A new PropertyChangedEventArgs is allocated on each call, but only when at least one
            ' handler is attached.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
#End Region

#End Region

End Class
