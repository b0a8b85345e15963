Imports System.ComponentModel

''' <summary>
''' Editable list of child business objects with multi-level undo driven by edit levels. Removed
''' items move to DeletedList so they can be deleted from the store later. T is the concrete
''' list type, which lets Clone return it without a cast.
''' </summary>
<System.Serializable()> _
<System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1710:IdentifiersShouldHaveCorrectSuffix", _
Justification:="This has the same suffix as the base class.")> _
<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId:="C", Justification:="Best practices dictate that Generic identifiers should be a single letter.")> _
<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1715:IdentifiersShouldHaveCorrectPrefix", MessageId:="T", Justification:="T is already being used.")> _
Public MustInherit Class BusinessObjectListBase(Of T As BusinessObjectListBase(Of T, C), C As IEditableBusinessObject)
    Inherits ExtendedBindingList(Of C)
    Implements ICloneable, IEditableBusinessObjectCollection, IParent, IUndoableObject

#Region " Business Methods "

#Region " IEditableObject "

    ''' <summary>
    ''' Root or child status is not restored by an undo.
    ''' </summary>
    <NotUndoable()> Private m_IsChild As Boolean

    ''' <summary>
    ''' Number of open CopyState snapshots. It never drops below zero.
    ''' </summary>
    Private m_EditLevel As Integer

    ''' <summary>
    ''' Precondition: parentEditLevel is below this list's level. For example, at level 2
    ''' ApplyEdit passes 1 and the list drops to 1. Items added at level 2 then count as added
    ''' at level 1, so a later undo at level 1 still removes them.
    ''' </summary>
    Private Sub AcceptChanges(ByVal parentEditLevel As Integer) Implements IUndoableObject.AcceptChanges

        ' verify that the object is not currently being edited
        ' there are two cases that matter here
        '   1 - currently editing valid data
        '   2 - editing data that is not valid
        ' case 1 is not an error, but only case 2 should
        ' be able to call this method!

        If Me.EditLevel - 1 < parentEditLevel Then
            Throw New UndoException( _
              String.Format(My.Application.Culture, My.Resources.EditLevelMismatchException, "AcceptChanges"))
        End If

        Me.m_EditLevel -= 1

        If Me.m_EditLevel < 0 Then
            Me.m_EditLevel = 0
        End If

        ' cascade to all items in the list
        Dim item As C
        For Each item In Me
            item.AcceptChanges(Me.m_EditLevel)
            If item.EditLevelAdded > Me.m_EditLevel Then
                item.EditLevelAdded = Me.m_EditLevel
            End If
        Next

        ' need to check deleted items too
        For index As Integer = Me.DeletedList.Count - 1 To 0 Step -1

            item = Me.DeletedList(index)
            item.AcceptChanges(Me.m_EditLevel)

            ' if item is below its point of addition, remove
            If item.EditLevelAdded > Me.m_EditLevel Then
                ' the object was added under this edit level, so
                ' when we undo it it goes away for good
                Me.DeletedListInternal.RemoveAt(index)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Precondition: parentEditLevel is at least EditLevel + 1. Deleted items take a snapshot
    ''' too, so an undo can restore them.
    ''' </summary>
    Private Sub CopyState(ByVal parentEditLevel As Integer) Implements IUndoableObject.CopyState

        If Me.EditLevel + 1 > parentEditLevel Then
            Throw New UndoException( _
              String.Format(My.Application.Culture, My.Resources.EditLevelMismatchException, "CopyState"))
        End If

        Me.m_EditLevel += 1

        ' cascade the call to all child objects
        For Each child As C In Me
            child.CopyState(Me.m_EditLevel)
        Next
        For Each child As C In Me.DeletedList
            child.CopyState(Me.m_EditLevel)
        Next

    End Sub

    Private Sub UndoChanges(ByVal parentEditLevel As Integer) Implements IUndoableObject.UndoChanges

        ' verify that the object is not currently being edited
        ' there are two cases that matter here
        '   1 - currently editing valid data
        '   2 - editing data that is not valid
        ' case 1 is not an error, but only case 2 should
        ' be able to call this method!

        If Me.EditLevel - 1 < parentEditLevel Then
            Throw New UndoException( _
              String.Format(My.Application.Culture, My.Resources.EditLevelMismatchException, "UndoChanges"))
        End If

        Me.m_EditLevel -= 1

        If Me.m_EditLevel < 0 Then
            Me.m_EditLevel = 0
        End If

        ' cascade to all items in the list
        For index As Integer = Me.Count - 1 To 0 Step -1
            Dim item As C = Me.Item(index)
            item.UndoChanges(Me.m_EditLevel)
            If item.EditLevelAdded > Me.m_EditLevel Then
                ' the item was added under this edit level, so
                ' remove it since the add is being undone
                Dim childAllowRemove As Boolean = Me.AllowRemove
                ' AllowRemove is forced on and deferred deletion is bypassed, so undoing an
                ' add does not schedule a database delete. Finally restores both flags even if
                ' RemoveAt throws.
                Try
                    Me.AllowRemove = True
                    Me.m_CompletelyRemoveObject = True
                    Me.RemoveAt(index)
                Finally
                    Me.m_CompletelyRemoveObject = False
                    Me.AllowRemove = childAllowRemove
                End Try
            End If
        Next

        ' need to check deleted items too
        For index As Integer = Me.DeletedList.Count - 1 To 0 Step -1
            Dim item As C = Me.DeletedList(index)
            item.UndoChanges(Me.m_EditLevel)

            ' if item is below its point of addition, remove
            If item.EditLevelAdded > Me.m_EditLevel Then
                ' the object was added under this edit level, so
                ' when we undo it it goes away for good
                Me.DeletedListInternal.RemoveAt(index)

                ' if the object was deleted under this edit level
                ' cancel it, so the delete is undone
            ElseIf item.IsDeleted = False Then
                ' this was a deleted item, but the delete is being
                ' undone, so translate back to the original object
                ' and remove from this list
                Me.UnDeleteBusinesObject(item)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Only a root list takes these calls, because a child list follows its parent's cascade.
    ''' For example, BeginEdit twice gives level 2, and one CancelEdit undoes only the second
    ''' snapshot.
    ''' </summary>
    Public Sub ApplyEdit() Implements ISupportUndo.ApplyEdit

        If Me.IsChild Then
            Throw New NotSupportedException(My.Resources.NoApplyEditChildException)
        End If
        Me.AcceptChanges(Me.EditLevel - 1)
    End Sub

    Public Sub BeginEdit() Implements ISupportUndo.BeginEdit

        If Me.IsChild Then
            Throw New NotSupportedException(My.Resources.NoBeginEditChildException)
        End If

        Me.CopyState(Me.EditLevel + 1)
    End Sub

    Public Sub CancelEdit() Implements ISupportUndo.CancelEdit

        If Me.IsChild Then
            Throw New NotSupportedException(My.Resources.NoCancelEditChildException)
        End If
        Me.UndoChanges(Me.EditLevel - 1)

    End Sub

#End Region

#Region " ICloneable "

    <ComponentModel.EditorBrowsable(EditorBrowsableState.Advanced)> _
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate", _
        Justification:="Design choice.")> _
    Protected Overridable Function GetClone() As Object

        Return Me.BinaryClone

    End Function

    ''' <summary>
    ''' Throws InvalidCastException if an override of GetClone returns another type.
    ''' </summary>
    Public Function Clone() As T

        Return DirectCast(Me.GetClone(), T)

    End Function

    Private Function ICloneable_Clone() As Object Implements ICloneable.Clone

        Return Me.GetClone()

    End Function

#End Region

#Region " Deleting Business Objects "

    <ComponentModel.EditorBrowsable(EditorBrowsableState.Advanced)> _
    Public Function ContainsDeleted(ByVal item As C) As Boolean

        Return Me.DeletedList.Contains(item)

    End Function

    <ComponentModel.EditorBrowsable(EditorBrowsableState.Advanced)> _
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1002:DoNotExposeGenericLists")> _
    Public ReadOnly Property DeletedList() As ObjectModel.ReadOnlyCollection(Of C)
        Get
            ' A new read-only wrapper over the live deleted list each time, so callers see
            ' later changes but cannot modify the list.
            Return New ObjectModel.ReadOnlyCollection(Of C)(Me.DeletedListInternal)
        End Get
    End Property

    ''' <summary>
    ''' Provide access to the list of all
    ''' deleted business objects
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1002:DoNotExposeGenericLists")> _
    Protected ReadOnly Property DeletedListInternal() As List(Of C)
        Get

            ' If we have not yet created the list then create it
            If Me.m_DeletedList Is Nothing Then
                ' Created lazily, so code reads the list only through this property and never
                ' through the field.
                Me.m_DeletedList = New List(Of C)
            End If

            Return Me.m_DeletedList
        End Get
    End Property

    ''' <summary>
    ''' The deleted list of business objects
    ''' to delete from the data store once the
    ''' root object is saved
    ''' </summary>
    Private m_DeletedList As List(Of C)

    ''' <summary>
    ''' The edit level is synced first, so the delete is recorded in the current snapshot and an
    ''' undo can revert it.
    ''' </summary>
    Private Sub CopyToDeletedList(ByVal businessObject As C)

        ' It's currently being edited so set the right edit level and mark it deleted
        Me.ForceBusinessObjectEditLevel(businessObject)
        If businessObject.IsChild Then
            businessObject.DeleteChild()
        Else
            businessObject.Delete()
        End If

        ' move the business object to the deleted list
        Me.DeletedListInternal.Add(businessObject)
        ' remove event handler to avoid memory leak
        Dim bo As ComponentModel.INotifyPropertyChanged = TryCast(businessObject, ComponentModel.INotifyPropertyChanged)
        If bo IsNot Nothing Then
            RemoveHandler bo.PropertyChanged, AddressOf Me.BusinessObject_PropertyChanged
        End If

    End Sub

    Private Sub UnDeleteBusinesObject(ByVal businesObject As C)

        ' the object is deleted - need to remove from
        ' the deleted list and add to main list
        Me.DeletedListInternal.Remove(businesObject)
        ' Add goes through InsertItem, which overwrites EditLevelAdded, so the value is saved
        ' and put back. The item returns at the end of the list, not at its old position.
        Dim editLevelAdded As Integer = businesObject.EditLevelAdded
        Me.Add(businesObject)
        businesObject.EditLevelAdded = editLevelAdded

    End Sub

    Public Function ReturnAllBusinessObjects() As C()

        ' Live items come first, then deleted ones. The array is a snapshot.
        Dim allObjects As New List(Of C)
        allObjects.AddRange(Me.Items)
        allObjects.AddRange(Me.DeletedList)
        Return allObjects.ToArray()

    End Function

#End Region

#Region " Edit Level Handling "

    Private Sub ForceBusinessObjectEditLevel(ByVal businesObject As C)

        ' Each AcceptChanges or CopyState call must move the child's level one step toward the
        ' list's level, or these loops never end.
        While businesObject.EditLevel > Me.EditLevel
            ' subordinate object is too far ahead
            businesObject.AcceptChanges(Me.EditLevel)
        End While

        While businesObject.EditLevel < Me.EditLevel
            ' subordinate object is too far behind
            businesObject.CopyState(Me.EditLevel)
        End While

    End Sub

    <ComponentModel.EditorBrowsable(EditorBrowsableState.Never)> _
    Protected ReadOnly Property EditLevel() As Integer
        Get
            Return m_EditLevel
        End Get
    End Property

    <ComponentModel.EditorBrowsable(EditorBrowsableState.Never)> _
    Protected Sub ForceEditLevel(ByVal level As Integer)
        If level < 0 Then
            level = 0
        End If
        Me.m_EditLevel = level
    End Sub
#End Region

#End Region

#Region " Binding Support "

    ''' <summary>
    ''' Override this method to handle any changes once a child
    ''' object has been edited to pass this notification up the
    ''' parent object.
    ''' </summary>
    ''' <param name="child">The child that finished its edit operations</param>
    Protected Overridable Sub EditChildComplete(ByVal child As IEditableBusinessObject)

    End Sub

    Private Sub ApplyEditChild(ByVal child As IEditableBusinessObject) Implements IParent.ApplyEditChild
        Me.EditChildComplete(child)
    End Sub

#End Region

#Region " Root/Child Handlers "

    ''' <summary>
    ''' Is this object the root object?
    ''' </summary>
    Protected ReadOnly Property IsChild() As Boolean
        Get
            Return Me.m_IsChild
        End Get
    End Property

    ''' <summary>
    ''' Flag this object as a child object
    ''' </summary>
    Protected Friend Sub MarkAsChild()

        Me.m_IsChild = True

    End Sub

#End Region

#Region " Add And Remove Methods "

    Private m_CompletelyRemoveObject As Boolean

    ''' <summary>
    ''' Throws InvalidCastException if the child is not of type C.
    ''' </summary>
    Private Sub RemoveChild(ByVal child As IEditableBusinessObject) Implements IEditableBusinessObjectCollection.RemoveChild, IParent.RemoveChild

        Me.Remove(DirectCast(child, C))

    End Sub

    Protected Overrides Sub RemoveItem(ByVal index As Integer)

        Dim item As C = Me(index)

        ' when an object is marked as deleted the EditLevel
        ' of the object is pushed to the current edit level
        ' since otherwise the object has no editable properties
        ' so there's no way for it to know that it was deleted
        ' at an EditLevel lower than the last edit

        Dim raiseListChanged As Boolean = Me.RaiseListChangedEvents
        ' Events are muted during the base removal, so exactly one ItemDeleted is raised with
        ' the old index after the item reaches DeletedList.
        Try
            Me.RaiseListChangedEvents = False
            MyBase.RemoveItem(index)
        Finally
            Me.RaiseListChangedEvents = raiseListChanged
        End Try

        ' if we're not supposed to delete the object
        ' then put it into the DeletedList so it will
        ' be deleted on the database
        If Not Me.m_CompletelyRemoveObject Then
            Me.CopyToDeletedList(item)
        End If

        If Me.RaiseListChangedEvents Then
            Me.OnListChanged(New ComponentModel.ListChangedEventArgs(ComponentModel.ListChangedType.ItemDeleted, index))
        End If

    End Sub

    Public Sub RemoveAll()
        Do While Me.Count > 0
            Me.RemoveItem(0)
        Loop
        ' By now the loop has emptied the list, so no item bypasses RemoveItem and the
        ' DeletedList.
        Me.Clear()
    End Sub

    Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As C)

        ' when an object is inserted we assume it is
        ' a new object and so the edit level when it was
        ' added must be set
        Dim child As C = item
        child.SetParent(Me)
        Me.ForceBusinessObjectEditLevel(child)
        ' Recorded so that an undo below this level removes the item completely.
        child.EditLevelAdded = Me.m_EditLevel
        MyBase.InsertItem(index, item)

    End Sub

    Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As C)

        Dim raiseListChanged As Boolean = Me.RaiseListChangedEvents

        ' See if the value is actually changing, or if it's just being re-assigned to the same value.
        Dim ReplacedItem As C = Nothing
        ' Reassigning the same reference is not a replacement, so nothing is sent to
        ' DeletedList.
        If Not Object.ReferenceEquals(Me(index), item) Then _
          ReplacedItem = Me(index)

        Try

            Me.RaiseListChangedEvents = False

            ' when an object is inserted we assume it is
            ' a new object and so the edit level when it was
            ' added must be set
            Dim child As C = item
            child.SetParent(Me)
            Me.ForceBusinessObjectEditLevel(child)
            If Not Object.ReferenceEquals(Me(index), item) Then child.EditLevelAdded = Me.EditLevel
            MyBase.SetItem(index, item)

        Finally

            Me.RaiseListChangedEvents = raiseListChanged

        End Try

        ' if not bypassing deferred deletion, process the deleted item.
        If ReplacedItem IsNot Nothing Then CopyToDeletedList(ReplacedItem)

        If Me.RaiseListChangedEvents Then
            Me.OnListChanged(New ComponentModel.ListChangedEventArgs(ComponentModel.ListChangedType.ItemChanged, index))
        End If

    End Sub

#End Region

#Region " BusinessObject Events "

    ''' <summary>
    ''' Shared, so there is one cache for each closed generic type, that is, one per C.
    ''' </summary>
    Private Shared m_PropertyDescriptors As ComponentModel.PropertyDescriptorCollection

    ''' <summary>
    ''' Redirects a child's PropertyChanged event to the list's ListChanged event.
    ''' </summary>
    ''' <param name="sender">The BusinessObject whose property changed</param>
    ''' <param name="e">The PropertyChangedEventArgs containing the name of the changed property</param>
    Private Sub BusinessObject_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)

        ' A sender that is not in the live list, such as a deleted item, raises no event.
        For i As Integer = 0 To Count - 1
            If ReferenceEquals(Me(i), sender) Then
                Dim pd As ComponentModel.PropertyDescriptor = GetPropertyDescriptor(e.PropertyName)
                If pd IsNot Nothing Then
                    OnListChanged(New ComponentModel.ListChangedEventArgs( _
                        ComponentModel.ListChangedType.ItemChanged, i, pd))
                Else
                    OnListChanged( _
                        New ComponentModel.ListChangedEventArgs( _
                        ComponentModel.ListChangedType.ItemChanged, i))
                End If
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' The match is ordinal and case-sensitive. An unknown name returns Nothing, and the caller
    ''' then raises ItemChanged without a descriptor.
    ''' </summary>
    Private Shared Function GetPropertyDescriptor(ByVal propertyName As String) As ComponentModel.PropertyDescriptor

        If m_PropertyDescriptors Is Nothing Then
            m_PropertyDescriptors = ComponentModel.TypeDescriptor.GetProperties(GetType(C))
        End If

        For Each descriptor As ComponentModel.PropertyDescriptor In m_PropertyDescriptors
            If String.Equals(descriptor.Name, propertyName, StringComparison.Ordinal) Then
                Return descriptor
            End If
        Next

        Return Nothing

    End Function

#End Region

#Region " Clear the side effects of binary serialization "

    <System.Runtime.Serialization.OnDeserialized()> _
    Private Sub OnDeserializedHandler(ByVal context As System.Runtime.Serialization.StreamingContext)

        ' The subclass hook runs before parent links and handlers are restored.
        OnDeserialized(context)

        For Each item As IEditableBusinessObject In Me
            item.SetParent(Me)
            Dim notifyPropertyChanged As ComponentModel.INotifyPropertyChanged = TryCast(item, ComponentModel.INotifyPropertyChanged)
            If notifyPropertyChanged IsNot Nothing Then
                ' handle event if the object allows property change notification
                AddHandler notifyPropertyChanged.PropertyChanged, AddressOf Me.BusinessObject_PropertyChanged
            End If
        Next

        ' Deleted items get their parent back but no PropertyChanged handler, matching
        ' CopyToDeletedList, which detaches it.
        For Each item As IEditableBusinessObject In Me.DeletedList
            item.SetParent(Me)
        Next

    End Sub

    <ComponentModel.EditorBrowsable(EditorBrowsableState.Advanced)> _
    Protected Overridable Sub OnDeserialized(ByVal context As System.Runtime.Serialization.StreamingContext)

    End Sub

#End Region

#Region " Properties "

    <BrowsableAttribute(False)> _
    Public Overridable ReadOnly Property IsSavable() As Boolean _
        Implements IEditableBusinessObjectCollection.IsSavable
        Get

            Return Me.IsDirty AndAlso Me.IsValid

        End Get
    End Property

    ''' <summary>
    ''' Only live items are checked, so an empty list is valid.
    ''' </summary>
    Public Overridable ReadOnly Property IsValid() As Boolean _
        Implements IEditableBusinessObjectCollection.IsValid
        Get
            For Each item As C In Me
                If Not item.IsValid Then Return False
            Next
            Return True
        End Get
    End Property

    Public ReadOnly Property IsDirty() As Boolean _
        Implements IEditableBusinessObjectCollection.IsDirty
        Get

            ' Deleted items that are not new still need a database delete, so they make the
            ' list dirty. Deleted new items do not.
            For Each child As C In Me.DeletedList
                If Not child.IsNew Then
                    Return True
                End If
            Next

            For Each child As C In Me
                If child.IsDirty Then Return True
            Next

            Return False

        End Get
    End Property

#End Region

#Region " Ctor "

    ''' <summary>
    ''' Initialize is overridable and runs from this constructor, before any derived constructor
    ''' body, so derived fields are not yet set when it runs.
    ''' </summary>
    Protected Sub New()
        ' use parameterless constructor to automatically
        ' Initialize to enable defaults, set custom values
        ' (such as Security.CanWriteProperty and AllowNew)
        ' If unsetting a default value, remember to set it, NOT UNSET IT! 
        '   (IE, if CanWriteProperty is true, set it, don't clear it!)
        Me.Initialize()

    End Sub

    ''' <summary>
    ''' Override this method to set up event handlers so user
    ''' code in a partial class can respond to events raised by
    ''' generated code.
    ''' </summary>
    Protected Overridable Sub Initialize()


    End Sub

#End Region

End Class

''' <summary>
''' Marks a field of a class as not undoable
''' </summary>
''' <remarks>
''' Fields marked with this attribute WILL NOT have their values restored when an undo happens
''' </remarks>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
<AttributeUsage(AttributeTargets.Field)> _
Public NotInheritable Class NotUndoableAttribute
    Inherits Attribute
End Class
