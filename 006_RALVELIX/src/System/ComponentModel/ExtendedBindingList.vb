Namespace System.ComponentModel
    ''' <summary>
    ''' A <see cref="BindingList(Of T)" /> that tells before an item is removed
    ''' (<see cref="RemovingItem" />), so that listeners still see the item.
    ''' </summary>
    <Serializable()> _
    Public Class ExtendedBindingList(Of T)
        Inherits BindingList(Of T)

        ''' <summary>
        ''' Not serialized, so a deserialized list starts with no RemovingItem subscribers and they
        ''' must be attached again.
        ''' </summary>
        <NonSerialized()> _
        Private _RemovingItemHandlers As EventHandler(Of RemovingItemEventArgs)

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal list As IList(Of T))
            MyBase.New(list)
        End Sub

        ''' <summary>
        ''' Occurs before an item is removed from the list.
        ''' </summary>
        Public Custom Event RemovingItem As EventHandler(Of RemovingItemEventArgs)
            AddHandler(ByVal value As EventHandler(Of RemovingItemEventArgs))
                ' Combine keeps duplicates, so a handler added twice runs twice per removal.
                _RemovingItemHandlers = DirectCast([Delegate].Combine(_RemovingItemHandlers, value), EventHandler(Of RemovingItemEventArgs))
            End AddHandler
            RemoveHandler(ByVal value As EventHandler(Of RemovingItemEventArgs))
                ' Remove takes out the last added occurrence of the handler; an unknown handler
                ' leaves the list unchanged.
                _RemovingItemHandlers = DirectCast([Delegate].Remove(_RemovingItemHandlers, value), EventHandler(Of RemovingItemEventArgs))
            End RemoveHandler
            RaiseEvent(ByVal sender As Object, ByVal e As RemovingItemEventArgs)
                If _RemovingItemHandlers IsNot Nothing Then _RemovingItemHandlers.Invoke(sender, e)
            End RaiseEvent
        End Event

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            ' Read before the base removal, so handlers get the item while it is still listed; a
            ' bad index throws here, before any event.
            Dim item As T = Me.Items(index)
            If item IsNot Nothing Then
                RaiseEvent RemovingItem(Me, New RemovingItemEventArgs(item))
            End If
            ' Runs only after the handlers return; a handler that throws stops the removal.
            MyBase.RemoveItem(index)
        End Sub

    End Class
End Namespace
