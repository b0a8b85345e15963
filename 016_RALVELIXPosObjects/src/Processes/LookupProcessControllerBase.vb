Imports System.ComponentModel
Imports System.Windows.Forms
Imports RALVELIX.PosObjects.DataAccess
Imports RALVELIX.PosObjects.Forms
Imports RALVELIX.Common.Forms
Imports RALVELIX.Data
Imports RALVELIX.Common

Namespace Processes
    ''' <summary>
    ''' Provides common functionality for Lookup processes.
    ''' </summary>
    ''' <typeparam name="T">Type of object that is being lookup up.</typeparam>
    ''' <remarks>
    ''' No significant difference was found between abstract and concrete classes to justify making
    ''' the class concrete. Also, subclassing requirements have changed to warrant making this class abstract.
    ''' </remarks>
    Public MustInherit Class LookupProcessControllerBase(Of T As Class)
        Inherits SqlDataLayerBase

#Region " Constructors "

        ''' <summary>
        ''' Initializes a new instance of the <see cref="LookupProcessControllerBase(Of T)"/> class.
        ''' </summary>
        ''' <param name="connection">The <see cref="Data.IDbConnection"/> that is being accessed.</param>
        ''' <param name="disposeOfConnection"></param>
        Protected Sub New(ByVal connection As IDbConnection, ByVal disposeOfConnection As Boolean)

            MyBase.New(connection, disposeOfConnection)

        End Sub

#End Region

#Region " Methods "

        ''' <summary>
        ''' These private handlers only relay events to the overridable On methods. Subclasses
        ''' override those methods instead of subscribing.
        ''' </summary>
        Private Sub DataThread_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)

            Me.OnDataThreadDoWork(e)

        End Sub
        Private Sub DataThread_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs)

            Me.OnProgressChanged(e)

        End Sub
        Private Sub DataThread_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)

            ' Runs after DoWork finishes, whether the run was cancelled or not.
            Me.OnDataSourceRefreshed(e)

            ' Start a refresh that was requested while a cancelled run was still finishing.
            If m_RefreshPending Then
                m_RefreshPending = False
                Me.RefreshDataSource()
            End If

        End Sub
        Private Sub EditableLookupForm_CopyingObject(ByVal sender As Object, ByVal e As SelectionMadeEventArgs)

            Me.OnCopyingObject(e)

        End Sub
        Private Sub EditableLookupForm_DeletingObject(ByVal sender As Object, ByVal e As SelectionMadeEventArgs)

            Me.OnDeletingObject(e)

        End Sub
        Private Sub EditableLookupForm_EditingObject(ByVal sender As Object, ByVal e As SelectionMadeEventArgs)

            Me.OnEditingObject(e)

        End Sub
        Private Sub FindForm_FindingObjects(ByVal sender As Object, ByVal e As LookupByIdEventArgs(Of DataFilter(), Object))

            Me.OnFindingObjects(e)

        End Sub
        Private Sub LookupForm_LookupCancelled(ByVal sender As Object, ByVal e As EventArgs)

            Me.OnLookupCancelled(e)

        End Sub
        Private Sub LookupForm_RequestingFind(ByVal sender As Object, ByVal e As LookupEventArgs(Of Object))

            Me.OnRequestingFind(e)

        End Sub
        Private Sub LookupForm_ObjectSelected(ByVal sender As Object, ByVal e As SelectionMadeEventArgs)

            Me.OnObjectSelected(e)

        End Sub

        ''' <summary>
        ''' Creates a new instance of <typeparamref name="T"/>.
        ''' </summary>
        ''' <returns>
        ''' <typeparamref name="T"/> A new object.
        ''' </returns>
        ''' <remarks>
        ''' This method is intended to be used by classes that support the creation of new objects.
        ''' </remarks>
        Protected Overridable Function CreateNewObject() As Object

            ' Subclasses that allow new objects must override this, because the base always
            ' throws.
            Throw New NotImplementedException

        End Function
        ''' <summary>
        ''' Disables the current <see cref="LookupForm"/>.
        ''' </summary>
        ''' <remarks>
        ''' Use this method to communicate to the End-User the application is performing
        ''' some sort of background operation.
        ''' </remarks>
        Protected Sub DisableLookupForm()
            ' Reading ActiveLookupForm builds the form on first use. This check only matters when
            ' an override of LookupForm or EditableLookupForm returns Nothing.
            If ActiveLookupForm Is Nothing Then Exit Sub

            ActiveLookupForm.DisableForm()

        End Sub
        ''' <summary>
        ''' Enables the current <see cref="LookupForm"/> after it has been disabled.
        ''' </summary>
        ''' <remarks>
        ''' No change is made to the current <see cref="LookupForm"/> if that form
        ''' is already enabled.
        ''' </remarks>
        Protected Sub EnableLookupForm()
            ' Same guard as in DisableLookupForm.
            If ActiveLookupForm Is Nothing Then Exit Sub

            ActiveLookupForm.EnableForm()

        End Sub
        ''' <summary>
        ''' Kicks off the Lookup Process.
        ''' </summary>
        Public Sub LookupObjects()
            Me.LookupObjects(LookupProcessModes.Default)
        End Sub
        ''' <summary>
        ''' Kicks off the Lookup Process.
        ''' </summary>
        ''' <param name="modes">Processing modes.</param>
        Public Sub LookupObjects(ByVal modes As LookupProcessModes)

            ' An empty array means no row is preselected, and any earlier selection is cleared.
            Me.LookupObjects(modes, Nothing, New T() {})

        End Sub
        ''' <summary>
        ''' Kicks off the Lookup Process.
        ''' </summary>
        ''' <param name="parent">The <see cref="IWin32Window"/> to act as parent.</param>
        Public Sub LookupObjects(ByVal parent As IWin32Window)

            Me.LookupObjects(LookupProcessModes.Default, parent, New T() {})

        End Sub
        ''' <summary>
        ''' Kicks off the Lookup Process.
        ''' </summary>
        ''' <param name="modes">Processing modes.</param>
        ''' <param name="parent">The <see cref="IWin32Window"/> to act as parent.</param>
        Public Sub LookupObjects(ByVal modes As LookupProcessModes, ByVal parent As IWin32Window)

            ' Casting Nothing to T picks the single-selection overload instead of the IEnumerable
            ' one, so the selection becomes a one-element array holding Nothing.
            Me.LookupObjects(modes, parent, CType(Nothing, T))

        End Sub
        ''' <summary>
        ''' Kicks off the Lookup Process.
        ''' </summary>
        ''' <param name="modes">Processing modes.</param>
        ''' <param name="parent">The <see cref="IWin32Window"/> to act as parent.</param>
        ''' <param name="initialSelection">The initial selection.</param>
        Public Sub LookupObjects(ByVal modes As LookupProcessModes, ByVal parent As IWin32Window, ByVal initialSelection As T)

            ' A single selection is wrapped in a one-element array so every overload ends in the
            ' IEnumerable version.
            Me.LookupObjects(modes, parent, New T() {initialSelection})

        End Sub
        ''' <summary>
        ''' Kicks off the Lookup Process.
        ''' </summary>
        ''' <param name="modes">Processing modes.</param>
        ''' <param name="parent">The <see cref="IWin32Window"/> to act as parent.</param>
        ''' <param name="initialSelections">The objects that will be automatically selected.</param>
        Public Sub LookupObjects(ByVal modes As LookupProcessModes, ByVal parent As IWin32Window, ByVal initialSelections As IEnumerable(Of T))

            ' Modes must be stored first, because ActiveLookupForm picks the editable or plain
            ' form from Modes, and both RefreshDataSource and ShowLookupForm read it.
            m_Modes = modes
            ' The selection is replaced before the refresh starts because OnDataSourceRefreshed
            ' reapplies SelectedObjects once the rows arrive.
            Me.m_SelectedObjects.Clear()
            Me.m_SelectedObjects.AddRange(initialSelections)

            ' Populate the lookup data.
            Me.RefreshDataSource()

            ' Display the form.
            Dim result As DialogResult = Me.ShowLookupForm(parent, CObj(initialSelections))

        End Sub
        ''' <summary>
        ''' Raises the <see cref="EditableObjectLookupForm.CopyingObject"/> event.
        ''' </summary>
        Protected Overridable Sub OnCopyingObject(ByVal e As SelectionMadeEventArgs)


        End Sub
        ''' <summary>
        ''' The worker raises this on the context that called RunWorkerAsync. A cancelled run
        ''' returns at once, leaving the list empty from RefreshDataSource and the form disabled.
        ''' </summary>
        Protected Overridable Sub OnDataSourceRefreshed(ByVal e As RunWorkerCompletedEventArgs)

            ' Exit if the operation was canceled.
            If e.Cancelled Then Exit Sub

            ' Clear out the data source.
            Me.DataSource.Clear()

            ' Re-enable the form and exit if retrieving the data failed.
            If e.Error IsNot Nothing Then
                Me.EnableLookupForm()
                Exit Sub
            End If

            ' Try to convert the results into a collection of objects.
            Dim result As IEnumerable(Of T) = TryCast(e.Result, IEnumerable(Of T))

            ' Exit if the operation returned no data.
            If result Is Nothing Then Exit Sub

            ' Add the new objects to the current binding list.
            Me.DataSource.AddRange(result)

            Me.EnableLookupForm()

            ' If there are items selected, reselect them.
            If Me.SelectedObjects.Count > 0 Then
                ' Earlier selections can only be reapplied once the rows are in the data source,
                ' so this runs after AddRange.
                Me.ActiveLookupForm.SelectObjects(SelectedObjects.ToObjectArray)
            End If

        End Sub
        ''' <summary>
        ''' Runs on the background thread, so it must not touch either form. Set e.Result to an
        ''' IEnumerable(Of T) to fill the list. Any other value, including Nothing, leaves the list
        ''' empty and the form disabled. Set e.Cancel to make the completion handler skip the
        ''' update.
        ''' </summary>
        Protected Overridable Sub OnDataThreadDoWork(ByVal e As DoWorkEventArgs)

            ' Does nothing in the base implementation.

        End Sub
        ''' <summary>
        ''' Raises the <see cref="EditableObjectLookupForm.DeletingObject"/> event.
        ''' </summary>
        Protected Overridable Sub OnDeletingObject(ByVal e As SelectionMadeEventArgs)


        End Sub
        ''' <summary>
        ''' Raises the <see cref="EditableObjectLookupForm.EditingObject"/> event.
        ''' </summary>
        Protected Overridable Sub OnEditingObject(ByVal e As SelectionMadeEventArgs)


        End Sub
        ''' <summary>
        ''' Raises the <see cref="FindForm.FindingObjects"/> event.
        ''' </summary>
        Protected Overridable Sub OnFindingObjects(ByVal e As LookupByIdEventArgs(Of DataFilter(), Object))

            ' No default implementation.

        End Sub
        Protected Overridable Sub OnLookupCancelled(ByVal e As EventArgs)

            ' Convert the incoming argument to an EventArgs if it is Nothing to overcome
            ' a possible bug in the RalvelixLookupForm, which raises a null event when a transaction
            ' is discarded.
            If e Is Nothing Then
                e = EventArgs.Empty
            End If

            ' Make sure pending data retrieval operations are canceled.
            Me.CancelDataRefresh()

        End Sub
        Protected Overridable Sub OnObjectSelected(ByVal e As SelectionMadeEventArgs)

            ' Remove the previously selected item.
            Me.SelectedObjects.Clear()

            ' Stash the selection.
            Dim selection As T
            For Each o As Object In e.Selections
                ' Selections that are not a T are dropped, so SelectedObjects can end up shorter
                ' than e.Selections, or empty.
                selection = TryCast(o, T)

                If selection Is Nothing Then Continue For

                Me.SelectedObjects.Add(selection)
            Next

        End Sub
        ''' <summary>
        ''' Runs on the thread that started the refresh, so it may update the form.
        ''' </summary>
        Protected Overridable Sub OnProgressChanged(ByVal e As ProgressChangedEventArgs)

            ' Do nothing by default.

        End Sub
        ''' <summary>
        ''' Executed right before the Data Source is refreshed.
        ''' </summary>
        Protected Overridable Sub OnRefreshingDataSource()

            ' Do nothing by default.

        End Sub
        ''' <summary>
        ''' Raises the <see cref="LookupForm.RequestingFind"/> event.
        ''' </summary>
        Protected Overridable Sub OnRequestingFind(ByVal e As LookupEventArgs(Of Object))

            ' The evaluated result should be cast into the general object type
            e.Result = Me.ShowFindForm(ActiveLookupForm)

        End Sub
        ''' <summary>
        ''' Raises the <see cref="Start"/> method.
        ''' </summary>
        ''' <remarks>
        ''' Use this method to initialize objects needed by this class.
        ''' </remarks>
        Protected Overridable Sub OnStart()

            ' Not needed by most implementations.

        End Sub
        ''' <summary>
        ''' Asynchronously loads the data source for the Lookup Form.
        ''' </summary>
        Protected Sub RefreshDataSource()

            ' Exit if the previous thread is still running.
            If Me.DataThread.IsBusy Then
                ' A cancelled run is followed by a new refresh once it completes.
                If Me.DataThread.CancellationPending Then m_RefreshPending = True
                Exit Sub
            End If

            Me.OnRefreshingDataSource()

            ' Disable the current form.
            Me.DisableLookupForm()

            ' Clear out the data source.
            Me.DataSource.Clear()

            ' Retrieve the data on the calling thread when async retrieval is disabled.
            If Me.DisableAsyncDataRetrieval Then
                Dim args As New DoWorkEventArgs(Nothing)
                Me.OnDataThreadDoWork(args)
                Me.OnDataSourceRefreshed(New RunWorkerCompletedEventArgs(args.Result, Nothing, args.Cancel))
                Exit Sub
            End If

            ' Call the async method.
            Me.DataThread.RunWorkerAsync()

        End Sub
        ''' <summary>
        ''' Cancels the entire data refresh operation.
        ''' </summary>
        Protected Sub CancelDataRefresh()

            ' CancelAsync only sets CancellationPending. The DoWork override must stop by itself
            ' and set e.Cancel before the completion handler sees Cancelled.
            m_RefreshPending = False
            Me.DataThread.CancelAsync()

        End Sub
        Protected Sub ReportDataProgress(ByVal percentComplete As Integer, ByVal state As Object)

            ' Meant for DoWork overrides. The values are delivered to OnProgressChanged on the
            ' thread that started the refresh.
            Me.DataThread.ReportProgress(percentComplete, state)

        End Sub
        ''' <summary>
        ''' Sets the selected object to <paramref name="item"/>.
        ''' </summary>
        ''' <param name="item">Object that should be captured as selected.</param>
        ''' <remarks>
        ''' Use this method to communicate that a find operation was successful.
        ''' </remarks>
        Protected Sub SetSelectedObject(ByVal item As Object)

            ' An item that is not a T becomes Nothing and is passed on as a one-item selection.
            Me.SetSelectedObject(TryCast(item, T))

        End Sub
        ''' <summary>
        ''' Sets the selected object to <paramref name="item"/>.
        ''' </summary>
        ''' <param name="item">Object that should be captured as selected.</param>
        ''' <remarks>
        ''' Use this method to communicate that a find operation was successful.
        ''' </remarks>
        Protected Sub SetSelectedObject(ByVal item As T)

            Me.SetSelectedObjects(New T() {item})

        End Sub
        ''' <summary>
        ''' Sets the selected objects to <paramref name="items"/>.
        ''' </summary>
        ''' <param name="items">Objects that should be captured as selected.</param>
        ''' <remarks>
        ''' Use this method to communicate that a find operation was successful.
        ''' </remarks>
        Protected Sub SetSelectedObjects(ByVal items As IEnumerable(Of T))

            ' Replaces the whole selection rather than adding to it.
            Me.SelectedObjects.Clear()
            Me.SelectedObjects.AddRange(items)

        End Sub
        ''' <summary>
        ''' Displays the Find Form and returns the selected object.
        ''' </summary>
        ''' <param name="parent">The window that should be used as the parent for the Find Form.</param>
        ''' <returns>If the form generates a DialogResult.OK response, then
        ''' the selected object is returned; otherwise, <c>Nothing</c> is returned.</returns>
        Protected Overridable Function ShowFindForm(ByVal parent As IWin32Window) As T

            ' Every call reuses the single FindForm built on first access.
            Dim result As DialogResult = FindForm.ShowDialog(parent)

            Dim item As T = TryCast(Me.FindForm.SelectedObject, T)

            ' The find form's selection is read before the result check, but any result other than
            ' OK returns Nothing, even if the form still holds an earlier selection.
            If result <> DialogResult.OK Then Return Nothing

            Return item

        End Function
        ''' <summary>
        ''' Displays the Lookup Form to the End-User.
        ''' </summary>
        ''' <returns>A <see cref="DialogResult"/> based upon how the End-User 
        ''' answered the form.</returns>
        Protected Function ShowLookupForm(ByVal parent As IWin32Window) As DialogResult

            ' Nothing goes through the single-item overload and is skipped there, so no row is
            ' preselected.
            Return Me.ShowLookupForm(parent, CType(Nothing, T))

        End Function
        ''' <summary>
        ''' Displays the Lookup Form to the End-User.
        ''' </summary>
        ''' <param name="parent">The Parent window.</param>
        ''' <param name="initialSelection">The initial selection.</param>
        ''' <returns>A <see cref="DialogResult"/> based upon how the End-User answered the form.</returns>
        ''' <remarks>
        ''' This method allows an object to be passed in an untyped fashion,
        ''' which should reduce instances where non-type safe code needs
        ''' to cast the item before calling the method. It converts the
        ''' incoming item to a type-safe object.
        ''' </remarks>
        Protected Overridable Function ShowLookupForm(ByVal parent As IWin32Window, ByVal initialSelection As Object) As DialogResult

            ' A value that is not a T becomes Nothing, so the form opens with no row preselected.
            Return Me.ShowLookupForm(parent, TryCast(initialSelection, T))

        End Function
        ''' <summary>
        ''' Displays the Lookup Form to the End-User.
        ''' </summary>
        ''' <param name="parent">The Parent window.</param>
        ''' <param name="initialSelection">The initial selection.</param>
        ''' <returns>A <see cref="DialogResult"/> based upon how the End-User answered the form.</returns>
        Protected Overridable Function ShowLookupForm(ByVal parent As IWin32Window, ByVal initialSelection As T) As DialogResult

            ' The array satisfies IList(Of T), so the list overload does the work.
            Return Me.ShowLookupForm(parent, New T() {initialSelection})

        End Function
        ''' <summary>
        ''' Displays the Lookup Form to the End-User.
        ''' </summary>
        ''' <param name="parent">The Parent window.</param>
        ''' <param name="initialSelections">The initial selection.</param>
        ''' <returns>A <see cref="DialogResult"/> based upon how the End-User answered the form.</returns>
        Protected Overridable Function ShowLookupForm(ByVal parent As IWin32Window, ByVal initialSelections As IList(Of T)) As DialogResult

            ' With no form to show, callers get DialogResult.None rather than an exception.
            If ActiveLookupForm Is Nothing Then Return DialogResult.None

            ' Use booleans to improve readability.
            Dim allowMultipleSelection As Boolean = (Me.Modes And LookupProcessModes.AllowMultipleSelection) = LookupProcessModes.AllowMultipleSelection
            ' Each test needs every bit of its flag present in Modes.
            Dim copyEnabled As Boolean = (Me.Modes And LookupProcessModes.EnableCopy) = LookupProcessModes.EnableCopy
            Dim deleteDisabled As Boolean = (Me.Modes And LookupProcessModes.DisableDelete) = LookupProcessModes.DisableDelete
            Dim newDisabled As Boolean = (Me.Modes And LookupProcessModes.DisableNew) = LookupProcessModes.DisableNew
            Dim selectionEnabled As Boolean
            Dim findEnabled As Boolean = (Me.Modes And LookupProcessModes.EnableFind) = LookupProcessModes.EnableFind
            ' NotSelectable is inverted, so selection stays on unless that flag is set.
            selectionEnabled = Not ((Me.Modes And LookupProcessModes.NotSelectable) = LookupProcessModes.NotSelectable)

            Me.ActiveLookupForm.AllowMultipleSelection = allowMultipleSelection

            ' Delete, new, copy and selection modes apply only to the editable form; the plain
            ' lookup form ignores them.
            Dim editableForm As EditableObjectLookupForm = TryCast(Me.ActiveLookupForm, EditableObjectLookupForm)
            If editableForm IsNot Nothing Then

                editableForm.AllowDelete = Not deleteDisabled
                editableForm.AllowNew = Not newDisabled
                editableForm.AllowSelection = selectionEnabled
                editableForm.CopyEnabled = copyEnabled

            End If

            ' This is set on every show from Modes, so it overrides the EnabledFind value applied
            ' when the editable form was built. Without EnableFind in Modes the button is hidden.
            Me.ActiveLookupForm.ShowFindButton = findEnabled

            ' Initialize a collection of objects that will be selected.
            Dim itemsToSelect As New List(Of Object)

            ' Entries that are Nothing are dropped here, so a lone Nothing selection reaches
            ' SelectObjects as an empty list.
            For Each selection As T In initialSelections
                ' Ignore null items
                If selection Is Nothing Then Continue For

                itemsToSelect.Add(selection)
            Next

            ' If an initial selection is made, then select the appropriate row.
            If initialSelections IsNot Nothing Then

                Me.ActiveLookupForm.SelectObjects(itemsToSelect)

            End If

            ' Center the form in the screen.
            Me.ActiveLookupForm.StartPosition = FormStartPosition.CenterScreen

            ' Display the form.
            Return Me.ActiveLookupForm.ShowDialog(parent)

        End Function
        ''' <summary>
        ''' Kicks off the Lookup Process.
        ''' </summary>
        <Obsolete("Use LookupObjects instead.", True)> _
        <EditorBrowsable(EditorBrowsableState.Never)> _
        Public Sub Start()

            Me.LookupObjects()

        End Sub
        ''' <summary>
        ''' Obsolete with True makes any call a compile error. Each overload only forwards to the
        ''' matching LookupObjects.
        ''' </summary>
        <Obsolete("Use LookupObjects instead.", True)> _
        <EditorBrowsable(EditorBrowsableState.Never)> _
        Public Sub Start(ByVal modes As LookupProcessModes)

            Me.LookupObjects(modes)

        End Sub
        <Obsolete("Use LookupObjects instead.", True)> _
        <EditorBrowsable(EditorBrowsableState.Never)> _
        Public Sub Start(ByVal parent As IWin32Window)

            Me.LookupObjects(parent)

        End Sub
        <Obsolete("Use LookupObjects instead.", True)> _
        <EditorBrowsable(EditorBrowsableState.Never)> _
        Public Sub Start(ByVal modes As LookupProcessModes, ByVal parent As IWin32Window)

            Me.LookupObjects(modes, parent)

        End Sub
        <Obsolete("Use LookupObjects instead.", True)> _
        <EditorBrowsable(EditorBrowsableState.Never)> _
        Public Sub Start(ByVal modes As LookupProcessModes, ByVal parent As IWin32Window, ByVal initialSelection As T)

            Me.LookupObjects(modes, parent, initialSelection)

        End Sub
        ''' <summary>
        ''' Wires the specified form with the necessary event hooks.
        ''' </summary>
        Protected Overridable Sub WireLookupForm(ByVal form As RALVELIX.Common.Forms.LookupForm)

            If form Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException(NameOf(form), GetType(EditableObjectLookupForm))

            ' Each call adds another set of handlers, so call this once per form or every event
            ' will be handled more than once.
            AddHandler form.LookupCancelled, AddressOf Me.LookupForm_LookupCancelled
            AddHandler form.RequestingFind, AddressOf Me.LookupForm_RequestingFind
            AddHandler form.ObjectSelected, AddressOf Me.LookupForm_ObjectSelected

            ' Attach editable form events.
            Dim sourceForm As EditableObjectLookupForm = TryCast(form, EditableObjectLookupForm)
            If sourceForm IsNot Nothing Then

                AddHandler sourceForm.CopyingObject, AddressOf Me.EditableLookupForm_CopyingObject
                AddHandler sourceForm.DeletingObject, AddressOf Me.EditableLookupForm_DeletingObject
                AddHandler sourceForm.EditingObject, AddressOf Me.EditableLookupForm_EditingObject

            End If
        End Sub

#End Region

#Region " Properties "

        ''' <summary>
        ''' Returns the active <see cref="LookupForm"/>.
        ''' </summary>
        Protected ReadOnly Property ActiveLookupForm() As RALVELIX.Common.Forms.LookupForm
            Get

                ' Modes is read on every access, so a later LookupObjects call with other modes
                ' switches forms. Both forms are kept once built and are bound to the same
                ' DataSource.
                Return If((Me.Modes And LookupProcessModes.Editable) = LookupProcessModes.Editable, CType(Me.EditableLookupForm, RALVELIX.Common.Forms.LookupForm), Me.LookupForm)

            End Get
        End Property
        Protected Overridable ReadOnly Property ConfigurationDataLayer() As ConfigurationDataLayer
            Get

                ' Lazy initialization on this property because most (if not all) derived classes
                ' will not need it.

                If m_ConfigurationDataLayer Is Nothing Then
                    ' Do not let the Primary Connection control the Lifetime of the Connection
                    ' because this class lives longer than just going in the stack.
                    m_ConfigurationDataLayer = New ConfigurationDataLayer(Me.Connection, False)

                    ' Registered so the data layer is disposed together with this controller.
                    Me.AddDisposableItem(m_ConfigurationDataLayer)
                End If

                Return m_ConfigurationDataLayer

            End Get
        End Property
        ''' <summary>
        ''' Gets the selected object.
        ''' </summary>
        ''' <remarks>
        ''' This property is a holdover from when the Lookup Process Controllers would only allow
        ''' a single item to be selected. Also, the property name does not correctly represent it's behaviors.
        ''' </remarks>
        <Obsolete()> _
        <EditorBrowsable(EditorBrowsableState.Never)> _
        Public Overridable ReadOnly Property CurrentSelection() As T
            Get
                ' Same value as SelectedObject: the first selected item, or Nothing.
                Return Me.SelectedObject
            End Get
        End Property
        ''' <summary>
        ''' Provides access to the Data Source Collection.
        ''' </summary>
        Protected ReadOnly Property DataSource() As RalvelixBindingListView(Of T)
            Get
                Return Me.m_DataSource
            End Get
        End Property
        Private ReadOnly Property DataThread() As BackgroundWorker
            Get
                If Me.m_DataThread Is Nothing Then
                    m_DataThread = New BackgroundWorker
                    AddHandler m_DataThread.DoWork, AddressOf Me.DataThread_DoWork
                    AddHandler m_DataThread.ProgressChanged, AddressOf Me.DataThread_ProgressChanged
                    ' BackgroundWorker raises ProgressChanged and RunWorkerCompleted on the
                    ' synchronization context that was current when RunWorkerAsync was called.
                    ' Refreshes must therefore start on the UI thread so these handlers can touch
                    ' the forms.
                    AddHandler m_DataThread.RunWorkerCompleted, AddressOf Me.DataThread_RunWorkerCompleted

                    ' Without this, ReportProgress throws InvalidOperationException.
                    Me.m_DataThread.WorkerReportsProgress = True
                    ' Without this, CancelAsync throws InvalidOperationException.
                    Me.m_DataThread.WorkerSupportsCancellation = True

                    ' The worker is disposed together with this controller.
                    Me.AddDisposableItem(m_DataThread)
                End If
                Return Me.m_DataThread
            End Get
        End Property
        <EditorBrowsable(EditorBrowsableState.Advanced)> _
        Public Property DisableAsyncDataRetrieval() As Boolean
            Get
                Return m_DisableAsyncDataRetrieval
            End Get
            Set(ByVal value As Boolean)
                m_DisableAsyncDataRetrieval = value
            End Set
        End Property

        Protected Overridable ReadOnly Property EditableLookupForm() As EditableObjectLookupForm
            Get
                ' Built once on first access and reused for every later lookup.
                If m_EditableLookupForm Is Nothing Then
                    m_EditableLookupForm = New EditableObjectLookupForm

                    ' Attach columns
                    m_EditableLookupForm.Columns.AddRange(Me.LookupColumns)

                    ' Attach the data source.
                    m_EditableLookupForm.DataSource = Me.DataSource

                    ' ShowLookupForm replaces this value from Modes before each display.
                    m_EditableLookupForm.ShowFindButton = Me.EnabledFind
                    m_EditableLookupForm.ShowInTaskbar = False

                    m_EditableLookupForm.Text = Me.LookupTitle

                    ' Wire up the form with events.
                    Me.WireLookupForm(m_EditableLookupForm)

                    ' Disposed with this controller, not when the dialog closes.
                    Me.AddDisposableItem(m_EditableLookupForm)
                End If
                Return m_EditableLookupForm
            End Get
        End Property
        Protected Overridable ReadOnly Property EnabledFind() As Boolean
            Get
                ' On by default, but ShowLookupForm replaces the button state from Modes.
                Return True
            End Get
        End Property
        ''' <summary>
        ''' Gets the list of columns.
        ''' </summary>
        Protected Overridable ReadOnly Property FindColumns() As DataGridViewColumn()
            Get
                ' No columns by default; subclasses that enable find supply their own.
                Return New DataGridViewColumn() {}
            End Get
        End Property
        Protected Overridable ReadOnly Property FindFilters() As RALVELIX.Data.DataFilterCollection
            Get
                ' By default the find form gets an empty, read-only filter set.
                Return (New RALVELIX.Data.DataFilterCollection()).GetReadOnlyCopy()
            End Get
        End Property
        ''' <summary>
        ''' Gets the Find Form.
        ''' </summary>
        Protected Overridable ReadOnly Property FindForm() As FindForm
            Get
                If Me.m_FindForm Is Nothing Then
                    ' FindFilters and FindColumns are read only once, when the form is first
                    ' built. Later changes to an override's values do not reach the existing form.
                    m_FindForm = New FindForm(Me.FindFilters)
                    AddHandler m_FindForm.FindingObjects, AddressOf Me.FindForm_FindingObjects

                    m_FindForm.Columns.AddRange(Me.FindColumns)

                    m_FindForm.Text = Me.FindTitle

                    Me.AddDisposableItem(m_FindForm)
                End If

                Return Me.m_FindForm
            End Get
        End Property
        Protected Overridable ReadOnly Property FindGridName() As String
            Get
                Return My.Resources.DefaultLookupGridName
            End Get
        End Property
        Protected Overridable ReadOnly Property FindTitle() As String
            Get
                Return My.Resources.Find
            End Get
        End Property
        ''' <summary>
        ''' Returns a value indicating whether or not this is a Headquarters Environment.
        ''' </summary>
        ''' <remarks>
        ''' This property assumes that a RALVELIX Store that is in a Headquarters Environment
        ''' never goes into a Standalone Environment.
        ''' </remarks>
        Protected Overridable ReadOnly Property IsHeadquartersEnvironment() As Boolean
            Get
                ' The store counts as headquarters whenever HQCreationDate has a value.
                Return Me.Options.HQCreationDate.HasValue
            End Get
        End Property
        ''' <summary>
        ''' Defines columns specific to the Sub Class.
        ''' </summary>
        Protected MustOverride ReadOnly Property LookupColumns() As DataGridViewColumn()
        ''' <summary>
        ''' Gets the name of the Lookup Grid.
        ''' </summary>
        Protected Overridable ReadOnly Property LookupGridName() As String
            Get
                Return My.Resources.DefaultLookupGridName
            End Get
        End Property
        ''' <summary>
        ''' Gets the Lookup Form
        ''' </summary>
        Protected Overridable ReadOnly Property LookupForm() As RALVELIX.Common.Forms.LookupForm
            Get
                If m_LookupForm Is Nothing Then
                    m_LookupForm = New RALVELIX.Common.Forms.LookupForm()

                    ' Wire up the form with events.
                    Me.WireLookupForm(Me.m_LookupForm)

                    ' Attach columns
                    m_LookupForm.Columns.AddRange(Me.LookupColumns)

                    ' Attach the data source.
                    m_LookupForm.DataSource = Me.DataSource

                    ' Set custom form attributes.
                    m_LookupForm.ShowInTaskbar = False
                    m_LookupForm.Text = Me.LookupTitle

                    ' Dispose of the form when done.
                    Me.AddDisposableItem(m_LookupForm)
                End If

                Return Me.m_LookupForm
            End Get
        End Property
        ''' <summary>
        ''' Returns the caption for the User Interface.
        ''' </summary>
        Protected Overridable ReadOnly Property LookupTitle() As String
            Get
                Return My.Resources.Lookup
            End Get
        End Property
        ''' <summary>
        ''' Gets the non-locked processing modes.
        ''' </summary>
        Protected ReadOnly Property Modes() As LookupProcessModes
            Get
                Return m_Modes
            End Get
        End Property
        Protected Overridable ReadOnly Property Options() As RmsConfigurationOptions
            Get
                ' The configuration is not cached here, so each read, including every
                ' IsHeadquartersEnvironment check, calls RetrieveLocalStoreConfiguration again.
                Return Me.ConfigurationDataLayer.RetrieveLocalStoreConfiguration()
            End Get
        End Property
        ''' <summary>
        ''' Gets the first selected object.
        ''' </summary>
        ''' <remarks>
        ''' This property is helpful because it provides a place holder for a commonly
        ''' accessed collection value.
        ''' </remarks>
        Public Overridable ReadOnly Property SelectedObject() As T
            Get
                ' Return Nothing if the collection is empty
                If Me.SelectedObjects.Count = 0 Then Return Nothing

                ' Return the first element
                Return Me.SelectedObjects(0)
            End Get
        End Property
        ''' <summary>
        ''' Gets the selected objects.
        ''' </summary>
        Public ReadOnly Property SelectedObjects() As SelectedObjectCollection(Of T)
            Get
                Return m_SelectedObjects
            End Get
        End Property
        Private m_ConfigurationDataLayer As ConfigurationDataLayer
        ''' <summary>
        ''' Data Source object.
        ''' </summary>
        Private m_DataSource As New RalvelixBindingListView(Of T)
        ''' <summary>
        ''' Thread used to retrieve Data from the Data Source.
        ''' </summary>
        Private m_DataThread As BackgroundWorker
        Private m_DisableAsyncDataRetrieval As Boolean
        ''' <summary>
        ''' Lookup Form.
        ''' </summary>
        Private m_EditableLookupForm As EditableObjectLookupForm
        ''' <summary>
        ''' Find Form.
        ''' </summary>
        Private m_FindForm As FindForm
        ''' <summary>
        ''' Lookup Form.
        ''' </summary>
        Private m_LookupForm As RALVELIX.Common.Forms.LookupForm
        ''' <summary>
        ''' Holds the modes passed to the most recent LookupObjects call.
        ''' </summary>
        Private m_Modes As LookupProcessModes
        ''' <summary>
        ''' Set when a refresh is requested while a cancelled run is still finishing.
        ''' </summary>
        Private m_RefreshPending As Boolean
        ''' <summary>
        ''' Created with the instance, so SelectedObjects is never Nothing.
        ''' </summary>
        Private m_SelectedObjects As New SelectedObjectCollection(Of T)

#End Region

    End Class
End Namespace
