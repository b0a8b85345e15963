''' <summary>
''' A weekly schedule made of segments.
''' </summary>
Public Interface ISchedule
    Inherits IEntity
    Property Description() As String
    ReadOnly Property HQId() As Integer
    Property Increment() As Integer
    ReadOnly Property Segments() As ICollection(Of IScheduleSegment)
End Interface
