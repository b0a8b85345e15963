''' <summary>
''' Holds custom captions keyed by their Style, so each style maps to a single caption.
''' </summary>
<Serializable()> _
Public Class CustomCaptionCollection
    Inherits Data.KeyedBusinessObjectList(Of CustomCaptionCollection, CustomCaptionStyle, CustomCaption)

#Region " Constructors "

    ''' <summary>
    ''' Adds each caption in order and only then marks the list as a child. A Nothing argument makes
    ''' the For Each throw.
    ''' </summary>
    Public Sub New(ByVal captions As IEnumerable(Of CustomCaption))
        MyBase.New()
        For Each caption As CustomCaption In captions
            Add(caption)
        Next caption
        MarkAsChild()
    End Sub

#End Region

#Region " Business Methods "

    Protected Overrides Function GetKeyForItem(ByVal item As CustomCaption) As CustomCaptionStyle
        Return item.Style
    End Function

    Default Public Overloads ReadOnly Property Item(ByVal key As CustomCaptionStyle) As CustomCaption
        Get
            Try
                Return MyBase.Item(key)
            Catch ex As System.Collections.Generic.KeyNotFoundException
                Return Nothing
            End Try
        End Get
    End Property

#End Region

End Class
