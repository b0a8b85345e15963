Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

''' <summary>
''' This class provides an easy way to create deep
''' copies of any object that is serializable.
''' </summary>
''' <remarks>
''' http://www.velocityreviews.com/forums/t287029-ccicloner-deep-cloner-object.html
''' </remarks>
<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId:="Cloner", Justification:="Correct spelling.")> _
<Obsolete("Please use BinaryClone extension method to System.Object located in RALVELIX.Data.")> _
Public NotInheritable Class ObjectCloner
#Region " Constructors "

    ''' <summary>
    ''' Private so no instances can be made; only the shared Clone methods are used.
    ''' </summary>
    Private Sub New()
        ' prevent constuction
    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' Deep clones any serializable object.
    ''' </summary>
    ''' <param name="original">Object to clone.</param>
    ''' <returns>A deep copy of the object.</returns>
    ''' <remarks>
    ''' Use the generic version of this method whenever possible.
    ''' </remarks>
    Public Shared Function Clone(ByVal original As Object) As Object

        ' Cloning as Object makes the final cast always succeed, and the copy still has the
        ' runtime type of original.
        Return Clone(Of Object)(original)

    End Function

    ''' <summary>
    ''' Deep clones any serializable object.
    ''' </summary>
    ''' <typeparam name="T">Type of object to clone.</typeparam>
    ''' <param name="original">Object to clone.</param>
    ''' <returns>A deep copy of the object.</returns>
    Public Shared Function Clone(Of T)(ByVal original As T) As T

        Using stream As New MemoryStream()

            Dim Formatter As New BinaryFormatter()

            Formatter.Serialize(stream, original)
            ' Rewind to the start, or Deserialize would read from the end of the data just
            ' written.
            stream.Position = 0

            ' The whole object graph is rebuilt from the bytes, so the copy shares no references
            ' with original.
            Return CType(Formatter.Deserialize(stream), T)

        End Using

    End Function

#End Region

End Class
