#Region " Namespaces "

Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports RALVELIX.Common
Imports RALVELIX.Common.Forms
Imports RALVELIX.Data

#End Region

Namespace Forms

  ''' <summary>
  ''' Search dialog whose results come entirely from the caller. A FindingObjects handler must fill
  ''' Result for each search, and the pick is reported through ObjectSelected before the dialog
  ''' closes with OK.
  ''' </summary>
  Public Class FindForm

#Region " Constructors "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Initializes a new instance of the <see cref="FindForm" /> class.
    ''' </summary>
    ''' <param name="filters">Filters that are available for use.</param>
    ''' -----------------------------------------------------------------------------
    Public Sub New(ByVal filters As DataFilterCollection)

      ' A null collection gives an empty field list, so every search stops at the no-field-checked
      ' message.
      If filters Is Nothing Then
        filters = New DataFilterCollection()
      End If

      Me.InitializeComponent() ' Initialize the form and all of its components.

      ' The list holds these same instances, and ExtractFilterValues hands them back in its result
      ' array.
      For Each filter As DataFilter In filters
        Me.clbFields.Items.Add(filter)
      Next

      Return

    End Sub

#End Region

#Region " Form, Control, and Data Source Event Handlers "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Handles the DataSourceChanged event of the BindingSource object.
    ''' </summary>
    ''' <param name="sender">Sender of the event.</param>
    ''' <param name="e">Event arguments.</param>
    ''' -----------------------------------------------------------------------------
    Private Sub bsResults_DataSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles bsResults.DataSourceChanged

      Dim validResultSetReturned As Boolean
      Dim bindingSource As BindingSource

      bindingSource = DirectCast(sender, BindingSource)
      ' Clearing the data source to Nothing also raises this event, so a count of 0 here resets
      ' the label, OK button and Enter key after a new search.
      Dim count As Integer = bindingSource.Count

      ' Set the Results Label.
      Me.lblResults.Text = String.Format(My.Resources.SearchResults, count)

      ' Check whether any results were returned.
      validResultSetReturned = count > 0

      ' Enable the OK button if we are good to go.
      Me.btnOk.Enabled = validResultSetReturned
      ' Enter chooses a result only when there is one to choose. Otherwise it runs the search
      ' again.
      If validResultSetReturned Then
        Me.AcceptButton = Me.btnOk
      Else
        Me.AcceptButton = Me.btnFindNow
      End If

      Return

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Handles the Click event of the btnCancel control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="EventArgs" /> instance containing the event data.</param>
    ''' -----------------------------------------------------------------------------
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles btnCancel.Click

      Me.DialogResult = DialogResult.Cancel
      Me.Close()
      Return

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Handles the Click event of the btnFindNow control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="EventArgs" /> instance containing the event data.</param>
    ''' -----------------------------------------------------------------------------
    Private Sub btnFindNow_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles btnFindNow.Click

      Me.Cursor = Cursors.WaitCursor

      Try
        ' First ensure a field was checked...
        If 0 = Me.clbFields.CheckedItems.Count Then
          RalvelixMessageBox.Show( _
              My.Resources.NoFieldChecked, Me.Text, _
              MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
          ' Leaving here still runs the Finally block, so the wait cursor is always reset.
          Exit Sub
        End If

        ' Create the data filters used by the search.
        Dim findEventArgs As LookupByIdEventArgs(Of DataFilter(), Object)
        Dim filters As DataFilter() = Me.ExtractFilterValues(Me.cmbSearch.Text)
        findEventArgs = New LookupByIdEventArgs(Of DataFilter(), Object)(filters)

        ' The results are whatever a FindingObjects handler put in Result. With no subscriber the
        ' event does nothing and Result is left as the args created it.
        Me.OnFindingObjects(findEventArgs)

        ' Assigning the data source runs bsResults_DataSourceChanged, which updates the count
        ' label, OK button and accept button.
        Me.bsResults.DataSource = findEventArgs.Result
        ' The grid was bound while the source held no results, so it is bound again to map its
        ' columns onto the properties of the results.
        Me.rdgvResults.DataSource = Nothing
        Me.rdgvResults.DataSource = Me.bsResults

        Me.btnNewSearch.Enabled = True
        ' Get rid of the message...
        Me.lblEnterCriteria.Visible = False

        'Let's see what it gave either way....
        Me.rdgvResults.Focus()

      Finally
        Me.Cursor = Cursors.Default
      End Try

      Return

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Handles the Click event of the btnNewSearch control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="EventArgs" /> instance containing the event data.</param>
    ''' -----------------------------------------------------------------------------
    Private Sub btnNewSearch_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles btnNewSearch.Click
      Me.Cursor = Cursors.WaitCursor
      Try
        ' Answering No leaves the current results and criteria untouched. The Finally block still
        ' restores the cursor.
        If Windows.Forms.DialogResult.Yes <> _
            RalvelixMessageBox.Show( _
                My.Resources.NewSearchConfirm, My.Resources.NewSearch, _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                MessageBoxDefaultButton.Button1) Then Return
        Me.bsResults.DataSource = Nothing
        Me.btnNewSearch.Enabled = False
        Me.lblEnterCriteria.Visible = True

        ' The checked fields stay as they were. Only the phrase and results are reset.
        Me.cmbSearch.Text = String.Empty
        Me.cmbSearch.Focus()

      Finally
        Me.Cursor = Cursors.Default
      End Try
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Handles the Click event of the btnOK control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="EventArgs" /> instance containing the event data.</param>
    ''' -----------------------------------------------------------------------------
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles btnOk.Click

      Me.Cursor = Cursors.WaitCursor
      Try
        Dim args As SelectionMadeEventArgs

        ' We need to clone the object and return the clone to the calling procedure
        ' so that any changes to the returned object do not affect the objects in
        ' memory which were used for the search.
        Dim clone As Object = Me.SelectedObject
        ' Objects that do not implement ICloneable are passed back as the same reference the grid
        ' holds. With no current row the event carries Nothing.
        If clone IsNot Nothing Then
          Dim cloneable As ICloneable = TryCast(clone, ICloneable)
          If cloneable IsNot Nothing Then
            clone = cloneable.Clone()
          End If
        End If

        ' Build the args and raise the event.
        args = New SelectionMadeEventArgs(clone)

        ' Handlers run while the dialog is still open, before DialogResult is set.
        Me.OnObjectSelected(args)

        Me.DialogResult = DialogResult.OK
        Me.Close()
      Finally
        Me.Cursor = Cursors.Default
      End Try
      Return

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Handles the Click event of the llAll control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="EventArgs" /> instance containing the event data.</param>
    ''' -----------------------------------------------------------------------------
    Private Sub llAll_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles llAll.Click

      Me.SelectAllFilters()
      Return

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Handles the Click event of the llNone control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="EventArgs" /> instance containing the event data.</param>
    ''' -----------------------------------------------------------------------------
    Private Sub llNone_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles llNone.Click

      Me.UnselectAllFilters()
      Return

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Handles the RowDoubleClick event of the rdgvResults control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="DataGridViewCellEventArgs" /> instance containing the event data.</param>
    ''' -----------------------------------------------------------------------------
    Private Sub rdgvResults_RowDoubleClick( _
        ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) _
        Handles rdgvResults.RowDoubleClick

      ' Simply use the OK button's click action.
      Me.btnOk.PerformClick()

      Return

    End Sub

#End Region

#Region " Methods "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Creates the filters to be used by a search operation.
    ''' </summary>
    ''' <param name="value">Value to be used to search.</param>
    ''' <returns>The collection of filters to be applied in the search process.</returns>
    ''' -----------------------------------------------------------------------------
    Protected Function ExtractFilterValues(ByVal value As String) As DataFilter()

      ' Nothing is treated as an empty phrase, so the filters never receive a null value.
      If value Is Nothing Then
        value = String.Empty
      End If

      Dim filters As DataFilter
      Dim outputFilters As List(Of DataFilter)
      outputFilters = New List(Of DataFilter)

      ' Only checked items are used, in list order. Anything that is not a DataFilter is skipped,
      ' so the result may be shorter than the checked count.
      For Each item As Object In Me.clbFields.CheckedItems
        filters = TryCast(item, DataFilter)
        If filters Is Nothing Then Continue For

        ' These are the caller's own DataFilter instances added in the constructor, not copies, so
        ' each search overwrites their join, operator, bounds and negation on the caller's
        ' objects.
        With filters
          ' Every checked filter gets identical settings and the same phrase as both bounds.
          .JoinType = JoinType.Or
          .LowerValue = value
          .Negate = False
          .Operator = OperatorType.Contains
          .UpperValue = value
        End With

        outputFilters.Add(filters)
      Next

      Return outputFilters.ToArray()

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Called when [finding objects].
    ''' </summary>
    ''' <param name="e">Event arguments.</param>
    ''' -----------------------------------------------------------------------------
    Protected Overridable Sub OnFindingObjects(ByVal e As LookupByIdEventArgs(Of DataFilter(), Object))

      If e Is Nothing Then
        ' This guards against callers that override or call this method directly with Nothing.
        ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupByIdEventArgs(Of DataFilter(), Object)))
      End If

      ' With no subscribers this does nothing and the results stay unset.
      RaiseEvent FindingObjects(Me, e)

      Return

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Raises the <see cref="E:System.Windows.Forms.Form.Load"/> event.
    ''' </summary>
    ''' <param name="e">An <see cref="T:System.EventArgs"/> that contains the event data.</param>
    ''' -----------------------------------------------------------------------------
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)

      Me.Cursor = Cursors.WaitCursor

      Try
        ' The base call comes first so Load handlers run before focus and the accept button are
        ' set. In the designer the rest is skipped.
        MyBase.OnLoad(e)
        If Me.DesignMode Then Exit Sub
        ' OK starts disabled, so Enter must run the search until results arrive.
        Me.AcceptButton = Me.btnFindNow
        ' Focus alone has no effect before the form is visible. ActiveControl makes the phrase box
        ' focused once the form is shown.
        Me.ActiveControl = Me.cmbSearch
        Me.cmbSearch.Focus()
      Finally
        Me.Cursor = Cursors.Default
      End Try

      Return

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Called when [object selected].
    ''' </summary>
    ''' <param name="e">Event arguments.</param>
    ''' -----------------------------------------------------------------------------
    Protected Sub OnObjectSelected(ByVal e As SelectionMadeEventArgs)

      If e Is Nothing Then
        ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(SelectionMadeEventArgs))
      End If

      RaiseEvent ObjectSelected(Me, e)

      Return

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Selects all filters.
    ''' </summary>
    ''' <remarks>Used to select all items in the filter list.</remarks>
    ''' -----------------------------------------------------------------------------
    Protected Sub SelectAllFilters()

      Dim index As Integer

      ' On an empty list the loop body never runs.
      For index = 0 To Me.clbFields.Items.Count - 1
        Me.clbFields.SetItemChecked(index, True)
      Next

      Return

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Unselects all filters.
    ''' </summary>
    ''' <remarks>Used to un-select all items in the filter list.</remarks>
    ''' -----------------------------------------------------------------------------
    Protected Sub UnselectAllFilters()

      Dim index As Integer

      For index = 0 To Me.clbFields.Items.Count - 1
        Me.clbFields.SetItemChecked(index, False)
      Next

      Return

    End Sub

#End Region

#Region " Properties "

    ''' <summary>
    ''' The grid does not generate columns itself, so callers add their columns here before showing
    ''' the dialog.
    ''' </summary>
    Public ReadOnly Property Columns() As DataGridViewColumnCollection
      Get
        Return Me.rdgvResults.Columns
      End Get
    End Property

    ''' <summary>
    ''' Gets an object that represents the current selection.
    ''' </summary>
    ''' <value>An object that represents the current selection.</value>
    ''' <remarks>
    ''' The difference between this and the <see cref="ObjectSelected"/> event is 
    ''' the object is not cloned.
    ''' </remarks>
    Public ReadOnly Property SelectedObject() As Object
      Get
        ' Current is Nothing when there are no results, such as before the first search or after a
        ' new search. The object returned is not cloned.
        If Me.bsResults.Current Is Nothing Then
          Return Nothing
        End If
        Return Me.bsResults.Current
      End Get
    End Property

#End Region

#Region " Events "

    ''' <summary>
    ''' Occurs when [finding objects].
    ''' </summary>
    Public Event FindingObjects As EventHandler(Of LookupByIdEventArgs(Of DataFilter(), Object))

    ''' <summary>
    ''' Occurs when [object selected].
    ''' </summary>
    Public Event ObjectSelected As EventHandler(Of SelectionMadeEventArgs)

#End Region

  End Class

End Namespace
