''' <summary>
''' One time span of a schedule.
''' </summary>
Public Interface IScheduleSegment
    Inherits IEntity
    Property EndDay() As DayOfWeek
    Property EndTime() As Date
    ReadOnly Property HQId() As Integer
    ReadOnly Property Schedule() As ISchedule
    Property StartDay() As DayOfWeek
    Property StartTime() As Date
End Interface
