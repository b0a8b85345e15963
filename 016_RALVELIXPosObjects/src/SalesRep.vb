' Holds one sales rep's contact details and commission settings as an editable business object on
' the shared base class. The identity values HqId, Id, LastUpdated and StoreId are fixed at
' construction and exposed read-only. Editable values go through SetProperty under their property
' names, which are the same names the validation rules in AddBusinessRules key on. The protected
' constructor fills every string with an empty string, and the public one chains to it with zeroed
' identity values and then calls MarkNew.
Imports RALVELIX.Data

''' <summary>
''' I am a sales rep with id {cef5add0-e328-4944-89fe-f37c0d6cf631}
''' </summary>  
''' <UnitTestCoveragePercent>-1</UnitTestCoveragePercent>
''' <EndToEndCoveragePercent>-1</EndToEndCoveragePercent>
''' <remarks>
''' </remarks>
<Serializable()> _
Public Class SalesRep
  Inherits BusinessObjectBase(Of SalesRep)

#Region " Constructors "

  ''' <summary>
  ''' Users cannot create instances of a sales rep; these are retrieved through the HQ object model.
  ''' </summary>
  ''' <remarks></remarks>
  Protected Friend Sub New(ByVal hqId As Integer, ByVal id As Integer, ByVal lastUpdated As System.DateTime, ByVal storeId As Integer)
    ' Runs the base constructor first, then seeds each string field with an empty string so the
    ' getters never hand out Nothing before a value is set.
    MyBase.New()
    m_EmailAddress = String.Empty
    m_HQID = hqId
    m_ID = id
    m_LastUpdated = lastUpdated
    m_Name = String.Empty
    m_Number = String.Empty
    m_StoreID = storeId
    m_Telephone = String.Empty
  End Sub

  Public Sub New(ByVal storeId As Integer)
    ' Nothing converts to 0 for the Integer arguments and to Date's default value for lastUpdated,
    ' so a rep made here reports Id 0 and HqId 0.
    Me.New(Nothing, Nothing, Nothing, storeId)
    ' Only this public path calls MarkNew; instances built through the protected constructor are
    ' not marked new here.
    Me.MarkNew()
  End Sub

#End Region

#Region " Business Rules "

  Protected Overrides Sub AddBusinessRules()

    ' Rules are keyed by property-name strings. Name and Number are both required and
    ' length-capped, while EmailAddress (255) and PhoneNumber (30) only have length caps.
    ValidationRules.AddRule(AddressOf Validation.CommonRules.StringMaxLength, New Validation.MaxLengthRuleArgs("EmailAddress", 255))
    ValidationRules.AddRule(AddressOf Validation.CommonRules.StringRequired, New Validation.RuleArgs("Name"))
    ValidationRules.AddRule(AddressOf Validation.CommonRules.StringMaxLength, New Validation.MaxLengthRuleArgs("Name", 30))
    ValidationRules.AddRule(AddressOf Validation.CommonRules.StringRequired, New Validation.RuleArgs("Number"))
    ValidationRules.AddRule(AddressOf Validation.CommonRules.StringMaxLength, New Validation.MaxLengthRuleArgs("Number", 10))
    ' The key is the property name PhoneNumber, not the backing field m_Telephone, so renaming the
    ' property means updating this string and the one passed to SetProperty together.
    ValidationRules.AddRule(AddressOf Validation.CommonRules.StringMaxLength, New Validation.MaxLengthRuleArgs("PhoneNumber", 30))

  End Sub

  Public Overrides Function GetIdValue() As Integer
    ' The base class takes its identity from Id, which is 0 for a rep made through the public
    ' constructor.
    Return Me.Id
  End Function

#End Region

#Region " Properties + Methods "

  Public Overrides Function ToString() As String
    ' Returns Name, so a rep with no name yet shows as an empty string wherever it is listed.
    Return Me.Name
  End Function

#End Region

#Region " Properties + Methods "

  Private m_EmailAddress As String
  Public Overridable Property EmailAddress() As String
    Get
      Return m_EmailAddress
    End Get
    Set(ByVal value As String)
      ' Nothing is turned into an empty string before SetProperty, so the length and required
      ' checks always see a string.
      If (value Is Nothing) Then value = String.Empty
      SetProperty("EmailAddress", m_EmailAddress, value)
    End Set
  End Property

  ''' <summary>
  ''' Neither constructor sets this field, so FixedRate starts at 0, as do PercentOfProfit and
  ''' PercentOfSale.
  ''' </summary>
  Private m_FixedRate As Decimal
  Public Overridable Property FixedRate() As Decimal
    Get
      Return m_FixedRate
    End Get
    Set(ByVal value As Decimal)
      SetProperty("FixedRate", m_FixedRate, value)
    End Set
  End Property

  Private ReadOnly m_HQID As Integer
  Public Overridable ReadOnly Property HqId() As Integer
    Get
      Return m_HQID
    End Get
  End Property

  Private ReadOnly m_ID As Integer
  Public Overridable ReadOnly Property Id() As Integer
    Get
      Return m_ID
    End Get
  End Property

  Private ReadOnly m_LastUpdated As Date
  Public Overridable ReadOnly Property LastUpdated() As Date
    Get
      Return m_LastUpdated
    End Get
  End Property

  Private m_Name As String
  Public Overridable Property Name() As String
    Get
      Return m_Name
    End Get
    Set(ByVal value As String)
      If (value Is Nothing) Then value = String.Empty
      SetProperty("Name", m_Name, value)
    End Set
  End Property

  Private m_Number As String
  Public Overridable Property Number() As String
    Get
      Return m_Number
    End Get
    Set(ByVal value As String)
      If (value Is Nothing) Then value = String.Empty
      SetProperty("Number", m_Number, value)
    End Set
  End Property

  Private m_PercentOfProfit As Double
  Public Overridable Property PercentOfProfit() As Double
    Get
      Return m_PercentOfProfit
    End Get
    Set(ByVal value As Double)
      SetProperty("PercentOfProfit", m_PercentOfProfit, value)
    End Set
  End Property

  Private m_PercentOfSale As Double
  Public Overridable Property PercentOfSale() As Double
    Get
      Return m_PercentOfSale
    End Get
    Set(ByVal value As Double)
      SetProperty("PercentOfSale", m_PercentOfSale, value)
    End Set
  End Property

  Private m_Telephone As String
  Public Overridable Property PhoneNumber() As String
    Get
      Return m_Telephone
    End Get
    Set(ByVal value As String)
      If (value Is Nothing) Then value = String.Empty
      SetProperty("PhoneNumber", m_Telephone, value)
    End Set
  End Property

  Private ReadOnly m_StoreID As Integer
  Public Overridable ReadOnly Property StoreId() As Integer
    Get
      Return m_StoreID
    End Get
  End Property

#End Region

#Region " Authorization Rules "

#End Region

End Class
