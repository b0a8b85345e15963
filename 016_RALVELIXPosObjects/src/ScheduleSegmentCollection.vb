Imports RALVELIX.Data
Imports RALVELIX.Common
Imports System.Collections.ObjectModel

''' <summary>
''' I am a collection of schedule segments for a schedule.
''' </summary>    
''' <UnitTestCoveragePercent>-1</UnitTestCoveragePercent>
''' <EndToEndCoveragePercent>-1</EndToEndCoveragePercent>
''' <remarks>
''' </remarks>
<Serializable()> _
Public Class ScheduleSegmentCollection
  Inherits BusinessObjectChildListBase(Of ScheduleSegmentCollection, Schedule, ScheduleSegment)

#Region " Constructors "

  ''' <summary>
  ''' Users cannot create instances of sub collections or the containing collection; these are created through the schedule object model.
  ''' </summary>
  ''' <remarks></remarks>
  Protected Friend Sub New(ByVal owner As Schedule)
    MyBase.New(owner)
  End Sub

#End Region

#Region " Methods "

  ''' <summary>
  ''' Builds a segment from the given start and end and adds it. The schedule id is stamped by
  ''' InsertItem, not here.
  ''' </summary>
  Public Overloads Sub Add( _
    ByVal startTime As DateTime, _
    ByVal startDay As DayOfWeek, _
    ByVal endTime As Date, _
    ByVal endDay As DayOfWeek)

    Dim itemToAdd As New ScheduleSegment(Me.Owner.Id)
    itemToAdd.EndDay = endDay
    itemToAdd.EndTime = endTime
    itemToAdd.StartDay = startDay
    itemToAdd.StartTime = startTime
    MyBase.Add(itemToAdd)
  End Sub

#End Region

#Region " Collection Overrides "

  ''' <summary>
  ''' Rows added through data binding are created with the owning schedule's id as well.
  ''' </summary>
  Protected Overrides Function AddNewCore() As Object
    Dim itemToAdd As New ScheduleSegment(Me.Owner.Id)
    MyBase.Add(itemToAdd)
    Return itemToAdd
  End Function

  ''' <summary>
  ''' Every insert, whichever path it comes from, rejects Nothing and rewrites the segment's
  ''' schedule id to the owner's, so a segment taken from another schedule is reassigned.
  ''' </summary>
  Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As ScheduleSegment)
    If (item Is Nothing) Then ExceptionHelper.ThrowNullObjectArgumentNullException("item", GetType(ScheduleSegment))
    item.SetOwningScheduleId(Me.Owner.Id)
    MyBase.InsertItem(index, item)
  End Sub

  ''' <summary>
  ''' Replacing an entry applies the same null check and owner stamping as inserting one.
  ''' </summary>
  Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As ScheduleSegment)
    If (item Is Nothing) Then ExceptionHelper.ThrowNullObjectArgumentNullException("item", GetType(ScheduleSegment))
    item.SetOwningScheduleId(Me.Owner.Id)
    MyBase.SetItem(index, item)
  End Sub

#End Region

End Class
