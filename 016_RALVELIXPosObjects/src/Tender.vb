' Holds the settings of one payment method for the point-of-sale layer. These are its identifiers,
' limits and fees, cash-drawer and validation-print options, and the list of denominations it
' accepts. Every editable property writes through SetProperty with a name string. The required and
' length rules in AddBusinessRules refer to those same name strings, so renaming a property means
' updating both places. The denominations list is created with this tender as its owner. It stamps
' each denomination with this tender's Id at the moment the denomination is inserted or replaced.
Imports RALVELIX.Common
Imports RALVELIX.Data

<Serializable()> Public Class Tender
  Inherits BusinessObjectBase(Of Tender)

#Region " Member Variables "


  ''' <summary>
  ''' Backs the TenderType property; the field name does not match the property it serves.
  ''' </summary>
  Private m_AdditionalDetailType As TenderType
  Private m_AllowMultipleEntries As Boolean
  Private m_CashBackFee As Decimal
  Private m_CashBackLimit As Decimal
  Private m_Code As String
  Private m_CurrencyID As Integer
  Private m_DebitSurcharge As Decimal
  ''' <summary>
  ''' Created once in the constructor and never replaced, since Denominations has no setter; the
  ''' list holds a reference back to this tender.
  ''' </summary>
  Private m_Denominations As TenderDenominationCollection
  Private m_Description As String
  Private m_DisplayOrder As Integer
  ''' <summary>
  ''' Backs PreventCashDrawerPop, stored as given.
  ''' </summary>
  Private m_DoNotPopCashDrawer As Boolean
  Private m_GLAccount As String
  Private m_HQID As Integer
  Private m_ID As Integer
  Private m_MaximumAmount As Decimal
  Private m_PreventOverTendering As Boolean
  ''' <summary>
  ''' Backs UsePrinterValidation.
  ''' </summary>
  Private m_PrinterValidation As Boolean
  Private m_RoundToValue As Decimal
  Private m_ScanCode As Int16
  Private m_SignatureRequired As Boolean
  Private m_SupportCashBack As Boolean
  Private m_ValidationLine1 As String
  Private m_ValidationLine2 As String
  Private m_ValidationLine3 As String
  Private m_ValidationMask As String
  ''' <summary>
  ''' Backs the CheckVerificationType property.
  ''' </summary>
  Private m_VerificationType As CheckVerificationType
  Private m_VerifyViaEDC As Boolean

#End Region

#Region " Constructors "

  ''' <summary>
  ''' Sets both ids and starts every string field as empty rather than Nothing, so the string
  ''' getters never return Nothing on a fresh object. Unlike the public constructor, it does not
  ''' call MarkNew.
  ''' </summary>
  Protected Friend Sub New(ByVal hqId As Integer, ByVal id As Integer)
    m_Code = String.Empty
    ' Passing Me gives the collection its owner; the collection throws if that owner is Nothing.
    m_Denominations = New TenderDenominationCollection(Me)
    m_Description = String.Empty
    m_GLAccount = String.Empty
    m_HQID = hqId
    m_ID = id
    m_ValidationLine1 = String.Empty
    m_ValidationLine2 = String.Empty
    m_ValidationLine3 = String.Empty
    m_ValidationMask = String.Empty
  End Sub

  ''' <summary>
  ''' Creates an unsaved tender with HqId and Id both 0, then flags it as new. Denominations added
  ''' now receive TenderId 0, because the collection copies Id at insert time and this class offers
  ''' no way to change Id afterwards.
  ''' </summary>
  Public Sub New()
    Me.New(0, 0)
    MarkNew()
  End Sub

#End Region

#Region " Validation "

  Protected Overrides Sub AddBusinessRules()
    ' Code must be non-empty and at most 17 characters. The property names passed to these rule
    ' args must match the names the setters pass to SetProperty.
    ValidationRules.AddRule(AddressOf Validation.CommonRules.StringRequired, New RALVELIX.Data.Validation.RuleArgs("Code"))
    ValidationRules.AddRule(AddressOf Validation.CommonRules.StringMaxLength, New RALVELIX.Data.Validation.MaxLengthRuleArgs("Code", 17))
    ValidationRules.AddRule(AddressOf Validation.CommonRules.StringRequired, New RALVELIX.Data.Validation.RuleArgs("Description"))
    ' Keyed on the property name GeneralLedgerAccount, not the field m_GLAccount. The GL account
    ' and the three validation lines are each limited to 20 characters; Description is required
    ' but has no length rule.
    ValidationRules.AddRule(AddressOf Validation.CommonRules.StringMaxLength, New RALVELIX.Data.Validation.MaxLengthRuleArgs("GeneralLedgerAccount", 20))
    ValidationRules.AddRule(AddressOf Validation.CommonRules.StringMaxLength, New RALVELIX.Data.Validation.MaxLengthRuleArgs("ValidationLine1", 20))
    ValidationRules.AddRule(AddressOf Validation.CommonRules.StringMaxLength, New RALVELIX.Data.Validation.MaxLengthRuleArgs("ValidationLine2", 20))
    ValidationRules.AddRule(AddressOf Validation.CommonRules.StringMaxLength, New RALVELIX.Data.Validation.MaxLengthRuleArgs("ValidationLine3", 20))
  End Sub

#End Region

#Region " Business Rules "

      ''' <summary>
      ''' Uses the record Id as identity, so every tender built by the public constructor reports 0.
      ''' </summary>
      Public Overrides Function GetIdValue() As Int32
          Return Id
      End Function

#End Region

#Region " Properties "

  Public Property AllowMultipleEntries() As Boolean
    Get
      Return m_AllowMultipleEntries
    End Get
    Set(ByVal value As Boolean)
      SetProperty(Of Boolean)("AllowMultipleEntries", m_AllowMultipleEntries, value)
    End Set
  End Property

  Public Property CashBackFee() As Decimal
    Get
      Return m_CashBackFee
    End Get
    Set(ByVal value As Decimal)
      SetProperty(Of Decimal)("CashBackFee", m_CashBackFee, value)
    End Set
  End Property

  Public Property CashBackLimit() As Decimal
    Get
      Return m_CashBackLimit
    End Get
    Set(ByVal value As Decimal)
      SetProperty(Of Decimal)("CashBackLimit", m_CashBackLimit, value)
    End Set
  End Property

  ''' <summary>
  ''' Stored in m_VerificationType; the property and its enum type share the same name.
  ''' </summary>
  Public Property CheckVerificationType() As CheckVerificationType
    Get
      Return m_VerificationType
    End Get
    Set(ByVal value As CheckVerificationType)
      SetProperty(Of CheckVerificationType)("CheckVerificationType", m_VerificationType, value)
    End Set
  End Property

  Public Property Code() As String
    Get
      Return m_Code
    End Get
    Set(ByVal value As String)
      ' Nothing is turned into an empty string so the constructor's no-Nothing rule still holds.
      ' The same guard appears in every string setter of this class.
      If value Is Nothing Then value = String.Empty
      SetProperty(Of String)("Code", m_Code, value)
    End Set
  End Property

  Public Property CurrencyId() As Integer
    Get
      Return m_CurrencyID
    End Get
    Set(ByVal value As Integer)
      SetProperty(Of Integer)("CurrencyId", m_CurrencyID, value)
    End Set
  End Property

  Public Property DebitSurcharge() As Decimal
    Get
      Return m_DebitSurcharge
    End Get
    Set(ByVal value As Decimal)
      SetProperty(Of Decimal)("DebitSurcharge", m_DebitSurcharge, value)
    End Set
  End Property

  ''' <summary>
  ''' No setter, so callers edit the list in place. Its insert and replace overrides keep each
  ''' item's TenderId tied to this tender.
  ''' </summary>
  Public ReadOnly Property Denominations() As TenderDenominationCollection
    Get
      Return m_Denominations
    End Get
  End Property

  Public Property Description() As String
    Get
      Return m_Description
    End Get
    Set(ByVal value As String)
      If value Is Nothing Then value = String.Empty
      SetProperty(Of String)("Description", m_Description, value)
    End Set
  End Property

  Public Property DisplayOrder() As Integer
    Get
      Return m_DisplayOrder
    End Get
    Set(ByVal value As Integer)
      SetProperty(Of Integer)("DisplayOrder", m_DisplayOrder, value)
    End Set
  End Property

  Public Property GeneralLedgerAccount() As String
    Get
      Return m_GLAccount
    End Get
    Set(ByVal value As String)
      If value Is Nothing Then value = String.Empty
      SetProperty(Of String)("GeneralLedgerAccount", m_GLAccount, value)
    End Set
  End Property

  ''' <summary>
  ''' Read-only and set only by the constructor; the public constructor leaves it 0.
  ''' </summary>
  Public ReadOnly Property HqId() As Integer
    Get
      Return m_HQID
    End Get
  End Property

  Public ReadOnly Property Id() As Integer
    Get
      Return m_ID
    End Get
  End Property

  Public Property MaximumAmount() As Decimal
    Get
      Return m_MaximumAmount
    End Get
    Set(ByVal value As Decimal)
      SetProperty(Of Decimal)("MaximumAmount", m_MaximumAmount, value)
    End Set
  End Property

  ''' <summary>
  ''' Stored unchanged in m_DoNotPopCashDrawer.
  ''' </summary>
  Public Property PreventCashDrawerPop() As Boolean
    Get
      Return m_DoNotPopCashDrawer
    End Get
    Set(ByVal value As Boolean)
      SetProperty(Of Boolean)("PreventCashDrawerPop", m_DoNotPopCashDrawer, value)
    End Set
  End Property

  Public Property PreventOverTendering() As Boolean
    Get
      Return m_PreventOverTendering
    End Get
    Set(ByVal value As Boolean)
      SetProperty(Of Boolean)("PreventOverTendering", m_PreventOverTendering, value)
    End Set
  End Property

  Public Property RoundToValue() As Decimal
    Get
      Return m_RoundToValue
    End Get
    Set(ByVal value As Decimal)
      SetProperty(Of Decimal)("RoundToValue", m_RoundToValue, value)
    End Set
  End Property

  Public Property ScanCode() As Int16
    Get
      Return m_ScanCode
    End Get
    Set(ByVal value As Int16)
      SetProperty(Of Int16)("ScanCode", m_ScanCode, value)
    End Set
  End Property

  Public Property SignatureRequired() As Boolean
    Get
      Return m_SignatureRequired
    End Get
    Set(ByVal value As Boolean)
      SetProperty(Of Boolean)("SignatureRequired", m_SignatureRequired, value)
    End Set
  End Property

  Public Property SupportCashBack() As Boolean
    Get
      Return m_SupportCashBack
    End Get
    Set(ByVal value As Boolean)
      SetProperty(Of Boolean)("SupportCashBack", m_SupportCashBack, value)
    End Set
  End Property

  ''' <summary>
  ''' Stored in m_AdditionalDetailType, so look for that field rather than one named after the
  ''' property.
  ''' </summary>
  Public Property TenderType() As TenderType
    Get
      Return m_AdditionalDetailType
    End Get
    Set(ByVal value As TenderType)
      SetProperty(Of TenderType)("TenderType", m_AdditionalDetailType, value)
    End Set
  End Property

  ''' <summary>
  ''' Stored in m_PrinterValidation.
  ''' </summary>
  Public Property UsePrinterValidation() As Boolean
    Get
      Return m_PrinterValidation
    End Get
    Set(ByVal value As Boolean)
      SetProperty(Of Boolean)("UsePrinterValidation", m_PrinterValidation, value)
    End Set
  End Property

  Public Property ValidationLine1() As String
    Get
      Return m_ValidationLine1
    End Get
    Set(ByVal value As String)
      If value Is Nothing Then value = String.Empty
      SetProperty(Of String)("ValidationLine1", m_ValidationLine1, value)
    End Set
  End Property

  Public Property ValidationLine2() As String
    Get
      Return m_ValidationLine2
    End Get
    Set(ByVal value As String)
      If value Is Nothing Then value = String.Empty
      SetProperty(Of String)("ValidationLine2", m_ValidationLine2, value)
    End Set
  End Property

  Public Property ValidationLine3() As String
    Get
      Return m_ValidationLine3
    End Get
    Set(ByVal value As String)
      If value Is Nothing Then value = String.Empty
      SetProperty(Of String)("ValidationLine3", m_ValidationLine3, value)
    End Set
  End Property

  Public Property VerifyViaEdc() As Boolean
    Get
      Return m_VerifyViaEDC
    End Get
    Set(ByVal value As Boolean)
      SetProperty(Of Boolean)("VerifyViaEdc", m_VerifyViaEDC, value)
    End Set
  End Property

#End Region

End Class
