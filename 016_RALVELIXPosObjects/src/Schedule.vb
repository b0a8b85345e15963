' Models a schedule with a description, a step value and a set of time segments, and owns a
' ScheduleSegmentCollection created with the schedule as its owner. IsValid and Modified fold the
' collection's state into the schedule's own, so an invalid or changed segment makes the whole
' schedule invalid or modified. Segments added through the collection are stamped with this
' schedule's Id.
Imports RALVELIX.Data
Imports RALVELIX.Common

''' <summary>
''' I am a schedule of times when business can accept orders and deliver goods.
''' </summary>
''' <UnitTestCoveragePercent>-1</UnitTestCoveragePercent>
''' <EndToEndCoveragePercent>-1</EndToEndCoveragePercent>
''' <remarks>
''' </remarks>
<Serializable()>
Public Class Schedule
  Inherits BusinessObjectBase(Of Schedule)

#Region " Constructors "

  ''' <summary>
  ''' Users cannot create instances of a schedule; these are retrieved through the object model.
  ''' </summary>
  ''' <remarks></remarks>
  Protected Friend Sub New(ByVal hqId As Integer, ByVal id As Integer)
    MyBase.New()
    m_Description = String.Empty
    m_HQID = hqId
    m_ID = id
    ' The collection gets Me as its owner and reads Owner.Id when it builds or inserts segments.
    m_Segments = New ScheduleSegmentCollection(Me)
  End Sub

  Public Sub New()
    ' Both Integer arguments become 0 through Nothing, so a new schedule has Id 0 and any segment
    ' added to it is stamped with 0.
    Me.New(Nothing, Nothing)
    Me.MarkNew()
  End Sub

#End Region

#Region " Business Rules "

  Protected Overrides Sub AddBusinessRules()
    ValidationRules.AddRule(AddressOf Validation.CommonRules.StringMaxLength, New Validation.MaxLengthRuleArgs("Description", 50))
    ' By this rule Increment may go no lower than 0. A negative value marks the schedule invalid
    ' rather than being rejected by the setter.
    ValidationRules.AddRule(AddressOf Validation.CommonRules.MinValue(Of Integer), New Validation.ValueRuleArgs(Of Integer)("Increment", 0))
  End Sub

  Public Overrides Function GetIdValue() As Integer
    Return Me.Id
  End Function

#End Region

#Region " Properties + Methods "

  Public Overrides Function ToString() As String
    Return Me.Description
  End Function

#End Region

#Region " Properties + Methods "

  Private m_Description As String
  Public Overridable Property Description() As String
    Get
      Return m_Description
    End Get
    Set(ByVal value As String)
      If (value Is Nothing) Then value = String.Empty
      SetProperty("Description", m_Description, value)
    End Set
  End Property

  Private ReadOnly m_HQID As Integer
  Public Overridable ReadOnly Property HqId() As Integer
    Get
      Return m_HQID
    End Get
  End Property

  Public Overrides ReadOnly Property IsValid() As Boolean
    Get
      ' OrElse skips the segment check when the schedule's own rules already fail.
      If (Not MyBase.IsValid OrElse Not Me.Segments.IsValid) Then Return False

      Return True
    End Get
  End Property

  Private ReadOnly m_ID As Integer
  Public Overridable ReadOnly Property Id() As Integer
    Get
      Return m_ID
    End Get
  End Property

  Private m_Increment As Integer
  Public Overridable Property Increment() As Integer
    Get
      Return m_Increment
    End Get
    Set(ByVal value As Integer)
      SetProperty("Increment", m_Increment, value)
    End Set
  End Property

  Public Overrides ReadOnly Property Modified() As Boolean
    Get
      ' Modified is False only when neither the schedule's own fields nor the segment collection
      ' has changed.
      If (Not MyBase.Modified AndAlso Not Me.Segments.IsDirty) Then Return False

      Return True
    End Get
  End Property

  Private m_Segments As ScheduleSegmentCollection
  Public Overridable ReadOnly Property Segments() As ScheduleSegmentCollection
    Get
      Return m_Segments
    End Get
  End Property

#End Region

#Region " Authorization Rules "

#End Region

End Class
