Imports System.ComponentModel

''' <summary>
''' Implemented by an <see cref="IEditableBusinessObject"/>
''' to indicate that it supports n-level undo.
''' </summary>
<EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
Public Interface ISupportUndo

    ''' <summary>
    ''' Accept (commit) the changes to the object and make its state non-dirty.
    ''' </summary>
    Sub ApplyEdit()

    ''' <summary>
    ''' Begin tracking changes in the object.
    ''' </summary>
    Sub BeginEdit()

    ''' <summary>
    ''' Cancel the changes to the object and restore its original state.
    ''' </summary>
    Sub CancelEdit()

End Interface
