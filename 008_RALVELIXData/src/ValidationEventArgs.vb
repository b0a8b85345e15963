Imports System.ComponentModel
Imports RALVELIX.Common

''' <summary>
''' Represents the event arguments that are related to validations.
''' </summary>
<EditorBrowsable(EditorBrowsableState.Never)> _
Public Class ValidationEventArgs(Of T)
    Inherits CancelEventArgs


#Region "Data Members"

    Private m_Object As T

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Constructs a new instance with the provided value.
    ''' </summary>
    ''' <param name="validationObject">The object to validate.</param>
    ''' <exception cref="ArgumentNullException"><paramref name="validationObject" /> is null.</exception>
    Public Sub New(ByVal validationObject As T)
        ' Rejects Nothing. For a value-type T this check never fires. Handlers can reject the
        ' object through Cancel, inherited from CancelEventArgs.
        If validationObject Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("validationObject", GetType(T))
        End If
        Me.m_Object = validationObject
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Gets the object to validate.
    ''' </summary>
    Public ReadOnly Property ValidationObject() As T
        Get
            Return Me.m_Object
        End Get
    End Property

#End Region

End Class
