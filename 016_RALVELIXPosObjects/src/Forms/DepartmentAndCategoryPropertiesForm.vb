' Shows departments and their categories in two bound grids and passes every add, edit and delete
' to whoever handles the form's events. Each button handler builds an event-args object and raises
' the matching event through an overridable On method. It then applies the handler's answer to the
' binding source: it adds a returned result, swaps in an edited item, or removes the item unless
' the handler cancelled. Delete and Properties act on whichever grid last got focus or a
' mouse-down, and that grid is tracked in a single field. Callers supply the lists through the
' data source and data member properties, and the entry-count labels follow changes to those
' lists.
Option Infer On
Option Strict On

Imports RALVELIX.Common
Imports RALVELIX.Data
Imports RALVELIX.RmsInterop


Namespace Forms
Public Class DepartmentAndCategoryPropertiesForm

#Region " Fields "

    ''' <summary>
    ''' The Delete and Properties handlers treat any value other than rdgvCategories as the
    ''' department grid, so until the category grid is focused or clicked, those buttons act on
    ''' departments.
    ''' </summary>
    Private m_SelectedDataGridView As System.Windows.Forms.DataGridView = Me.rdgvDepartments

#End Region

#Region " Events "

    ''' <summary>
    ''' A handler answers by putting the new category in the args' Result; if Result stays Nothing,
    ''' the click adds nothing.
    ''' </summary>
    Public Event AddingCategory As EventHandler(Of LookupChildItemGroupEventArgs)
    ''' <summary>
    ''' As with AddingCategory, a Nothing Result means no department is added.
    ''' </summary>
    Public Event AddingDepartment As EventHandler(Of LookupEventArgs(Of Department))
    ''' <summary>
    ''' A handler sets Cancel to keep the category in the list.
    ''' </summary>
    Public Event DeletingCategory As EventHandler(Of ValidationEventArgs(Of Category))
    Public Event DeletingDepartment As EventHandler(Of ValidationEventArgs(Of Department))
    ''' <summary>
    ''' A handler may cancel, or it may put the edited category in Item so that it replaces the
    ''' selected one in the list.
    ''' </summary>
    Public Event EditingCategory As EventHandler(Of SavingEventArgs(Of Category))
    Public Event EditingDepartment As EventHandler(Of SavingEventArgs(Of Department))

    ''' <summary>
    ''' Raised from the binding source's CurrentChanged, so it fires for every move of the current
    ''' row, including when the list is reset.
    ''' </summary>
    Public Event SelectedCategoryChanged As EventHandler
    Public Event SelectedDepartmentChanged As EventHandler

#End Region

#Region " Event Handlers "

    Private Sub bsCategories_CurrentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles bsCategories.CurrentChanged

        OnSelectedCategoryChanged(e)

    End Sub

    ''' <summary>
    ''' Only adds, deletes and resets can change the count, so item edits leave the label alone.
    ''' Exactly one row uses SingleEntry; any other count, including 0, is formatted into
    ''' NumberOfEntries, so 3 rows give NumberOfEntries with 3.
    ''' </summary>
    Private Sub bsCategories_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles bsCategories.ListChanged

        If e.ListChangedType = System.ComponentModel.ListChangedType.ItemAdded OrElse _
            e.ListChangedType = System.ComponentModel.ListChangedType.ItemDeleted OrElse _
            e.ListChangedType = System.ComponentModel.ListChangedType.Reset Then

            Dim numEntries As Integer = Me.bsCategories.Count

            If numEntries = 1 Then
                Me.lblCatetoryEntries.Text = My.Resources.SingleEntry
            Else
                Me.lblCatetoryEntries.Text = String.Format(My.Resources.NumberOfEntries, numEntries)
            End If

        End If

    End Sub

    ''' <summary>
    ''' New Category, Properties and Delete depend only on a department being current, so with an
    ''' empty department list they stay disabled even when the category grid is the target.
    ''' </summary>
    Private Sub bsDepartments_CurrentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles bsDepartments.CurrentChanged

        OnSelectedDepartmentChanged(e)

        Dim enabledOperations As Boolean = SelectedDepartment IsNot Nothing

        Me.btnNewCategory.Enabled = enabledOperations
        Me.btnProperties.Enabled = enabledOperations
        Me.btnDelete.Enabled = enabledOperations

    End Sub

    ''' <summary>
    ''' Same counting rule as the category list, applied to the department label.
    ''' </summary>
    Private Sub bsDepartments_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles bsDepartments.ListChanged

        If e.ListChangedType = System.ComponentModel.ListChangedType.ItemAdded OrElse _
            e.ListChangedType = System.ComponentModel.ListChangedType.ItemDeleted OrElse _
            e.ListChangedType = System.ComponentModel.ListChangedType.Reset Then

            Dim numEntries As Integer = Me.bsDepartments.Count

            If numEntries = 1 Then
                Me.lblDepartmentEntries.Text = My.Resources.SingleEntry
            Else
                Me.lblDepartmentEntries.Text = String.Format(My.Resources.NumberOfEntries, numEntries)
            End If

        End If

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        ' Closing always reports Cancel, because changes have already gone out through the events
        ' as they were made.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' The target grid comes from m_SelectedDataGridView; the item is removed from its binding
    ''' source only after the deleting event has run and nobody set Cancel.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Try

            If Object.ReferenceEquals(Me.m_SelectedDataGridView, Me.rdgvCategories) Then

                Dim selectedCategory As Category = Me.SelectedCategory

                ' Returning inside Try still runs Finally, so the wait cursor is reset on every
                ' early exit.
                If selectedCategory Is Nothing Then Return

                Dim e2 As New ValidationEventArgs(Of Category)(selectedCategory)

                Me.OnDeletingCategory(e2)

                If e2.Cancel Then Return

                Me.bsCategories.Remove(selectedCategory)

            Else

                Dim selectedDepartment As Department = Me.SelectedDepartment

                If selectedDepartment Is Nothing Then Return

                Dim e2 As New ValidationEventArgs(Of Department)(selectedDepartment)

                Me.OnDeletingDepartment(e2)

                If e2.Cancel Then Return

                Me.bsDepartments.Remove(selectedDepartment)

            End If

        Finally

            Me.Cursor = System.Windows.Forms.Cursors.Default

        End Try

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click


    End Sub

    Private Sub btnNewCategory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewCategory.Click

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Try

            Dim selectedDepartment As Department = Me.SelectedDepartment

            If selectedDepartment Is Nothing Then Return

            ' The args carry the selected department's ID so the handler can create the category
            ' under that department.
            Dim e2 As New LookupChildItemGroupEventArgs(0, selectedDepartment.ID, 1)

            Me.OnAddingCategory(e2)

            If e2.Result Is Nothing Then Return

            ' Adding to bsCategories raises ItemAdded, which refreshes the category count label.
            Me.bsCategories.Add(e2.Result)

        Finally

            Me.Cursor = System.Windows.Forms.Cursors.Default

        End Try

    End Sub

    Private Sub btnNewDepartment_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewDepartment.Click

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Try

            Dim e2 As New LookupEventArgs(Of Department)()

            Me.OnAddingDepartment(e2)

            If e2.Result Is Nothing Then Return

            ' Adding to bsDepartments raises ItemAdded, which updates the department count label.
            Me.bsDepartments.Add(e2.Result)

        Finally

            Me.Cursor = System.Windows.Forms.Cursors.Default

        End Try

    End Sub

    Private Sub btnProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProperties.Click

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Try

            ' Properties picks its target with the same grid test as Delete.
            If Object.ReferenceEquals(Me.m_SelectedDataGridView, Me.rdgvCategories) Then

                Dim selectedCategory As Category = Me.SelectedCategory

                If selectedCategory Is Nothing Then Return

                Dim e2 As New SavingEventArgs(Of Category)(selectedCategory)

                Me.OnEditingCategory(e2)

                ' The list changes only when the edit was not cancelled and the handler left a
                ' non-null Item; otherwise the original object stays in place.
                If e2.Cancel = False AndAlso e2.Item IsNot Nothing Then

                    ' The replacement goes into the same position, and ResetItem then makes the
                    ' grid redraw that row.
                    Dim index As Integer = Me.bsCategories.IndexOf(selectedCategory)
                    Me.bsCategories(index) = e2.Item
                    Me.bsCategories.ResetItem(index)

                End If

            Else

                Dim selectedDepartment As Department = Me.SelectedDepartment

                If selectedDepartment Is Nothing Then Return

                Dim e2 As New SavingEventArgs(Of Department)(selectedDepartment)

                Me.OnEditingDepartment(e2)

                If e2.Cancel = False AndAlso e2.Item IsNot Nothing Then

                    ' Same in-place swap as for categories, applied to the department list.
                    Dim index As Integer = Me.bsDepartments.IndexOf(selectedDepartment)
                    Me.bsDepartments(index) = e2.Item
                    Me.bsDepartments.ResetItem(index)

                End If

            End If

        Finally

            Me.Cursor = System.Windows.Forms.Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Handles both grids; the sender is the grid to remember.
    ''' </summary>
    Private Sub DataGridView_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles rdgvDepartments.GotFocus, rdgvCategories.GotFocus, rdgvDepartments.MouseDown, rdgvCategories.MouseDown

        ' Remembers the grid that Delete and Properties will act on. A click counts too, because
        ' Mono raises no GotFocus for a grid clicked after a modal dialog has closed.
        Me.m_SelectedDataGridView = DirectCast(sender, System.Windows.Forms.DataGridView)

    End Sub

    Private Sub rdgvCategories_RowDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles rdgvCategories.RowDoubleClick

        ' A double-click uses the Properties path. The mouse-down that comes before it has already
        ' made this grid the target.
        Me.btnProperties.PerformClick()

    End Sub

    Private Sub rdgvDepartments_RowDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles rdgvDepartments.RowDoubleClick

        ' As for categories, the preceding mouse-down makes the department grid the target before
        ' Properties runs.
        Me.btnProperties.PerformClick()

    End Sub

#End Region

#Region " Protected "

    ''' <summary>
    ''' Each of these On methods rejects a null args object through ExceptionHelper before raising
    ''' its event, so derived classes can add behaviour around the raise.
    ''' </summary>
    Protected Overridable Sub OnAddingCategory(ByVal e As LookupChildItemGroupEventArgs)

        If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupChildItemGroupEventArgs))

        RaiseEvent AddingCategory(Me, e)

    End Sub

    Protected Overridable Sub OnAddingDepartment(ByVal e As LookupEventArgs(Of Department))

        If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupEventArgs(Of Department)))

        RaiseEvent AddingDepartment(Me, e)

    End Sub

    Protected Overridable Sub OnDeletingCategory(ByVal e As ValidationEventArgs(Of Category))

        If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(ValidationEventArgs(Of Category)))

        RaiseEvent DeletingCategory(Me, e)

    End Sub

    Protected Overridable Sub OnDeletingDepartment(ByVal e As ValidationEventArgs(Of Department))

        If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(ValidationEventArgs(Of Department)))

        RaiseEvent DeletingDepartment(Me, e)

    End Sub

    Protected Overridable Sub OnEditingCategory(ByVal e As SavingEventArgs(Of Category))

        If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(SavingEventArgs(Of Category)))

        RaiseEvent EditingCategory(Me, e)

    End Sub

    Protected Overridable Sub OnEditingDepartment(ByVal e As SavingEventArgs(Of Department))

        If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(SavingEventArgs(Of Department)))

        RaiseEvent EditingDepartment(Me, e)

    End Sub

    ''' <summary>
    ''' Focusing the department grid fires its GotFocus handler, which sets m_SelectedDataGridView
    ''' to that grid before the user acts.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        MyBase.OnLoad(e)

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Try

            Me.rdgvDepartments.Focus()

        Finally

            Me.Cursor = System.Windows.Forms.Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' A null argument is replaced with EventArgs.Empty, so handlers never receive Nothing.
    ''' </summary>
    Protected Overridable Sub OnSelectedCategoryChanged(ByVal e As EventArgs)

        If e Is Nothing Then e = EventArgs.Empty

        RaiseEvent SelectedCategoryChanged(Me, e)

    End Sub

    ''' <summary>
    ''' The same null replacement applies here for department selection changes.
    ''' </summary>
    Protected Overridable Sub OnSelectedDepartmentChanged(ByVal e As EventArgs)

        If e Is Nothing Then e = EventArgs.Empty

        RaiseEvent SelectedDepartmentChanged(Me, e)

    End Sub

#End Region

#Region " Public "

    ''' <summary>
    ''' Forwarded straight to bsCategories, so setting it rebinds the category grid.
    ''' </summary>
    Public Property CategoryDataMember() As String
        Get

            Return Me.bsCategories.DataMember

        End Get
        Set(ByVal value As String)

            Me.bsCategories.DataMember = value

        End Set
    End Property

    ''' <summary>
    ''' Setting a new source resets bsCategories, which updates the count label and raises
    ''' SelectedCategoryChanged through the binding-source handlers.
    ''' </summary>
    Public Property CategoryDataSource() As Object
        Get

            Return Me.bsCategories.DataSource

        End Get
        Set(ByVal value As Object)

            Me.bsCategories.DataSource = value

        End Set
    End Property

    ''' <summary>
    ''' Forwarded to bsDepartments in the same way as CategoryDataMember.
    ''' </summary>
    Public Property DepartmentDataMember() As String
        Get

            Return Me.bsDepartments.DataMember

        End Get
        Set(ByVal value As String)

            Me.bsDepartments.DataMember = value

        End Set
    End Property

    ''' <summary>
    ''' Replacing the department source resets the list, which refreshes the count and the enabled
    ''' state of the buttons.
    ''' </summary>
    Public Property DepartmentDataSource() As Object
        Get

            Return Me.bsDepartments.DataSource

        End Get
        Set(ByVal value As Object)

            Me.bsDepartments.DataSource = value

        End Set
    End Property

    ''' <summary>
    ''' TryCast returns Nothing when there is no current row or the current item is not a Category,
    ''' and every caller treats that as "nothing selected".
    ''' </summary>
    Public ReadOnly Property SelectedCategory() As Category
        Get

            Return TryCast(Me.bsCategories.Current, Category)

        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing in the same cases; bsDepartments_CurrentChanged uses that to disable the
    ''' buttons that need a department.
    ''' </summary>
    Public ReadOnly Property SelectedDepartment() As Department
        Get

            Return TryCast(Me.bsDepartments.Current, Department)

        End Get
    End Property

#End Region

End Class
End Namespace
