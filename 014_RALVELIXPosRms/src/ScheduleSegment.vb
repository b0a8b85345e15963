' Adds the domain interfaces to the mapped ScheduleSegment entity, forwarding each member to the
' mapped property so writes still raise change notifications. The parent schedule is exposed
' read-only through the interface, leaving the Friend Schedule setter as the one place that
' changes the link and the ScheduleID key. The file also declares the shared empty args used when
' raising PropertyChanging.
Imports RALVELIX.Common
Imports RALVELIX.Pos.Entities
Imports System.ComponentModel

Partial Public Class ScheduleSegment
    Implements IEntity, IScheduleSegment

#Region " IEntity Implementation "

    ''' <summary>
    ''' Id stays 0 until the identity value is synchronized back after insert.
    ''' </summary>
    ReadOnly Property IsNew() As Boolean Implements IEntity.IsNew
        Get
            Return Id = 0
        End Get
    End Property

#End Region

#Region " IScheduleSegment Implementation "

    Private Property IScheduleSegment_EndDay() As DayOfWeek Implements IScheduleSegment.EndDay
        Get
            Return EndDay
        End Get
        Set(ByVal value As DayOfWeek)
            EndDay = value
        End Set
    End Property

    Private Property IScheduleSegment_EndTime() As Date Implements IScheduleSegment.EndTime
        Get
            Return EndTime
        End Get
        Set(ByVal value As Date)
            EndTime = value
        End Set
    End Property

    Private ReadOnly Property IScheduleSegment_HQId() As Integer Implements IScheduleSegment.HQId
        Get
            Return HQId
        End Get
    End Property

    Private ReadOnly Property IEntity_Id() As Integer Implements IEntity.Id
        Get
            Return Id
        End Get
    End Property

    ''' <summary>
    ''' Returns the parent typed as ISchedule, or Nothing when the segment has no parent; reading it
    ''' may load a deferred parent.
    ''' </summary>
    Private ReadOnly Property IScheduleSegment_Schedule() As ISchedule Implements IScheduleSegment.Schedule
        Get
            Return Me.Schedule
        End Get
    End Property

    ''' <summary>
    ''' Forwarding through StartDay keeps the setter's equality check and notifications in force for
    ''' writes made through the interface.
    ''' </summary>
    Private Property IScheduleSegment_StartDay() As DayOfWeek Implements IScheduleSegment.StartDay
        Get
            Return StartDay
        End Get
        Set(ByVal value As DayOfWeek)
            StartDay = value
        End Set
    End Property

    Private Property IScheduleSegment_StartTime() As Date Implements IScheduleSegment.StartTime
        Get
            Return StartTime
        End Get
        Set(ByVal value As Date)
            StartTime = value
        End Set
    End Property

#End Region

#Region " Notification Events "

#Region " Private Fields "

    ''' <summary>
    ''' Shared empty-name args raised by SendPropertyChanging for every segment.
    ''' </summary>
    Private Shared emptyChangingEventArgs As New PropertyChangingEventArgs(String.Empty)

#End Region

#End Region

End Class
