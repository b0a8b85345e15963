Imports System.ComponentModel
Imports RALVELIX.Common.Extensions

''' <summary>
''' Represents a <see cref="CancelEventArgs">CancelEventArgs</see>,
''' with an additional <see cref="Message"/> parameter.
''' </summary>
Public Class RalvelixCancelEventArgs
    Inherits CancelEventArgs

    ''' <summary>
    ''' Starts empty rather than Nothing, so reading Message before any assignment yields an empty
    ''' string.
    ''' </summary>
    Private _Message As String = String.Empty

#Region " Public Properties "

    ''' <summary>
    ''' The message associated with the event.
    ''' </summary>
    Public Property Message() As String
        Get
            Return Me._Message
        End Get
        Set(ByVal value As String)
            ' Every assigned message goes through the Truncate extension instead of being stored
            ' as given.
            Me._Message = value.Truncate()

        End Set
    End Property

#End Region

End Class
