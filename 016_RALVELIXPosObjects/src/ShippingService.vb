' Represents one service offered by a shipping carrier: a code and name, two pricing flags, and
' fifteen ShippingChargeValuePair slots exposed as Schedule1 to Schedule15. Each service receives
' its carrier's Id at construction through ShippingServiceCollection, and that link is read-only
' afterwards. The protected constructor fills every string and creates all fifteen pairs up front.
' The carrier-only constructor chains to it with zero ids and no timestamp, then marks the
' instance new.
Imports RALVELIX.Data

''' <summary>
''' I am a shipping service with id {}.
''' </summary>  
''' <UnitTestCoveragePercent>-1</UnitTestCoveragePercent>
''' <EndToEndCoveragePercent>-1</EndToEndCoveragePercent>
''' <remarks>
''' </remarks>
<Serializable()> _
Public Class ShippingService
  Inherits BusinessObjectBase(Of ShippingService)

#Region " Constructors "

  ''' <summary>
  ''' <para>Users cannot create instances of a shipping service; these are retrieved through the hq object model.</para>
  ''' <para>Users may create new instances by populating the collection of shipping services through the factory from RMS.</para>
  ''' </summary>
  Protected Friend Sub New(ByVal carrierId As Integer, ByVal hqId As Integer, ByVal id As Integer, ByVal lastUpdated As Date?)
    MyBase.New()
    m_CarrierID = carrierId
    m_Code = String.Empty
    m_HQID = hqId
    m_ID = id
    m_LastUpdated = lastUpdated
    m_Name = String.Empty
    ' Every slot gets its own pair object here, so the Schedule properties never return Nothing
    ' and no two slots share an instance.
    m_Schedule1 = New ShippingChargeValuePair()
    m_Schedule2 = New ShippingChargeValuePair()
    m_Schedule3 = New ShippingChargeValuePair()
    m_Schedule4 = New ShippingChargeValuePair()
    m_Schedule5 = New ShippingChargeValuePair()
    m_Schedule6 = New ShippingChargeValuePair()
    m_Schedule7 = New ShippingChargeValuePair()
    m_Schedule8 = New ShippingChargeValuePair()
    m_Schedule9 = New ShippingChargeValuePair()
    m_Schedule10 = New ShippingChargeValuePair()
    m_Schedule11 = New ShippingChargeValuePair()
    m_Schedule12 = New ShippingChargeValuePair()
    m_Schedule13 = New ShippingChargeValuePair()
    m_Schedule14 = New ShippingChargeValuePair()
    m_Schedule15 = New ShippingChargeValuePair()
  End Sub

  ''' <summary>
  ''' Creates an unsaved service for the given carrier with HqId and Id of 0.
  ''' </summary>
  Protected Friend Sub New(ByVal carrierId As Integer)
    ' Passing Nothing for the nullable Date leaves LastUpdated without a value, unlike a new
    ' ShippingCarrier, which is stamped with the current time.
    Me.New(carrierId, 0, 0, Nothing)
    Me.MarkNew()
  End Sub

#End Region

#Region " Business Rules "

  Protected Overrides Sub AddBusinessRules()

    ' Only Code (17 characters) and Name (50) have length caps, and neither is required here.
    ' ShippingServiceCollection.Add refuses null or empty values for both before it creates a
    ' service. The cap on Name is lower than a carrier's 255.
    ValidationRules.AddRule(AddressOf Validation.CommonRules.StringMaxLength, New Validation.MaxLengthRuleArgs("Code", 17))
    ValidationRules.AddRule(AddressOf Validation.CommonRules.StringMaxLength, New Validation.MaxLengthRuleArgs("Name", 50))

  End Sub

#End Region

#Region " Methods "

  Public Overrides Function GetIdValue() As Integer
    ' The base class takes its identity from Id, which is 0 for services built through the
    ' carrier-only constructor.
    Return Me.Id
  End Function

#End Region

#Region " Properties + Methods "

  Public Overrides Function ToString() As String
    ' Shows the service by Name, which is an empty string until one is set.
    Return Me.Name
  End Function

#End Region

#Region " Properties + Methods "

  Private ReadOnly m_CarrierID As Integer
  ''' <summary>
  ''' Set once from the owning carrier's Id. A service created while its carrier still has Id 0
  ''' keeps 0 here, because the field is ReadOnly and no collection override re-stamps it.
  ''' </summary>
  Public Overridable ReadOnly Property CarrierId() As Integer
    Get
      Return m_CarrierID
    End Get
  End Property

  Private m_ChargeByWeight As Boolean
  ''' <summary>
  ''' ChargeByWeight and Interpolate start as False, since neither constructor sets them.
  ''' </summary>
  Public Overridable Property ChargeByWeight() As Boolean
    Get
      Return m_ChargeByWeight
    End Get
    Set(ByVal value As Boolean)
      SetProperty("ChargeByWeight", m_ChargeByWeight, value)
    End Set
  End Property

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

  Private m_Interpolate As Boolean
  Public Overridable Property Interpolate() As Boolean
    Get
      Return m_Interpolate
    End Get
    Set(ByVal value As Boolean)
      SetProperty("Interpolate", m_Interpolate, value)
    End Set
  End Property

  Private ReadOnly m_LastUpdated As Date?
  ''' <summary>
  ''' Has no value for services created through the collection; loaded services carry whatever the
  ''' protected constructor was given.
  ''' </summary>
  Public Overridable ReadOnly Property LastUpdated() As Date?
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

  Private m_Schedule1 As ShippingChargeValuePair
  ''' <summary>
  ''' With no setter, the slot always holds the pair created in the constructor. Changes are made on
  ''' the returned object itself, and this class routes none of them through SetProperty.
  ''' </summary>
  Public Overridable ReadOnly Property Schedule1() As ShippingChargeValuePair
    Get
      Return m_Schedule1
    End Get
  End Property

  Private m_Schedule2 As ShippingChargeValuePair
  Public Overridable ReadOnly Property Schedule2() As ShippingChargeValuePair
    Get
      Return m_Schedule2
    End Get
  End Property

  Private m_Schedule3 As ShippingChargeValuePair
  Public Overridable ReadOnly Property Schedule3() As ShippingChargeValuePair
    Get
      Return m_Schedule3
    End Get
  End Property

  Private m_Schedule4 As ShippingChargeValuePair
  Public Overridable ReadOnly Property Schedule4() As ShippingChargeValuePair
    Get
      Return m_Schedule4
    End Get
  End Property

  Private m_Schedule5 As ShippingChargeValuePair
  Public Overridable ReadOnly Property Schedule5() As ShippingChargeValuePair
    Get
      Return m_Schedule5
    End Get
  End Property

  Private m_Schedule6 As ShippingChargeValuePair
  Public Overridable ReadOnly Property Schedule6() As ShippingChargeValuePair
    Get
      Return m_Schedule6
    End Get
  End Property

  Private m_Schedule7 As ShippingChargeValuePair
  Public Overridable ReadOnly Property Schedule7() As ShippingChargeValuePair
    Get
      Return m_Schedule7
    End Get
  End Property

  Private m_Schedule8 As ShippingChargeValuePair
  Public Overridable ReadOnly Property Schedule8() As ShippingChargeValuePair
    Get
      Return m_Schedule8
    End Get
  End Property

  Private m_Schedule9 As ShippingChargeValuePair
  Public Overridable ReadOnly Property Schedule9() As ShippingChargeValuePair
    Get
      Return m_Schedule9
    End Get
  End Property

  Private m_Schedule10 As ShippingChargeValuePair
  Public Overridable ReadOnly Property Schedule10() As ShippingChargeValuePair
    Get
      Return m_Schedule10
    End Get
  End Property

  Private m_Schedule11 As ShippingChargeValuePair
  Public Overridable ReadOnly Property Schedule11() As ShippingChargeValuePair
    Get
      Return m_Schedule11
    End Get
  End Property

  Private m_Schedule12 As ShippingChargeValuePair
  Public Overridable ReadOnly Property Schedule12() As ShippingChargeValuePair
    Get
      Return m_Schedule12
    End Get
  End Property

  Private m_Schedule13 As ShippingChargeValuePair
  Public Overridable ReadOnly Property Schedule13() As ShippingChargeValuePair
    Get
      Return m_Schedule13
    End Get
  End Property

  Private m_Schedule14 As ShippingChargeValuePair
  Public Overridable ReadOnly Property Schedule14() As ShippingChargeValuePair
    Get
      Return m_Schedule14
    End Get
  End Property

  Private m_Schedule15 As ShippingChargeValuePair
  ''' <summary>
  ''' This is the last of the fifteen slots; adding a sixteenth means adding a field, a property and
  ''' a constructor line together.
  ''' </summary>
  Public Overridable ReadOnly Property Schedule15() As ShippingChargeValuePair
    Get
      Return m_Schedule15
    End Get
  End Property

#End Region

End Class
