Imports System.ComponentModel

''' <summary>
''' Represents an object that can be copied.
''' </summary>
<EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", _
    MessageId:="Copyable", _
    Justification:="This is a correct spelling.")> _
Public Interface ICopyable

    ''' <summary>
    ''' Creates a copy of the current object.
    ''' </summary>
    ''' <returns>A copy of the current object.</returns>
    Function Copy() As Object

End Interface
