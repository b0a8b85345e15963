' Shows a grid of entities in a dialog and lets the user select, create, copy, edit, delete or
' search entities, but does none of that work itself: each button raises an event and the host's
' handlers act on it. Button visibility comes from the Allow flags, and enablement also depends on
' the grid's item count and the Disabled state. These are recomputed when a flag changes, when the
' list gains, loses or resets items, and in DisableForm/EnableForm. DisableForm caches the title
' and starts a timer that cycles loading titles until EnableForm stops it and restores the title.
' OK raises EntitySelected and then closes with DialogResult.OK.
Imports System.ComponentModel


Partial Public Class EntityLookupForm : Inherits Common.Forms.RalvelixForm

#Region "Event Declarations"

  Public Event CopyingEntity As EventHandler(Of Data.EntitySelectedEventArgs(Of Object))
  Public Event DeletingEntity As EventHandler(Of Data.EntitiesSelectedEventArgs(Of Object))
  Public Event EditingEntity As EventHandler(Of Data.EntitySelectedEventArgs(Of Object))
  ''' <summary>
  ''' Handlers are expected to fill args.Results; SearchButton_Click then selects those results in
  ''' the grid.
  ''' </summary>
  Public Event EntitySearchRequested As EventHandler(Of Data.LookupListEventArgs(Of Object))
  Public Event EntitySelected As EventHandler(Of Data.EntitiesSelectedEventArgs(Of Object))

#End Region


#Region " Member Declarations "

  Private _AllowCopy As Boolean
  Private _AllowDelete As Boolean
  Private _AllowEdit As Boolean
  Private _AllowNew As Boolean
  Private _AllowSearch As Boolean
  Private _AllowSelection As Boolean
  ''' <summary>
  ''' Holds the real title while the form shows loading titles; EnableForm and the timer's Case Else
  ''' put it back.
  ''' </summary>
  Private _CachedTitle As String
  ''' <summary>
  ''' Drives the loading-title cycle; the Disabled value means no cycling.
  ''' </summary>
  Private _CurrentTimerStatus As TimerStatus
  ''' <summary>
  ''' Changed only by DisableForm and EnableForm; every Update*Status method except the search one
  ''' ANDs its negation into Enabled.
  ''' </summary>
  Private _Disabled As Boolean

#End Region


#Region " OnControlEvent OverridesEvents "

  Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseButton.Click
    ' Cancel is returned whether the button is labelled Cancel or Close by
    ' UpdateCancelButtonStatus.
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub CopyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyButton.Click
    ' The wait cursor covers the handlers' work, and Finally restores the default cursor even if a
    ' handler throws.
    Me.Cursor = Cursors.WaitCursor
    Try
      Dim args As New Data.EntitySelectedEventArgs(Of Object)(SelectedEntity)
      Me.OnCopyingEntity(args)
    Finally
      Me.Cursor = Cursors.Default
    End Try
  End Sub

  Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
    Me.Cursor = Cursors.WaitCursor
    Try
      ' Passes every current selection, so one delete request can cover several rows when
      ' AllowMultipleSelection is on.
      Dim args As New Data.EntitiesSelectedEventArgs(Of Object)(SelectedEntities)
      Me.OnDeletingEntity(args)
    Finally
      Me.Cursor = Cursors.Default
    End Try
  End Sub

  Private Sub EntityLookupControl_ItemSelected(ByVal sender As Object, ByVal e As RALVELIX.Data.SelectionMadeEventArgs) Handles EntityLookupControl.SelectionMade
    ' Presses whichever button UpdateAcceptButton last chose (OK, Properties or New); before
    ' OnLoad assigns one, AcceptButton may be Nothing and the selection is ignored.
    If Me.AcceptButton Is Nothing Then Exit Sub
    Me.AcceptButton.PerformClick()
  End Sub

  Private Sub EntityLookupControl_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles EntityLookupControl.ListChanged
    ' Only changes that alter the item count re-evaluate buttons; New and Search are skipped
    ' because their state never reads the count.
    Select Case e.ListChangedType
      Case ListChangedType.ItemAdded, ListChangedType.ItemDeleted, ListChangedType.Reset
        Me.UpdateCopyButtonStatus()
        Me.UpdateDeleteButtonStatus()
        Me.UpdateOkButtonStatus()
        Me.UpdatePropertiesButtonStatus()
        Me.UpdateAcceptButton()
    End Select
  End Sub

  Private Sub NewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewButton.Click
    Me.Cursor = Cursors.WaitCursor
    Try
      ' New reuses EditingEntity with a Nothing entity, so handlers tell "new" from "edit
      ' existing" by that null.
      Dim args As New Data.EntitySelectedEventArgs(Of Object)(Nothing)
      Me.OnEditingEntity(args)
    Finally
      Me.Cursor = Cursors.Default
    End Try
  End Sub

  Private Sub OkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
    Me.Cursor = Cursors.WaitCursor
    Try
      Dim selections As IList(Of Object) = Me.SelectedEntities
      ' With nothing selected the dialog stays open and no event is raised; Finally still resets
      ' the cursor.
      If selections Is Nothing OrElse selections.Count = 0 Then Exit Sub

      Dim args As New Data.EntitiesSelectedEventArgs(Of Object)(selections)
      ' The event is raised before DialogResult and Close, so handlers run while the form is open;
      ' if one throws, the form is not closed.
      Me.OnEntitySelected(args)
      Me.DialogResult = System.Windows.Forms.DialogResult.OK
      Me.Close()
    Finally
      Me.Cursor = Cursors.Default
    End Try
  End Sub

  Private Sub PropertiesButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PropertiesButton.Click
    Me.Cursor = Cursors.WaitCursor
    Try
      Dim args As New Data.EntitySelectedEventArgs(Of Object)(SelectedEntity)
      Me.OnEditingEntity(args)
    Finally
      Me.Cursor = Cursors.Default
    End Try
  End Sub

  Private Sub SearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchButton.Click
    Me.Cursor = Cursors.WaitCursor
    Try
      Dim args As New Data.LookupListEventArgs(Of Object)
      Me.OnEntitySearchRequested(args)
      ' No results leaves the grid's current selection untouched.
      If args.Results Is Nothing OrElse args.Results.Count = 0 Then Exit Sub

      ' Copies the results into a List(Of Object), which satisfies SelectEntities' non-generic
      ' IList parameter.
      Me.SelectEntities(New List(Of Object)(args.Results))
    Finally
      Me.Cursor = Cursors.Default
    End Try
  End Sub

  Private Sub tmrLoading_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmrLoading.Elapsed
    ' Each tick shows the next loading title and advances the level, cycling Level1→2→3→4→1;
    ' DisableForm shows title 1 at Level1, so the first tick shows title 2.
    Select Case Me._CurrentTimerStatus
      Case TimerStatus.Level1
        Me.Text = My.Resources.LoadingTitle2
        Me._CurrentTimerStatus = TimerStatus.Level2
      Case TimerStatus.Level2
        Me.Text = My.Resources.LoadingTitle3
        Me._CurrentTimerStatus = TimerStatus.Level3
      Case TimerStatus.Level3
        Me.Text = My.Resources.LoadingTitle4
        Me._CurrentTimerStatus = TimerStatus.Level4
      Case TimerStatus.Level4
        Me.Text = My.Resources.LoadingTitle1
        Me._CurrentTimerStatus = TimerStatus.Level1
      Case Else
        ' Reached when the status is Disabled, for instance on a tick that arrives after
        ' EnableForm, and puts the cached title back.
        Me.Text = Me._CachedTitle
    End Select
  End Sub

#End Region

#Region " OnEvent OverridesEvents "

  Protected Overridable Sub OnCopyingEntity(ByVal e As Data.EntitySelectedEventArgs(Of Object))
    ' Each On* method rejects a null argument through the helper before raising its event, so
    ' subscribers never receive Nothing for e.
    If e Is Nothing Then Common.ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(Data.EntitySelectedEventArgs(Of Object)))
    RaiseEvent CopyingEntity(Me, e)
  End Sub

  Protected Overridable Sub OnDeletingEntity(ByVal e As Data.EntitiesSelectedEventArgs(Of Object))
    If e Is Nothing Then Common.ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(Data.EntitiesSelectedEventArgs(Of Object)))
    RaiseEvent DeletingEntity(Me, e)
  End Sub

  Protected Overridable Sub OnEditingEntity(ByVal e As Data.EntitySelectedEventArgs(Of Object))
    If e Is Nothing Then Common.ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(Data.EntitySelectedEventArgs(Of Object)))
    RaiseEvent EditingEntity(Me, e)
  End Sub

  Protected Overridable Sub OnEntitySearchRequested(ByVal e As Data.LookupListEventArgs(Of Object))
    If e Is Nothing Then Common.ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(Data.LookupListEventArgs(Of Object)))
    RaiseEvent EntitySearchRequested(Me, e)
  End Sub

  Protected Overridable Sub OnEntitySelected(ByVal e As Data.EntitiesSelectedEventArgs(Of Object))
    If e Is Nothing Then Common.ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(Data.EntitiesSelectedEventArgs(Of Object)))
    RaiseEvent EntitySelected(Me, e)
  End Sub

  Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
    Me.Cursor = Cursors.WaitCursor
    Try
      ' The base load runs first; in design mode the runtime button setup below is skipped.
      MyBase.OnLoad(e)
      If Me.DesignMode Then Exit Sub

      ' Only the close label and accept button are set here; the other buttons rely on the
      ' property setters and ListChanged for their state.
      Me.UpdateCancelButtonStatus()
      Me.UpdateAcceptButton()
      ' Makes Escape press CloseButton, which cancels and closes.
      Me.CancelButton = Me.CloseButton
    Finally
      Me.Cursor = Cursors.Default
    End Try
  End Sub

#End Region

#Region " Member Functions "

  Public Overridable Sub SearchLookupGrid(ByVal searchText As String)
    Me.EntityLookupControl.SearchGrid(searchText)
  End Sub

  Public Overridable Sub SelectColumn(ByVal column As DataGridViewColumn)
    Me.EntityLookupControl.SelectColumn(column)
  End Sub

  Public Overridable Sub SelectColumn(ByVal columnName As String)
    Me.EntityLookupControl.SelectColumn(columnName)
  End Sub

  Public Overridable Sub SelectColumn(ByVal index As Integer)
    Me.EntityLookupControl.SelectColumn(index)
  End Sub

  Public Overridable Sub SelectEntity(ByVal selection As Object)
    Me.EntityLookupControl.SelectItem(selection)
  End Sub

  ''' <summary>
  ''' Unlike SelectEntity this is not Overridable.
  ''' </summary>
  Public Sub SelectEntities(ByVal selections As System.Collections.IList)
    Me.EntityLookupControl.SelectItems(selections)
  End Sub

#End Region

#Region " UpdateEvents "

  Private Sub UpdateAcceptButton()

    ' Chooses the Enter-key button: with items and AllowSelection it is OK, with items but no
    ' selection it is Properties, and with an empty grid it is New. For example, with an empty
    ' grid Enter starts a new entity.
    If Me.EntityLookupControl.ItemCount > 0 Then
      If Me.AllowSelection Then
        Me.AcceptButton = Me.OkButton
      Else
        Me.AcceptButton = Me.PropertiesButton
      End If


    Else
      Me.AcceptButton = Me.NewButton
    End If

  End Sub

  Private Sub UpdateCancelButtonStatus()
    If Me.AllowSelection Then
      Me.CloseButton.Text = My.Resources.CancelButtonLabel
    Else
      Me.CloseButton.Text = My.Resources.CloseButtonLabel
    End If
  End Sub

  Private Sub UpdateCopyButtonStatus()
    ' Copy depends on AllowNew as well: with AllowCopy True and AllowNew False the button is
    ' hidden. Enablement ignores AllowCopy because the button is invisible without it.
    Me.CopyButton.Enabled = (Me.EntityLookupControl.ItemCount > 0 AndAlso Not Me.Disabled AndAlso Me.AllowNew)
    Me.CopyButton.Visible = (Me.AllowCopy AndAlso Me.AllowNew)
  End Sub

  Private Sub UpdateDeleteButtonStatus()
    Me.DeleteButton.Enabled = (Me.EntityLookupControl.ItemCount > 0 AndAlso Not Me.Disabled AndAlso Me.AllowDelete)
    ' Visibility follows the flag alone, while enablement also needs items and a form that is not
    ' disabled; the Properties and OK buttons follow the same pattern.
    Me.DeleteButton.Visible = Me.AllowDelete
  End Sub

  Private Sub UpdateNewButtonStatus()
    Me.NewButton.Enabled = (Me.AllowNew AndAlso Not Me.Disabled)
    Me.NewButton.Visible = Me.AllowNew
  End Sub

  Private Sub UpdateOkButtonStatus()
    Me.OkButton.Enabled = (Me.EntityLookupControl.ItemCount > 0 AndAlso Not Me.Disabled)
    ' OK's enablement ignores AllowSelection; only its visibility uses it.
    Me.OkButton.Visible = Me.AllowSelection
  End Sub

  Private Sub UpdatePropertiesButtonStatus()
    Me.PropertiesButton.Enabled = (Me.EntityLookupControl.ItemCount > 0 AndAlso Not Me.Disabled AndAlso Me.AllowEdit)
    Me.PropertiesButton.Visible = Me.AllowEdit
  End Sub

  Private Sub UpdateSearchButtonStatus()
    ' Search only changes visibility, so it stays enabled while the form is disabled.
    Me.SearchButton.Visible = Me.AllowSearch
  End Sub
#End Region

#Region " Properties Events "

#Region " Browsable Properties Events "

  <DefaultValue(False), Category("Behavior")> _
  Public Overridable Property AllowCopy() As Boolean
    Get
      Return _AllowCopy
    End Get
    Set(ByVal value As Boolean)
      ' Each Allow setter returns early when the value is unchanged, so the button updates run
      ' only on a real change.
      If value = Me.AllowCopy Then Exit Property

      _AllowCopy = value
      Me.UpdateCopyButtonStatus()
    End Set
  End Property

  <DefaultValue(False), Category("Behavior")> _
  Public Overridable Property AllowDelete() As Boolean
    Get
      Return _AllowDelete
    End Get
    Set(ByVal value As Boolean)
      If value = Me.AllowDelete Then Exit Property

      _AllowDelete = value
      Me.UpdateDeleteButtonStatus()
    End Set
  End Property

  <DefaultValue(False), Category("Behavior")> _
  Public Overridable Property AllowEdit() As Boolean
    Get
      Return _AllowEdit
    End Get
    Set(ByVal value As Boolean)
      If value = Me.AllowEdit Then Exit Property

      _AllowEdit = value
      Me.UpdatePropertiesButtonStatus()
    End Set
  End Property

  ''' <summary>
  ''' Stored on the lookup control rather than in a field here; Visible serialization lets the
  ''' designer write the value to the control.
  ''' </summary>
  <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), _
   Browsable(True), _
   DefaultValue(False), _
   Category("Behavior")> _
  Public Overridable Property AllowMultipleSelection() As Boolean
    Get
      Return Me.EntityLookupControl.AllowMultipleSelection
    End Get
    Set(ByVal value As Boolean)
      Me.EntityLookupControl.AllowMultipleSelection = value
    End Set
  End Property

  <DefaultValue(False), Category("Behavior")> _
  Public Overridable Property AllowNew() As Boolean
    Get
      Return _AllowNew
    End Get
    Set(ByVal value As Boolean)
      If value = Me.AllowNew Then Exit Property

      _AllowNew = value
      Me.UpdateNewButtonStatus()
      ' Copy is refreshed too, because its state reads AllowNew.
      Me.UpdateCopyButtonStatus()
    End Set
  End Property

  <DefaultValue(False), Category("Behavior")> _
  Public Overridable Property AllowSearch() As Boolean
    Get
      Return _AllowSearch
    End Get
    Set(ByVal value As Boolean)
      If value = Me.AllowSearch Then Exit Property

      _AllowSearch = value
      Me.UpdateSearchButtonStatus()
    End Set
  End Property

  <DefaultValue(False), Category("Behavior")> _
  Public Overridable Property AllowSelection() As Boolean
    Get
      Return _AllowSelection
    End Get
    Set(ByVal value As Boolean)
      If value = Me.AllowSelection Then Exit Property

      ' The accept button is not re-chosen here; that happens in OnLoad and on list changes.
      _AllowSelection = value
      Me.UpdateCancelButtonStatus()
      Me.UpdateOkButtonStatus()
    End Set
  End Property

  Public Overridable ReadOnly Property DataGridViewColumns() As System.Windows.Forms.DataGridViewColumnCollection
    Get
      Return Me.EntityLookupControl.Columns
    End Get
  End Property

  Public Property DataMember() As String
    Get
      Return Me.EntityLookupControl.DataMember
    End Get
    Set(ByVal value As String)
      Me.EntityLookupControl.DataMember = value
    End Set
  End Property

  Public Overridable Property DataSource() As Object
    Get
      Return Me.EntityLookupControl.DataSource
    End Get
    Set(ByVal value As Object)
      Me.EntityLookupControl.DataSource = value
    End Set
  End Property

#End Region

#Region " Read-Only Properties Events "

  ''' <summary>
  ''' Protected and read-only; only DisableForm and EnableForm change the backing field.
  ''' </summary>
  <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
  Browsable(False)> _
  Protected ReadOnly Property Disabled() As Boolean
    Get
      Return _Disabled
    End Get
  End Property

  <Browsable(False), _
   DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public ReadOnly Property SelectedEntities() As ObjectModel.ReadOnlyCollection(Of Object)
    Get
      ' OkButton_Click treats a Nothing or empty result as "no selection".
      Return Me.EntityLookupControl.CurrentSelections
    End Get
  End Property

  <Browsable(False), _
  DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Overridable ReadOnly Property SelectedEntity() As Object
    Get
      Return Me.EntityLookupControl.CurrentSelection
    End Get
  End Property


#End Region
#End Region

#Region " DisableForm Member Functions "

  ''' <summary>
  ''' _Disabled must be set before the Update calls because they read it, and the title must be
  ''' cached before it is replaced. A second call before EnableForm would cache the loading title as
  ''' the real one. The wait cursor stays until EnableForm.
  ''' </summary>
  Public Overridable Sub DisableForm()
    Me.Cursor = Cursors.WaitCursor
    Me.SuspendLayout()

    _Disabled = True
    Me.EntityLookupControl.ReadOnly = True
    Me.UpdateSearchButtonStatus()
    Me.UpdateNewButtonStatus()
    Me.UpdateDeleteButtonStatus()
    Me.UpdatePropertiesButtonStatus()
    Me.UpdateCopyButtonStatus()
    Me.UpdateOkButtonStatus()

    Me._CachedTitle = Me.Text
    Me.Text = My.Resources.LoadingTitle1

    Me.ResumeLayout()
    ' The status is set to Level1 before the timer starts, so the first tick advances to Level2.
    Me._CurrentTimerStatus = TimerStatus.Level1
    Me.tmrLoading.Start()
  End Sub

#End Region

#Region " EnableForm Member Functions "

  Public Overridable Sub EnableForm()
    ' The status is set to Disabled before the timer stops, so a tick that is already pending
    ' restores the cached title instead of advancing the cycle.
    Me._CurrentTimerStatus = TimerStatus.Disabled
    Me.tmrLoading.Stop()

    Me.SuspendLayout()
    _Disabled = False
    Me.EntityLookupControl.ReadOnly = False

    Me.UpdateSearchButtonStatus()
    Me.UpdateNewButtonStatus()
    Me.UpdateDeleteButtonStatus()
    Me.UpdatePropertiesButtonStatus()
    Me.UpdateCopyButtonStatus()
    Me.UpdateOkButtonStatus()

    Me.Text = Me._CachedTitle

    Me.ResumeLayout()
    Me.Cursor = Cursors.Default
    ' After the grid becomes editable again, the first row is selected.
    Me.EntityLookupControl.SelectFirstRow()
  End Sub

#End Region

#Region " Nested Types "

  ''' <summary>
  ''' Disabled is the zero value, so the field starts in the non-cycling state; Level1–Level4 map to
  ''' the four loading titles.
  ''' </summary>
  Private Enum TimerStatus
    Disabled = 0
    Level1 = 1
    Level2 = 2
    Level3 = 3
    Level4 = 4
  End Enum

#End Region

End Class
