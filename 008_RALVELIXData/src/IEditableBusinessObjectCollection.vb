Imports System.ComponentModel

''' <summary>
''' Represents a collection of <see cref="IEditableBusinessObject"/> objects.
''' </summary>
<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1711:IdentifiersShouldNotHaveIncorrectSuffix")> _
<EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
Public Interface IEditableBusinessObjectCollection
    Inherits IBusinessObject, ISupportUndo


    ''' <summary>
    ''' Called by a child object when it is deleted by the user.
    ''' </summary>
    ''' <param name="child">The child object being deleted.</param>
    ''' <remarks>This method appends the child to the list of deleted items.</remarks>
    Sub RemoveChild(ByVal child As IEditableBusinessObject)

    ''' <summary>
    ''' Gets a value indicating if this object is dirty (its value has
    ''' changed but has not yet been saved).
    ''' </summary>
    ReadOnly Property IsDirty() As Boolean

    ''' <summary>
    ''' Has the same name as IEditableBusinessObject.IsSavable, so one property on a class
    ''' implementing both interfaces can satisfy both through a single Implements clause.
    ''' </summary>
    ReadOnly Property IsSavable() As Boolean

    ''' <summary>
    ''' Gets a value indicating if the business
    ''' object is currently valid.
    ''' </summary>
    ReadOnly Property IsValid() As Boolean

End Interface
