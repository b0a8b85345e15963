''' <summary>
''' Carries two lookup keys, fixed when the arguments are constructed, together with a results
''' collection that event handlers can add to. Results hands out the same list each time, not a
''' copy, so items a handler adds stay in these arguments.
''' </summary>
Public Class LookupListEventArgs(Of TKey1, TKey2, TResults)
    Inherits EventArgs

    Private ReadOnly _Key1 As TKey1
    Private ReadOnly _Key2 As TKey2
    Private ReadOnly _Results As New List(Of TResults)

#Region " Constructors "

    Public Sub New(ByVal key1 As TKey1, ByVal key2 As TKey2)
        MyBase.New()

        Me._Key1 = key1
        Me._Key2 = key2

    End Sub

#End Region

#Region " Public Properties "

    Public ReadOnly Property Key1() As TKey1
        Get
            Return Me._Key1
        End Get
    End Property

    Public ReadOnly Property Key2() As TKey2
        Get
            Return Me._Key2
        End Get
    End Property

    Public ReadOnly Property Results() As ICollection(Of TResults)
        Get
            Return Me._Results
        End Get
    End Property

#End Region

End Class
