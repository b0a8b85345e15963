''' <summary>This class has not been removed simply for backwards compatibility reasons.</summary>
<System.Obsolete("Please use DisposableBase instead.", True)> _
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
Public Class DataLayerBase
    Inherits DisposableBase
End Class' DataLayerBase
