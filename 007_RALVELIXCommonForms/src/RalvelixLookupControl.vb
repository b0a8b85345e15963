Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Data
Imports System.Linq
Imports RALVELIX.Common
Imports RALVELIX.Data
Imports System.Windows.Forms

''' <summary>
''' Represents a control that allows users to look-up items by
''' providing a possibly truncated description.
''' </summary>
<Editor("System.Windows.Forms.Design.DataGridViewComponentEditor, System.Design, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", GetType(ComponentEditor)), ToolboxItem(True), ComplexBindingProperties("DataSource", "DataMember")> _
Public Class RalvelixLookupControl

  Public Sub New()
    ' This call is required by the Windows Form Designer.
    Me.InitializeComponent()

    ' Columns are defined only through the Columns property. The grid is in VirtualMode and
    ' fills cells from CellValueNeeded, so columns are not generated from the data source.
    Me.LookupDataGridView.AutoGenerateColumns = False
    Me.LookupDataGridView.Columns.Clear()
  End Sub

#Region "Events"

  Public Shadows Event DataError As EventHandler(Of DataGridViewDataErrorEventArgs)

  Public Shadows Event DataMemberChanged As EventHandler

  ''' <summary>
  ''' Occurs after the control's DataSource changes.
  ''' </summary>
  Public Shadows Event DataSourceChanged As EventHandler

  ''' <summary>
  ''' Occurs after the control's HideLabels property changes.
  ''' </summary>
  ''' <seealso cref="HideLabels" />
  Public Event HideLabelsChanged As EventHandler

  ''' <summary>
  ''' Occurs after the control's HideSearchAsYouTypeField property changes.
  ''' </summary>
  ''' <seealso cref="HideSearchAsYouTypeField" />
  Public Event HideSearchAsYouTypeFieldChanged As EventHandler

  Public Event ListChanged As ListChangedEventHandler

  ''' <summary>
  ''' Occurs after the control's read only status changes.
  ''' </summary>
  ''' <seealso cref="ReadOnly" />
  Public Event ReadOnlyChanged As EventHandler

  ''' <summary>
  ''' Occurs after the column that the grid is using for searching changes.
  ''' </summary>
  Public Event SelectedColumnChanged As EventHandler

  ''' <summary>
  ''' Occurs when a selection is made, either with the mouse or the keyboard.
  ''' </summary>
  Public Event SelectionMade As EventHandler(Of SelectionMadeEventArgs)

#End Region

#Region "Event Handlers"

  ''' <summary>
  ''' Subscribers to ListChanged are notified before RowCount and the entries label are updated.
  ''' </summary>
  Private Sub bindingSource_ListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs) Handles bindingSource.ListChanged

    OnListChanged(e)

    ' The virtual grid reads its cells only when it paints, so a changed item shows once the grid
    ' is painted again.
    If e.ListChangedType = ListChangedType.ItemChanged Then LookupDataGridView.Invalidate()

    If e.ListChangedType = ListChangedType.ItemAdded OrElse _
        e.ListChangedType = ListChangedType.ItemDeleted OrElse _
        e.ListChangedType = ListChangedType.Reset Then
      ' _CachedPropertyDescriptors is assigned only here, so it stays Nothing until the first
      ' Reset. A new DataSource or DataMember raises Reset and may bring a different set of
      ' properties.
      If e.ListChangedType = ListChangedType.Reset Then
        'Not positive that we need to refresh the property descriptors here, but
        'the documentation for BindingList<T>.ResetBindings() suggests that they 
        'should be refreshed here -- see http://msdn.microsoft.com/en-us/library/ms131006(v=VS.90).aspx
        _CachedPropertyDescriptors = Me.bindingSource.CurrencyManager.GetItemProperties()
      End If

      ' The grid runs in VirtualMode and has no binding of its own. RowCount must therefore
      ' follow bindingSource.Count by hand after adds, deletes and resets, or the grid shows too
      ' few rows or asks for rows that no longer exist.
      LookupDataGridView.RowCount = bindingSource.Count

      UpdateEntriesLabel()
    End If
  End Sub

  ''' <summary>
  ''' Each column contributes at most one clause. Clauses for this column's property are removed
  ''' from the current Filter string before the new one is combined in. If bindingSource rejects
  ''' the result, the old filter is restored and e.FilterApplied stays False.
  ''' </summary>
  Private Sub LookupDataGridView_ColumnHeaderAutoFilterUpdated(sender As Object, e As DataGridViewAutoFilterExpressionEventArgs) Handles LookupDataGridView.ColumnHeaderAutoFilterUpdated
    If Me.bindingSource.SupportsFiltering Then
      If e.ColumnIndex > Me.Columns.Count - 1 Then Return

      Dim column = Me.Columns(e.ColumnIndex)

      Dim oldFilter = Me.bindingSource.Filter
      Dim currentFilter = New StringFilter(oldFilter)
      currentFilter.RemoveFiltersForProperty(column.DataPropertyName)

      Dim existingFilter = e.Filter
      Dim newFilter = StringFilter.Combine(currentFilter, existingFilter)

      Try
        Me.bindingSource.Filter = newFilter.ToString

        e.FilterApplied = True

        ' A filter reorders and removes rows under a virtual grid, so the whole client area is
        ' repainted.
        LookupDataGridView.Invalidate(LookupDataGridView.ClientRectangle)

      Catch ex As InvalidExpressionException
        TraceHelper.LogException(ex, RalvelixLogLevel.Error)

        Try
          Me.bindingSource.Filter = oldFilter
        Catch ex2 As InvalidOperationException
          TraceHelper.LogException(ex, RalvelixLogLevel.Error)
        End Try

      End Try

    End If
  End Sub

  ''' <summary>
  ''' Builds the drop-down list from the distinct values of the rows in the current, already
  ''' filtered, view. Items that implement ICustomTypeDescriptor are read through their own
  ''' descriptors, since their properties may differ from the list-level ones cached in
  ''' _CachedPropertyDescriptors.
  ''' </summary>
  Private Sub LookupDataGridView_ColumnHeaderAutoFilterValuesNeeded(sender As Object, e As DataGridViewAutoFilterValuesEventArgs) Handles LookupDataGridView.ColumnHeaderAutoFilterValuesNeeded
    If e.ColumnIndex > LookupDataGridView.Columns.Count - 1 Then Return

    Dim column As DataGridViewColumn = LookupDataGridView.Columns(e.ColumnIndex)

    Dim propertyDescriptor = _CachedPropertyDescriptors.Find(column.DataPropertyName, False)
    If propertyDescriptor Is Nothing Then Return

    Dim lastRowIndex = bindingSource.Count - 1
    Dim uniqueValues As New HashSet(Of Object)
    Dim instance As Object
    Dim value As Object

    For rowIndex = 0 To lastRowIndex
      instance = bindingSource.Item(rowIndex)

      If instance Is Nothing Then Continue For

      Dim tdp = TryCast(instance, ICustomTypeDescriptor)
      If tdp IsNot Nothing Then
        value = tdp.GetProperties()(column.DataPropertyName).GetValue(instance)
      Else
        value = propertyDescriptor.GetValue(instance)
      End If

      uniqueValues.Add(value)
    Next

    Dim list = uniqueValues.ToList
    ' The default comparer is used, so a column's values must be mutually comparable. Nothing is
    ' kept once and sorts first.
    list.Sort()

    e.Values.AddRange(list)

  End Sub

  ''' <summary>
  ''' Handles the search box too, so turning the wheel over it scrolls the grid. With the common
  ''' setting of 3 lines per notch, one notch away from the user gives Delta 120, so increment = 3
  ''' * 120 / 120 = 3, negated to -3 to move toward row 0. Delta -240 moves 6 rows down. CInt
  ''' rounds half to even, so a Delta of 60 gives 1.5 and moves 2 rows. Only the scroll position
  ''' changes, never the selection.
  ''' </summary>
  Private Sub Control_MouseWheel(ByVal sender As Object, ByVal e As MouseEventArgs) Handles LookupDataGridView.MouseWheel, LookupTextBox.MouseWheel

    If LookupDataGridView.RowCount < 2 Then Return

    'Divide the MouseEventArgs.Delta property by WHEEL_DELTA to get the number of right clicks/notches.
    Const WHEEL_DELTA As Integer = 120

    'Directional increments.
    Dim increment As Integer
    increment = CInt((SystemInformation.MouseWheelScrollLines * e.Delta) / WHEEL_DELTA)
    increment *= -1

    'Set our initial location.
    Dim currentLocation As Integer
    currentLocation = LookupDataGridView.FirstDisplayedScrollingRowIndex

    'Get our potential new location.
    Dim newLocation As Integer
    newLocation = increment + currentLocation

    'keep from scrolling past the end of the list
    'RowCount doesn't work right here, so use Rows.GetRowCount(DataGridViewElementState.Visible) instead
    Dim maxRowCount As Integer = LookupDataGridView.Rows.GetRowCount(DataGridViewElementStates.Visible)

    ' The target is clamped to the visible row count minus one at the bottom and to 0 at the
    ' top.
    If newLocation > maxRowCount - 1 Then
      LookupDataGridView.FirstDisplayedScrollingRowIndex = maxRowCount - 1
      Return
    End If

    'If newLocation is between 0 and currentLocation index, increment the scroll position.
    If newLocation >= 0 Then
      LookupDataGridView.FirstDisplayedScrollingRowIndex += increment
    Else
      'Keep newLocation from going negative.
      LookupDataGridView.FirstDisplayedScrollingRowIndex = 0
    End If
  End Sub

  ''' <summary>
  ''' VirtualMode asks for every displayed cell here. Requests can arrive for rows past
  ''' bindingSource.Count while RowCount lags behind a shrinking list. Those cells are left blank,
  ''' as are cells in columns with no matching property and cells whose value is Nothing.
  ''' </summary>
  Private Sub lookupDataGridView_CellValueNeeded(ByVal sender As Object, ByVal e As DataGridViewCellValueEventArgs) Handles LookupDataGridView.CellValueNeeded
    'Need to provide some kind of value.

    If e.ColumnIndex > LookupDataGridView.Columns.Count - 1 Then Return
    If e.RowIndex > bindingSource.Count - 1 Then Return

    Dim instance = bindingSource.Item(e.RowIndex)
    If instance Is Nothing Then Return

    Dim column As DataGridViewColumn = LookupDataGridView.Columns(e.ColumnIndex)

    Dim propertyDescriptor = _CachedPropertyDescriptors.Find(column.DataPropertyName, False)
    If propertyDescriptor Is Nothing Then Return

    Dim value As Object = propertyDescriptor.GetValue(instance)
    If IsReference(value) AndAlso value Is Nothing Then Return

    e.Value = value
  End Sub

  ''' <summary>
  ''' Programmatic mode stops the grid from sorting by itself on header clicks. All sorting then
  ''' goes through SortGrid and the bindingSource the virtual grid reads from.
  ''' </summary>
  Private Sub lookupDataGridView_ColumnAdded(ByVal sender As Object, ByVal e As DataGridViewColumnEventArgs) Handles LookupDataGridView.ColumnAdded
    If e.Column Is Nothing Then Return
    If e.Column.SortMode = DataGridViewColumnSortMode.Programmatic Then Return

    e.Column.SortMode = DataGridViewColumnSortMode.Programmatic
  End Sub

  'since we are letting users show/hide columns on the grid, we want to select a different column 
  'for searching if the one that was selected was hidden by the user
  Private Sub lookupDataGridView_ColumnStateChanged(ByVal sender As Object, ByVal e As DataGridViewColumnStateChangedEventArgs) Handles LookupDataGridView.ColumnStateChanged
    If SelectedColumn Is Nothing Then Exit Sub
    If SelectedColumn.Visible Then Exit Sub

    If e.Column IsNot SelectedColumn Then Exit Sub

    If (e.StateChanged And DataGridViewElementStates.Visible) <> DataGridViewElementStates.Visible Then Exit Sub

    SelectNextColumn()
  End Sub

  Private Sub lookupDataGridView_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles LookupDataGridView.DataError
    OnDataError(e)
  End Sub

  ''' <summary>
  ''' A header click on the selected column toggles between ascending and descending; with no sort
  ''' yet it becomes ascending. A click on any other column makes it the search column, and
  ''' SelectColumn sorts it ascending. Clicks on a drop-down arrow, or on a header that prevents
  ''' sorting, are left to the header cell.
  ''' </summary>
  Private Sub lookupDataGridView_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles LookupDataGridView.MouseClick

    'Get the hit test info.
    Dim info = LookupDataGridView.HitTest(e.X, e.Y)

    If info.Type <> DataGridViewHitTestType.ColumnHeader Then Return

    Dim column = Columns(info.ColumnIndex)

    Dim headerCell = TryCast(column.HeaderCell, DataGridViewAutoFilterColumnHeaderCell)
    If headerCell IsNot Nothing Then

      If headerCell.PreventSorting Then
        Return

      Else
        'if the user clicks on the drop down arrow, let the DataGridViewAutoFilterColumnHeaderCell logic handle it

        If headerCell.IsDropDownArrow(e.Location) Then
          Return
        End If
      End If

    End If

    'Let's do some special sorting logic for the user.
    If (SelectedColumn Is Nothing) Then
      SelectColumn(info.ColumnIndex)

    ElseIf (SelectedColumn.Index = info.ColumnIndex) Then

      If (Me.SortOrder = SortOrder.Ascending) Then
        SortGrid(ListSortDirection.Descending)
      Else
        SortGrid(ListSortDirection.Ascending)
      End If

    Else
      SelectColumn(info.ColumnIndex)
    End If
  End Sub

  Private Sub lookupDataGridView_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles LookupDataGridView.MouseDoubleClick
    Dim info = LookupDataGridView.HitTest(e.X, e.Y)
    If info.Type <> DataGridViewHitTestType.Cell Then Exit Sub

    Me.RaiseSelectionMadeEvent()
  End Sub

  ''' <summary>
  ''' Skipped while _UserTyping is set, so a row chosen by SearchGrid does not overwrite the text
  ''' being typed. When it does run, writing LookupTextBox.Text raises TextChanged, and SearchGrid
  ''' then exits because _UserTyping is False. That keeps the two handlers from feeding each
  ''' other.
  ''' </summary>
  Private Sub lookupDataGridView_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles LookupDataGridView.SelectionChanged
    If _UserTyping Then Exit Sub
    If SelectedColumn Is Nothing Then Exit Sub

    'Only pay attention to the first selected row.
    Dim firstSelectedRowIndex As Integer = LookupDataGridView.Rows.GetFirstRow(DataGridViewElementStates.Selected)

    If firstSelectedRowIndex < 0 Then
      'No row selected.
      Return
    End If

    'probably still inside a CurrencyManager.SuspendBinding()
    If firstSelectedRowIndex > bindingSource.Count - 1 Then Return

    Dim value As Object
    value = GetValueFromDataGridView(firstSelectedRowIndex, SelectedColumn)

    If (IsReference(value) AndAlso (value Is Nothing)) Then
      Return
    End If

    'Update the search textbox with the current selection's value.
    LookupTextBox.Text = value.ToString()

    'Force focus back to the search textbox.
    ForceSearchAsYouTypeFocus()
  End Sub

  Private Sub lookupTextBox_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles LookupTextBox.Enter
    'When the user tabs into the textbox, select the entire textbox so if they want to type immediately, the existing value will get replaced.
    LookupTextBox.SelectAll()
  End Sub

  ''' <summary>
  ''' Text changed by the Ctrl shortcuts below happens while _UserTyping is still False, so it
  ''' does not start a search. Any other Ctrl combination is left to the textbox and counted as
  ''' typing.
  ''' </summary>
  Private Sub lookupTextBox_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles LookupTextBox.KeyDown
    'search for keys combined with control
    If e.Control Then
      Select Case e.KeyCode

        'Ctrl + A, select all
        Case Keys.A
          LookupTextBox.SelectAll()
          e.Handled = True

        'Ctrl + C, copy
        Case Keys.C
          LookupTextBox.Copy()
          e.Handled = True

        'Ctrl + X, cut
        Case Keys.X
          LookupTextBox.Cut()
          e.Handled = True

        'Ctrl + V, paste
        Case Keys.V
          LookupTextBox.Paste()
          e.Handled = True

        'Ctrl + U, undo
        Case Keys.U
          LookupTextBox.Undo()
          e.Handled = True

      End Select


      'search for shift + other keycode combinations
    ElseIf e.Shift AndAlso e.KeyCode = Keys.Tab Then
      '[Shift] + [Tab]
      SelectPreviousColumn()
      e.Handled = True

    Else
      Select Case e.KeyCode

        Case Keys.Up
          '[Up] arrow
          SelectPreviousRow()
          e.Handled = True

        Case Keys.Down
          '[Down] arrow
          SelectNextRow()
          e.Handled = True

        Case Keys.Tab
          '[Tab]
          SelectNextColumn()
          e.Handled = True

        Case Keys.Enter, Keys.Return
          '[Enter]
          RaiseSelectionMadeEvent()
          e.Handled = True

      End Select
    End If

    ' _UserTyping is set on KeyDown and cleared on KeyUp. The TextChanged for a typed character
    ' falls between them, so SearchGrid only reacts to keyboard input. Suppressing handled keys
    ' also keeps Tab and Enter out of the text: the designer makes the box multiline and sets
    ' AcceptsTab and AcceptsReturn, so those keys arrive here instead of moving focus or closing
    ' a dialog.
    If e.Handled Then
      'We just handled a key combination.
      'Do not let the key combination propagate through the form.
      e.SuppressKeyPress = True

    Else
      'We did not just handle a key combination.
      'Indicate that the user is typing.
      _UserTyping = True
    End If
  End Sub

  Private Sub lookupTextBox_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles LookupTextBox.KeyUp
    'User is no longer typing.
    _UserTyping = False
  End Sub

  Private Sub lookupTextBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles LookupTextBox.TextChanged
    SearchGrid(LookupTextBox.Text)
  End Sub

#End Region

#Region "Helper Methods"

  Private Sub ClearGridSelection()
    'Clear any cell and row selection on the grid.
    LookupDataGridView.ClearSelection()

    'Reset the current cell to null.
    LookupDataGridView.SetCurrentCell(Nothing)
  End Sub

  Private Sub ForceSearchAsYouTypeFocus()
    'Select all of the current text in the textbox in preparation for receiving new text.
    LookupTextBox.SelectAll()

    'Set the focus back into the search as you type textbox.
    If LookupTextBox.CanSelect Then
      LookupTextBox.Select()
    End If
  End Sub

#End Region

#Region "Protected Methods"

  ''' <summary>
  ''' position is a bindingSource index, equal to the grid row index. Returns Nothing when the
  ''' column's DataPropertyName matches no cached property, and also when the item is Nothing.
  ''' </summary>
  Protected Function GetValueFromDataGridView(ByVal position As Integer, ByVal column As System.Windows.Forms.DataGridViewColumn) As Object
    If (column Is Nothing) Then
      ExceptionHelper.ThrowNullObjectArgumentNullException("column", GetType(DataGridViewColumn))
    End If

    Dim propertyDescriptor = _CachedPropertyDescriptors.Find(column.DataPropertyName, False)
    If propertyDescriptor Is Nothing Then Return Nothing

    Dim instance = bindingSource.Item(position)
    If instance Is Nothing Then Return Nothing

    Return propertyDescriptor.GetValue(instance)
  End Function

  Protected Overridable Sub OnDataError(e As DataGridViewDataErrorEventArgs)
    ' Unlike the Changed notifications, a Nothing argument here throws rather than being
    ' replaced by EventArgs.Empty, because handlers need the event data.
    If e Is Nothing Then
      ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(DataGridViewDataErrorEventArgs))
    End If

    RaiseEvent DataError(Me, e)
  End Sub

  ''' <summary>
  ''' Raises the <see cref="E:HideLabelsChanged">HideLabelsChanged</see> event.
  ''' </summary>
  ''' <param name="e">An <see cref="T:System.EventArgs">EventArgs</see> that contains the event data.</param>
  Protected Overridable Sub OnHideLabelsChanged(ByVal e As EventArgs)
    If (e Is Nothing) Then
      e = EventArgs.Empty
    End If

    RaiseEvent HideLabelsChanged(Me, e)
  End Sub

  ''' <summary>
  ''' Raises the <see cref="E:HideSearchAsYouTypeFieldChanged">HideSearchAsYouTypeFieldChanged</see> event.
  ''' </summary>
  ''' <param name="e">An <see cref="T:System.EventArgs">EventArgs</see> that contains the event data.</param>
  Protected Overridable Sub OnHideSearchAsYouTypeFieldChanged(ByVal e As EventArgs)
    If (e Is Nothing) Then
      e = EventArgs.Empty
    End If

    RaiseEvent HideSearchAsYouTypeFieldChanged(Me, e)
  End Sub

  Protected Overridable Sub OnListChanged(e As ListChangedEventArgs)
    If (e Is Nothing) Then
      ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(ListChangedEventArgs))
    End If

    RaiseEvent ListChanged(Me, e)
  End Sub

  Protected Overrides Sub OnLoad(ByVal e As EventArgs)
    MyBase.OnLoad(e)

    ' Choosing the first visible column also sorts the grid ascending on it. The box then takes
    ' focus so the user can type at once.
    If SelectedColumn Is Nothing Then
      SelectFirstColumn()
    End If

    ForceSearchAsYouTypeFocus()
  End Sub

  Protected Overridable Sub OnReadOnlyChanged(ByVal e As EventArgs)
    If (e Is Nothing) Then
      e = EventArgs.Empty
    End If

    RaiseEvent ReadOnlyChanged(Me, e)
  End Sub

  ''' <summary>
  ''' Raises the <see cref="E:SelectedColumnChanged">SelectedColumnChanged</see> event.
  ''' </summary>
  ''' <param name="e">An <see cref="T:System.EventArgs">EventArgs</see> that contains the event data.</param>
  Protected Overridable Sub OnSelectedColumnChanged(ByVal e As EventArgs)
    If (e Is Nothing) Then
      e = EventArgs.Empty
    End If

    RaiseEvent SelectedColumnChanged(Me, e)
  End Sub

  ''' <summary>
  ''' Raises the <see cref="E:SelectionMade">SelectionMade</see> event.
  ''' </summary>
  ''' <param name="e">A <see cref="SelectionMadeEventArgs">SelectionMadeEventArgs</see> that contains the event data.</param>
  Protected Overridable Sub OnSelectionMade(e As SelectionMadeEventArgs)
    If (e Is Nothing) Then
      ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(SelectionMadeEventArgs))
    End If

    RaiseEvent SelectionMade(Me, e)
  End Sub

  Private Sub RaiseSelectionMadeEvent()
    Dim args As SelectionMadeEventArgs
    Dim selections As IEnumerable(Of Object)
    selections = Me.CurrentSelections

    ' No event is raised when nothing is collected. In single-selection mode the collection can
    ' hold one Nothing item when no row is selected, and that counts as one.
    If selections Is Nothing Then
      Return
    ElseIf selections.Count = 0 Then
      Return
    End If

    args = New SelectionMadeEventArgs(selections)

    OnSelectionMade(args)
  End Sub

  Protected Sub RemoveSort()
    If (SortOrder = SortOrder.None) Then Exit Sub
    If (Me.bindingSource.SupportsSorting = False) Then Exit Sub

    Dim selection As Object
    ' The item is kept as an object so it can be found again once rows return to their unsorted
    ' order.
    selection = Me.CurrentSelection

    bindingSource.SuspendBinding()
    bindingSource.RemoveSort()
    bindingSource.RaiseListChangedEvents = True

    'force it to paint
    LookupDataGridView.Invalidate()

    _SortOrder = SortOrder.None
    If SelectedColumn IsNot Nothing Then
      SelectedColumn.HeaderCell.SortGlyphDirection = SortOrder.None
    End If

    SelectItem(selection)

  End Sub

#End Region

#Region "Public Methods"

  ''' <summary>
  ''' Searches the grid for the first result that
  ''' starts with the specified search text.
  ''' </summary>
  ''' <param name="searchText">The text to search for.</param>
  <EditorBrowsable(EditorBrowsableState.Advanced)> _
  Public Overridable Sub SearchGrid(ByVal searchText As String)
    'Do not force selection of an item in the grid if the user is not intentionally typing in the search textbox;
    'this prevents the item in the grid from changing when other parts of the application programatically enter data.
    If _UserTyping = False Then Exit Sub

    If SelectedColumn Is Nothing Then Return

    'When the search text is empty select the first row.
    If String.IsNullOrEmpty(searchText) Then
      ' An empty box, for example after deleting the last character, selects the first visible
      ' row.
      Me.SelectFirstRow()

      Exit Sub
    End If

    ' Scans visible rows in display order and stops at the first row whose value starts with the
    ' text, ignoring case under the application culture. Typing "sm" selects whichever of
    ' "Smith" or "SMALL" comes first in the current sort. Rows with Nothing in the column are
    ' skipped, and each keystroke rescans from the top.
    Dim rowIndex As Integer = -1

    Do
      rowIndex = LookupDataGridView.Rows.GetNextRow(rowIndex, DataGridViewElementStates.Visible)

      If rowIndex < 0 Then Exit Do

      Dim value = GetValueFromDataGridView(rowIndex, SelectedColumn)

      If (IsReference(value) AndAlso (value Is Nothing)) Then
        Continue Do
      End If

      'If the search text matches the beginning of the string value then clear the grid selection
      'and select the row of the match.
      If value.ToString().StartsWith(searchText, True, My.Application.Culture) Then
        SelectRow(rowIndex)

        Exit Do
      End If
    Loop
  End Sub

  ''' <summary>
  ''' Selects the specified column.
  ''' </summary>
  ''' <param name="column">The column to select.</param>
  Public Sub SelectColumn(ByVal column As DataGridViewColumn)
    If (column Is Nothing) Then
      ExceptionHelper.ThrowNullObjectArgumentNullException("column", GetType(DataGridViewColumn))
    End If

    'assume that hidden columns are OK to select, but they just won't show up

    If (column Is SelectedColumn) Then Exit Sub

    'Remove the sort arrow from the previously selected column.
    If (SelectedColumn IsNot Nothing) Then
      SelectedColumn.HeaderCell.SortGlyphDirection = SortOrder.None
    End If

    'Save a new reference to the selected column.
    _SelectedColumn = column

    'Update the lookup label with the new column header text.
    UpdateLookupLabelText()

    'Re-sort the grid based upon the new selected column.
    SortGrid(ListSortDirection.Ascending)
  End Sub

  ''' <summary>
  ''' Selects the column with the specified name.
  ''' </summary>
  ''' <param name="columnName">The name of column to select.</param>
  Public Sub SelectColumn(ByVal columnName As String)
    SelectColumn(LookupDataGridView.Columns(columnName))
  End Sub

  Public Sub SelectColumn(ByVal index As Integer)
    SelectColumn(LookupDataGridView.Columns(index))
  End Sub


  Public Sub SelectFirstRow()
    Dim rowIndex As Integer = LookupDataGridView.Rows.GetFirstRow(DataGridViewElementStates.Visible)

    If rowIndex < 0 Then Exit Sub

    SelectRow(rowIndex)
  End Sub

  Public Sub SelectFirstColumn()
    ' The first visible column in display order, found without Columns.GetFirstColumn, which under
    ' Mono finds no column once the grid is displayed.
    Dim column As DataGridViewColumn = LookupDataGridView.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).FirstOrDefault()

    If column Is Nothing Then Exit Sub

    SelectColumn(column)
  End Sub

  ''' <summary>
  ''' Selects a specific object in the list
  ''' </summary>
  ''' <param name="selection"></param>
  Public Sub SelectItem(selection As Object)
    If selection Is Nothing Then Exit Sub

    If Me.bindingSource.Count = 0 Then Exit Sub

    Dim index As Integer = bindingSource.IndexOf(selection)
    ' IndexOf gives -1 for an item not in the current list, and the selection is then left
    ' unchanged.
    If index < 0 Then Exit Sub

    'probably still inside Me.MainBindingSource.DeferChangeEventNotifications()
    If index > Me.bindingSource.Count - 1 Then Exit Sub

    SelectRow(index)
  End Sub

  Public Sub SelectItems(selections As System.Collections.IList)
    If selections Is Nothing Then Exit Sub
    If selections.Count = 0 Then Exit Sub
    If Me.bindingSource.Count = 0 Then Exit Sub

    If Not AllowMultipleSelection Then
      SelectItem(selections.Item(0))
      Exit Sub
    End If

    ' Unlike SelectItem, this marks rows selected without moving bindingSource.Position or the
    ' current cell. Items not found in the list are skipped.
    ClearGridSelection()

    For i As Integer = 0 To selections.Count - 1
      Dim selection = selections.Item(i)
      If selection Is Nothing Then Continue For

      Dim index As Integer = bindingSource.IndexOf(selection)
      If index < 0 Then Continue For

      Dim row As DataGridViewRow = LookupDataGridView.Rows(index)
      If row Is Nothing Then Continue For

      row.Selected = True
    Next

  End Sub

  Public Sub SelectLastColumn()
    Dim column As DataGridViewColumn = LookupDataGridView.Columns.GetLastColumn(DataGridViewElementStates.Visible, DataGridViewElementStates.None)

    If column Is Nothing Then Exit Sub

    SelectColumn(column)
  End Sub

  Public Sub SelectLastRow()

    Dim rowIndex As Integer = LookupDataGridView.Rows.GetLastRow(DataGridViewElementStates.Visible)

    If rowIndex < 0 Then Exit Sub

    SelectRow(rowIndex)
  End Sub

  ''' <summary>
  ''' Tab cycles: past the last visible column it wraps to the first, and each newly chosen column
  ''' re-sorts the grid ascending.
  ''' </summary>
  Public Sub SelectNextColumn()

    If SelectedColumn Is Nothing Then
      SelectFirstColumn()
    Else
      Dim column = LookupDataGridView.Columns.GetNextColumn _
      (SelectedColumn, DataGridViewElementStates.Visible, DataGridViewElementStates.None)

      If column Is Nothing Then
        SelectFirstColumn()
      Else
        SelectColumn(column)
      End If
    End If

  End Sub

  Public Sub SelectNextRow()

    'Get the current row index.
    Dim rowIndex As Integer = LookupDataGridView.Rows.GetFirstRow(DataGridViewElementStates.Selected)
    ' With no row selected GetFirstRow returns -1, and GetNextRow(-1, ...) yields the first
    ' visible row.
    rowIndex = LookupDataGridView.Rows.GetNextRow(rowIndex, DataGridViewElementStates.Visible)

    ' Past the last row GetNextRow returns -1, and the last row stays selected.
    If rowIndex < 0 OrElse rowIndex > bindingSource.Count - 1 Then
      SelectLastRow()
      Exit Sub
    End If

    'Select the row with the next index.
    SelectRow(rowIndex)
  End Sub

  ''' <summary>
  ''' Shift+Tab cycles the other way, wrapping from the first visible column to the last.
  ''' </summary>
  Public Sub SelectPreviousColumn()

    If SelectedColumn Is Nothing Then
      SelectLastColumn()
    Else
      Dim column As DataGridViewColumn = LookupDataGridView.Columns.GetPreviousColumn _
      (SelectedColumn, DataGridViewElementStates.Visible, DataGridViewElementStates.None)

      If column Is Nothing Then
        SelectLastColumn()
      Else
        SelectColumn(column)
      End If
    End If

  End Sub

  Public Sub SelectPreviousRow()

    'Get the current row index.
    Dim rowIndex As Integer = LookupDataGridView.Rows.GetLastRow(DataGridViewElementStates.Selected)
    ' Up starts from the bottom of a multi-row selection and Down from its top.
    rowIndex = LookupDataGridView.Rows.GetPreviousRow(rowIndex, DataGridViewElementStates.Visible)

    ' At the top GetPreviousRow returns -1, and the first row stays selected.
    If rowIndex < 0 Then
      SelectFirstRow()
      Exit Sub
    End If

    'Select the row with the previous index.
    SelectRow(rowIndex)
  End Sub

  ''' <summary>
  ''' Selects the specified row in the grid.
  ''' </summary>
  ''' <param name="index">The index of the row to select.</param>
  Public Sub SelectRow(ByVal index As Integer)

    'Clear the grid's selection.
    ClearGridSelection()

    ' index is used both as the bindingSource position and as the grid row; the two match
    ' because RowCount follows bindingSource.Count. Setting the current cell selects the whole
    ' row under FullRowSelect and raises SelectionChanged, which copies the value into the
    ' search box unless the user is typing.
    If Me.bindingSource.Count = 0 Then Exit Sub

    'If the RalvelixLookupControl doesn't yet have a SelectedColumn,
    'let's assume the first column available.
    Dim columnIndex As Integer
    ' columnIndex stays 0 when no search column has been chosen.
    If SelectedColumn IsNot Nothing Then
      columnIndex = SelectedColumn.Index
    End If

    'Move the binding source to the correct row.
    bindingSource.Position = index

    'Set the currently selected cell at position index and column search column.
    LookupDataGridView.SetCurrentCell(LookupDataGridView(columnIndex, index))
  End Sub

  ''' <summary>
  ''' Sorts the grid based upon the <see cref="SortOrder">current sort order</see>
  ''' and the currently selected data column.
  ''' </summary>
  Protected Overridable Sub SortGrid(sortOrder As ListSortDirection)
    If (Me.bindingSource.SupportsSorting = False) Then Exit Sub

    'Require valid data column
    If (SelectedColumn Is Nothing) Then Exit Sub

    If (SelectedColumn.SortMode = DataGridViewColumnSortMode.NotSortable) Then Exit Sub

    ' Counted without Columns.GetColumnCount, which under Mono counts no column once the grid is
    ' displayed.
    If Not LookupDataGridView.Columns.Cast(Of DataGridViewColumn)().Any(Function(c) c.Visible) Then Exit Sub

    ' SelectFirstColumn goes through SelectColumn, which sorts the first visible column
    ' ascending instead.
    If (SelectedColumn.Visible = False) Then
      'can't sort on a hidden column
      SelectFirstColumn()
      Exit Sub
    End If

    'assume that the current selected column represents a property on the bound object. if this isn't the case (say it represents a property on a 
    'child object) then we won't be able to sort on that column anyway
    Dim propertyDescriptor As PropertyDescriptor = _CachedPropertyDescriptors.Find(SelectedColumn.DataPropertyName, False)
    If (propertyDescriptor Is Nothing) Then Exit Sub

    'Change the cursor to an hourglass.
    Me.Cursor = Cursors.WaitCursor

    Try
      'Save the currently selected item in the grid.
      Dim selection As Object
      ' The item is kept as an object, not a row index, because the sort moves rows; SelectItem
      ' finds it again afterward.
      selection = Me.CurrentSelection

      bindingSource.SuspendBinding()
      bindingSource.ApplySort(propertyDescriptor, sortOrder)
      bindingSource.RaiseListChangedEvents = True

      'force it to paint
      LookupDataGridView.Invalidate()

      If (sortOrder = ListSortDirection.Ascending) Then
        SelectedColumn.HeaderCell.SortGlyphDirection = System.Windows.Forms.SortOrder.Ascending
        _SortOrder = System.Windows.Forms.SortOrder.Ascending

      Else
        SelectedColumn.HeaderCell.SortGlyphDirection = System.Windows.Forms.SortOrder.Descending
        _SortOrder = System.Windows.Forms.SortOrder.Descending
      End If

      'Reselect current item
      SelectItem(selection)

    Finally
      'Return the cursor back to its normal state.
      Me.Cursor = Cursors.Default
    End Try
  End Sub

#End Region

#Region "Private Methods"

  Private Sub UpdateEntriesLabel()
    ' 1 uses the singular resource; 0 and every other count use the formatted plural. The count
    ' is that of the filtered list.
    Dim entries As Integer = bindingSource.Count

    If (entries = 1) Then
      EntriesLabel.Text = My.Resources.Resources.SingleEntry
    Else
      EntriesLabel.Text = String.Format(My.Application.Culture, My.Resources.Resources.NumberOfEntries, entries)
    End If
  End Sub

  ''' <summary>
  ''' Updates the visible state of the labels based upon the
  ''' <see cref="HideLabels">
  ''' HideLabels</see> property.
  ''' </summary>
  Private Sub UpdateLabelVisiblity()
    ' A hidden row is collapsed with an absolute height of 0. Showing it again switches back to
    ' AutoSize, where the stored height no longer matters.
    If _HideLabels Then
      LookupLabel.Visible = False
      EntriesLabel.Visible = False
      tlpMain.RowStyles(0).Height = 0
      tlpMain.RowStyles(0).SizeType = SizeType.Absolute

    Else
      LookupLabel.Visible = True
      EntriesLabel.Visible = True
      tlpMain.RowStyles(0).SizeType = SizeType.AutoSize
    End If
  End Sub

  Private Sub UpdateLookupLabelText()
    If SelectedColumn Is Nothing Then Exit Sub

    Dim columnHeaderText As String
    columnHeaderText = SelectedColumn.HeaderText
    LookupLabel.Text = String.Format(My.Application.Culture, My.Resources.Resources.LookupHeader, columnHeaderText)
  End Sub

  Private Sub UpdateReadOnlyStatus()
    ' A disabled textbox cannot be selected, so ForceSearchAsYouTypeFocus leaves focus alone
    ' while ReadOnly is set.
    LookupTextBox.Enabled = Not Me.ReadOnly
    LookupDataGridView.Enabled = Not Me.ReadOnly
  End Sub


  ''' <summary>
  ''' Updates the visibility of the search as you
  ''' type textbox according to the value
  ''' of the <see cref="HideSearchAsYouTypeField">HideSearchAsYouTypeField</see>
  ''' property.
  ''' </summary>
  Private Sub UpdateSearchAsYouTypeFieldVisiblity()
    If _HideSearchAsYouTypeField Then
      LookupTextBox.Visible = False
      tlpMain.RowStyles(1).Height = 0
      tlpMain.RowStyles(1).SizeType = SizeType.Absolute

    Else
      LookupTextBox.Visible = True
      tlpMain.RowStyles(1).SizeType = SizeType.AutoSize

    End If
  End Sub

#End Region

#Region "Private Fields"

  ''' <summary>
  ''' Represents the latest set of property descriptors to be used by the
  ''' control's search methods.
  ''' </summary>
  Private _CachedPropertyDescriptors As PropertyDescriptorCollection

  ''' <summary>
  ''' Represents the value of the HideLabels property.
  ''' </summary>
  Private _HideLabels As Boolean

  ''' <summary>
  ''' Represents the value of the HideSearchAsYouTypeField property.
  ''' </summary>
  Private _HideSearchAsYouTypeField As Boolean

  ''' <summary>
  ''' Represents the value of the ReadOnly Property.
  ''' </summary>
  Private _ReadOnly As Boolean

  ''' <summary>
  ''' Represents the value of the SelectedColumn property.
  ''' </summary>
  Private _SelectedColumn As DataGridViewColumn

  ''' <summary>
  ''' Represents the value of the SortOrder property.
  ''' </summary>
  Private _SortOrder As SortOrder

  ''' <summary>
  ''' Indicates whether or not the user is typing within the search as you type textbox.
  ''' </summary>
  Private _UserTyping As Boolean

#End Region

#Region "Public Properties"

  ''' <summary>
  ''' Makes the value of the underlying <see cref="LookupDataGridView">LookupDataGridView</see>
  ''' property's <see cref="RalvelixDataGridView.MultiSelect">MultiSelect</see> property.
  ''' </summary>
  <Browsable(True), Category("Behavior"), DefaultValue(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
  Public Property AllowMultipleSelection() As Boolean
    Get
      ' The designer sets MultiSelect to False, matching DefaultValue(False).
      Return LookupDataGridView.MultiSelect
    End Get
    Set(value As Boolean)
      LookupDataGridView.MultiSelect = value
    End Set
  End Property


  ''' <summary>
  ''' Gets the collection of grid columns.
  ''' </summary>
  <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Content), MergableProperty(False)> _
  Public ReadOnly Property Columns() As DataGridViewColumnCollection
    Get
      Return LookupDataGridView.Columns
    End Get
  End Property

  ''' <summary>
  ''' Gets the current primary selection's backing object.
  ''' </summary>
  <Browsable(False), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
  Public ReadOnly Property CurrentSelection() As Object
    Get
      'Only pay attention to the first selected row.
      Dim firstSelectedRowIndex As Integer = LookupDataGridView.Rows.GetFirstRow(DataGridViewElementStates.Selected)

      If firstSelectedRowIndex < 0 Then
        'No row selected.
        Return Nothing
      End If

      'probably still inside a CurrencyManager.SuspendBinding()
      If firstSelectedRowIndex > bindingSource.Count - 1 Then Return Nothing

      'Return the business instance behind the selection.
      Return bindingSource(index:=firstSelectedRowIndex)
    End Get
  End Property

  ''' <summary>
  ''' Gets a list of items currently selected.
  ''' </summary>
  ''' <value>
  ''' The selections.
  ''' </value>
  <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), Browsable(False)> _
  Public ReadOnly Property CurrentSelections As ReadOnlyCollection(Of Object)
    Get
      Dim selections As New List(Of Object)

      ' An empty list gives an empty collection.
      If bindingSource.Count > 0 Then
        If (Me.AllowMultipleSelection) Then
          Dim index As Integer = -1

          With Me.LookupDataGridView.Rows()
            ' Walks the selected rows in grid order, not in the order they were clicked.
            For i As Integer = 1 To .GetRowCount(DataGridViewElementStates.Selected)
              index = .GetNextRow(index, DataGridViewElementStates.Selected)

              If index = -1 Then Exit For

              'probably still inside Me.MainBindingSource.DeferChangeEventNotifications() and in the midst of a ListChanged event
              If (index > bindingSource.Count - 1) Then Continue For

              selections.Add(bindingSource.Item(index))

            Next
          End With

        Else
          ' CurrentSelection returns Nothing when no row is selected, so the collection then
          ' holds one Nothing item rather than being empty.
          selections.Add(CurrentSelection)

        End If
      End If

      Return New ReadOnlyCollection(Of Object)(selections)
    End Get
  End Property

  Public Overridable Property DataMember() As String
    Get
      Return bindingSource.DataMember
    End Get
    Set(ByVal value As String)

      If (value = Me.DataMember) Then Return

      Me.SuspendLayout()
      ' A new DataMember reaches the grid the same way, through the Reset that bindingSource
      ' raises.
      bindingSource.DataMember = value
      Me.ResumeLayout()
      RaiseEvent DataMemberChanged(Me, EventArgs.Empty)

    End Set
  End Property

  ''' <summary>
  ''' Gets or sets the data source.
  ''' </summary>
  <Category("Data"), Description("Indicates the source of data for the LookupControl.")> _
  Public Overridable Property DataSource() As Object
    Get
      Return bindingSource.DataSource
    End Get
    Set(ByVal value As Object)
      'If the current data source equals the incoming value then simply return.
      If (value Is DataSource) Then Return

      'Otherwise, we need to put the lookup control into a state of flux.
      Me.SuspendLayout()

      ' BindingSource raises a Reset ListChanged for the new source, which refreshes
      ' _CachedPropertyDescriptors and the grid's RowCount.
      Me.bindingSource.DataSource = value

      'Resume normal layout behavior.
      Me.ResumeLayout(performLayout:=True)
      RaiseEvent DataSourceChanged(Me, EventArgs.Empty)

    End Set
  End Property

  ''' <summary>
  ''' Gets or sets whether or not to hide the labels.
  ''' </summary>
  <DefaultValue(False), Category("Behavior")> _
  Public Overridable Property HideLabels() As Boolean
    Get
      Return _HideLabels
    End Get
    Set(ByVal value As Boolean)

      'If the current value equals the incoming value then simply return.
      If (value = HideLabels) Then
        Return
      End If

      'Save a reference to the new value.
      _HideLabels = value

      'Update the visibility of the labels.
      UpdateLabelVisiblity()

      'Raise the HideLabelsChanged event.
      OnHideLabelsChanged(EventArgs.Empty)

    End Set
  End Property

  ''' <summary>
  ''' Gets or sets whether or not to hide the search as you type textbox.
  ''' </summary>
  <DefaultValue(False), Category("Behavior")> _
  Public Overridable Property HideSearchAsYouTypeField() As Boolean
    Get
      Return _HideSearchAsYouTypeField
    End Get
    Set(ByVal value As Boolean)

      'If the current value equals the incoming value then simply return.
      If (value = HideSearchAsYouTypeField) Then Return

      'Save a reference to the new value.
      _HideSearchAsYouTypeField = value

      'Update the visibility of the search as you type textbox.
      UpdateSearchAsYouTypeFieldVisiblity()

      'Raise the HideSearchAsYouTypeFieldChanged event.
      OnHideSearchAsYouTypeFieldChanged(EventArgs.Empty)

    End Set
  End Property

  ''' <summary>
  ''' Gets the number of items in the currently displayed lookup list.
  ''' </summary>
  ''' <value>The item count.</value>
  <Browsable(False), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
  Public ReadOnly Property ItemCount() As Integer
    Get
      Return Me.bindingSource.Count
    End Get
  End Property

  ''' <summary>
  ''' Gets or sets whether or not the lookup control is in a read only state.
  ''' </summary>
  Public Property [ReadOnly]() As Boolean
    Get
      Return _ReadOnly
    End Get
    Set(ByVal value As Boolean)
      If (value = Me.ReadOnly) Then Return

      _ReadOnly = value
      UpdateReadOnlyStatus()
      OnReadOnlyChanged(EventArgs.Empty)
    End Set
  End Property


  ''' <summary>
  ''' Gets the selected column.
  ''' </summary>
  <Browsable(False), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
  Protected ReadOnly Property SelectedColumn() As DataGridViewColumn
    Get
      Return _SelectedColumn
    End Get
  End Property

  ''' <summary>
  ''' Gets a value indicating the current sort order.
  ''' </summary>
  <Browsable(False), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
  Protected ReadOnly Property SortOrder() As SortOrder
    Get
      Return _SortOrder
    End Get
  End Property

#End Region

End Class
