Imports System.ComponentModel
Imports System.Diagnostics.CodeAnalysis
Imports System.Diagnostics.CodeAnalysis.SuppressMessageAttribute
Imports System.Security.Permissions
Imports RALVELIX.Common

#Region " Business collection base "

''' <summary>
''' This is a base class from which most business collections
''' will be derived. It inherits from BusinessObjectListBase,
''' which implements <see cref="T:System.ComponentModel.IBindingList" />.
''' </summary>
''' <remarks>
''' See the Business.vb template for more information
''' on how to use this class.
''' </remarks>
<Serializable()> _
<SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId:="C", Justification:="Best practices dictate that Generic identifiers should be a single letter.")> _
<SuppressMessage("Microsoft.Naming", "CA1710:IdentifiersShouldHaveCorrectSuffix", Justification:="This is the same as the parent class.")> _
<SuppressMessage("Microsoft.Naming", "CA1715:IdentifiersShouldHaveCorrectPrefix", MessageId:="T", Justification:="T is already being used.")> _
<EditorBrowsable(EditorBrowsableState.Never)> _
<SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId:="P", Justification:="Best practices dictate that Generic identifiers should be a single letter.")> _
<SuppressMessage("Microsoft.Design", "CA1005:AvoidExcessiveParametersOnGenericTypes", Justification:="This is a base class that will not be used much on its own.")> _
Public MustInherit Class BusinessObjectChildListBase(Of T As BusinessObjectListBase(Of T, C), P As BusinessObjectBase, C As IEditableBusinessObject)
	Inherits BusinessObjectListBase(Of T, C)

#Region " Private Fields "

	''' <summary>
	''' The owner is kept out of undo snapshots, so undoing the list never changes which object
	''' it belongs to.
	''' </summary>
	<NotUndoable()> _
	Private m_Owner As P

#End Region

#Region " Constructor "

	''' <summary>
	''' Creates a new instance of the object.
	''' </summary>
	''' <param name="owner">The parent object to which the list belongs.</param>
	Protected Sub New(ByVal owner As P)

		' The owner is checked before its EditLevel is read. The list then starts at the
		' owner's level so that list and owner snapshots stay in step.
		If owner Is Nothing Then

			ExceptionHelper.ThrowNullObjectArgumentNullException("owner", GetType(P))

		End If

		' Set the root object.
		Me.m_Owner = owner

		' Set the edit level of the binding list to the same as the owner object.
		Me.ForceEditLevel(owner.EditLevel)

		' A list built with an owner is always a child.
		Me.MarkAsChild()

	End Sub

#End Region

#Region " Base Overrides "

	''' <summary>
	''' Inserts a new item into the list.
	''' </summary>
	''' <param name="index">The index at which item should be inserted.</param>
	''' <param name="item">The item to be inserted into the list.</param>
	Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As C)

		' Nothing is rejected because MarkAsChild is called on every item.
		If item Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("item", GetType(C))

		item.MarkAsChild()

		' Items that implement IEditableBusinessObject without deriving from
		' BusinessObjectBase get no EditLevelAdded. A binding cancel on them never removes
		' them from the list.
		Dim child As BusinessObjectBase = TryCast(CObj(item), BusinessObjectBase)

		' Records the owner's edit level at insert. Example: inserted at owner level 2, so a
		' binding cancel that brings the row back to level 2 or lower removes it while it is
		' still new.
		If child IsNot Nothing Then child.EditLevelAdded = Me.Owner.EditLevel

		MyBase.InsertItem(index, item)

	End Sub

	''' <summary>
	''' Replaces the item at the specified index with the specified item.
	''' </summary>
	''' <param name="index">The zero-based index of the item to replace.</param>
	''' <param name="item">The new value for the item at the specified index.</param>
	Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As C)

		If item Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("item", GetType(C))

		item.MarkAsChild()

		Dim child As BusinessObjectBase = TryCast(CObj(item), BusinessObjectBase)

		' Only the new item is stamped. The item being replaced is not changed here.
		If child IsNot Nothing Then child.EditLevelAdded = Me.Owner.EditLevel

		MyBase.SetItem(index, item)

	End Sub

#End Region

#Region " Properties "

	''' <summary>
	''' Gets a reference to the owner object.
	''' </summary>
	Protected ReadOnly Property Owner() As P

		Get

			Return Me.m_Owner

		End Get

	End Property

#End Region

End Class

#End Region
