' Describes a shipping carrier with a code, a name and three URL strings, and owns a
' ShippingServiceCollection of the services it offers. The carrier's IsValid and Modified combine
' its own state with the collection's, so a service that fails validation or has changed affects
' the carrier. New carriers come from the public constructor, which stamps LastUpdated with the
' current local time. The protected constructor takes the identity and timestamp values directly.
Imports RALVELIX.Data
Imports System.Collections.ObjectModel
Imports System.Diagnostics.CodeAnalysis

''' <summary>
''' I am a shipping carrier with id {19569afe-6d8f-43d3-8029-ebc2bc3a76bb}.
''' </summary>  
''' <UnitTestCoveragePercent>-1</UnitTestCoveragePercent>
''' <EndToEndCoveragePercent>-1</EndToEndCoveragePercent>
''' <remarks>
''' </remarks>
<Serializable()> _
Public Class ShippingCarrier
  Inherits BusinessObjectBase(Of ShippingCarrier)

#Region " Constructors "

  ''' <summary>
  ''' <para>Users cannot create instances of a shipping carrier; these are retrieved through the HQ object model.</para>
  ''' <para>Users may create new instances by populating the collection of shipping carriers through the factory from RMS.</para>
  ''' </summary>
  Protected Friend Sub New(ByVal hqId As Integer, ByVal id As Integer, ByVal lastUpdated As Date?)
    MyBase.New()
    m_Code = String.Empty
    m_HQID = hqId
    m_ID = id
    m_LastUpdated = lastUpdated
    m_Name = String.Empty
    ' The services collection is created with this carrier as its owner; ShippingServiceCollection
    ' reads Owner.Id to set CarrierId on each service it creates.
    m_Services = New ShippingServiceCollection(Me)
    m_ShippingUrl = String.Empty
    m_TrackingUrl = String.Empty
    m_URL = String.Empty
  End Sub

  Public Sub New()
    ' hqId and id become 0, and LastUpdated is given DateTime.Now in local time, so a carrier
    ' built here always has a timestamp.
    Me.New(Nothing, Nothing, DateTime.Now)
    Me.MarkNew()
  End Sub

#End Region

#Region " Business Rules "

  Protected Overrides Sub AddBusinessRules()

    ' Code is capped at 17 characters, Name is required and capped at 255, and each of the three
    ' URL properties is capped at 255. The rule names must match the strings passed to
    ' SetProperty.
    ValidationRules.AddRule(AddressOf Validation.CommonRules.StringMaxLength, New Validation.MaxLengthRuleArgs("Code", 17))
    ValidationRules.AddRule(AddressOf Validation.CommonRules.StringRequired, New Validation.RuleArgs("Name"))
    ValidationRules.AddRule(AddressOf Validation.CommonRules.StringMaxLength, New Validation.MaxLengthRuleArgs("Name", 255))
    ValidationRules.AddRule(AddressOf Validation.CommonRules.StringMaxLength, New Validation.MaxLengthRuleArgs("ShippingUrl", 255))
    ValidationRules.AddRule(AddressOf Validation.CommonRules.StringMaxLength, New Validation.MaxLengthRuleArgs("TrackingUrl", 255))
    ValidationRules.AddRule(AddressOf Validation.CommonRules.StringMaxLength, New Validation.MaxLengthRuleArgs("Url", 255))

  End Sub

  Public Overrides Function GetIdValue() As Integer
    Return Me.Id
  End Function

#End Region

#Region " Properties + Methods "

  Public Overrides Function ToString() As String
    Return Me.Name
  End Function

#End Region

#Region " Properties + Methods "

  Private m_Code As String
  Public Overridable Property Code() As String
    Get
      Return m_Code
    End Get
    Set(ByVal value As String)
      If (value Is Nothing) Then value = String.Empty
      SetProperty("Code", m_Code, value)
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

  Public Overrides ReadOnly Property IsValid() As Boolean
    Get
      ' Short-circuits on the carrier's own rules, then checks the services collection as a whole.
      If (Not MyBase.IsValid OrElse Not Me.Services.IsValid) Then Return False

      Return True
    End Get
  End Property

  ''' <summary>
  ''' A nullable Date: a carrier from the protected constructor may carry no timestamp at all, so
  ''' callers must handle the empty case.
  ''' </summary>
  Private ReadOnly m_LastUpdated As Date?
  Public Overridable ReadOnly Property LastUpdated() As Date?
    Get
      Return m_LastUpdated
    End Get
  End Property

  Public Overrides ReadOnly Property Modified() As Boolean
    Get
      ' The carrier counts as modified when its own fields or the services collection have
      ' changed.
      If (Not MyBase.Modified AndAlso Not Me.Services.IsDirty) Then Return False

      Return True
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

  Private m_Services As ShippingServiceCollection
  ''' <summary>
  ''' Read-only and not Overridable, so callers edit the collection itself and it cannot be swapped
  ''' for another instance.
  ''' </summary>
  Public ReadOnly Property Services() As ShippingServiceCollection
    Get
      Return m_Services
    End Get
  End Property

  Private m_ShippingUrl As String
  <SuppressMessage("Microsoft.Design", "CA1056:UriPropertiesShouldNotBeStrings", Justification:="This is done to emulate RMS.")> _
  Public Overridable Property ShippingUrl() As String
    Get
      Return m_ShippingUrl
    End Get
    Set(ByVal value As String)
      If (value Is Nothing) Then value = String.Empty
      SetProperty("ShippingUrl", m_ShippingUrl, value)
    End Set
  End Property

  Private m_TrackingUrl As String
  <SuppressMessage("Microsoft.Design", "CA1056:UriPropertiesShouldNotBeStrings", Justification:="This is done to emulate RMS.")> _
  Public Overridable Property TrackingUrl() As String
    Get
      Return m_TrackingUrl
    End Get
    Set(ByVal value As String)
      If (value Is Nothing) Then value = String.Empty
      SetProperty("TrackingUrl", m_TrackingUrl, value)
    End Set
  End Property

  Private m_URL As String
  ''' <summary>
  ''' m_URL backs Url, and both the rule key and the SetProperty name use Url.
  ''' </summary>
  <SuppressMessage("Microsoft.Design", "CA1056:UriPropertiesShouldNotBeStrings", Justification:="This is done to emulate RMS.")> _
  Public Overridable Property Url() As String
    Get
      Return m_URL
    End Get
    Set(ByVal value As String)
      If (value Is Nothing) Then value = String.Empty
      SetProperty("Url", m_URL, value)
    End Set
  End Property

#End Region

#Region " Authorization Rules "

#End Region

End Class
