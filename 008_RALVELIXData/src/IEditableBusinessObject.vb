Imports System.ComponentModel

''' <summary>
''' Represents an editable and cancelable BO.
''' </summary>
<EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
Public Interface IEditableBusinessObject
    Inherits IBusinessObject, ISupportUndo, IUndoableObject


    ''' <summary>
    ''' Marks the object for deletion.
    ''' </summary>
    Sub Delete()

    ''' <summary>
    ''' Marks the object for deletion as a child of a collection.
    ''' </summary>
    Sub DeleteChild()

    ''' <summary>
    ''' Marks the object as being a child object.
    ''' </summary>
    Sub MarkAsChild()

    ''' <summary>
    ''' Sets the parent object for this child. Called when a child object is added to a
    ''' <see cref="IEditableBusinessObjectCollection">collection</see>.
    ''' </summary>
    ''' <param name="parent">The parent.</param>
    Sub SetParent(ByVal parent As IParent)

    ''' <summary>
    ''' Listing of this instance's edit level.
    ''' </summary>
    ReadOnly Property EditLevel() As Int32

    ''' <summary>
    ''' The edit level of the parent list when this object was added to it.
    ''' </summary>
    Property EditLevelAdded() As Int32

    ''' <summary>
    ''' Gets a value indicating if this object is a child of a list.
    ''' </summary>
    ReadOnly Property IsChild() As Boolean

    ''' <summary>
    ''' Gets a value indicating if this object has been deleted.
    ''' </summary>
    ReadOnly Property IsDeleted() As Boolean

    ''' <summary>
    ''' Gets a value indicating if this object is dirty (its value has
    ''' changed but has not yet been saved).
    ''' </summary>
    ReadOnly Property IsDirty() As Boolean

    ''' <summary>
    ''' Gets a value indicating if the business
    ''' object is a new, unsaved instance. 
    ''' </summary>
    ReadOnly Property IsNew() As Boolean

    ''' <summary>
    ''' Gets a value indicating if the business
    ''' object can be saved.
    ''' </summary>
    ReadOnly Property IsSavable() As Boolean

    ''' <summary>
    ''' Gets a value indicating if the business
    ''' object is currently valid.
    ''' </summary>
    ReadOnly Property IsValid() As Boolean

End Interface
