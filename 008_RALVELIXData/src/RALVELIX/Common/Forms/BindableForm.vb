' Exposes the binding behavior of BindableFormInternal under a public name hidden from the editor,
' adding no members.
Imports RALVELIX.Data
Namespace Global.RALVELIX.Common.Forms

<Obsolete("No longer needed with the depreciation of RALVELIX.PosObjects."), _
 System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
Public Class BindableForm
    Inherits BindableFormInternal

End Class

End Namespace
