' A lookup dialog that wraps LookupControl and turns its selections into events for the code that
' opened it. OK passes the control's current selections to ObjectSelected and closes with
' DialogResult.OK, while Cancel raises LookupCancelled and closes with DialogResult.Cancel. Find
' raises RequestingFind, and whatever object a handler puts in Result is then selected in the
' control. DisableForm and EnableForm bracket long work and should be called as a pair, in that
' order. DisableForm saves the caption and starts a timer that cycles loading texts, and
' EnableForm restores the caption. RefreshOkButton recomputes the OK button's state from the item
' count and the disabled flag.
Option Explicit On
Option Strict On

Imports System.ComponentModel
Imports RALVELIX.Data

<EditorBrowsable(EditorBrowsableState.Never)> _
<Global.System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId:="btn", Justification:="Design choice.")> _
Public Class [LookupForm]

#Region "Private Variables"
  ''' <summary>
  ''' Caption saved by DisableForm so EnableForm can restore it. EnableForm resets it to Nothing.
  ''' </summary>
  Private m_CachedTitle As String
  ''' <summary>
  ''' Read through Disabled by RefreshOkButton, so OK stays off during DisableForm even when the
  ''' list has items.
  ''' </summary>
  Private m_Disabled As Boolean

  ''' <summary>
  ''' Which loading text the next timer tick shows, from 0 to 3. Any other value is reset to 0.
  ''' </summary>
  Private [m_LoadingLevel] As Integer
#End Region

#Region "Events"

  'ListChanged is done manually in LookupForm to support forwarding the event sent by _LookupControl
  'If added automatically it consistantly forwards the event twice ( same EventsArg with same data in urated data grid ).
  Public Event ListChanged As ListChangedEventHandler

  <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1726:UsePreferredTerms", MessageId:="Cancelled", Justification:="Needed to maintain compatability.")> _
  Public Event LookupCancelled As EventHandler
  Public Event ObjectSelected As EventHandler(Of SelectionMadeEventArgs)
  Public Event RequestingFind As EventHandler(Of LookupEventArgs(Of Object))

#End Region

#Region "Event Handlers"

  ''' <summary>
  ''' LookupCancelled fires before DialogResult is set and the form closes, so handlers still see an
  ''' open form.
  ''' </summary>
  Private Sub cancelButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonCancel.Click
    OnLookupCancelled(EventArgs.Empty)
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  ''' <summary>
  ''' Handlers answer by setting Result on the shared args. A Result of Nothing means nothing was
  ''' found, and the current selection is left alone.
  ''' </summary>
  Private Sub btnFind_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FindButton.Click
    Me.Cursor = Cursors.WaitCursor
    Try
      Dim findRequest As New LookupEventArgs(Of Object)()
      OnRequestingFind(findRequest)

      Dim selectMe = findRequest.Result

      ' Returning inside Try still runs the Finally block, so the cursor is restored on this path
      ' too.
      If selectMe Is Nothing Then Return

      Me.LookupControl.SelectItem(selectMe)
    Finally
      Me.Cursor = System.Windows.Forms.Cursors.Default
    End Try
  End Sub

  Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OkButton.Click
    Me.Cursor = Cursors.WaitCursor
    Try
      Dim selections = CurrentSelections

      ' With zero selections the method returns here, and the dialog stays open with its
      ' DialogResult unchanged.
      If selections Is Nothing OrElse selections.Count = 0 Then Return

      Dim selectionMade As New SelectionMadeEventArgs(selections)
      ' ObjectSelected is raised before DialogResult and Close, so handlers run while the form is
      ' still open.
      Me.OnObjectSelected(selectionMade)

      Me.DialogResult = System.Windows.Forms.DialogResult.OK
      Me.Close()
    Finally
      Me.Cursor = Cursors.Default
    End Try
  End Sub

  ''' <summary>
  ''' A new data source can change the item count, which decides whether OK is enabled.
  ''' </summary>
  Private Sub lookupControl_DataSourceModified(ByVal sender As Object, ByVal e As EventArgs) Handles LookupControl.DataSourceChanged
    Me.RefreshOkButton()
  End Sub

  Private Sub lookupControl_ListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs) Handles LookupControl.ListChanged
    Me.OnListChanged(e)
  End Sub

  ''' <summary>
  ''' A selection made inside the control is routed through AcceptButton, which OnLoad sets to
  ''' OkButton. It therefore follows the same path as clicking OK, including the empty-selection
  ''' check.
  ''' </summary>
  Private Sub lookupControl_ItemSelected(ByVal sender As Object, ByVal e As SelectionMadeEventArgs) Handles LookupControl.SelectionMade
    If Not Me.AcceptButton Is Nothing Then Me.AcceptButton.PerformClick()
  End Sub

  Private Sub tmrLoading_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmrLoading.Elapsed
    ' Each tick advances the caption 0→1→2→3 and wraps back. For example, at level 3 it shows
    ' LoadingText4 and resets to 0.
    Select Case Me.[m_LoadingLevel]
      Case 0
        Me.Text = My.Resources.LoadingText1
        Me.[m_LoadingLevel] += 1
      Case 1
        Me.Text = My.Resources.LoadingText2
        Me.[m_LoadingLevel] += 1
      Case 2
        Me.Text = My.Resources.LoadingText3
        Me.[m_LoadingLevel] += 1
      Case 3
        Me.Text = My.Resources.LoadingText4
        Me.[m_LoadingLevel] = 0
      Case Else
        Me.[m_LoadingLevel] = 0
    End Select
  End Sub

#End Region

#Region "Constructors"

  Public Sub New()
    MyBase.New()
    Me.InitializeComponent()
  End Sub

#End Region

#Region "Public Methods"

  Public Overridable Sub DisableForm()
    'this call is necessary to make sure the OkButton doesn't
    'renable itself at a inopportune moment (like when the 
    'user clicks the Ok button while we're working
    Me.Cursor = Cursors.WaitCursor
    Me.SuspendLayout()

    ' The flag is set before RefreshOkButton so that call turns OK off.
    Me.m_Disabled = True
    ' The caption starts on LoadingText4 with the level at 0, so the first tick shows
    ' LoadingText1.
    Me.m_LoadingLevel = 0
    Me.m_CachedTitle = Me.Text
    Me.Text = My.Resources.LoadingText4

    'Start the Timer
    Me.tmrLoading.Start()
    ' A read-only control and a disabled Find button block user input while the work runs.
    Me.LookupControl.ReadOnly = True
    Me.FindButton.Enabled = False

    Me.RefreshOkButton()
    Me.ResumeLayout()
  End Sub

  Public Overridable Sub EnableForm()
    Me.SuspendLayout()

    'disable the timer
    Me.m_Disabled = False
    Me.tmrLoading.Stop()
    Me.LookupControl.ReadOnly = False
    Me.FindButton.Enabled = True

    Me.RefreshOkButton()

    'rest the text bar
    Me.Text = Me.m_CachedTitle
    ' The caption cached by DisableForm is put back and the cache cleared.
    Me.m_CachedTitle = Nothing

    Me.ResumeLayout()
    Me.Cursor = Cursors.Default
  End Sub

#End Region

#Region "Protected Methods"

  ''' <summary>
  ''' Allows derivations to properly surface a list changed event.
  ''' </summary>
  ''' <param name="e">The event arguments from the source.</param>
  Protected Overridable Sub OnListChanged(ByVal e As ListChangedEventArgs)
    If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(ListChangedEventArgs))
    ' Subscribers receive the event before the OK state is refreshed. Only additions, deletions
    ' and resets can change the item count, so other change types skip the refresh.
    RaiseEvent ListChanged(Me, e)

    If e.ListChangedType <> ListChangedType.ItemAdded AndAlso e.ListChangedType <> ListChangedType.ItemDeleted AndAlso e.ListChangedType <> ListChangedType.Reset Then
      Return
    End If

    Me.RefreshOkButton()
  End Sub

  Protected Overrides Sub OnLoad(ByVal e As EventArgs)
    Me.Cursor = Cursors.WaitCursor
    Try
      ' The base Load runs first, so Load handlers run before the accept and cancel buttons are
      ' wired.
      MyBase.OnLoad(e)

      ' Enter clicks OK, and lookupControl_ItemSelected relies on this assignment to reach
      ' btnOk_Click.
      Me.AcceptButton = Me.OkButton
      ' Escape clicks ButtonCancel, so it also raises LookupCancelled.
      Me.CancelButton = Me.ButtonCancel

      Me.LookupControl.Padding = New Padding(3)
      Me.LookupControl.Focus()

    Finally
      Me.Cursor = Cursors.Default
    End Try

  End Sub

  <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1726:UsePreferredTerms", MessageId:="Cancelled", Justification:="Needed to maintain compatability.")> _
  Protected Sub OnLookupCancelled(ByVal e As EventArgs)
    ' Unlike the other raisers, a null argument is replaced with EventArgs.Empty rather than
    ' rejected.
    If e Is Nothing Then e = EventArgs.Empty
    RaiseEvent LookupCancelled(Me, e)
  End Sub

  Protected Sub OnObjectSelected(ByVal e As SelectionMadeEventArgs)
    If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(SelectionMadeEventArgs))
    RaiseEvent ObjectSelected(Me, e)
  End Sub

  Protected Sub OnRequestingFind(ByVal e As LookupEventArgs(Of Object))
    If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupEventArgs(Of Object)))
    RaiseEvent RequestingFind(Me, e)
  End Sub

  Protected Overridable Sub RefreshOkButton()
    ' OK needs at least one item and a form that is not disabled. For example, 5 items while
    ' disabled leaves OK off, and 0 items while enabled also leaves it off.
    Me.OkButton.Enabled = Me.LookupControl.ItemCount > 0 AndAlso Not Me.Disabled
  End Sub

#End Region

#Region "Public Methods"

  Public Sub SelectFirstGridRow()
    Me.LookupControl.SelectFirstRow()
  End Sub
  <EditorBrowsable(ComponentModel.EditorBrowsableState.Never), Obsolete("Use SelectSingleObject instead.")> _
  Public Overridable Sub SelectObject(ByVal selection As Object)
    ' The call forwards to SelectSingleObject, so overriding SelectSingleObject changes this
    ' method too.
    Me.SelectSingleObject(selection)
  End Sub
  Public Sub SelectObjects(ByVal selections As System.Collections.IList)
    ' All work is delegated to the control.
    Me.LookupControl.SelectItems(selections)
  End Sub

  Public Overridable Sub SelectSingleObject(ByVal selection As Object)
    Me.LookupControl.SelectItem(selection)
  End Sub

  ''' <summary>
  ''' No longer used; does not do anything.
  ''' </summary>
  <Obsolete("No longer used."), EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
  Public Sub SortGrid()

  End Sub

#End Region

#Region "Public Properties"

  <Category("Behavior"), Browsable(True), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), DefaultValue(False)> _
  Public Property AllowMultipleSelection() As Boolean
    Get
      Return Me.LookupControl.AllowMultipleSelection
    End Get
    Set(ByVal value As Boolean)
      ' The setting lives on the control, so it takes effect on the next selection the control
      ' makes.
      Me.LookupControl.AllowMultipleSelection = value
    End Set
  End Property

  Public Overridable ReadOnly Property Columns() As DataGridViewColumnCollection
    Get
      Return Me.LookupControl.Columns
    End Get
  End Property

  <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Overridable ReadOnly Property CurrentSelection() As Object
    Get
      Return Me.LookupControl.CurrentSelection
    End Get
  End Property

  <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public ReadOnly Property CurrentSelections() As Collections.ObjectModel.ReadOnlyCollection(Of Object)
    Get
      ' This is the collection btnOk_Click checks and passes to ObjectSelected.
      Return Me.LookupControl.CurrentSelections
    End Get
  End Property

  <Obsolete("No longer used."), EditorBrowsable(ComponentModel.EditorBrowsableState.Never), Browsable(False), Category("Appearance")> _
  Public Property DataGridBackColor() As System.Drawing.Color
    'Declared so serialization does it's thing.
    Get
    End Get
    Set(ByVal value As System.Drawing.Color)
      'ignore
    End Set
  End Property

  <Obsolete("No longer used."), EditorBrowsable(ComponentModel.EditorBrowsableState.Never), Browsable(True), Description("Inidcates the name of the DataGridView used in code."), Category("Design")> _
  Public Property DataGridName() As String
    'Declared so serialization does it's thing.
    Get
      ' Reads always return an empty string whatever was assigned.
      Return String.Empty
    End Get
    Set(ByVal value As String)
      'ignore
    End Set
  End Property

  Public Property DataMember() As String
    Get
      Return Me.LookupControl.DataMember
    End Get
    Set(ByVal value As String)
      Me.LookupControl.DataMember = value
    End Set
  End Property

  Public Overridable Property DataSource() As Object
    Get
      Return Me.LookupControl.DataSource
    End Get
    Set(ByVal value As Object)
      Me.LookupControl.DataSource = value
    End Set
  End Property

  ''' <summary>
  ''' This is used to keep track of whether or not
  ''' the form is in disabled mode or not.
  ''' </summary>
  Protected ReadOnly Property Disabled() As Boolean
    Get
      Return Me.m_Disabled
    End Get
  End Property

  <EditorBrowsable(ComponentModel.EditorBrowsableState.Never), Obsolete("No longer used."), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property SelectedColumnIndex() As Integer
    Get
    End Get
    Set(ByVal value As Integer)
      'ignore
    End Set
  End Property

  Public Property ShowFindButton() As Boolean
    Get
      ' Visibility only: hiding the button leaves its Click handler attached.
      Return Me.FindButton.Visible
    End Get
    Set(ByVal value As Boolean)
      Me.FindButton.Visible = value
    End Set
  End Property

#End Region
End Class
