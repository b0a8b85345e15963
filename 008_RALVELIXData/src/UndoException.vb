Imports System.ComponentModel
Imports System.Security.Permissions
Imports System.Runtime.Serialization

''' <summary>
''' Represents the exception that occurs during an undo or redo.
''' </summary>
<Serializable()> _
<EditorBrowsable(EditorBrowsableState.Never)> _
Public Class UndoException
    Inherits Exception


#Region "Constructor"

    ''' <summary>
    ''' Constructs a new instance with a default message.
    ''' </summary>
    Public Sub New()
        MyBase.New()

    End Sub

    ''' <summary>
    ''' Constructs a new instance with the given message.
    ''' </summary>
    ''' <param name="message">The message.</param>
    Public Sub New(ByVal message As String)
        MyBase.New(message)

    End Sub

    ''' <summary>
    ''' Constructs a new instance with the given message and inner exception.
    ''' </summary>
    ''' <param name="message">The message.</param>
    ''' <param name="ex">The inner exception.</param>
    Public Sub New(ByVal message As String, ByVal ex As Exception)
        MyBase.New(message, ex)

    End Sub

    ''' <summary>
    ''' Constructs a new instance from serialized data.
    ''' </summary>
    ''' <param name="info">The <see cref="System.Runtime.Serialization.SerializationInfo" /> that holds the serialized object data about the exception being thrown.</param>
    ''' <param name="context">The <see cref="System.Runtime.Serialization.StreamingContext" /> that contains contextual information about the source or destination.</param>
    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        ' Needed to rebuild the exception when it is deserialized. The class adds no fields, so
        ' the base restores everything.
        MyBase.New(info, context)

    End Sub


#End Region

#Region "Methods"

    ''' <summary>
    ''' When overridden in a derived class, sets the <see cref="System.Runtime.Serialization.SerializationInfo" /> with information about the exception.
    ''' </summary>
    ''' <param name="info">The <see cref="System.Runtime.Serialization.SerializationInfo" /> that holds the serialized object data about the exception being thrown.</param>
    ''' <param name="context">The <see cref="System.Runtime.Serialization.StreamingContext" /> that contains contextual information about the source or destination.</param>
    <SecurityPermission(SecurityAction.Demand, Flags:=SecurityPermissionFlag.SerializationFormatter)> _
    Public Overrides Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext)

        ' No extra state is written. The override exists to carry the demand for
        ' SerializationFormatter permission on callers.
        MyBase.GetObjectData(info, context)

    End Sub

#End Region

End Class
