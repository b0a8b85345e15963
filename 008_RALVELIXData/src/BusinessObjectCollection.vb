Imports System.ComponentModel

#Region " Business Collection "

''' <summary>
''' This is a base class from which most business collections
''' will be derived. It inherits from BusinessObjectListBase,
''' which implements <see cref="T:System.ComponentModel.IBindingList" />.
''' </summary>
''' <remarks>
''' See the Business.vb template for more information
''' on how to use this class.
''' </remarks>
<EditorBrowsable(EditorBrowsableState.Never)> _
<Serializable()> _
Public Class BusinessObjectCollection(Of T As BusinessObjectBase)
	Inherits BusinessObjectListBase(Of BusinessObjectCollection(Of T), T)

End Class

#End Region
