''' <summary>
''' A tender type.
''' </summary>
Public Interface ITender
    Inherits IEntity
    Property AllowMultipleEntries() As Boolean
    Property CashBackFee() As Decimal
    Property CashBackLimit() As Decimal
    Property CheckVerificationType() As CheckVerificationType
    Property Code() As String
    ''' <summary>
    ''' Currency is the ICurrency object itself, not an id.
    ''' </summary>
    Property Currency() As ICurrency
    Property DebitSurcharge() As Decimal
    ''' <summary>
    ''' Denominations has no setter, so callers add or remove items on the collection it returns
    ''' rather than replace it; each ITenderDenomination points back through its Tender property.
    ''' </summary>
    ReadOnly Property Denominations() As ICollection(Of Entities.ITenderDenomination)
    Property Description() As String
    Property DisplayOrder() As Integer
    Property DoNotPopCashDrawer() As Boolean
    Property GeneralLedgerAccount() As String
    ReadOnly Property HQId() As Integer
    Property MaximumAmount() As Decimal
    Property PreventOverTendering() As Boolean
    Property PrinterValidation() As Boolean
    Property RoundToValue() As Decimal
    ''' <summary>
    ''' ScanCode is a Short, so it holds only values from -32768 to 32767.
    ''' </summary>
    Property ScanCode() As Short
    Property SignatureRequired() As Boolean
    Property SupportCashBack() As Boolean
    Property TenderType() As TenderType
    Property ValidationLine1() As String
    Property ValidationLine2() As String
    Property ValidationLine3() As String
    Property ValidationMask() As String
    Property VerifyViaEdc() As Boolean
End Interface
