' Generic base for item-group lookups. It replaces the inherited lookup forms with a single
' ItemGroupLookupForm and fills that form's data source from the worker's result. After each load
' it reselects the current object, and it relays the form's GroupSelected event as an object
' selection. Start records a non-negative parent group ID before running the lookup.
Imports RALVELIX.PosObjects.Forms
Imports RALVELIX.Common
Imports System.ComponentModel
Imports RALVELIX.Data

Namespace Processes
	Public MustInherit Class ItemGroupLookupProcessControllerBase(Of T As {BusinessObjectBase, IItemGroup})
		Inherits LookupProcessControllerBase(Of T)

		Private m_ItemGroupLookupForm As ItemGroupLookupForm
		''' <summary>
		''' Set only by Start and zero until then.
		''' </summary>
		Private m_ParentGroupID As Integer

		Protected Sub New(ByVal connection As System.Data.IDbConnection, ByVal disposeOfConnection As Boolean)
			MyBase.New(connection, disposeOfConnection)
		End Sub

		Private Sub ItemGroupLookupForm_GroupSelected(ByVal sender As Object, ByVal e As SelectionMadeEventArgs)
			OnObjectSelected(e)
		End Sub

		Protected Overrides Sub OnDataSourceRefreshed(ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
			' A cancelled or failed load leaves the list as it was.
			If e.Cancelled OrElse e.Error IsNot Nothing Then Return

			' The list is cleared before the cast, so a result that is not IEnumerable(Of T)
			' leaves it empty and skips the reselect.
			DataSource.Clear()
			Dim groups As IEnumerable(Of T) = TryCast(e.Result, IEnumerable(Of T))
			If groups Is Nothing Then Return
			DataSource.AddRange(groups)
			' Restores the highlight to SelectedObject after the rows are replaced.
			ItemGroupLookupForm.SelectGroup(SelectedObject)
		End Sub

		Protected Overrides Function ShowLookupForm(ByVal parent As System.Windows.Forms.IWin32Window, ByVal initialSelection As Object) As System.Windows.Forms.DialogResult
			ItemGroupLookupForm.Text = LookupTitle
			ItemGroupLookupForm.DataSource = DataSource
			Return ItemGroupLookupForm.ShowDialog(parent)
		End Function

		Public Sub Start(ByVal parentGroupID As Integer)
			Start(parentGroupID, Nothing)
		End Sub

		Public Sub Start(ByVal parentGroupID As Integer, ByVal parent As System.Windows.Forms.IWin32Window)
			Start(parentGroupID, parent, Nothing)
		End Sub

		Public Sub Start(ByVal parentGroupID As Integer, ByVal parent As System.Windows.Forms.IWin32Window, ByVal initialSelection As IItemGroup)
			' Zero is accepted and negative IDs throw. CType fails for an initialSelection of
			' another item-group type, while Nothing passes through.
			If parentGroupID < 0 Then ExceptionHelper.ThrowCannotBeNegativeArgumentOutOfRangeException("parentGroupID")
			m_ParentGroupID = parentGroupID
			LookupObjects(LookupProcessModes.Default, parent, CType(initialSelection, T))
		End Sub

		''' <summary>
		''' LookupForm and EditableLookupForm both return Nothing; display goes through the
		''' overridden ShowLookupForm and ItemGroupLookupForm instead.
		''' </summary>
		Protected Overrides ReadOnly Property LookupForm() As RALVELIX.Common.Forms.LookupForm
			Get
				Return Nothing
			End Get
		End Property

		Protected Overrides ReadOnly Property EditableLookupForm() As RALVELIX.PosObjects.Forms.EditableObjectLookupForm
			Get
				Return Nothing
			End Get
		End Property

		Protected Overridable ReadOnly Property ItemGroupLookupForm() As RALVELIX.PosObjects.Forms.ItemGroupLookupForm
			Get
				If m_ItemGroupLookupForm Is Nothing Then
					m_ItemGroupLookupForm = New ItemGroupLookupForm
					AddHandler m_ItemGroupLookupForm.GroupSelected, AddressOf ItemGroupLookupForm_GroupSelected
					' Kept out of the taskbar because it is shown as a modal child of the parent
					' window.
					m_ItemGroupLookupForm.ShowInTaskbar = False
					AddDisposableItem(m_ItemGroupLookupForm)
				End If
				Return m_ItemGroupLookupForm
			End Get
		End Property

		Protected Overrides ReadOnly Property LookupColumns() As System.Windows.Forms.DataGridViewColumn()
			Get
				' An empty array, so the base class gets no grid columns from this type.
				Return New System.Windows.Forms.DataGridViewColumn() {}
			End Get
		End Property

		Protected ReadOnly Property ParentGroupID() As Integer
			Get
				Return m_ParentGroupID
			End Get
		End Property
	End Class
End Namespace
