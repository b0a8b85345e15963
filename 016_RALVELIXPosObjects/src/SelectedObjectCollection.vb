' Holds selected objects in a list that outside code can only read. Friend members let this
' assembly add, clear and copy the items into an Object array.
Imports System

Public Class SelectedObjectCollection(Of T)
    Inherits ObjectModel.ReadOnlyCollection(Of T)
    Protected Friend Sub New()
        MyBase.New(New Generic.List(Of T))
    End Sub
    Friend Sub Add( _
        ByVal item As T)

        Me.Items.Add(item)

    End Sub
    Friend Sub AddRange( _
    ByVal items As Generic.IEnumerable(Of T))

        ' The cast holds because the constructor always wraps a List.
        DirectCast(Me.Items, Generic.List(Of T)).AddRange(items)

    End Sub
    Friend Sub Clear()
        Me.Items.Clear()
    End Sub
    Friend Function ToObjectArray() As Object()
        Dim arrayList As New Generic.List(Of Object)
        For Each item As T In Me.Items
            arrayList.Add(item)
        Next
        Return arrayList.ToArray()
    End Function

End Class
