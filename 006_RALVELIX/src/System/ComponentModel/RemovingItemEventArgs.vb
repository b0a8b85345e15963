' Event data carrying the item about to be removed. The constructor rejects a null item before
' storing it, and the field is read-only, so RemovingItem is never Nothing.
Imports RALVELIX.Common

Namespace System.ComponentModel

    Public Class RemovingItemEventArgs
        Inherits System.EventArgs

        Sub New(ByVal removingItem As Object)
            If removingItem Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("removingItem", GetType(Object))
            End If
            _RemovingItem = removingItem
        End Sub

        Private ReadOnly _RemovingItem As Object
        ''' <summary>
        ''' Gets the instance of the item being removed.
        ''' </summary>
        Public ReadOnly Property RemovingItem() As Object
            Get
                Return _RemovingItem
            End Get
        End Property

    End Class

End Namespace
