' Runs a modal lookup dialog over a grid of lightweight subset rows and maps the rows the user
' picks back to full entities. LookupEntities turns the option flags into form settings and starts
' a BackgroundWorker that loads the rows. It then shows the form, which stays disabled until the
' worker's completion handler fills the binding list and applies the pending selections. Copy,
' edit and delete requests from the form pass through the On* methods. Those methods use the
' shared EditorDataContext and keep the binding list in step with the saved entities. Derived
' classes supply the row/entity conversions, the data fetch, the grid columns and the title.
Imports System.ComponentModel
Imports System.Collections.ObjectModel

''' <summary>
''' TEntity is the full record that gets edited and returned, and TLookupSubset is the row type
''' bound to the grid. Each conversion between the two goes through CreateSubsetFromEntity and
''' FindEntityFromSubset.
''' </summary>
Public MustInherit Class EntityEditorBase(Of TEntity As {Class, IEntity}, TLookupSubset As {Class, IEntity})
    Inherits RALVELIX.Data.DisposableBase
    Implements IEntityEditor(Of TEntity, TLookupSubset)

#Region "Fields"

    ''' <summary>
    ''' Rows to preselect, built by LookupEntities and consumed once by the worker's completion
    ''' handler, which then sets it back to Nothing.
    ''' </summary>
    Private _CachedSelections As System.Collections.Generic.List(Of TLookupSubset)
    Private ReadOnly _Connection As System.Data.IDbConnection
    Private ReadOnly _DatabaseConnection As RALVELIX.Common.DatabaseConnection
    Private _DefaultSortProperty As String
    Private _EditorDataContext As IPosDataContext
    ''' <summary>
    ''' Lock object that keeps two threads from each creating a data context in EditorDataContext.
    ''' </summary>
    Private ReadOnly _EditorDataContextSyncObject As New Object
    ''' <summary>
    ''' Created once in the constructor, with its filter and sort hooks bound to the overridable
    ''' methods below. It is also the DataSource of the lookup form.
    ''' </summary>
    Private ReadOnly _EntityLookupDataSource As RALVELIX.Data.RalvelixBindingListView(Of TLookupSubset)
    Private _EntityLookupDataThread As System.ComponentModel.BackgroundWorker
    Private _EntityLookupForm As EntityLookupForm
    Private ReadOnly _ProviderName As String

#End Region

#Region "Constructors"

    Protected Sub New(ByVal connection As System.Data.IDbConnection, ByVal providerName As String)
        Me.New(connection, Nothing, providerName, Nothing)
    End Sub

    ''' <summary>
    ''' Hidden legacy overload that only converts the DatabaseConnection to an IDbConnection and
    ''' drops it afterwards, so DatabaseConnection stays Nothing.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never), System.Obsolete("Deprecated in favor of more general IDbConnection overload.")> _
    Protected Sub New(ByVal connection As RALVELIX.Common.DatabaseConnection, ByVal providerName As String)
        MyClass.New(connection.CreateDbConnection(), providerName)
    End Sub

    ''' <summary>
    ''' A child editor built this way shares the parent's connection, provider name and data
    ''' context, so its changes go through the same unit of work as the parent's.
    ''' </summary>
    Protected Sub New(ByVal parentEditor As IEntityEditor)
        MyClass.New(parentEditor.Connection, parentEditor.DatabaseConnection, parentEditor.DataContextProviderName, parentEditor.EditorDataContext)
    End Sub

    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    Protected Sub New(ByVal connection As System.Data.IDbConnection, ByVal databaseConnection As RALVELIX.Common.DatabaseConnection, ByVal providerName As String, ByVal editorDataContext As IPosDataContext)
        MyBase.New()

        ' Only the connection is required; databaseConnection, providerName and editorDataContext
        ' may be Nothing.
        If connection Is Nothing Then
            RALVELIX.Common.ExceptionHelper.ThrowNullObjectArgumentNullException("connection", GetType(RALVELIX.Common.DatabaseConnection))
        End If

        _Connection = connection
        _DatabaseConnection = databaseConnection
        _ProviderName = providerName
        ' When no context is passed, the field stays Nothing and EditorDataContext creates one
        ' lazily on first use.
        If editorDataContext IsNot Nothing Then
            _EditorDataContext = editorDataContext
        End If

        _EntityLookupDataSource = New RALVELIX.Data.RalvelixBindingListView(Of TLookupSubset)

        ' The hooks bind to overridable members, so a derived class's filter and comparer take
        ' effect without any re-registration.
        _EntityLookupDataSource.FilterPredicate = AddressOf OnFilteringEntityLookupDataSource
        _EntityLookupDataSource.GenerateComparerHandler = AddressOf CreateEntityLookupDataSourceComparer

    End Sub

#End Region

#Region "Delegate Methods"

    ''' <summary>
    ''' The form raises Object-typed events, so these handlers retype them for the overridable
    ''' methods. TryCast yields Nothing for a selection of another type, and OnEditingEntity then
    ''' treats that case as a request for a new entity.
    ''' </summary>
    Private Sub EntityLookupForm_CopyingEntity(ByVal sender As Object, ByVal e As RALVELIX.Data.EntitySelectedEventArgs(Of Object))
        Dim args As New RALVELIX.Data.EntitySelectedEventArgs(Of TLookupSubset)(TryCast(e.Selection, TLookupSubset))
        OnCopyingEntity(args)
    End Sub

    Private Sub EntityLookupForm_EditingEntity(ByVal sender As Object, ByVal e As RALVELIX.Data.EntitySelectedEventArgs(Of Object))
        Dim args As New RALVELIX.Data.EntitySelectedEventArgs(Of TLookupSubset)(TryCast(e.Selection, TLookupSubset))
        OnEditingEntity(args)
    End Sub

    Private Sub EntityLookupForm_DeletingEntity(ByVal sender As Object, ByVal e As RALVELIX.Data.EntitiesSelectedEventArgs(Of Object))
        Dim args As New RALVELIX.Data.EntitiesSelectedEventArgs(Of TLookupSubset)(e.Selections.Cast(Of TLookupSubset))
        OnDeletingEntity(args)
    End Sub

    Private Sub EntityLookupForm_EntitySearchRequested(ByVal sender As Object, ByVal e As RALVELIX.Data.LookupListEventArgs(Of Object))
        OnEntitySearchRequested(e)
    End Sub

    ''' <summary>
    ''' DoWork runs on a worker thread, so OnLookupDataThreadDoWork must not touch the form. Its
    ''' list travels to the UI side through e.Result.
    ''' </summary>
    Private Sub EntityLookupDataThread_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        OnLookupDataThreadDoWork(e)
    End Sub

    Private Sub EntityLookupDataThread_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        OnLookupDataThreadRunWorkerCompleted(e)
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' The default returns Nothing, and OnCopyingEntity then stops without opening an editor.
    ''' Copy-capable editors override this together with SupportsCopying.
    ''' </summary>
    Protected Overridable Function CopyEntity(ByVal entity As TEntity) As TEntity
        Return Nothing
    End Function

    ''' <summary>
    ''' Create and return a comparer that can be used to sort this EntityEditor's EntityLookupDataSource.
    ''' </summary>
    ''' <param name="propertyName">The name of the property that is used as the basis for the sort.</param>
    ''' <param name="direction">Specifies whether the sort is in Ascending or Descending order.</param>
    Protected Overridable Function CreateEntityLookupDataSourceComparer(ByVal propertyName As String, ByVal direction As System.ComponentModel.ListSortDirection) As IComparer(Of TLookupSubset)
        'Make the decision to return nothing up to consumers of this class.
        Return Nothing
    End Function

    ''' <summary>
    ''' Reached from OnEditingEntity when the selection does not resolve to an entity. The new
    ''' instance comes from the shared data context, so saving it goes through the same context as
    ''' other edits.
    ''' </summary>
    Protected Overridable Function CreateNewEntity() As TEntity
        If Not Me.SupportsEditing Then
            RALVELIX.Common.ExceptionHelper.ThrowInvalidOperationException("Creating new entities is not allowed for this editor.")
        End If
        Return Me.EditorDataContext.CreateInstance(Of TEntity)()
    End Function

    ''' <summary>
    ''' Opens the edit UI owned by the lookup form. The default does nothing, so an entity passed in
    ''' keeps its IsNew state and no row is added afterwards.
    ''' </summary>
    Protected Overridable Sub EditEntity(ByVal entity As TEntity, ByVal parent As System.Windows.Forms.IWin32Window)
    End Sub

    Public Function LookupEntities(ByVal options As LookupOptions) As ReadOnlyCollection(Of TEntity) Implements IEntityEditor(Of TEntity, TLookupSubset).LookupEntities
        ' Every shorter overload forwards to the four-argument version. A missing parent becomes
        ' Nothing, missing initial selections become Nothing, and a missing sort property becomes
        ' String.Empty.
        Return LookupEntities(options, CType(Nothing, System.Windows.Forms.IWin32Window))
    End Function

    Public Function LookupEntities(ByVal options As LookupOptions, ByVal defaultSortProperty As String) As ReadOnlyCollection(Of TEntity) Implements IEntityEditor(Of TEntity, TLookupSubset).LookupEntities
        Return LookupEntities(options, Nothing, Nothing, defaultSortProperty)
    End Function

    Public Function LookupEntities(ByVal options As LookupOptions, ByVal parent As System.Windows.Forms.IWin32Window) As ReadOnlyCollection(Of TEntity) Implements IEntityEditor(Of TEntity, TLookupSubset).LookupEntities
        Return LookupEntities(options, parent, Nothing, String.Empty)
    End Function

    Public Function LookupEntities(ByVal options As LookupOptions, ByVal parent As System.Windows.Forms.IWin32Window, ByVal defaultSortProperty As String) As ReadOnlyCollection(Of TEntity) Implements IEntityEditor(Of TEntity, TLookupSubset).LookupEntities
        Return LookupEntities(options, parent, Nothing, defaultSortProperty)
    End Function

    Public Overridable Function LookupEntities(ByVal options As LookupOptions, ByVal parent As System.Windows.Forms.IWin32Window, ByVal initialSelections As IEnumerable(Of TEntity)) As ReadOnlyCollection(Of TEntity) Implements IEntityEditor(Of TEntity, TLookupSubset).LookupEntities
        Return LookupEntities(options, parent, initialSelections, String.Empty)
    End Function

    Public Overridable Function LookupEntities(ByVal options As LookupOptions, ByVal parent As System.Windows.Forms.IWin32Window, ByVal initialSelections As IEnumerable(Of TEntity), ByVal defaultSortProperty As String) As ReadOnlyCollection(Of TEntity) Implements IEntityEditor(Of TEntity, TLookupSubset).LookupEntities
        ' Each flag is tested by masking. For example, options = AllowSelection Or AllowEdit gives
        ' allowSelection and allowEdit True and the rest False. AllowCopy is silently dropped
        ' unless SupportsCopying is True.
        Dim allowCopy As Boolean = ((options And LookupOptions.AllowCopy) = LookupOptions.AllowCopy) AndAlso Me.SupportsCopying
        Dim allowDelete As Boolean = (options And LookupOptions.AllowDelete) = LookupOptions.AllowDelete
        Dim allowEdit As Boolean = (options And LookupOptions.AllowEdit) = LookupOptions.AllowEdit
        Dim allowMultipleSelection As Boolean = (options And LookupOptions.AllowMultipleSelection) = LookupOptions.AllowMultipleSelection
        Dim allowNew As Boolean = (options And LookupOptions.AllowNew) = LookupOptions.AllowNew
        Dim allowSearch As Boolean = (options And LookupOptions.AllowSearch) = LookupOptions.AllowSearch
        Dim allowSelection As Boolean = (options And LookupOptions.AllowSelection) = LookupOptions.AllowSelection

        ' Requesting any write operation from a read-only editor throws instead of quietly hiding
        ' buttons. AllowSearch, AllowSelection and AllowMultipleSelection never trigger this.
        If Not Me.SupportsEditing AndAlso (allowCopy OrElse allowDelete OrElse allowEdit OrElse allowNew) Then
            RALVELIX.Common.ExceptionHelper.ThrowInvalidOperationException(My.Resources.EditOperationsNotAvailableException)
        End If

        ' Stored before the load starts because the worker and the completion handler both read it
        ' through DefaultSortProperty.
        _DefaultSortProperty = defaultSortProperty

        ' Starts the asynchronous load and disables the form. If a load is already running, no new
        ' one starts and the running one fills the list.
        RefreshLookupDataSource()

        ' Filled after the load has started but before ShowDialog. The completion of a worker
        ' started on the UI thread is delivered through the message loop that ShowDialog runs, so
        ' the handler sees this list.
        Me._CachedSelections = New List(Of TLookupSubset)

        Dim formResult As DialogResult
        Dim lookupSelection As ReadOnlyCollection(Of Object)

        ' Each entity is converted to its row form, so the grid can match it against loaded rows;
        ' Nothing items are skipped.
        If initialSelections IsNot Nothing Then
            For i As Integer = 0 To initialSelections.Count - 1
                Dim item As TEntity = initialSelections(i)
                If item IsNot Nothing Then
                    Me._CachedSelections.Add(CreateSubsetFromEntity(item))
                End If
            Next
        End If

        ' The form is created and wired on first access and reused by later lookups, so every
        ' Allow flag is reset on each call.
        With Me.EntityLookupForm
            .AllowCopy = allowCopy
            .AllowDelete = allowDelete
            .AllowEdit = allowEdit
            .AllowMultipleSelection = allowMultipleSelection
            .AllowNew = allowNew
            .AllowSearch = allowSearch
            .AllowSelection = allowSelection

            If parent Is Nothing Then
                .StartPosition = Windows.Forms.FormStartPosition.CenterScreen
            Else
                .StartPosition = Windows.Forms.FormStartPosition.CenterParent
            End If

            ' Blocks until the user closes the form. Copy, edit, delete and the data load
            ' completion all run as events during this call.
            formResult = .ShowDialog(parent)

            lookupSelection = .SelectedEntities

        End With

        Dim result As New List(Of TEntity)
        ' Any result other than OK returns an empty collection. Rows for which
        ' FindEntityFromSubset returns Nothing are left out, so the count can be smaller than the
        ' number of rows selected.
        If formResult = DialogResult.OK Then
            For Each lookupRowEntity As TLookupSubset In lookupSelection.Cast(Of TLookupSubset)()
                Dim entity As TEntity = FindEntityFromSubset(lookupRowEntity)

                If entity Is Nothing Then

                Else
                    result.Add(entity)
                End If
            Next

        End If

        Return New ReadOnlyCollection(Of TEntity)(result)
    End Function

    Protected Overridable Sub OnCopyingEntity(ByVal e As RALVELIX.Data.EntitySelectedEventArgs(Of TLookupSubset))
        If Not Me.SupportsCopying Then
            RALVELIX.Common.ExceptionHelper.ThrowInvalidOperationException("Copying is not supported by this EntityEditor.")
        End If
        ' A copy needs a source row, so a Nothing selection throws instead of starting from a
        ' blank entity.
        If e.Selection Is Nothing Then
            RALVELIX.Common.ExceptionHelper.ThrowNullObjectInvalidOperationException("Selection", GetType(TEntity))
        End If

        Dim entityToEdit As TEntity

        Dim entity As TEntity = FindEntityFromSubset(e.Selection)

        If entity Is Nothing Then
            Return
        End If

        ' Stops quietly when the source entity can no longer be found or CopyEntity declines to
        ' produce a copy.
        entityToEdit = CopyEntity(entity)

        If entityToEdit Is Nothing Then
            Return
        End If

        EditEntity(entityToEdit, Me.EntityLookupForm)

        ' The copy is shown in the grid only if it is no longer new after editing, meaning it was
        ' saved. A cancelled copy leaves the list untouched.
        If entityToEdit.IsNew Then

        Else
            Dim entitySubset As TLookupSubset = CreateSubsetFromEntity(entityToEdit)

            Me.EntityLookupDataSource.Add(entitySubset)

            Me.EntityLookupForm.SelectEntity(entitySubset)

        End If

    End Sub

    Protected Overridable Sub OnDeletingEntity(ByVal e As RALVELIX.Data.EntitiesSelectedEventArgs(Of TLookupSubset))
        If Not Me.SupportsEditing Then
            RALVELIX.Common.ExceptionHelper.ThrowInvalidOperationException("Editing is not supported by this EntityEditor.")
        End If
        ' An empty selection returns before the confirmation prompt, so the user is never asked to
        ' delete nothing.
        If e.Selections.Count = 0 Then
            Return
        End If

        ' The caption is built from the derived class's title, for example "Customers - Delete
        ' Entries" for a title of "Customers".
        Dim deleteEntryCaption As System.String = Me.EntityLookupFormTitle + " - Delete Entries"
        Dim result As DialogResult = RALVELIX.Common.RalvelixMessageBox.Show(My.Resources.DeleteEntriesPrompt, deleteEntryCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If result <> Windows.Forms.DialogResult.Yes Then
            Return
        End If

        For i As Integer = 0 To e.Selections.Count - 1
            Dim subset As TLookupSubset = e.Selections(i)

            If subset Is Nothing Then
                Continue For
            End If

            ' The row leaves the grid even when no matching entity is found below, so the grid can
            ' drop rows that the database no longer holds.
            If Me.EntityLookupDataSource.Contains(subset) Then
                Me.EntityLookupDataSource.Remove(subset)
            End If

            Dim entity As TEntity = FindEntityFromSubset(subset)

            If entity Is Nothing Then
                Continue For
            End If

            Me.EditorDataContext.DeleteEntity(Of TEntity)(entity)
        Next

        ' All deletions are sent in one commit after the loop. If the commit fails, the rows are
        ' already gone from the grid.
        Me.EditorDataContext.CommitChanges()

    End Sub

    Protected Overridable Sub OnEditingEntity(ByVal e As RALVELIX.Data.EntitySelectedEventArgs(Of TLookupSubset))
        If Not Me.SupportsEditing Then
            RALVELIX.Common.ExceptionHelper.ThrowInvalidOperationException("Editing is not supported by this EntityEditor.")
        End If
        Dim isNew As Boolean

        ' A Nothing selection or an unresolved row gives no entity, so the same path serves both
        ' editing an existing row and creating a new one.
        Dim entity As TEntity = FindEntityFromSubset(e.Selection)

        If entity Is Nothing Then
            entity = CreateNewEntity()
        End If

        ' Captured before the dialog opens, so the later check can tell whether this edit saved a
        ' new entity.
        isNew = entity.IsNew

        ' Notifications are off while the edit dialog is open. Changes made during the edit do
        ' not raise ListChanged on the grid's source; the edited row is reset once the dialog
        ' returns, so the grid shows it as saved, or as Cancel reloaded it.
        Me.EntityLookupDataSource.RaiseListChangedEvents = False

        EditEntity(entity, Me.EntityLookupForm)

        ' The row is reset even when the entity was new and had no row, so the grid repaints the
        ' selected item from its current values.
        Me.EntityLookupDataSource.RaiseListChangedEvents = True
        Me.EntityLookupDataSource.ResetItem(e.Selection)

        ' Only the change from new to saved adds a row. For example, with isNew True and
        ' entity.IsNew False after a successful save, a subset is created, appended and selected,
        ' while a cancelled new entity adds nothing.
        If isNew AndAlso Not entity.IsNew Then

            Dim entitySubset As TLookupSubset = CreateSubsetFromEntity(entity)

            Me.EntityLookupDataSource.Add(entitySubset)

            Me.EntityLookupForm.SelectEntity(entitySubset)
        End If

    End Sub

    ''' <summary>
    ''' The default ignores search requests, and the form's search button has effect only in editors
    ''' that override this.
    ''' </summary>
    Protected Overridable Sub OnEntitySearchRequested(ByVal e As RALVELIX.Data.LookupListEventArgs(Of Object))
    End Sub

    <EditorBrowsable(EditorBrowsableState.Never), Obsolete("Use the OnEntitySearchRequested method that take a LookupListEventArgs(of Object) parameter.")> _
    Protected Overridable Sub OnEntitySearchRequested(ByVal e As EntityListEventArgs(Of Object))
    End Sub

    ''' <summary>
    ''' Called by the binding list view for each row. Returning True keeps the row, so by default
    ''' every loaded row is shown.
    ''' </summary>
    Protected Overridable Function OnFilteringEntityLookupDataSource(ByVal entity As TLookupSubset) As Boolean
        Return True
    End Function

    <EditorBrowsable(EditorBrowsableState.Never)> _
    Protected Overridable Sub OnLookupDataThreadDoWork(ByVal e As DoWorkEventArgs)
        ' Runs on the worker thread and fetches from the derived class's data source. The list is
        ' sorted here, off the UI thread, before it is handed over.
        Dim data As List(Of TLookupSubset) = FetchLookupData.ToList()

        ' An empty list is handed on as well, so the completion handler enables the form and a
        ' first entry can be added. Only a Nothing list leaves e.Result Nothing.
        If data Is Nothing Then

        ElseIf data.Count = 0 Then
            e.Result = data
        Else

            ' The sort is always ascending. It is skipped when no sort property was given or the
            ' comparer hook returns Nothing, and the list then stays in fetch order.
            If Not String.IsNullOrEmpty(Me.DefaultSortProperty) Then
                Dim comparer As IComparer(Of TLookupSubset) = CreateEntityLookupDataSourceComparer(Me.DefaultSortProperty, System.ComponentModel.ListSortDirection.Ascending)

                If comparer IsNot Nothing Then
                    data.Sort(comparer)
                End If

            End If

            e.Result = data

        End If

    End Sub

    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    Protected Sub OnLookupDataThreadRunWorkerCompleted(ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        ' A failed fetch is only logged. The form stays disabled and the cached selections stay
        ' pending.
        If e.Error IsNot Nothing Then

            RALVELIX.Common.TraceHelper.LogException(e.Error)

        Else
            Dim lookupList As IEnumerable(Of TLookupSubset) = TryCast(e.Result, System.Collections.Generic.IEnumerable(Of TLookupSubset))
            If lookupList IsNot Nothing Then

                ' Notifications are off during Clear and AddRange so the grid does not redraw once
                ' for each row. A single ResetBindings afterwards refreshes it in one step.
                Me.EntityLookupDataSource.RaiseListChangedEvents = False

                Me.EntityLookupDataSource.Clear()
                Me.EntityLookupDataSource.AddRange(lookupList)

                Me.EntityLookupDataSource.RaiseListChangedEvents = True

                Me.EntityLookupDataSource.ResetBindings(False)

                ' Re-enables the form that RefreshLookupDataSource disabled. This happens only
                ' when a list, possibly empty, arrived.
                Me.EntityLookupForm.EnableForm()

                If Not String.IsNullOrEmpty(Me.DefaultSortProperty) Then
                    Me.EntityLookupForm.SelectColumn(Me.DefaultSortProperty)
                End If

                ' Selects the rows built from the caller's initial selections. Those rows must
                ' match the loaded ones for the preselection to appear.
                Me.EntityLookupForm.SelectEntities(Me._CachedSelections)

                ' Cleared so that a later refresh within the same dialog does not reapply the
                ' initial selections.
                Me._CachedSelections = Nothing
            End If

        End If
    End Sub

    ''' <summary>
    ''' Disables the form before each load so the user cannot act on stale rows while the worker
    ''' runs.
    ''' </summary>
    Protected Sub RefreshLookupDataSource()
        ' A second request during a load is ignored instead of calling RunWorkerAsync again, which
        ' BackgroundWorker rejects while busy.
        If Me.EntityLookupDataThread.IsBusy Then
            Return
        End If

        Me.EntityLookupForm.DisableForm()

        Me.EntityLookupDataThread.RunWorkerAsync()

    End Sub

    ''' <summary>
    ''' Called once when the form is first created. Overrides that add their own handlers should
    ''' still call this so copy, delete, edit and search keep reaching this editor.
    ''' </summary>
    Protected Overridable Sub WireEntityLookupFormEventHandlers(ByVal form As EntityLookupForm)
        If form Is Nothing Then
            RALVELIX.Common.ExceptionHelper.ThrowNullObjectArgumentNullException("form", GetType(EntityLookupForm))
        End If

        AddHandler form.CopyingEntity, AddressOf EntityLookupForm_CopyingEntity
        AddHandler form.DeletingEntity, AddressOf EntityLookupForm_DeletingEntity
        AddHandler form.EditingEntity, AddressOf EntityLookupForm_EditingEntity
        AddHandler form.EntitySearchRequested, AddressOf EntityLookupForm_EntitySearchRequested

    End Sub

#End Region

#Region "Properties"

    Protected ReadOnly Property Connection As System.Data.IDbConnection Implements IEntityEditor.Connection
        Get
            Return Me._Connection
        End Get
    End Property

    Protected ReadOnly Property DatabaseConnection As RALVELIX.Common.DatabaseConnection Implements IEntityEditor.DatabaseConnection
        Get
            Return Me._DatabaseConnection
        End Get
    End Property

    Protected ReadOnly Property DataContextProviderName As String Implements IEntityEditor.DataContextProviderName
        Get
            Return Me._ProviderName
        End Get
    End Property

    ''' <summary>
    ''' Gets the name of the entity property that the dataset should be sorted by initially.
    ''' </summary>
    Protected Overridable ReadOnly Property DefaultSortProperty As String
        Get
            Return Me._DefaultSortProperty
        End Get
    End Property

    Protected Overridable ReadOnly Property EditorDataContext As IPosDataContext Implements IEntityEditor.EditorDataContext
        Get
            ' The lock makes lazy creation happen at most once even if the worker thread and the
            ' UI thread both ask.
            SyncLock Me._EditorDataContextSyncObject

                If Me._EditorDataContext Is Nothing Then
                    Me._EditorDataContext = PosGateway.CreatePosDataLayer(Me.Connection, Me.DataContextProviderName, False)

                    ' Only a context created here is registered for disposal with this editor. A
                    ' context passed in through the constructor is not registered by this class.
                    Me.AddDisposableItem(Me._EditorDataContext)

                End If

                Return Me._EditorDataContext
            End SyncLock
        End Get
    End Property

    <EditorBrowsable(EditorBrowsableState.Never), Obsolete("Please use the EditorDataContext property instead.")> _
    Protected Overridable ReadOnly Property EntityLookupDataContext As IPosDataContext
        Get
            Return Me.EditorDataContext
        End Get
    End Property

    <EditorBrowsable(EditorBrowsableState.Never)> _
    Protected Overridable ReadOnly Property EntityLookupDataSource As RALVELIX.Data.RalvelixBindingListView(Of TLookupSubset)
        Get
            Return Me._EntityLookupDataSource
        End Get
    End Property

    <EditorBrowsable(EditorBrowsableState.Never)> _
    Private ReadOnly Property EntityLookupDataThread As System.ComponentModel.BackgroundWorker
        Get
            ' Created on first use with both handlers attached, and disposed with the editor.
            ' Every refresh reuses this single worker.
            If Me._EntityLookupDataThread Is Nothing Then
                Me._EntityLookupDataThread = New System.ComponentModel.BackgroundWorker
                AddHandler Me._EntityLookupDataThread.DoWork, AddressOf EntityLookupDataThread_DoWork
                AddHandler Me._EntityLookupDataThread.RunWorkerCompleted, AddressOf EntityLookupDataThread_RunWorkerCompleted

                Me.AddDisposableItem(Me._EntityLookupDataThread)
            End If

            Return Me._EntityLookupDataThread
        End Get
    End Property

    Protected Overridable ReadOnly Property EntityLookupForm As EntityLookupForm
        Get

            ' Built once, with columns, data source, title and event handlers. The abstract column
            ' and title members are therefore read only on first access.
            If Me._EntityLookupForm Is Nothing Then
                Me._EntityLookupForm = New EntityLookupForm()
                Me._EntityLookupForm.DataGridViewColumns.AddRange(Me.EntityLookupFormDataGridViewColumns)
                Me._EntityLookupForm.DataSource = Me.EntityLookupDataSource
                Me._EntityLookupForm.Text = Me.EntityLookupFormTitle

                Me.WireEntityLookupFormEventHandlers(Me._EntityLookupForm)

                Me.AddDisposableItem(Me._EntityLookupForm)
            End If

            Return Me._EntityLookupForm
        End Get
    End Property

    ''' <summary>
    ''' Gets a value that indicates whether or not this EntityEditor supports creating copies of an existing Entity.
    ''' </summary>
    ''' <remarks>The default implementation of this property returns False. Subclasses that support copying should return True to indicate support for copying.</remarks>
    Protected Overridable ReadOnly Property SupportsCopying As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Gets a value that indicates whether or not this EntityEditor supports allowing users to edit the database (including creating, updating, and deleting Entity instances).
    ''' </summary>
    ''' <remarks>The default implementation of this property returns False. Subclasses that support editing should return True to indicate support for editing, creating, or deleting Entity instances.</remarks>
    Protected Overridable ReadOnly Property SupportsEditing As Boolean
        Get
            Return False
        End Get
    End Property

#End Region

#Region "Abstract Members"

    ''' <summary>
    ''' CreateSubsetFromEntity must return a row that the grid can match against loaded rows.
    ''' FindEntityFromSubset may return Nothing, and callers treat that as not found.
    ''' FetchLookupData runs on a worker thread.
    ''' </summary>
    Protected MustOverride Function CreateSubsetFromEntity(ByVal entity As TEntity) As TLookupSubset
    Protected MustOverride Function FetchLookupData() As IEnumerable(Of TLookupSubset)
    Protected MustOverride Function FindEntityFromSubset(ByVal subset As TLookupSubset) As TEntity
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1819:PropertiesShouldNotReturnArrays", Justification:="Kept for backwards compatibility.")> _
    Protected MustOverride ReadOnly Property EntityLookupFormDataGridViewColumns As System.Windows.Forms.DataGridViewColumn()
    Protected MustOverride ReadOnly Property EntityLookupFormTitle As String

#End Region

End Class
