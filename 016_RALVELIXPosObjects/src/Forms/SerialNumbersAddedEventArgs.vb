' Reports a set of serial entries that have been added, keeping the sequence it was given, and is
' marked serializable.
Imports RALVELIX.Common
Imports RALVELIX.Common.ExceptionHelper

Namespace Forms
<Serializable()> _
Public Class SerialNumbersAddedEventArgs
    Inherits EventArgs
#Region "Private Member Declarations"
    Private m_SerialNumber As IEnumerable(Of SerialEntry)
#End Region

#Region "Constructors"
    Public Sub New(ByVal numbers As IEnumerable(Of SerialEntry))
        ' Null throws, but an empty sequence is accepted. The same reference is kept, so later
        ' changes to the underlying collection are seen through SerialNumbers.
        If numbers Is Nothing Then
            ThrowNullObjectArgumentNullException("numbers", GetType(IEnumerable(Of SerialEntry)))
        End If

        m_SerialNumber = numbers
    End Sub
#End Region

#Region "Public Properties"
    Public ReadOnly Property SerialNumbers() As IEnumerable(Of SerialEntry)
        Get
            Return m_SerialNumber
        End Get
    End Property
#End Region

End Class
End Namespace
