Imports System.ComponentModel

''' <summary>
''' Represents a collection of <see cref="IReadOnlyBusinessObject"/> objects.
''' </summary>
<EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
Public Interface IReadOnlyBusinessObjectCollection
    Inherits IBusinessObject

End Interface
