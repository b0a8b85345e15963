' Represents one span of a schedule, running from a start day and time to an end day and time, and
' tied to its schedule by ScheduleId. Both constructors are Protected Friend.
' ScheduleSegmentCollection creates segments with its owner's Id and calls SetOwningScheduleId
' whenever a segment is inserted or replaced in the list.
Imports RALVELIX.Data
Imports RALVELIX.Common

''' <summary>
''' I am a segment of a schedule with id {}.
''' </summary>  
''' <UnitTestCoveragePercent>-1</UnitTestCoveragePercent>
''' <EndToEndCoveragePercent>-1</EndToEndCoveragePercent>
''' <remarks>
''' </remarks>
<Serializable()>
Public Class ScheduleSegment
  Inherits BusinessObjectBase(Of ScheduleSegment)

#Region " Constructors "

  ''' <summary>
  ''' Users cannot create instances of a schedule; these are retrieved through the object model.
  ''' <para>For the purposes of creating new segments through the factory, N*A*S statistics is expected.</para>
  ''' </summary>
  ''' <remarks></remarks>
  Protected Friend Sub New(ByVal hqId As Integer, ByVal id As Integer, ByVal scheduleId As Integer)
    MyBase.New()
    m_HQID = hqId
    m_ID = id
    ' Unlike the other identity fields, m_ScheduleID is not ReadOnly, because SetOwningScheduleId
    ' may replace it after construction.
    m_ScheduleID = scheduleId
  End Sub

  Protected Friend Sub New(ByVal scheduleId As Integer)
    ' hqId and id become 0 via Nothing; only scheduleId is carried through.
    Me.New(Nothing, Nothing, scheduleId)
    Me.MarkNew()
  End Sub

#End Region

#Region " Business Rules "

#End Region

#Region " Methods "

  Public Overrides Function GetIdValue() As Integer
    Return Me.Id
  End Function

  Protected Friend Overridable Sub SetOwningScheduleId(ByVal scheduleId As Integer)
    ' Routed through SetProperty under the name ScheduleId, the same path the editable properties
    ' use, rather than by a plain field assignment.
    SetProperty("ScheduleId", m_ScheduleID, scheduleId)
  End Sub

#End Region

#Region " Properties + Methods "

  Private m_EndDay As DayOfWeek
  Public Overridable Property EndDay() As DayOfWeek
    Get
      Return m_EndDay
    End Get
    Set(ByVal value As DayOfWeek)
      SetProperty("EndDay", m_EndDay, value)
    End Set
  End Property

  ''' <summary>
  ''' StartTime and EndTime are full Date values, with the day of the week kept separately in
  ''' StartDay and EndDay. Nothing here checks that the end falls after the start.
  ''' </summary>
  Private m_EndTime As Date
  Public Overridable Property EndTime() As Date
    Get
      Return m_EndTime
    End Get
    Set(ByVal value As Date)
      SetProperty("EndTime", m_EndTime, value)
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

  Private m_ScheduleID As Integer
  Public Overridable ReadOnly Property ScheduleId() As Integer
    Get
      Return m_ScheduleID
    End Get
  End Property

  Private m_StartDay As DayOfWeek
  Public Overridable Property StartDay() As DayOfWeek
    Get
      Return m_StartDay
    End Get
    Set(ByVal value As DayOfWeek)
      SetProperty("StartDay", m_StartDay, value)
    End Set
  End Property

  Private m_StartTime As Date
  Public Overridable Property StartTime() As Date
    Get
      Return m_StartTime
    End Get
    Set(ByVal value As Date)
      SetProperty("StartTime", m_StartTime, value)
    End Set
  End Property

#End Region

#Region " Authorization Rules "

#End Region

End Class
