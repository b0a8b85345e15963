Imports System.ComponentModel
Imports System.Diagnostics.CodeAnalysis
Imports System.Diagnostics.CodeAnalysis.SuppressMessageAttribute
Imports System.Runtime.Serialization
Imports RALVELIX.Common
Imports RALVELIX.Data.Validation
Imports System.Security.Permissions

#Region " Business base "

''' <summary>
''' This is a base class from which most business objects
''' will be derived. It inherits from <see cref="T:Csla.Core.UndoableBase" />,
''' which provides the n-level undo capabilities. 
''' </summary>
''' <remarks>
''' See the Business.vb template for more information
''' on how to use this class.
''' </remarks>
<EditorBrowsable(EditorBrowsableState.Never)> _
<Serializable()> _
Public MustInherit Class BusinessObjectBase
	Inherits UndoableBase
	Implements ICloneable
	Implements IDataErrorInfo
	Implements IEditableBusinessObject
	Implements IEditableObject

#Region " Private Fields "

	''' <summary>
	''' These fields are marked NotUndoable. They describe the edit session and the object's
	''' place in a list, and the IEditableObject handlers read them right after an undo.
	''' </summary>
	<NotUndoable()> _
	Private m_BindingEdit As Boolean

	<NotUndoable()> _
	Private m_DisableIEditableObject As Boolean

	<NotUndoable()> _
	Private m_EditLevelAdded As Integer

	<NotUndoable()> _
	Private m_IsChild As Boolean

	''' <summary>
	''' Deletion, new and never-committed state carry no NotUndoable mark, so they take part in
	''' the undo snapshots along with the business fields.
	''' </summary>
	Private m_IsDeleted As Boolean

	Private m_IsNew As Boolean = True

	''' <summary>
	''' Stays True until the first ApplyEdit. A data-binding cancel removes an added row only
	''' while this is still True.
	''' </summary>
	Private m_NeverCommitted As Boolean = True

	''' <summary>
	''' Not serialized, so after deserialization or a binary clone the parent is Nothing until
	''' SetParent is called again. The parent calls in AcceptChangesComplete and the binding
	''' CancelEdit are skipped until then.
	''' </summary>
	<NonSerialized()> _
	<NotUndoable()> _
	Private m_Parent As IParent

	Private m_ValidationRules As ValidationRules

#End Region

#Region " Constructor "

	''' <summary>
	''' Creates a new instance of the object.
	''' </summary>
	<SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors", Justification:="Framework design choice.")> _
	Protected Sub New()

		' Overrides called here run before the derived class's field initializers and
		' constructor body. AddInstanceBusinessRules runs for every instance, while
		' AddBusinessRules runs once per type.
		Me.Initialize()
		Me.AddInstanceBusinessRules()

		' This is a double-checked lock on the Type object. Without the second check, a thread
		' waiting on the lock would add the shared rules again after the first thread
		' finished.
		If Not SharedValidationRules.RulesExistFor(Me.GetType()) Then

			' Lock the type to prevent concurrency issues calling order dependent rules.
			SyncLock Me.GetType()

				' Confirm this is the still the first thread to obtain the lock.
				If Not SharedValidationRules.RulesExistFor(Me.GetType()) Then Me.AddBusinessRules()

			End SyncLock

		End If

	End Sub

#End Region

#Region " Base Overrides "

	''' <summary>
	''' Raised by <see cref="M:Csla.BusinessBase.AcceptChanges" /> after all
	''' object references and state information has
	''' been updated.
	''' </summary>
	Protected Overrides Sub AcceptChangesComplete()

		' The parent is told only after this object's own changes are accepted, and before the
		' base completion runs.
		If Me.Parent IsNot Nothing Then Me.Parent.ApplyEditChild(Me)

		MyBase.AcceptChangesComplete()

	End Sub

#End Region

#Region " Add Business Rules "

	''' <summary>
	''' Allows the addition of instance specific business rules.  Called only
	''' when no shared set of business rules exist for this object type.
	''' </summary>
	Protected Overridable Sub AddInstanceBusinessRules()

	End Sub

	''' <summary>
	''' Override this method to add validation rules
	''' and authorization roles.
	''' </summary>
	Protected Overridable Sub AddBusinessRules()

	End Sub

#End Region

#Region " Apply Edit "

	''' <summary>
	''' Called when committing changes to a child object. Not intended 
	''' to be called by the client (UI) developer.
	''' </summary>
	Public Sub ApplyEdit() Implements ISupportUndo.ApplyEdit

		' Setting NeverCommitted to False stops a later data-binding CancelEdit from removing
		' this object from its parent. At edit level 2 this accepts changes down to level 1.
		Me.m_BindingEdit = False

		Me.m_NeverCommitted = False

		Me.AcceptChanges(Me.EditLevel - 1)

	End Sub

	''' <summary>
	''' Starts an edit on the business object. This
	''' copies state values and fields to allow CancelEdit
	''' or <see cref="T:System.IDisposable.Dispose" /> later.
	''' This also calls BeginEdit on any child
	''' objects.
	''' </summary>
	Public Sub BeginEdit() Implements ISupportUndo.BeginEdit

		' An explicit call always pushes a level. Data binding's BeginEdit is ignored while
		' a binding edit is open.
		Me.CopyState(Me.EditLevel + 1)

	End Sub

#End Region

#Region " Cancel Edit "

	''' <summary>
	''' Used internally to set a child reference when
	''' the child is canceling edits.
	''' </summary>
	Public Sub CancelEdit() Implements ISupportUndo.CancelEdit

		Me.UndoChanges(Me.EditLevel - 1)

	End Sub

#End Region

#Region " Clone "

	''' <summary>
	''' Creates a clone of the object.
	''' </summary>
	''' <returns>
	''' A new object containing the exact data of the original object.
	''' </returns>
	Protected Function Clone() As Object Implements ICloneable.Clone

		Return Me.GetClone()

	End Function

#End Region

#Region " Delete "

	''' <summary>
	''' Marks the object for deletion. Root objects cannot be deleted.  
	''' To remove a root object, call Remove on the root objects collection.
	''' </summary>
	Public Overridable Sub Delete() Implements IEditableBusinessObject.Delete
		' A child must be removed through its parent, which uses DeleteChild. Only a root
		' marks itself deleted here.
		If Me.IsChild Then
			Throw New NotSupportedException(My.Resources.ChildDeleteException)
		End If
		Me.MarkDeleted()
	End Sub

	''' <summary>
	''' Used internally to set a child reference when
	''' the parent is being deleted or has
	''' removed this child.
	''' </summary>
	Friend Sub DeleteChild() Implements IEditableBusinessObject.DeleteChild

		' This is the reverse rule: DeleteChild is only for child objects.
		If Not Me.IsChild Then Throw New NotSupportedException(My.Resources.NoDeleteRootException)

		Me.MarkDeleted()

	End Sub

#End Region

#Region " Get Clone "

	''' <summary>
	''' Creates a clone of the object.
	''' </summary>
	''' <returns>
	''' A new object containing the exact data of the original object.
	''' </returns>
	<EditorBrowsable(EditorBrowsableState.Advanced)> _
	<SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate", Justification:="Design choice.")> _
	Protected Overridable Function GetClone() As Object
		Return Me.BinaryClone()
	End Function

#End Region

#Region " IEditableObject "

	''' <summary>
	''' Begins an edit on an object.
	''' </summary>
	Private Sub System_ComponentModel_IEditableObject_BeginEdit() Implements IEditableObject.BeginEdit

		' Data binding may call BeginEdit many times for one row. Only the first call while no
		' binding edit is open takes a snapshot, so one EndEdit or CancelEdit closes exactly
		' one level.
		If (Not (Me.m_DisableIEditableObject Or Me.m_BindingEdit)) Then
			Me.m_BindingEdit = True
			Me.BeginEdit()
		End If

	End Sub

	''' <summary>
	''' Discards changes since the last <see cref="BeginEdit" />
	''' call.
	''' </summary>
	Private Sub System_ComponentModel_IEditableObject_CancelEdit() Implements IEditableObject.CancelEdit

		' If disabled, do nothing...
		If (Me.m_DisableIEditableObject) Then Return

		' Only act within a data binding edit...
		If (Me.m_BindingEdit) Then

			Me.CancelEdit()

			' This drops a row that binding added and then cancelled. Example: added while the
			' owner was at level 1, so EditLevelAdded is 1. After the cancel EditLevel is 1,
			' and since 1 <= 1 the row is removed.
			If Me.IsNew AndAlso Me.m_NeverCommitted AndAlso Me.EditLevel <= Me.EditLevelAdded AndAlso Me.Parent IsNot Nothing Then

				Me.Parent.RemoveChild(Me)

			End If

		End If

	End Sub

	''' <summary>
	''' Commits changes since the last <see cref="BeginEdit" />
	''' or <see cref="ApplyEdit" /> call.
	''' </summary>
	<SuppressMessage("Microsoft.Design", "CA1033:InterfaceMethodsShouldBeCallableByChildTypes")> _
	Private Sub System_ComponentModel_IEditableObject_EndEdit() Implements IEditableObject.EndEdit

		' If disabled, do nothing...
		If Me.m_DisableIEditableObject Then Return

		' Only act within a data binding edit...
		If Me.m_BindingEdit Then Me.ApplyEdit()

	End Sub

#End Region

#Region " Initialize "

	''' <summary>
	''' Override this method to set up event handlers so user
	''' code in a partial class can respond to events raised by
	''' generated code.
	''' </summary>
	Protected Overridable Sub Initialize()

	End Sub

#End Region

#Region " Mark as Child "

	''' <summary>
	''' Used internally to indicate that this object is a child.
	''' </summary>
	Protected Friend Sub MarkAsChild() Implements IEditableBusinessObject.MarkAsChild

		' Nothing shown ever clears this flag once it is set.
		Me.m_IsChild = True

	End Sub

#End Region

#Region " Mark Deleted "

	''' <summary>
	''' Marks the object deleted and its state as Modified.
	''' </summary>
	Protected Sub MarkDeleted()

		' IsNew is left as it is. A new object marked deleted stays new.
		Me.m_IsDeleted = True

		Me.MarkAsModified()

	End Sub

#End Region

#Region " Mark New "

	''' <summary>
	''' Marks the object and its state as New.
	''' </summary>
	''' <remarks>
	''' Generally called by a parent object when
	''' creating a child as part of DataPortal_Create.
	''' </remarks>
	Protected Friend Overridable Sub MarkNew()

		' Clears any deletion mark, so a reused object is not both new and deleted.
		Me.m_IsNew = True

		Me.m_IsDeleted = False

		Me.MarkAsModified()

	End Sub

#End Region

#Region " Mark Old "

	''' <summary>
	''' Marks the object and its state as old.
	''' </summary>
	Protected Friend Overridable Sub MarkOld()

		Me.m_IsNew = False

		Me.MarkAsClean()

	End Sub

#End Region

#Region " OnDeserialized "

	<OnDeserialized()> _
	Private Sub OnDeserializedHandler(ByVal context As StreamingContext)

		' Deserialization does not run the constructor, so the rule setup from New is repeated
		' here after the derived hook.
		Me.OnDeserialized(context)

		Me.ValidationRules.SetTarget(Me)

		Me.AddInstanceBusinessRules()

		If Not SharedValidationRules.RulesExistFor(Me.GetType()) Then

			SyncLock Me.GetType()

				If Not SharedValidationRules.RulesExistFor(Me.GetType()) Then Me.AddBusinessRules()

			End SyncLock

		End If

	End Sub

	''' <summary>
	''' This method is called on a newly deserialized object
	''' after deserialization is complete.
	''' </summary>
	<EditorBrowsable(EditorBrowsableState.Advanced)> _
	Protected Overridable Sub OnDeserialized(ByVal context As StreamingContext)

	End Sub

#End Region

#Region " OnPropertyChanged "

	''' <summary>
	''' Checks the specified property.  Poll the validation rules for the property
	''' and mark the object as Modified.
	''' </summary>
	''' <param name="propertyName">Name of the property.</param>
	Protected Overrides Sub OnPropertyChanged(ByVal propertyName As String)

		' Rules are checked before the object is marked modified and before the base raises
		' the change. Handlers of that change then see the updated broken rules.
		Me.ValidationRules.CheckRules(propertyName)

		Me.MarkAsModified(True)

		MyBase.OnPropertyChanged(propertyName)

	End Sub

#End Region

#Region " SetParent "

	''' <summary>
	''' Used internally to set a child reference to the current parent.
	''' </summary>
	''' <paramref name="parent">Parent to which this object will be assigned.</paramref>
	Friend Sub SetParent(ByVal parent As IParent) Implements IEditableBusinessObject.SetParent

		' Nothing is accepted and detaches the object from its parent.
		Me.m_Parent = parent

	End Sub

#End Region

#Region " Undo Changes "

	''' <summary>
	''' Raised by <see cref="M:Csla.BusinessBase.UndoChanges" /> after
	''' all object references and state values have
	''' been restored to their previous values.
	''' </summary>
	Protected Overrides Sub UndoChangesComplete()

		Me.m_BindingEdit = False

		' The rules field is not marked NotUndoable, so after an undo the rules object is
		' bound to this instance again and the rules are re-added the same way as in the
		' constructor.
		Me.ValidationRules.SetTarget(Me)

		Me.AddInstanceBusinessRules()

		If Not SharedValidationRules.RulesExistFor(Me.GetType()) Then

			SyncLock Me.GetType()

				If Not SharedValidationRules.RulesExistFor(Me.GetType()) Then Me.AddBusinessRules()

			End SyncLock

		End If

		' Many fields may have been restored at once, so one unnamed change is raised instead
		' of one per property.
		Me.OnUnknownPropertyChanged()

		MyBase.UndoChangesComplete()

	End Sub

#End Region

#Region " Properties "

	''' <summary>
	''' Gets the broken rules collection for this object.
	''' </summary>
	<EditorBrowsable(EditorBrowsableState.Advanced)> _
	<Browsable(False)> _
	Public Overridable ReadOnly Property BrokenRulesCollection() As BrokenRulesCollection
		Get
			Return Me.ValidationRules.GetBrokenRules()
		End Get
	End Property

	''' <summary>
	''' Gets or sets a value indicating whether this <see cref="BusinessObjectBase" />
	''' ignores the <see cref="IEditableObject" /> calls made by data binding.
	''' </summary>
	''' <value>
	''' <c>true</c> if this <see cref="BusinessObjectBase" />
	''' ignores data binding events raised through <see cref="IEditableObject" />;
	''' otherwise, <c>false</c>.
	''' </value>
	<EditorBrowsable(EditorBrowsableState.Advanced)> _
	Protected Property DisableIEditableObject() As Boolean
		Get
			Return Me.m_DisableIEditableObject
		End Get
		Set(ByVal value As Boolean)
			Me.m_DisableIEditableObject = value
		End Set
	End Property

	''' <summary>
	''' Used internally to get the edit level when the child
	''' was added to the collection.
	''' </summary>
	Friend Property EditLevelAdded() As Integer Implements IEditableBusinessObject.EditLevelAdded
		Get
			Return Me.m_EditLevelAdded
		End Get
		Set(ByVal value As Integer)
			Me.m_EditLevelAdded = value
		End Set
	End Property

	''' <summary>
	''' Returns a string that represents
	''' all the broken rules (including warnings and
	''' information messages).
	''' </summary>
	Private ReadOnly Property Error_Exception() As String Implements IDataErrorInfo.Error
		Get
			' Check to see if there are broken rules and return the error message
			If Me.IsValid Then Return String.Empty

			' Gives an empty string while the object is valid. Otherwise only messages of
			' Error severity are included.
			Return Me.ValidationRules.GetBrokenRules().ToString(RuleSeverity.Error)
		End Get
	End Property

	''' <summary>
	''' Returns <see cref="P:Csla.BusinessBase.EditLevel" />.
	''' </summary>
	Private ReadOnly Property IEditableBusinessObject_EditLevel() As Integer Implements IEditableBusinessObject.EditLevel

		Get

			Return Me.EditLevel

		End Get

	End Property

	''' <summary>
	''' Indicates whether this is a child object.
	''' </summary>
	Protected Friend ReadOnly Property IsChild() As Boolean Implements IEditableBusinessObject.IsChild

		Get

			Return Me.m_IsChild

		End Get

	End Property

	''' <summary>
	''' Indicates whether the object is marked for deletion.
	''' </summary>
	<Browsable(False)> _
	Public ReadOnly Property IsDeleted() As Boolean Implements IEditableBusinessObject.IsDeleted

		Get

			Return Me.m_IsDeleted

		End Get

	End Property

	''' <summary>
	''' Always returns the value of <see cref="M:Csla.BusinessBase.Modified" />.
	''' </summary>
	''' <value>The default value is <c>false</c>.</value>
	<EditorBrowsable(EditorBrowsableState.Never)> _
	<Obsolete("Use Modified instead.", True)> _
	Public Overridable ReadOnly Property IsDirty() As Boolean Implements IEditableBusinessObject.IsDirty

		Get

			' Obsolete with error set to True, so direct use fails to compile. It is still
			' reachable through IEditableBusinessObject.
			Return Me.Modified

		End Get

	End Property

	''' <summary>
	''' Indicates whether this object is new.
	''' </summary>
	<Browsable(False)> _
	Public ReadOnly Property IsNew() As Boolean Implements IEditableBusinessObject.IsNew

		Get

			Return Me.m_IsNew

		End Get

	End Property

	''' <summary>
	''' Gets a value indicating whether this object is both valid and changed.
	''' </summary>
	''' <value>The default value is <c>false</c>.</value>
	<Browsable(False)> _
	Public Overridable ReadOnly Property IsSavable() As Boolean Implements IEditableBusinessObject.IsSavable

		Get

			' An object that is modified but has a broken rule is not savable. Neither is a
			' valid object with no changes.
			Return (Me.Modified AndAlso Me.IsValid)

		End Get

	End Property

	''' <summary>
	''' Returns <c>true</c> if there are
	''' no broken rules.
	''' </summary>
	<Browsable(False)> _
	Public Overridable ReadOnly Property IsValid() As Boolean Implements IEditableBusinessObject.IsValid

		Get

			Return Me.ValidationRules.IsValid()

		End Get

	End Property

	''' <summary>
	''' Get the error information about a specific property.
	''' </summary>
	''' <param name="columnName">Name of the property</param>
	Private ReadOnly Property Item_Exception(ByVal columnName As String) As String Implements IDataErrorInfo.Item
		Get
			' Check to see if there is a Rule for this property and return the error message
			If Me.IsValid Then Return String.Empty

			' Only the first broken rule for the column is reported. A column with no broken
			' rule gives an empty string.
			Dim ruleBase As RALVELIX.Data.Validation.BrokenRule = _
				Me.ValidationRules.GetBrokenRules().GetFirstBrokenRule(columnName)

			If ruleBase Is Nothing Then Return String.Empty

			Return ruleBase.Description
		End Get
	End Property

	''' <summary>
	''' Indicates whether the object has been modified.
	''' </summary>
	<EditorBrowsable(EditorBrowsableState.Advanced)> _
	Public Overrides ReadOnly Property Modified() As Boolean
		Get
			Return MyBase.Modified
		End Get
	End Property

	''' <summary>
	''' Gets a reference to the current parent object.
	''' </summary>
	<EditorBrowsable(EditorBrowsableState.Advanced)> _
	Protected ReadOnly Property Parent() As IParent

		Get

			Return Me.m_Parent

		End Get

	End Property

	''' <summary>
	''' Gets the validation rules object for this object.
	''' May reference a shared rules object or an instance-
	''' specific rules object. The rules object is created
	''' on first use.
	''' </summary>
	Protected ReadOnly Property ValidationRules() As ValidationRules

		Get

			' Created on first access, so the constructor, deserialization and undo all find a
			' rules object even before any rule is added.
			If Me.m_ValidationRules Is Nothing Then Me.m_ValidationRules = New ValidationRules(Me)

			Return Me.m_ValidationRules

		End Get

	End Property

#End Region

End Class

#End Region
