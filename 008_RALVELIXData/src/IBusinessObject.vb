Imports System.ComponentModel

''' <summary>
''' Marks a business object or a collection of them; the data layers take any such type.
''' </summary>
<EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
Public Interface IBusinessObject

End Interface
