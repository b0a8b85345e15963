Imports System.Reflection
Imports RALVELIX.Common

''' <summary>
''' Contains helper methods for cloning objects.
''' </summary>
<HideModuleName()> _
Public Module ExtensionMethods


#Region " Public Methods "

    ''' <summary>
    ''' Performs a binary clone of the current strongly typed object.
    ''' </summary>
    ''' <param name="input">The input to clone.</param>
    ''' <returns>A copy of <paramref name="input"/>.</returns>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function BinaryClone(ByVal input As Object) As Object
        Return BinaryClone(Of Object)(input)

    End Function

    ''' <summary>
    ''' Performs a binary clone of the current strongly typed object.
    ''' </summary>
    ''' <typeparam name="T">The type of object being cloned.</typeparam>
    ''' <param name="input">The input to clone.</param>
    ''' <returns>A copy of <paramref name="input"/>.</returns>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function BinaryClone(Of T)(ByVal input As Object) As T
        If (input Is Nothing) Then ExceptionHelper.ThrowNullObjectArgumentNullException("input", GetType(Object))

        Using ms As New System.IO.MemoryStream()
            Dim Formatter As New Runtime.Serialization.Formatters.Binary.BinaryFormatter()

            ' Makes a deep copy through BinaryFormatter, so every object in the graph must be
            ' serializable or this throws. BindableBase carries only its serializable handlers
            ' across.
            Formatter.Serialize(ms, input)
            ' Rewound so Deserialize reads from the start of the stream.
            ms.Position = 0

            Dim Result As Object = Formatter.Deserialize(ms)
            ' A T unrelated to the copy's type throws InvalidCastException here.
            Return CType(Result, T)
        End Using

    End Function

#End Region

End Module
