' Implements ISchedule with no stored state: every getter returns its type's default (0, False or
' a null collection), except Description, which returns a fixed resource label. Every setter
' discards its value. PropertyChanged is declared to satisfy INotifyPropertyChanged but is not
' raised anywhere in this class.
Imports RALVELIX.Common
Imports RALVELIX.Common.Forms
Imports RALVELIX.Pos.Entities
Imports RALVELIX.Pos


Friend Class ScheduleStub
    Implements ISchedule, System.ComponentModel.INotifyPropertyChanged

    Public ReadOnly Property HQId() As Integer _
        Implements Entities.ISchedule.HQId
        Get
            ' Nothing converted to Integer yields 0, so HQId reads as 0.
            Return Nothing
        End Get
    End Property


    Public Property Description() As String Implements Entities.ISchedule.Description
        Get
            ' The empty setter means assigning a description has no effect, and later reads still
            ' return this label.
            Return My.Resources.BracketedNoneLabel
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    Public ReadOnly Property Id() As Integer Implements Entities.ISchedule.Id
        Get
            Return Nothing
        End Get
    End Property

    Public Property Increment() As Integer Implements Entities.ISchedule.Increment
        Get
            Return Nothing
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    Public ReadOnly Property IsNew() As Boolean Implements Entities.ISchedule.IsNew
        Get
            ' Nothing converted to Boolean is False, so the object never reports itself as new.
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property Segments() As System.Collections.Generic.ICollection(Of Entities.IScheduleSegment) Implements Entities.ISchedule.Segments
        Get
            ' Callers must check Segments for Nothing before enumerating it.
            Return Nothing
        End Get
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
End Class
