Imports System.ComponentModel

''' <summary>
''' Represents a business object that is read from the data store but never edited.
''' </summary>
<EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
Public Interface IReadOnlyBusinessObject
    Inherits IBusinessObject

    ''' <summary>
    ''' Returns the value representing the object's id.
    ''' </summary>
    Function GetIdValue() As Integer

End Interface
