Imports System.ComponentModel

''' <summary>
''' Implemented by child objects to support n-level undo functionality.
''' </summary>
<EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
Public Interface IUndoableObject

    ''' <summary>
    ''' Called by a parent when an <see cref="ISupportUndo.ApplyEdit()">ApplyEdit</see>
    ''' occurs. This method allows the child object to
    ''' accept the state of all its children.
    ''' </summary>
    ''' <param name="parentEditLevel">The parent edit level.</param>
    Sub AcceptChanges(ByVal parentEditLevel As Int32)

    ''' <summary>
    ''' Called by a parent when a <see cref="ISupportUndo.BeginEdit()">BeginEdit</see>
    ''' occurs. This method saves the object's state.
    ''' </summary>
    ''' <param name="parentEditLevel">The parent edit level.</param>
    Sub CopyState(ByVal parentEditLevel As Int32)

    ''' <summary>
    ''' Called by a parent when a <see cref="ISupportUndo.CancelEdit()">CancelEdit</see>
    ''' occurs. This method restores the object's state.
    ''' </summary>
    ''' <param name="parentEditLevel">The parent edit level.</param>
    Sub UndoChanges(ByVal parentEditLevel As Int32)

End Interface
