''' <summary>
''' Pairs a fixed string, set once in the constructor and read through Value, with a check state
''' that can be read and replaced at any time through CheckState.
''' </summary>
Public Class StringFilterNode
    Private _CheckState As CheckState

    Public Sub New(ByVal value As String, ByVal checkState As CheckState)
        _CheckState = checkState
        _Value = value
    End Sub

    Public Property CheckState() As CheckState
        Get
            Return _CheckState
        End Get
        Set(ByVal value As CheckState)
            _CheckState = value
        End Set
    End Property

    Private ReadOnly _Value As String
    Public ReadOnly Property Value() As String
        Get
            Return _Value
        End Get
    End Property
End Class
