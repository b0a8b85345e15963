Imports System.ComponentModel

''' <summary>
''' Implemented by a parent object to allow child objects
''' to notify the parent when changes occur.
''' </summary>
<EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
Public Interface IParent

    ''' <summary>
    ''' Called by a child object when it changes
    ''' its state.
    ''' </summary>
    ''' <param name="child">The child object committing the edit.</param>
    Sub ApplyEditChild(ByVal child As IEditableBusinessObject)

    ''' <summary>
    ''' Called by a child to remove itself from the 
    ''' collection following a delete operation.
    ''' </summary>
    ''' <param name="child">The child object being deleted.</param>
    Sub RemoveChild(ByVal child As IEditableBusinessObject)

End Interface
