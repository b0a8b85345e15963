' Event data for a CustomCaption lookup list that also carries the available caption styles as a
' read-only collection.
Imports System.Collections.ObjectModel
Imports RALVELIX.Common
Imports RALVELIX.Data


Namespace Forms

    Public Class CustomCaptionLookupEventArgs
        Inherits LookupListEventArgs(Of CustomCaption)

        Private m_CaptionStyles As ReadOnlyCollection(Of CustomCaptionStyle)

        Public Sub New(ByVal captionStyles As IList(Of CustomCaptionStyle))
            ' Rejects a null list, so CaptionStyles is never Nothing.
            If captionStyles Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("captionStyles", GetType(IList(Of CustomCaptionStyle)))

            ' ReadOnlyCollection wraps the list without copying it, so later changes to the
            ' caller's list show through CaptionStyles.
            m_CaptionStyles = New ReadOnlyCollection(Of CustomCaptionStyle)(captionStyles)
        End Sub


        Public ReadOnly Property CaptionStyles() As ReadOnlyCollection(Of CustomCaptionStyle)
            Get
                Return m_CaptionStyles
            End Get
        End Property

    End Class

End Namespace
