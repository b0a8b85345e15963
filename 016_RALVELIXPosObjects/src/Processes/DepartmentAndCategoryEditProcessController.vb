' Runs a modal editor for departments and categories. Start loads both lists on a background
' worker and then shows the main form bound to them. The form's add, edit, delete and selection
' events come back to the overridable On methods here, which confirm each change in a dialog and
' save it through the matching data layer. The category view is filtered to the department
' selected in the form, and the filter is reapplied when that selection changes. Forms, data
' layers, the worker and the department lookup are created lazily and registered with
' AddDisposableItem, and each database call made here is taken under one shared lock.
Imports RALVELIX.PosObjects.Extensions
Imports RALVELIX.PosObjects.DataAccess
Imports RALVELIX.PosObjects.Forms
Imports RALVELIX.PosObjects.Processes
Imports RALVELIX.Common
Imports RALVELIX.Data
Imports System.ComponentModel
Imports System.Collections.Generic

Namespace Processes
	Public Class DepartmentAndCategoryEditProcessController
		Inherits SqlDataLayerBase

		''' <summary>
		''' View of all loaded categories; its FilterPredicate, set in the constructor, narrows what
		''' the form shows to the selected department.
		''' </summary>
		Private m_Categories As RalvelixBindingListView(Of Category)
		Private m_CategoryDataLayer As CategoryDataLayer
		''' <summary>
		''' Guards the shared Connection: the worker thread and the UI-thread handlers all take it
		''' before touching a data layer or the lookup process.
		''' </summary>
		Private ReadOnly m_ConnectionLock As New Object
		''' <summary>
		''' Created on first use by DataThread, which also wires its DoWork and RunWorkerCompleted
		''' handlers.
		''' </summary>
		Private m_DataThread As BackgroundWorker
		Private m_DepartmentAndCategoryPropertiesForm As DepartmentAndCategoryPropertiesForm
		Private m_DepartmentDataLayer As DepartmentDataLayer
		Private m_DepartmentLookupProcess As DepartmentLookupProcessController
		Private m_Departments As RalvelixBindingListView(Of Department)
		Private m_ItemGroupPropertiesForm As ItemGroupPropertiesForm

		''' <summary>
		''' The DatabaseConnection overloads build an IDbConnection with CreateDbConnection, and all
		''' overloads end in the base constructor, which receives disposeOfConnection.
		''' </summary>
		Public Sub New(ByVal connection As RALVELIX.Common.DatabaseConnection)
			Me.New(connection, True)
		End Sub

		Public Sub New(ByVal connection As RALVELIX.Common.DatabaseConnection, ByVal disposeOfConnection As Boolean)
			Me.New(connection.CreateDbConnection, disposeOfConnection)
		End Sub

		Public Sub New(ByVal connection As System.Data.IDbConnection)
			Me.New(connection, True)
		End Sub

		Public Sub New(ByVal connection As System.Data.IDbConnection, ByVal disposeOfConnection As Boolean)
			MyBase.New(connection, disposeOfConnection)
			' Both lists start empty and are filled only when the worker completes.
			m_Categories = New RalvelixBindingListView(Of Category)(New BusinessObjectCollection(Of Category))
			m_Categories.FilterPredicate = AddressOf FilterCategories
			m_Departments = New RalvelixBindingListView(Of Department)(New BusinessObjectCollection(Of Department))
		End Sub

		''' <summary>
		''' Runs on the worker thread, so OnRefreshingDataSource must not touch any form.
		''' </summary>
		Private Sub DataThread_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
			OnRefreshingDataSource(e)
		End Sub

		''' <summary>
		''' BackgroundWorker raises this on the thread that called RunWorkerAsync, which is the UI
		''' thread when Start is called from a form.
		''' </summary>
		Private Sub DataThread_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
			OnDataSourceRefreshed(e)
		End Sub

		''' <summary>
		''' The private handlers only forward to the overridable On methods, so a subclass changes
		''' behaviour by overriding those and not by rewiring events.
		''' </summary>
		Private Sub DepartmentAndCategoryPropertiesForm_AddingCategory(ByVal sender As Object, ByVal e As LookupChildItemGroupEventArgs)
			OnAddingCategory(e)
		End Sub

		Private Sub DepartmentAndCategoryPropertiesForm_AddingDepartment(ByVal sender As Object, ByVal e As LookupEventArgs(Of Department))
			OnAddingDepartment(e)
		End Sub

		Private Sub DepartmentAndCategoryPropertiesForm_DeletingCategory(ByVal sender As Object, ByVal e As ValidationEventArgs(Of Category))
			OnDeletingCategory(e)
		End Sub

		Private Sub DepartmentAndCategoryPropertiesForm_DeletingDepartment(ByVal sender As Object, ByVal e As ValidationEventArgs(Of Department))
			OnDeletingDepartment(e)
		End Sub

		Private Sub DepartmentAndCategoryPropertiesForm_EditingCategory(ByVal sender As Object, ByVal e As SavingEventArgs(Of Category))
			OnEditingCategory(e)
		End Sub

		Private Sub DepartmentAndCategoryPropertiesForm_EditingDepartment(ByVal sender As Object, ByVal e As SavingEventArgs(Of Department))
			OnEditingDepartment(e)
		End Sub

		Private Sub DepartmentAndCategoryPropertiesForm_SelectedCategoryChanged(ByVal sender As Object, ByVal e As System.EventArgs)
			OnSelectedCategoryChanged(e)
		End Sub

		Private Sub DepartmentAndCategoryPropertiesForm_SelectedDepartmentChanged(ByVal sender As Object, ByVal e As EventArgs)
			OnSelectedDepartmentChanged(e)
		End Sub

		Private Sub ItemGroupPropertiesForm_ResolvingItemGroup(ByVal sender As Object, ByVal e As LookupItemGroupEventArgs)
			OnResolvingItemGroup(e)
		End Sub

		Private Sub ItemGroupPropertiesForm_SelectingParent(ByVal sender As Object, ByVal e As LookupItemGroupEventArgs)
			OnSelectingParent(e)
		End Sub

		Private Sub ItemGroupPropertiesForm_ValidatingItemGroup(ByVal sender As Object, ByVal e As ItemGroupValidationEventArgs)
			OnValidatingItemGroup(e)
		End Sub

		''' <summary>
		''' A new category is bound to its parent department ID when it is created.
		''' </summary>
		Protected Overridable Function CreateNewCategory(ByVal departmentID As Integer) As Category
			Return New Category(departmentID)
		End Function

		Protected Overridable Function CreateNewDepartment() As Department
			Return New Department
		End Function

		''' <summary>
		''' A category passes only if it is not Nothing, has a non-zero DepartmentId and matches the
		''' selected department's ID. For example, with department 5 selected, a category with
		''' DepartmentId 5 is shown and categories with 0 or 7 are hidden. With no department
		''' selected, every category is hidden. Reading DepartmentAndCategoryPropertiesForm here
		''' creates and wires the form if it does not exist yet.
		''' </summary>
		Protected Overridable Function FilterCategories(ByVal category As Category) As Boolean
			If category IsNot Nothing AndAlso category.DepartmentId <> 0 AndAlso DepartmentAndCategoryPropertiesForm.SelectedDepartment IsNot Nothing AndAlso category.DepartmentId = DepartmentAndCategoryPropertiesForm.SelectedDepartment.ID Then Return True
			Return False
		End Function

		Protected Overridable Sub OnAddingCategory(ByVal e As LookupChildItemGroupEventArgs)
			If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupEventArgs(Of Category)))
			' ParentGroupID from the form is used as the new category's department.
			Dim category As Category = CreateNewCategory(e.ParentGroupID)
			Dim result As System.Windows.Forms.DialogResult = ShowItemGroupPropertiesForm(My.Resources.Resources.Category, category, DepartmentAndCategoryPropertiesForm)
			' A cancelled dialog returns without touching e.Result and without setting any cancel
			' flag, so the form receives no new category.
			If result <> DialogResult.OK Then Return
			SyncLock m_ConnectionLock
				' The object returned by SaveBusinessObject, not the one edited in the dialog, is
				' passed back in e.Result.
				category = CategoryDataLayer.SaveBusinessObject(category)
			End SyncLock
			e.Result = category
		End Sub

		Protected Overridable Sub OnAddingDepartment(ByVal e As LookupEventArgs(Of Department))
			If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupEventArgs(Of Department)))
			Dim department As Department = CreateNewDepartment()
			Dim result As DialogResult = ShowItemGroupPropertiesForm(My.Resources.Resources.Department, department, DepartmentAndCategoryPropertiesForm)
			If result <> DialogResult.OK Then Return
			SyncLock m_ConnectionLock
				department = DepartmentDataLayer.SaveBusinessObject(department)
			End SyncLock
			e.Result = department
		End Sub

		Protected Overridable Sub OnDeletingCategory(ByVal e As ValidationEventArgs(Of Category))
			If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(ValidationEventArgs(Of Category)))
			' Button2 (No) is the default button, so pressing Enter does not delete.
			Dim result As DialogResult = RALVELIX.Common.RalvelixMessageBox.Show(My.Resources.Resources.DeleteCategoryPrompt, My.Resources.Resources.DeleteCategory, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question, System.Windows.Forms.MessageBoxDefaultButton.Button2)
			If result <> DialogResult.Yes Then e.Cancel = True : Return
			' Delete is called on the object first, and SaveBusinessObject is then called with it,
			' so the removal is written through the data layer's save path.
			e.ValidationObject.Delete()
			SyncLock m_ConnectionLock
				CategoryDataLayer.SaveBusinessObject(e.ValidationObject)
			End SyncLock
		End Sub

		''' <summary>
		''' Follows the same confirm, Delete and save order as OnDeletingCategory; declining sets
		''' e.Cancel so the form keeps the department.
		''' </summary>
		Protected Overridable Sub OnDeletingDepartment(ByVal e As ValidationEventArgs(Of Department))
			If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(ValidationEventArgs(Of Department)))
			Dim result As DialogResult = RALVELIX.Common.RalvelixMessageBox.Show(My.Resources.Resources.DeleteDepartmentPrompt, My.Resources.Resources.DeleteDepartment, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question, System.Windows.Forms.MessageBoxDefaultButton.Button2)
			If result <> DialogResult.Yes Then e.Cancel = True : Return
			e.ValidationObject.Delete()
			SyncLock m_ConnectionLock
				DepartmentDataLayer.SaveBusinessObject(e.ValidationObject)
			End SyncLock
		End Sub

		Protected Overridable Sub OnEditingCategory(ByVal e As SavingEventArgs(Of Category))
			If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(SavingEventArgs(Of Category)))
			' A missing item returns without setting Cancel.
			If e.Item Is Nothing Then Return
			' The dialog edits a clone, so cancelling leaves the form's original item unchanged;
			' only a saved clone replaces e.Item.
			Dim category As Category = e.Item.Clone
			Dim result As System.Windows.Forms.DialogResult = ShowItemGroupPropertiesForm(My.Resources.Resources.Category, category, DepartmentAndCategoryPropertiesForm)
			If result <> DialogResult.OK Then e.Cancel = True : Return
			SyncLock m_ConnectionLock
				category = Me.CategoryDataLayer.SaveBusinessObject(category)
			End SyncLock
			e.Item = category
		End Sub

		''' <summary>
		''' Works like OnEditingCategory: the department is cloned, edited in the dialog, saved on
		''' OK and written back into e.Item.
		''' </summary>
		Protected Overridable Sub OnEditingDepartment(ByVal e As SavingEventArgs(Of Department))
			If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(SavingEventArgs(Of Department)))
			If e.Item Is Nothing Then Return
			Dim department As Department = e.Item.Clone
			Dim result As System.Windows.Forms.DialogResult = ShowItemGroupPropertiesForm(My.Resources.Resources.Department, department, DepartmentAndCategoryPropertiesForm)
			If result <> DialogResult.OK Then e.Cancel = True : Return
			SyncLock m_ConnectionLock
				department = Me.DepartmentDataLayer.SaveBusinessObject(department)
			End SyncLock
			e.Item = department
		End Sub

		Protected Overridable Sub OnDataSourceRefreshed(ByVal e As RunWorkerCompletedEventArgs)
			' On cancel or a failed load both lists keep their old contents. Otherwise they are
			' cleared first, so a bad result leaves them empty, or throws below.
			If e.Cancelled OrElse e.Error IsNot Nothing Then Return
			Categories.Clear()
			Departments.Clear()
			Dim categoryList As IEnumerable(Of Category)
			Dim departmentList As IEnumerable(Of Department)

			Dim result As Object() = TryCast(e.Result, Object())
			If result Is Nothing Then ExceptionHelper.ThrowExpectingTypeArgumentException("Result", GetType(Object()))

			' Index 0 holds departments and index 1 holds categories, the order in which
			' OnRefreshingDataSource builds the array; a slot of the wrong type is skipped,
			' leaving that list empty.
			departmentList = TryCast(result(0), IEnumerable(Of Department))
			If departmentList IsNot Nothing Then Departments.AddRange(departmentList)
			categoryList = TryCast(result(1), IEnumerable(Of Category))
			If categoryList IsNot Nothing Then Categories.AddRange(categoryList)
		End Sub

		Protected Overridable Sub OnRefreshingDataSource(ByVal e As DoWorkEventArgs)
			SyncLock m_ConnectionLock
				' Both lists are read in one hold of the lock, and their positions in the array
				' must match what OnDataSourceRefreshed reads back.
				e.Result = New Object() {DepartmentDataLayer.ListBusinessObjects, CategoryDataLayer.ListBusinessObjects}
			End SyncLock
		End Sub

		Protected Overridable Sub OnResolvingItemGroup(ByVal e As LookupItemGroupEventArgs)
			SyncLock m_ConnectionLock
				' Group level 0 resolves a department; any other level, for example 1, is looked
				' up as a category.
				If e.GroupLevel = 0 Then
					e.Result = DepartmentDataLayer.GetSingle(e.Key)
				Else
					e.Result = CategoryDataLayer.GetSingle(e.Key)
				End If
			End SyncLock
		End Sub

		Protected Overridable Sub OnSelectedCategoryChanged(ByVal e As EventArgs)
		End Sub

		''' <summary>
		''' Reruns FilterCategories over the full category list so that only the newly selected
		''' department's categories are visible.
		''' </summary>
		Protected Overridable Sub OnSelectedDepartmentChanged(ByVal e As EventArgs)
			Categories.ApplyFilter()
		End Sub

		Protected Overridable Sub OnSelectingParent(ByVal e As LookupItemGroupEventArgs)
			' Only a level 1 group, a category, has a parent to pick. For other levels e.Result is
			' left unchanged.
			If e.GroupLevel <> 1 Then Return
			SyncLock m_ConnectionLock
				' The lookup dialog is owned by the item group form that is open at this point;
				' its SelectedObject is read after the call returns.
				DepartmentLookupProcess.LookupObjects(Me.ItemGroupPropertiesForm)
			End SyncLock
			e.Result = DepartmentLookupProcess.SelectedObject
		End Sub

		''' <summary>
		''' RunWorkerAsync returns at once, so Start shows the main form while the lists are still
		''' loading and they fill in when the worker completes.
		''' </summary>
		Protected Overridable Sub OnStart()
			RefreshDataSource()
		End Sub

		Protected Overridable Sub OnValidatingItemGroup(ByVal e As ItemGroupValidationEventArgs)
			If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(ItemGroupValidationEventArgs))
			' Category codes are compared with the default ordinal, case-sensitive String.Equals,
			' so changing "ab" to "AB" still triggers a database check. An unchanged code skips
			' the query.
			If TypeOf e.ValidationObject Is Category AndAlso Not String.Equals(e.OriginalCode, e.ValidationObject.Code) Then
				Dim categoryCodeExists As Boolean
				SyncLock m_ConnectionLock
					categoryCodeExists = CategoryDataLayer.CategoryCodeExists(e.ValidationObject.Code)
				End SyncLock
				If categoryCodeExists Then
					RALVELIX.Common.RalvelixMessageBox.Show(My.Resources.Resources.CodeMustBeUnique, My.Resources.Resources.Category, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
					e.Cancel = True
				End If
			ElseIf TypeOf e.ValidationObject Is Department Then
				Dim departmentCodeExists As Boolean
				Dim departmentNameExists As Boolean
				SyncLock m_ConnectionLock
					' Department code and name are compared ignoring case in the current culture,
					' so "ab" to "AB" counts as unchanged and is not queried. Each check runs only
					' for the field that changed.
					If Not String.Equals(e.OriginalCode, e.ValidationObject.Code, StringComparison.CurrentCultureIgnoreCase) Then departmentCodeExists = DepartmentDataLayer.DepartmentCodeExists(e.ValidationObject.Code)
					If Not String.Equals(e.OriginalName, e.ValidationObject.Name, StringComparison.CurrentCultureIgnoreCase) Then departmentNameExists = DepartmentDataLayer.DepartmentNameExists(e.ValidationObject.Name)
				End SyncLock
				' One shared message covers a duplicate code or a duplicate name, and either one
				' cancels the save.
				If departmentCodeExists OrElse departmentNameExists Then
					RALVELIX.Common.RalvelixMessageBox.Show(My.Resources.Resources.DepartmentNameAndCodeMustBeUnique, My.Resources.Resources.Department, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
					e.Cancel = True
				End If
			End If
		End Sub

		Protected Sub RefreshDataSource()
			' A refresh requested while a load is still running is dropped, not queued.
			If DataThread.IsBusy Then Return
			DataThread.RunWorkerAsync()
		End Sub

		Protected Overridable Function ShowDepartmentAndCategoryPropertiesForm(ByVal parent As System.Windows.Forms.IWin32Window) As DialogResult
			' The data sources are reassigned on every show, so the same two lists are bound each
			' time the form is reused.
			DepartmentAndCategoryPropertiesForm.CategoryDataSource = Categories
			DepartmentAndCategoryPropertiesForm.DepartmentDataSource = Departments
			Return DepartmentAndCategoryPropertiesForm.ShowDialog(parent)
		End Function

		''' <summary>
		''' One ItemGroupPropertiesForm instance is reused for departments and categories; the title
		''' and group are reset before each ShowDialog.
		''' </summary>
		Protected Overridable Function ShowItemGroupPropertiesForm(ByVal title As String, ByVal group As IItemGroup, ByVal parent As System.Windows.Forms.IWin32Window) As DialogResult
			If String.IsNullOrEmpty(title) Then ExceptionHelper.ThrowCannotBeNullOrEmptyStringArgumentException("title")
			If group Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("group", GetType(IItemGroup))
			ItemGroupPropertiesForm.Text = title
			ItemGroupPropertiesForm.Group = group
			Return ItemGroupPropertiesForm.ShowDialog(parent)
		End Function

		Public Sub Start()
			Start(Nothing)
		End Sub

		Public Sub Start(ByVal parent As System.Windows.Forms.IWin32Window)
			OnStart()
			ShowDepartmentAndCategoryPropertiesForm(parent)
		End Sub

		''' <summary>
		''' Called once from the DepartmentAndCategoryPropertiesForm getter when the form is first
		''' created; calling it again on the same form would add each handler a second time.
		''' </summary>
		Protected Overridable Sub WireDepartmentAndCategoryPropertiesForm(ByVal form As DepartmentAndCategoryPropertiesForm)
			If form Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("form", GetType(DepartmentAndCategoryPropertiesForm))
			AddHandler form.AddingCategory, AddressOf DepartmentAndCategoryPropertiesForm_AddingCategory
			AddHandler form.AddingDepartment, AddressOf DepartmentAndCategoryPropertiesForm_AddingDepartment
			AddHandler form.DeletingCategory, AddressOf DepartmentAndCategoryPropertiesForm_DeletingCategory
			AddHandler form.DeletingDepartment, AddressOf DepartmentAndCategoryPropertiesForm_DeletingDepartment
			AddHandler form.EditingCategory, AddressOf DepartmentAndCategoryPropertiesForm_EditingCategory
			AddHandler form.EditingDepartment, AddressOf DepartmentAndCategoryPropertiesForm_EditingDepartment
			AddHandler form.SelectedCategoryChanged, AddressOf DepartmentAndCategoryPropertiesForm_SelectedCategoryChanged
			AddHandler form.SelectedDepartmentChanged, AddressOf DepartmentAndCategoryPropertiesForm_SelectedDepartmentChanged
		End Sub

		''' <summary>
		''' Called once from the ItemGroupPropertiesForm getter.
		''' </summary>
		Protected Overridable Sub WireItemGroupPropertiesForm(ByVal form As ItemGroupPropertiesForm)
			If form Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("form", GetType(ItemGroupPropertiesForm))
			AddHandler form.ResolvingItemGroup, AddressOf ItemGroupPropertiesForm_ResolvingItemGroup
			AddHandler form.SelectingParent, AddressOf ItemGroupPropertiesForm_SelectingParent
			AddHandler form.ValidatingItemGroup, AddressOf ItemGroupPropertiesForm_ValidatingItemGroup
		End Sub

		Protected ReadOnly Property Categories() As RalvelixBindingListView(Of Category)
			Get
				Return m_Categories
			End Get
		End Property

		''' <summary>
		''' Built on the controller's own Connection the first time it is read and registered
		''' through AddDisposableItem; DepartmentDataLayer and DepartmentLookupProcess follow the
		''' same pattern.
		''' </summary>
		Protected Overridable ReadOnly Property CategoryDataLayer() As CategoryDataLayer
			Get
				If m_CategoryDataLayer Is Nothing Then
					m_CategoryDataLayer = New CategoryDataLayer(Connection, False)
					AddDisposableItem(m_CategoryDataLayer)
				End If
				Return m_CategoryDataLayer
			End Get
		End Property

		''' <summary>
		''' The handlers are attached only when the worker is created, so each worker event is
		''' handled exactly once.
		''' </summary>
		Private ReadOnly Property DataThread() As BackgroundWorker
			Get
				If m_DataThread Is Nothing Then
					m_DataThread = New BackgroundWorker
					AddHandler m_DataThread.DoWork, AddressOf DataThread_DoWork
					AddHandler m_DataThread.RunWorkerCompleted, AddressOf DataThread_RunWorkerCompleted
					AddDisposableItem(m_DataThread)
				End If
				Return m_DataThread
			End Get
		End Property

		''' <summary>
		''' Creating the form also wires all of its events before anything can show it.
		''' </summary>
		Protected Overridable ReadOnly Property DepartmentAndCategoryPropertiesForm() As DepartmentAndCategoryPropertiesForm
			Get
				If m_DepartmentAndCategoryPropertiesForm Is Nothing Then
					m_DepartmentAndCategoryPropertiesForm = New DepartmentAndCategoryPropertiesForm
					WireDepartmentAndCategoryPropertiesForm(m_DepartmentAndCategoryPropertiesForm)
					AddDisposableItem(m_DepartmentAndCategoryPropertiesForm)
				End If
				Return m_DepartmentAndCategoryPropertiesForm
			End Get
		End Property

		Protected Overridable ReadOnly Property DepartmentDataLayer() As DepartmentDataLayer
			Get
				If m_DepartmentDataLayer Is Nothing Then
					m_DepartmentDataLayer = New DepartmentDataLayer(Connection, False)
					AddDisposableItem(m_DepartmentDataLayer)
				End If
				Return m_DepartmentDataLayer
			End Get
		End Property

		Protected Overridable ReadOnly Property DepartmentLookupProcess() As DepartmentLookupProcessController
			Get
				If m_DepartmentLookupProcess Is Nothing Then
					m_DepartmentLookupProcess = New DepartmentLookupProcessController(Connection, False)
					AddDisposableItem(m_DepartmentLookupProcess)
				End If
				Return m_DepartmentLookupProcess
			End Get
		End Property

		Protected ReadOnly Property Departments() As RalvelixBindingListView(Of Department)
			Get
				Return m_Departments
			End Get
		End Property

		Protected Overridable ReadOnly Property ItemGroupPropertiesForm() As ItemGroupPropertiesForm
			Get
				If m_ItemGroupPropertiesForm Is Nothing Then
					m_ItemGroupPropertiesForm = New ItemGroupPropertiesForm
					WireItemGroupPropertiesForm(m_ItemGroupPropertiesForm)
					AddDisposableItem(m_ItemGroupPropertiesForm)
				End If
				Return m_ItemGroupPropertiesForm
			End Get
		End Property
	End Class
End Namespace
