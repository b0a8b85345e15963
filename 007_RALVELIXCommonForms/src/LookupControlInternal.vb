' A search-as-you-type lookup control: a text box above a data-bound grid, with labels that show
' the search column's header and the number of entries. Typing in the box scans the chosen column
' for the first row whose text starts with what was typed. Moving the current cell copies that
' row's value back into the box. Tab and Shift+Tab, or a header click, change the search column
' and re-sort the grid on it. Enter or a double-click raises SelectionMade with the selected
' items. A key-down/key-up flag keeps the box and the grid's current cell from rewriting each
' other.
Imports System.ComponentModel
Imports RALVELIX.Data
Imports RALVELIX.Win32Interop

Partial Public Class LookupControlInternal
    Inherits UserControl

#Region " Member Variables "

    ''' <summary>
    ''' Cached by the CurrencyManager property the first time a manager is found; its ListChanged
    ''' event is wired to this control at that moment.
    ''' </summary>
    Private m_CurrencyManager As CurrencyManager
    Private m_HideLabels As Boolean
    Private m_HideSearchAsYouTypeField As Boolean
    ''' <summary>
    ''' True from an unhandled KeyDown in the text box until the matching KeyUp. While it is set,
    ''' SearchGrid runs and CurrentCellChanged leaves the text alone.
    ''' </summary>
    Private m_SearchAsYouType As Boolean
    ''' <summary>
    ''' Index of the grid column searched and sorted on. The setter rejects negatives only, so users
    ''' of it must check it against the grid's column count.
    ''' </summary>
    Private m_SelectedColumnIndex As Integer
    ''' <summary>
    ''' Direction passed to the grid's Sort. The Sorted handler keeps it in step with the grid;
    ''' Ascending is the enum's zero value and so the starting value.
    ''' </summary>
    Private m_SortOrder As ListSortDirection

    ''' <summary>
    ''' Item that was current just before SortGrid sorted the grid, used by the Sorted handler to
    ''' put the current cell back on the same item.
    ''' </summary>
    Private selectedItem As Object

#End Region 'Member Variables

#Region " Events "

    ''' <summary>
    ''' Raised by forwarding the inner grid's DataError through OnDataError, with this control as
    ''' the sender.
    ''' </summary>
    Public Shadows Event DataError As EventHandler(Of DataGridViewDataErrorEventArgs)
    Public Shadows Event DataMemberChanged As EventHandler
    Public Shadows Event DataSourceChanged As EventHandler
    Public Event HideLabelsChanged As EventHandler
    Public Event HideSearchAsYouTypeFieldChanged As EventHandler
    ''' <summary>
    ''' Raised for every ListChanged notification from the cached currency manager, whatever its
    ''' change type.
    ''' </summary>
    Public Event ListChanged As ListChangedEventHandler
    ''' <summary>
    ''' Raised by RaiseSelectionMadeEvent when Enter is pressed in the text box or a cell is
    ''' double-clicked, and only when at least one item is selected.
    ''' </summary>
    Public Event SelectionMade As EventHandler(Of RALVELIX.Data.SelectionMadeEventArgs)

#End Region 'Events

#Region " Constructor "

    Public Sub New()
        MyBase.New()

        ' Invoke the init method to correctly position the form's
        ' components.
        Me.InitializeComponent()

        ' Set the autogenerate columns property to false; otherwise, the lookupDataGridView will generate its own columns when a data source is set.
        Me.lookupDataGridView.AutoGenerateColumns = False
    End Sub

#End Region 'Constructor

#Region " Control Event Handlers "

    ''' <summary>
    ''' Reacts only when the search column itself has just been hidden. It then moves the search to
    ''' the next visible column, wrapping to the first, and re-sorts.
    ''' </summary>
    Private Sub rdgvMain_ColumnStateChanged(ByVal sender As Object, ByVal e As DataGridViewColumnStateChangedEventArgs) _
            Handles lookupDataGridView.ColumnStateChanged
        If e.Column.Index <> Me.SelectedColumnIndex Then
            Return
        End If

        If e.Column.Visible Then
            Return
        End If

        ' The event fires for other state flags too. This test makes sure it was the Visible flag
        ' that changed, not, say, selection on an already hidden column.
        If (e.StateChanged And DataGridViewElementStates.Visible) <> DataGridViewElementStates.Visible Then
            Return
        End If

        Me.SelectNextColumn()
        Me.SortGrid()
    End Sub

    Private Sub Controls_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
            Handles lookupDataGridView.MouseWheel, lookupTextBox.MouseWheel
        'Exit if the grid has fewer than two rows
        If Me.lookupDataGridView.RowCount < 2 Then
            Return
        End If

        ' Scroll by one rows for every Delta 120 the mouse wheel is turned
        Dim linesToScroll As Int32

        ' Example: with 3 scroll lines set in Windows and one notch (Delta 120), this gives 3. Two
        ' notches back toward the user (Delta -240) give -6.
        linesToScroll = SystemInformation.MouseWheelScrollLines * e.Delta / 120

        'This is needed to flip the sign so that scrolling up reveals rows
        'at the start of the grid instead of rows at the end.
        linesToScroll *= -1

        Dim firstIndex As Int32
        Dim newIndex As Int32

        firstIndex = Me.lookupDataGridView.FirstDisplayedScrollingRowIndex

        ' Example: first displayed row 10 and linesToScroll -3 give newIndex 7. The middle branch
        ' below then shows row 7 at the top.
        newIndex = linesToScroll + firstIndex

        ' Targets past either end are clamped to the last or first row, so
        ' FirstDisplayedScrollingRowIndex is never set outside 0 to RowCount - 1.
        If newIndex > Me.lookupDataGridView.RowCount - 1 Then
            'We're at the end of the grid
            Me.lookupDataGridView.FirstDisplayedScrollingRowIndex = Me.lookupDataGridView.RowCount - 1
        ElseIf newIndex >= 0 Then
            'We aren't at the top or bottom of the grid
            Me.lookupDataGridView.FirstDisplayedScrollingRowIndex += linesToScroll
        Else
            'We are at the top of the grid
            Me.lookupDataGridView.FirstDisplayedScrollingRowIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Attached by the CurrencyManager property. Only adds, deletes and resets can change the
    ''' count, so other change types skip the label update.
    ''' </summary>
    Private Sub CurrencyManager_ListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs)
        Me.OnListChanged(e)

        If e.ListChangedType = ListChangedType.ItemAdded _
                OrElse e.ListChangedType = ListChangedType.ItemDeleted _
                OrElse e.ListChangedType = ListChangedType.Reset Then
            Me.UpdateEntriesLabel()
        End If
    End Sub

    Private Sub rdgvMain_BindingContextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles lookupDataGridView.BindingContextChanged
        Me.UpdateEntriesLabel()
    End Sub

    ''' <summary>
    ''' Copies the search column's value from the new current row into the text box when the cell
    ''' moves by arrow key, mouse, sort or position change. While the user types, the move came from
    ''' SearchGrid, so the text is left as typed.
    ''' </summary>
    Private Sub rdgvMain_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles lookupDataGridView.CurrentCellChanged
        If m_SearchAsYouType Then
            Return
        End If

        Dim currentCell As DataGridViewCell

        currentCell = lookupDataGridView.CurrentCell

        If currentCell Is Nothing Then
            Return
        End If

        Dim value As Object

        value = Me.lookupDataGridView.Item(Me.SelectedColumnIndex, currentCell.RowIndex).Value

        If value Is Nothing Then
            Return
        End If

        ' Setting Text raises TextChanged and so SearchGrid, which returns at once because the
        ' typing flag is False here. The grid is not searched again.
        Me.lookupTextBox.Text = value.ToString()
        ' Selecting the whole text lets the next keystroke replace it and start a new search.
        Me.ForceSearchAsYouTypeFocus()
    End Sub

    Private Sub rdgvMain_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) _
            Handles lookupDataGridView.DataError
        Me.OnDataError(e)
    End Sub

    Private Sub rdgvMain_DataMemberChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles lookupDataGridView.DataMemberChanged
        Me.OnDataMemberChanged(e)
    End Sub

    Private Sub rdgvMain_DataSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles lookupDataGridView.DataSourceChanged
        Me.UpdateEntriesLabel()
        Me.OnDataSourceChanged(e)
    End Sub

    ''' <summary>
    ''' A header click only changes which column is searched and updates the header label. Any
    ''' sorting from the click is done by the grid itself and reported through the Sorted handler.
    ''' </summary>
    Private Sub rdgvMain_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
            Handles lookupDataGridView.MouseClick

        Dim hti As DataGridView.HitTestInfo = lookupDataGridView.HitTest(e.X, e.Y)

        If hti.Type <> DataGridViewHitTestType.ColumnHeader Then
            Return
        End If

        Me.SelectedColumnIndex = hti.ColumnIndex
        Me.SetLookupString()
    End Sub

    ''' <summary>
    ''' Double-clicks on headers or empty space are ignored; only a cell double-click commits the
    ''' selection.
    ''' </summary>
    Private Sub rdgvMain_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
            Handles lookupDataGridView.MouseDoubleClick

        Dim hti As DataGridView.HitTestInfo = lookupDataGridView.HitTest(e.X, e.Y)

        If hti.Type <> DataGridViewHitTestType.Cell Then
            Return
        End If

        Me.RaiseSelectionMadeEvent()
    End Sub

    ''' <summary>
    ''' Runs after any sort, whether from SortGrid or a header click. It copies the grid's direction
    ''' into SortOrder; with no sort order there is nothing to restore.
    ''' </summary>
    Private Sub rdgvMain_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles lookupDataGridView.Sorted
        Select Case lookupDataGridView.SortOrder
            Case Windows.Forms.SortOrder.Ascending
                Me.SortOrder = ListSortDirection.Ascending

            Case Windows.Forms.SortOrder.Descending
                Me.SortOrder = ListSortDirection.Descending

            Case Windows.Forms.SortOrder.None
                Return
        End Select

        If (Me.selectedItem IsNot Nothing) AndAlso (Me.CurrencyManager IsNot Nothing) Then
            Dim list As IList

            list = Me.CurrencyManager.List

            ' After sorting, the remembered item's index in the bound list is used as the row
            ' index. This moves the current cell back onto the row that was current before the
            ' sort.
            If (list IsNot Nothing) AndAlso _
                    list.Contains(Me.selectedItem) Then
                lookupDataGridView.SetCurrentCell( _
                        lookupDataGridView.Item(Me.SelectedColumnIndex, list.IndexOf(Me.selectedItem)))
            End If
        End If

        Me.SetLookupString()
        Me.ForceSearchAsYouTypeFocus()
    End Sub

    ''' <summary>
    ''' Ctrl shortcuts are carried out on the text box here directly; Ctrl+U undoes. Tab and
    ''' Shift+Tab cycle the search column and re-sort, and Up/Down move the current row while focus
    ''' stays in the box.
    ''' </summary>
    Private Sub txtLookup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
            Handles lookupTextBox.KeyDown
        If e.Control Then
            Select Case e.KeyCode
                Case Keys.A
                    lookupTextBox.SelectAll()
                    e.Handled = True

                Case Keys.C
                    lookupTextBox.Copy()
                    e.Handled = True

                Case Keys.X
                    lookupTextBox.Cut()
                    e.Handled = True

                Case Keys.U
                    lookupTextBox.Undo()
                    e.Handled = True

                Case Keys.V
                    lookupTextBox.Paste()
                    e.Handled = True
            End Select
        ElseIf e.Shift AndAlso e.KeyCode = Keys.Tab Then
            Me.SelectPreviousColumn()
            Me.SortGrid()
            e.Handled = True
        Else
            Select Case e.KeyCode
                Case Keys.Down
                    Me.SelectNextRow()
                    e.Handled = True

                Case Keys.Enter, Keys.Enter
                    Me.RaiseSelectionMadeEvent()
                    e.Handled = True

                Case Keys.Tab
                    Me.SelectNextColumn()
                    Me.SortGrid()
                    e.Handled = True

                Case Keys.Up
                    Me.SelectPreviousRow()
                    e.Handled = True
            End Select
        End If

        ' Handled keys are also kept from producing a character. Any other key sets the typing
        ' flag so the TextChanged that follows runs SearchGrid; KeyUp clears it.
        If e.Handled Then
            e.SuppressKeyPress = True
        Else
            m_SearchAsYouType = True
        End If
    End Sub

    Private Sub txtLookup_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
            Handles lookupTextBox.KeyUp
        m_SearchAsYouType = False
    End Sub

    Private Sub txtLookup_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles lookupTextBox.TextChanged
        SearchGrid(lookupTextBox.Text)
    End Sub

#End Region 'Control Event Handlers

#Region " Public Methods "

    ''' <summary>
    ''' Called after cell changes, sorts and on GotFocus, so keyboard input always lands in the text
    ''' box with its content ready to be overwritten.
    ''' </summary>
    Public Sub ForceSearchAsYouTypeFocus()
        Me.ActiveControl = lookupTextBox
        Me.lookupTextBox.SelectAll()
        Me.lookupTextBox.Focus()
    End Sub

    ''' <summary>
    ''' MakeEditable and MakeReadOnly enable or disable the text box and grid together, inside one
    ''' suspended layout pass.
    ''' </summary>
    Public Sub MakeEditable()
        Me.SuspendLayout()
        lookupTextBox.Enabled = True
        lookupDataGridView.Enabled = True
        Me.ResumeLayout(True)
        lookupDataGridView.PerformLayout()
    End Sub

    Public Sub MakeReadOnly()
        Me.SuspendLayout()
        lookupTextBox.Enabled = False
        lookupDataGridView.Enabled = False
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' A null argument is passed to ExceptionHelper before raising. The same pattern is used by
    ''' OnDataMemberChanged, OnDataSourceChanged, OnListChanged and OnSelectionMade.
    ''' </summary>
    Protected Overridable Sub OnDataError(ByVal e As DataGridViewDataErrorEventArgs)
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(DataGridViewDataErrorEventArgs))
        End If

        RaiseEvent DataError(Me, e)
    End Sub

    Protected Overridable Sub OnDataMemberChanged(ByVal e As EventArgs)
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(EventArgs))
        End If

        RaiseEvent DataMemberChanged(Me, e)
    End Sub

    Protected Overridable Sub OnDataSourceChanged(ByVal e As EventArgs)
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(EventArgs))
        End If

        RaiseEvent DataSourceChanged(Me, e)
    End Sub

    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
        MyBase.OnGotFocus(e)
        Me.ForceSearchAsYouTypeFocus()
    End Sub

    ''' <summary>
    ''' Unlike the data events, a null argument here is replaced with EventArgs.Empty instead of
    ''' being rejected.
    ''' </summary>
    Protected Overridable Sub OnHideLabelsChanged(ByVal e As EventArgs)
        If e Is Nothing Then
            e = EventArgs.Empty
        End If

        RaiseEvent HideLabelsChanged(Me, e)
    End Sub

    Protected Overridable Sub OnHideSearchAsYouTypeFieldChanged(ByVal e As EventArgs)
        If e Is Nothing Then
            e = EventArgs.Empty
        End If

        RaiseEvent HideSearchAsYouTypeFieldChanged(Me, e)
    End Sub

    Protected Overridable Sub OnListChanged(ByVal e As ListChangedEventArgs)
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(ListChangedEventArgs))
        End If

        RaiseEvent ListChanged(Me, e)
    End Sub

    ''' <summary>
    ''' Moves SelectedColumnIndex off any column hidden by the designer, so the first search and
    ''' sort use a visible column.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)
        Me.SelectFirstVisibleColumn()
    End Sub

    Protected Overridable Sub OnSelectionMade(ByVal e As SelectionMadeEventArgs)
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(SelectionMadeEventArgs))
        End If

        RaiseEvent SelectionMade(Me, e)
    End Sub

    ''' <summary>
    ''' Gathers CurrentSelections and raises SelectionMade through OnSelectionMade. An empty
    ''' collection raises nothing.
    ''' </summary>
    Private Sub RaiseSelectionMadeEvent()
        Dim selections As ObjectModel.ReadOnlyCollection(Of Object)

        selections = Me.CurrentSelections

        If selections Is Nothing Then Exit Sub
        If selections.Count = 0 Then Exit Sub
        Dim e As New SelectionMadeEventArgs(selections)
        Me.OnSelectionMade(e)
    End Sub

    ''' <summary>
    ''' Scans the rows in grid order and makes the first match current. The match is a
    ''' case-insensitive prefix test on the search column's text in the application culture.
    ''' Example: typing "ab" with rows "Cole", "Abel", "Abbot" lands on "Abel". Rows too short for
    ''' the column or with a null value are skipped.
    ''' </summary>
    Protected Overridable Sub SearchGrid(ByVal searchText As String)
        If m_SearchAsYouType = False Then Exit Sub

        ' With no current cell the grid has nothing to move, so no search is made.
        If lookupDataGridView.CurrentCell Is Nothing Then Exit Sub
        If String.IsNullOrEmpty(searchText) Then Exit Sub

        Dim row As DataGridViewRow
        Dim cellValue As Object
        Dim cellText As String
        Dim rowMatched As Boolean

        For Each row In lookupDataGridView.Rows
            If Me.SelectedColumnIndex > row.Cells.Count - 1 Then Continue For

            cellValue = row.Cells(Me.SelectedColumnIndex).Value

            If cellValue Is Nothing Then Continue For

            cellText = cellValue.ToString

            rowMatched = cellText.StartsWith(searchText, True, My.Application.Culture)

            If rowMatched Then
                lookupDataGridView.SetCurrentCell( _
                        lookupDataGridView.Item(Me.SelectedColumnIndex, row.Index))
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' GetFirstRow returns -1 when no row is visible, which leaves the current cell unchanged.
    ''' </summary>
    Public Sub SelectFirstRow()
        Dim currentRow As Integer

        currentRow = lookupDataGridView.Rows.GetFirstRow(DataGridViewElementStates.Visible)

        If currentRow < 0 Then Exit Sub
        lookupDataGridView.SetCurrentCell(lookupDataGridView.Item(Me.SelectedColumnIndex, currentRow))
    End Sub

    ''' <summary>
    ''' Falls back to index 0 when no column is visible. SelectLastVisibleColumn does the same.
    ''' </summary>
    Private Sub SelectFirstVisibleColumn()
        Dim firstVisibleColumn As DataGridViewColumn

        firstVisibleColumn = lookupDataGridView.Columns.GetFirstColumn(DataGridViewElementStates.Visible, DataGridViewElementStates.None)

        If firstVisibleColumn Is Nothing Then
            Me.SelectedColumnIndex = 0
        Else
            Me.SelectedColumnIndex = firstVisibleColumn.Index
        End If
    End Sub

    Private Sub SelectLastVisibleColumn()
        Dim lastVisibleColumn As DataGridViewColumn
        lastVisibleColumn = lookupDataGridView.Columns.GetLastColumn(DataGridViewElementStates.Visible, DataGridViewElementStates.None)

        If lastVisibleColumn Is Nothing Then
            Me.SelectedColumnIndex = 0
        Else
            Me.SelectedColumnIndex = lastVisibleColumn.Index
        End If
    End Sub

    ''' <summary>
    ''' Wraps around. Example: columns 0 hidden, 1 and 2 visible, current 2: GetNextColumn finds
    ''' nothing, so the first visible column, 1, is chosen. SelectPreviousColumn wraps the other way
    ''' to the last visible column.
    ''' </summary>
    Private Sub SelectNextColumn()
        Dim currentColumn As DataGridViewColumn
        Dim nextColumn As DataGridViewColumn

        currentColumn = lookupDataGridView.Columns(Me.SelectedColumnIndex)

        nextColumn = lookupDataGridView.Columns.GetNextColumn(currentColumn, DataGridViewElementStates.Visible, DataGridViewElementStates.None)

        If nextColumn Is Nothing Then
            Me.SelectFirstVisibleColumn()
        Else
            Me.SelectedColumnIndex = nextColumn.Index
        End If
    End Sub

    ''' <summary>
    ''' Moves one row down in the current cell's column and stops at the last row without wrapping.
    ''' SelectPreviousRow mirrors it and stops at row 0.
    ''' </summary>
    Private Sub SelectNextRow()
        If lookupDataGridView.VisibleColumnCount = 0 Then Exit Sub
        If lookupDataGridView.RowCount = 0 Then Exit Sub

        Dim currentCell As DataGridViewCell
        currentCell = lookupDataGridView.CurrentCell

        Dim ColumnIndex As Integer
        Dim rowIndex As Integer

        ColumnIndex = currentCell.ColumnIndex
        rowIndex = currentCell.RowIndex + 1

        If rowIndex < lookupDataGridView.RowCount Then
            lookupDataGridView.SetCurrentCell( _
                    lookupDataGridView.Item(ColumnIndex, rowIndex))
        End If
    End Sub

    Private Sub SelectPreviousColumn()
        Dim currentColumn As DataGridViewColumn
        Dim previousColumn As DataGridViewColumn

        currentColumn = lookupDataGridView.Columns(Me.SelectedColumnIndex)

        previousColumn = lookupDataGridView.Columns.GetPreviousColumn(currentColumn, DataGridViewElementStates.Visible, DataGridViewElementStates.None)

        If previousColumn Is Nothing Then
            SelectLastVisibleColumn()
        Else
            Me.SelectedColumnIndex = previousColumn.Index
        End If
    End Sub


    Private Sub SelectPreviousRow()
        If lookupDataGridView.VisibleColumnCount = 0 Then Exit Sub
        If lookupDataGridView.RowCount = 0 Then Exit Sub

        Dim currentCell As DataGridViewCell
        currentCell = lookupDataGridView.CurrentCell

        Dim ColumnIndex As Integer
        Dim rowIndex As Integer

        ColumnIndex = currentCell.ColumnIndex
        rowIndex = currentCell.RowIndex - 1

        If rowIndex >= 0 Then
            lookupDataGridView.SetCurrentCell( _
                    lookupDataGridView.Item(ColumnIndex, rowIndex))
        End If

    End Sub


    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never), _
     Obsolete("Use SelectSingleObject instead.")> _
    Public Sub SelectObject(ByVal selection As Object)
        Me.SelectSingleObject(selection)
    End Sub

    ''' <summary>
    ''' In single-selection mode only the first entry is used, through SelectSingleObject. Otherwise
    ''' each entry found in the bound list has the row at that list index marked selected, adding to
    ''' any rows already selected. Entries not in the list are skipped, and a Nothing entry ends the
    ''' loop.
    ''' </summary>
    Public Sub SelectObjects(ByVal selections As IList)
        If selections Is Nothing _
                    OrElse selections.Count = 0 _
                    OrElse Me.DataSource Is Nothing _
                    OrElse Me.CurrencyManager Is Nothing Then Exit Sub

        If AllowMultipleSelection = False Then
            Me.SelectSingleObject(selections(0))
            Exit Sub
        End If

        Dim list As IList

        list = Me.CurrencyManager.List

        If list Is Nothing Then Exit Sub

        Dim selected As Object
        Dim selectedIndex As Integer

        For Each selected In selections
            If selected Is Nothing Then Exit Sub
            selectedIndex = list.IndexOf(selected)

            If selectedIndex <> -1 Then
                lookupDataGridView.Rows(selectedIndex).Selected = True

            End If
        Next
    End Sub

    ''' <summary>
    ''' Moves the currency manager's Position to the item's list index; the bound grid follows with
    ''' its current row. Null, unbound or absent items leave the position unchanged.
    ''' </summary>
    Public Sub SelectSingleObject(ByVal selection As Object)

        If selection Is Nothing Then Return
        If Me.DataSource Is Nothing _
                OrElse Me.CurrencyManager Is Nothing Then Return

        Dim list As IList = Me.CurrencyManager.List
        If list Is Nothing Then Return

        If Not list.Contains(selection) Then Return

        Me.CurrencyManager.Position = list.IndexOf(selection)
    End Sub

    ''' <summary>
    ''' Puts the search column's header text into the LookupHeader resource format for the top
    ''' label. Nothing changes when there is no current item, no visible column or the index is past
    ''' the last column.
    ''' </summary>
    Protected Overridable Sub SetLookupString()
        If Me.CurrentSelection Is Nothing Then Exit Sub
        If lookupDataGridView.VisibleColumnCount = 0 Then Exit Sub
        If Me.SelectedColumnIndex >= lookupDataGridView.ColumnCount Then Exit Sub

        Dim column As DataGridViewColumn
        Dim headerText As String

        column = lookupDataGridView.Columns(Me.SelectedColumnIndex)
        If column Is Nothing Then Exit Sub

        headerText = column.HeaderText

        lookupLabel.Text = String.Format( _
                My.Application.Culture, Global.RALVELIX.Common.Forms.My.Resources.Resources.LookupHeader, headerText)
    End Sub

    ''' <summary>
    ''' Sorts only when DataSource is itself an IBindingList that supports sorting and the search
    ''' column is sortable. A hidden search column is swapped for the first visible one and the sort
    ''' retried. The current item is stored first so the Sorted handler can restore it. Only
    ''' data-bound columns are sorted, in the direction held in SortOrder.
    ''' </summary>
    Public Overridable Sub SortGrid()

        Dim bindableList As IBindingList

        bindableList = TryCast(Me.DataSource, ComponentModel.IBindingList)

        If bindableList Is Nothing Then
            Exit Sub
        End If

        If bindableList.SupportsSorting = False Then
            Exit Sub
        End If

        If Me.DataSource Is Nothing _
                OrElse lookupDataGridView.VisibleColumnCount = 0 _
                OrElse Me.SelectedColumnIndex >= lookupDataGridView.ColumnCount Then Return

        Dim column As DataGridViewColumn

        column = lookupDataGridView.Columns(Me.SelectedColumnIndex)
        If column Is Nothing Then Return

        If column.SortMode = DataGridViewColumnSortMode.NotSortable Then Return

        If column.Visible = False Then
            Me.SelectFirstVisibleColumn()
            Me.SortGrid()
            Exit Sub
        End If

        Me.selectedItem = Me.CurrentSelection

        If column.IsDataBound Then
            lookupDataGridView.Sort(column, Me.SortOrder)
        End If
    End Sub

    ''' <summary>
    ''' Shows the SingleEntry text for exactly one entry, and the NumberOfEntries format with the
    ''' count otherwise, including 0 when there is no currency manager.
    ''' </summary>
    Private Sub UpdateEntriesLabel()
        Dim entryCount As Integer

        If Me.CurrencyManager IsNot Nothing Then
            entryCount = Me.CurrencyManager.Count
        End If

        If entryCount = 1 Then
            entriesLabel.Text = My.Resources.SingleEntry
        Else
            entriesLabel.Text = String.Format( _
                    My.Application.Culture, My.Resources.NumberOfEntries, entryCount)
        End If

    End Sub

    ''' <summary>
    ''' Row 0 of tlpMain holds the two labels. Hiding collapses it to a fixed height of 0; showing
    ''' returns it to AutoSize so it takes the labels' height again.
    ''' </summary>
    Private Sub UpdateLabelVisiblity()
        If m_HideLabels Then
            lookupLabel.Visible = False
            entriesLabel.Visible = False

            tlpMain.RowStyles(0).Height = 0

            tlpMain.RowStyles(0).SizeType = SizeType.Absolute
        Else
            lookupLabel.Visible = True
            entriesLabel.Visible = True

            tlpMain.RowStyles(0).SizeType = SizeType.AutoSize
        End If
    End Sub

    ''' <summary>
    ''' Row 1 of tlpMain holds the text box and is collapsed or auto-sized the same way as the label
    ''' row.
    ''' </summary>
    Private Sub UpdateSearchAsYouTypeFieldVisiblity()
        If Me.m_HideSearchAsYouTypeField Then

            Me.lookupTextBox.Visible = False

            tlpMain.RowStyles(1).Height = 0


            tlpMain.RowStyles(1).SizeType = SizeType.Absolute
        Else
            Me.lookupTextBox.Visible = True


            tlpMain.RowStyles(1).SizeType = SizeType.AutoSize
        End If
    End Sub

#End Region 'Methods

#Region " Public Properties "

    ''' <summary>
    ''' Backed by the grid's MultiSelect. It decides whether CurrentSelections reads the selected
    ''' rows or just the current item, and whether SelectObjects marks several rows.
    ''' </summary>
    <System.ComponentModel.Browsable(True), _
    System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible), _
    DefaultValue(False), _
    System.ComponentModel.Category("Behavior")> _
    Public Property AllowMultipleSelection() As Boolean
        Get
            Return lookupDataGridView.MultiSelect
        End Get
        Set(ByVal value As Boolean)
            lookupDataGridView.MultiSelect = value
        End Set
    End Property

    <ComponentModel.MergableProperty(False), ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Columns() As DataGridViewColumnCollection
        Get
            Return lookupDataGridView.Columns
        End Get
    End Property

    ''' <summary>
    ''' Nothing when there is no currency manager, the list is empty or there is no current
    ''' position; otherwise the manager's Current item.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
    ComponentModel.Browsable(False)> _
    Public ReadOnly Property CurrentSelection() As Object
        Get
            If Me.CurrencyManager Is Nothing _
                    OrElse Me.CurrencyManager.Count = 0 _
                    OrElse Me.CurrencyManager.Position = -1 Then Return Nothing

            Return Me.CurrencyManager.Current
        End Get
    End Property

    ''' <summary>
    ''' Always returns a collection, empty when unbound or the list is empty. In multi-select mode
    ''' it holds each selected row's bound item in SelectedRows order; otherwise it holds just
    ''' CurrentSelection.
    ''' </summary>
    <ComponentModel.Browsable(False), _
    System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property CurrentSelections() As Collections.ObjectModel.ReadOnlyCollection(Of Object)
        Get
            Dim selections As New List(Of Object)
            If Me.CurrencyManager Is Nothing _
                    OrElse Me.CurrencyManager.Count = 0 Then _
                    Return New Collections.ObjectModel.ReadOnlyCollection(Of Object)(selections)

            If Me.AllowMultipleSelection Then
                For Each row As DataGridViewRow In Me.lookupDataGridView.SelectedRows
                    selections.Add(row.DataBoundItem)
                Next row
            Else
                selections.Add(Me.CurrentSelection)
            End If

            Return New Collections.ObjectModel.ReadOnlyCollection(Of Object)(selections)
        End Get
    End Property

    ''' <summary>
    ''' Looked up lazily from the grid's BindingContext for DataSource and DataMember, then cached
    ''' with the ListChanged handler attached. After the first successful lookup the stored manager
    ''' is returned as is, whatever DataSource holds later.
    ''' </summary>
    <ComponentModel.Browsable(False), _
    ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced), _
    System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property CurrencyManager() As CurrencyManager
        Get
            If m_CurrencyManager IsNot Nothing Then
                Return m_CurrencyManager
            End If

            If Me.DataSource Is Nothing Then Return Nothing

            Dim contained As Boolean

            contained = Me.lookupDataGridView.BindingContext.Contains(Me.DataSource, Me.DataMember)

            ' When the context has no manager for this source and member yet, the indexer creates
            ' one, so this branch always yields a manager.
            If contained = False Then
                m_CurrencyManager = _
                        DirectCast(Me.lookupDataGridView.BindingContext(Me.DataSource, Me.DataMember), CurrencyManager)
                AddHandler m_CurrencyManager.ListChanged, AddressOf Me.CurrencyManager_ListChanged
                Return m_CurrencyManager
            End If

            contained = Me.lookupDataGridView.BindingContext.Contains(Me.DataSource)

            If contained Then
                m_CurrencyManager = _
                        DirectCast(Me.lookupDataGridView.BindingContext(Me.DataSource, Me.DataMember), CurrencyManager)
                AddHandler m_CurrencyManager.ListChanged, AddressOf Me.CurrencyManager_ListChanged
                Return m_CurrencyManager
            End If

            Return Nothing
        End Get
    End Property

    <System.ComponentModel.Browsable(True), _
    System.ComponentModel.Category("Appearance")> _
    Public Property DataGridBackColor() As System.Drawing.Color
        Get
            Return Me.lookupDataGridView.BackgroundColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            Me.lookupDataGridView.BackgroundColor = value
        End Set
    End Property

    <System.ComponentModel.Browsable(True), _
    System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always), _
    System.ComponentModel.Category("Design"), _
    System.ComponentModel.Description("Inidcates the name of the DataGridView used in code.")> _
    Public Property DataGridName() As String
        Get
            Return Me.lookupDataGridView.Name
        End Get
        Set(ByVal value As String)
            Me.lookupDataGridView.Name = value
        End Set
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
    System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property DataGridSortedColumn() As System.Windows.Forms.DataGridViewColumn
        Get
            Return Me.lookupDataGridView.SortedColumn
        End Get
    End Property

    <ComponentModel.Browsable(False), _
    ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never), _
    ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DataGridView() As DataGridView
        Get
            Return Me.lookupDataGridView
        End Get
    End Property

    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DataGridViewSortOrder() As System.Windows.Forms.SortOrder
        Get
            Return Me.lookupDataGridView.SortOrder
        End Get
    End Property

    <System.ComponentModel.Editor("System.Windows.Forms.Design.DataMemberListEditor, System.Design, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", GetType(System.Drawing.Design.UITypeEditor)), _
    System.ComponentModel.Category("Data"), _
    System.ComponentModel.DefaultValue("")> _
    Public Property DataMember() As String
        Get
            Return Me.lookupDataGridView.DataMember
        End Get
        Set(ByVal value As String)
            Me.lookupDataGridView.DataMember = value
        End Set
    End Property

    ''' <summary>
    ''' Layout is suspended on both the control and the grid while the source is assigned, so the
    ''' grid's rebuild is laid out once when both resume.
    ''' </summary>
    <ComponentModel.Category("Data"), _
     ComponentModel.Description("Indicates the source of data for the LookupControl.")> _
    Public Overridable Property DataSource() As Object
        Get
            Return lookupDataGridView.DataSource
        End Get
        Set(ByVal value As Object)
            Me.SuspendLayout()
            lookupDataGridView.SuspendLayout()
            lookupDataGridView.DataSource = value
            lookupDataGridView.ResumeLayout(True)
            Me.ResumeLayout(True)
        End Set
    End Property
    <DefaultValue(False), ComponentModel.Category("Behavior")> _
    Public Overridable Property HideLabels() As Boolean
        Get
            Return m_HideLabels
        End Get
        Set(ByVal value As Boolean)
            ' Returns early when the value is unchanged, so HideLabelsChanged is raised only on a
            ' real change. HideSearchAsYouTypeField works the same way.
            If value = Me.HideLabels Then Exit Property

            m_HideLabels = value

            Me.UpdateLabelVisiblity()

            Me.OnHideLabelsChanged(EventArgs.Empty)
        End Set
    End Property

    <DefaultValue(False), ComponentModel.Category("Behavior")> _
    Public Overridable Property HideSearchAsYouTypeField() As Boolean
        Get
            Return m_HideSearchAsYouTypeField
        End Get
        Set(ByVal value As Boolean)
            If value = Me.HideSearchAsYouTypeField Then Exit Property
            m_HideSearchAsYouTypeField = value
            Me.UpdateSearchAsYouTypeFieldVisiblity()
            Me.OnHideSearchAsYouTypeFieldChanged(EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Number of items in the bound list, or 0 when no currency manager can be found.
    ''' </summary>
    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ItemCount() As Integer
        Get
            If Me.CurrencyManager Is Nothing Then Return 0
            Return Me.CurrencyManager.Count
        End Get
    End Property

    <ComponentModel.Browsable(False), _
     ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property SelectedColumnIndex() As Integer
        Get
            Return m_SelectedColumnIndex
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then
                ExceptionHelper.ThrowCannotBeNegativeArgumentOutOfRangeException("value")
            End If

            m_SelectedColumnIndex = Value
        End Set
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
    System.ComponentModel.Browsable(False)> _
    Protected Property SortOrder() As System.ComponentModel.ListSortDirection
        Get
            Return m_SortOrder
        End Get
        Set(ByVal Value As System.ComponentModel.ListSortDirection)
            m_SortOrder = Value
        End Set
    End Property

#End Region 'Properties
End Class
