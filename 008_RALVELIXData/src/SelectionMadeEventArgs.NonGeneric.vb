Imports System.Collections.ObjectModel
Imports System.ComponentModel


''' <summary>
''' Represents the event arguments that return the selected object after querying the user interface.
''' </summary>
<Serializable()> _
<EditorBrowsable(EditorBrowsableState.Never)> _
Public Class SelectionMadeEventArgs
    Inherits System.EventArgs


#Region "Data Members"

    Private m_Selections As ReadOnlyCollection(Of Object)

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Constructs a new instance with the provided value.
    ''' </summary>
    ''' <param name="selection">The selected object.</param>
    Public Sub New(ByVal selection As Object)
        ' The single value is wrapped in a one-element array. A Nothing selection therefore gives
        ' one Nothing entry, not an empty Selections.
        Me.New(New Object() {selection})
    End Sub

    Public Sub New(ByVal selections As IEnumerable(Of Object))
        ' The source is copied, so later changes to it do not reach Selections. A Nothing source
        ' gives an empty collection.
        Dim result As New List(Of Object)
        If selections IsNot Nothing Then
            result.AddRange(selections)
        End If
        Me.m_Selections = New ReadOnlyCollection(Of Object)(result)
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Gets the selected value.
    ''' </summary>
    <Obsolete("Use Selections instead."), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    Public ReadOnly Property Selection() As Object
        Get
            ' Returns the first selection, or Nothing when there are none.
            If (Me.Selections.Count = 0) Then
                Return Nothing
            End If
            Return Me.Selections(0)

        End Get

    End Property

    Public ReadOnly Property Selections() As ReadOnlyCollection(Of Object)
        Get
            Return Me.m_Selections
        End Get

    End Property

#End Region

End Class
