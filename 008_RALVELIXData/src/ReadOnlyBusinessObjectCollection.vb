Imports System.ComponentModel

''' <summary>
''' Represents a read-only collection of business objects. 
''' </summary>
<Serializable()> _
<EditorBrowsable(EditorBrowsableState.Never)> _
Public Class ReadOnlyBusinessObjectCollection(Of T As IReadOnlyBusinessObject)
    Inherits ReadOnlyBusinessObjectListBase(Of ReadOnlyBusinessObjectCollection(Of T), T)

#Region "Constructors"

    ''' <summary>
    ''' Constructs a new BusinessObjectCollection object.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Public Sub New()
    End Sub
#End Region

#Region "Internal Methods"

    ''' <summary>
    ''' Adds an item to the BusinessObjectCollection.
    ''' </summary>
    ''' <param name="item">Business object of type T to add to the collection.</param>
    Friend Sub AddItem(ByVal item As T)
        ' IsReadOnly is lifted only for the duration of the Add. The previous value is restored
        ' rather than forced to True, so a writable list stays writable.
        Dim prev As Boolean = IsReadOnly
        IsReadOnly = False
        MyBase.Add(item)
        IsReadOnly = prev
    End Sub

#End Region

End Class
