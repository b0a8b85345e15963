Imports System.ComponentModel
Imports RALVELIX.Data

''' <summary>
''' Column header cell with a drop-down button. The drop-down lists the column's distinct values
''' (asked for through AutoFilterValuesNeeded) in a StringFilterControl; the values left unchecked
''' are handed on as a StringFilter through AutoFilterUpdated, whose handler applies it to the data
''' source. It also offers sorting and clearing the column's filter.
''' </summary>
Public Class DataGridViewAutoFilterColumnHeaderCell
    Inherits DataGridViewColumnHeaderCell

#Region " Fields "

    Private Const DropDownButtonSize As Integer = 16

    Private _Filter As StringFilter = StringFilter.Empty
    Private _FilterControl As StringFilterControl
    Private _FilteringEnabled As Boolean = True
    Private _PreventSorting As Boolean
    Private _DropDown As ToolStripDropDown
    Private _Grid As DataGridView

#End Region

#Region " Events "

    ''' <summary>
    ''' Raised before the drop-down opens; handlers fill e.Values with the column's values.
    ''' </summary>
    Public Event AutoFilterValuesNeeded As EventHandler(Of DataGridViewAutoFilterValuesEventArgs)

    ''' <summary>
    ''' Raised when the user applies or clears the column's filter; a handler that applies it sets
    ''' e.FilterApplied.
    ''' </summary>
    Public Event AutoFilterUpdated As EventHandler(Of DataGridViewAutoFilterExpressionEventArgs)

#End Region

#Region " Constructors "

    Public Sub New()
        MyBase.New()
        UpdatePadding()
    End Sub

#End Region

#Region " Properties "

    ''' <summary>
    ''' The filter of this column that was last applied; empty when the column is not filtered.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property Filter() As StringFilter
        Get
            Return _Filter
        End Get
    End Property

    <DefaultValue(True)> _
    Public Property FilteringEnabled() As Boolean
        Get
            Return _FilteringEnabled
        End Get
        Set(ByVal value As Boolean)
            _FilteringEnabled = value
            UpdatePadding()
            If DataGridView IsNot Nothing AndAlso ColumnIndex >= 0 Then DataGridView.InvalidateCell(Me)
        End Set
    End Property

    ''' <summary>
    ''' When set, clicks on the header do not sort and the drop-down offers no sorting.
    ''' </summary>
    <DefaultValue(False)> _
    Public Property PreventSorting() As Boolean
        Get
            Return _PreventSorting
        End Get
        Set(ByVal value As Boolean)
            _PreventSorting = value
        End Set
    End Property

    Friend ReadOnly Property FilterControl() As StringFilterControl
        Get
            If _FilterControl Is Nothing Then
                _FilterControl = New StringFilterControl()
                AddHandler _FilterControl.FilterApplied, AddressOf FilterControl_FilterApplied
                AddHandler _FilterControl.FilterInputCanceled, AddressOf FilterControl_FilterInputCanceled
            End If
            Return _FilterControl
        End Get
    End Property

    Private ReadOnly Property PropertyName() As String
        Get
            If String.IsNullOrEmpty(OwningColumn.DataPropertyName) Then Return OwningColumn.Name
            Return OwningColumn.DataPropertyName
        End Get
    End Property

#End Region

#Region " Methods "

    Public Overrides Function Clone() As Object
        Dim copy As DataGridViewAutoFilterColumnHeaderCell = DirectCast(MyBase.Clone(), DataGridViewAutoFilterColumnHeaderCell)
        copy.FilteringEnabled = FilteringEnabled
        copy.PreventSorting = PreventSorting
        Return copy
    End Function

    ''' <summary>
    ''' True when the point, in the grid's client coordinates, is on this header's drop-down button.
    ''' </summary>
    Public Function IsDropDownArrow(ByVal location As Point) As Boolean
        If Not FilteringEnabled OrElse DataGridView Is Nothing OrElse ColumnIndex < 0 Then Return False
        Return GetDropDownButtonBounds(DataGridView.GetCellDisplayRectangle(ColumnIndex, -1, False)).Contains(location)
    End Function

    ''' <summary>
    ''' Hands the filter to the AutoFilterUpdated handlers and keeps it when one applied it.
    ''' </summary>
    Friend Function UpdateFilter(ByVal filter As StringFilter) As Boolean
        Dim e As New DataGridViewAutoFilterExpressionEventArgs(ColumnIndex, filter)
        OnAutoFilterUpdated(e)
        If e.FilterApplied Then _Filter = filter
        If DataGridView IsNot Nothing Then DataGridView.InvalidateCell(Me)
        Return e.FilterApplied
    End Function

    ''' <summary>
    ''' Fills the filter list with the column's values, each checked unless the current filter
    ''' excludes it, and opens the drop-down under the header.
    ''' </summary>
    Public Sub ShowDropDownList()
        If DataGridView Is Nothing OrElse OwningColumn Is Nothing Then
            Throw New InvalidOperationException(My.Resources.DataGridViewOrOwningColumnIsNullMessage)
        End If

        LoadFilterValues()

        If _DropDown IsNot Nothing Then _DropDown.Dispose()
        _DropDown = New ToolStripDropDown()

        If Not PreventSorting AndAlso Not DataGridView.VirtualMode Then
            _DropDown.Items.Add(NewMenuItem(My.Resources.SortAscendingButtonText, My.Resources.SortAscendingButtonToolTip, My.Resources.SortAscendingImage, AddressOf SortAscending_Click))
            _DropDown.Items.Add(NewMenuItem(My.Resources.SortDecendingButtonText, My.Resources.SortDescendingButtonToolTip, My.Resources.SortDescendingImage, AddressOf SortDescending_Click))
            _DropDown.Items.Add(New ToolStripSeparator())
        End If

        Dim clearItem As ToolStripMenuItem = NewMenuItem(
            String.Format(My.Application.Culture, My.Resources.ClearFilterFromButtonText, OwningColumn.HeaderText),
            String.Format(My.Application.Culture, My.Resources.ClearFilterFromButtonToolTip, OwningColumn.HeaderText),
            My.Resources.ClearFilterImage, AddressOf ClearFilter_Click)
        clearItem.Enabled = Not _Filter.IsEmpty
        _DropDown.Items.Add(clearItem)

        Dim host As New ToolStripControlHost(FilterControl)
        host.AutoSize = False
        host.Size = FilterControl.Size
        _DropDown.Items.Add(host)

        Dim cellBounds As Rectangle = DataGridView.GetCellDisplayRectangle(ColumnIndex, -1, False)
        _DropDown.Show(DataGridView, New Point(cellBounds.Left, cellBounds.Bottom))
    End Sub

    Friend Sub LoadFilterValues()
        Dim args As New DataGridViewAutoFilterValuesEventArgs(ColumnIndex)
        OnAutoFilterValuesNeeded(args)

        Dim excluded As ICollection(Of String) = _Filter.GetPropertyValues(PropertyName)
        Dim seen As New HashSet(Of String)
        Dim nodes As New List(Of StringFilterNode)
        For Each value As Object In args.Values
            Dim text As String = If(value Is Nothing OrElse IsDBNull(value), String.Empty, value.ToString())
            If Not seen.Add(text) Then Continue For
            Dim isExcluded As Boolean = excluded IsNot Nothing AndAlso excluded.Contains(text)
            nodes.Add(New StringFilterNode(text, If(isExcluded, CheckState.Unchecked, CheckState.Checked)))
        Next

        FilterControl.SetFilterNodes(nodes)
    End Sub

    Protected Overridable Sub OnAutoFilterUpdated(ByVal e As DataGridViewAutoFilterExpressionEventArgs)
        If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(DataGridViewAutoFilterExpressionEventArgs))
        RaiseEvent AutoFilterUpdated(Me, e)
    End Sub

    Protected Overridable Sub OnAutoFilterValuesNeeded(ByVal e As DataGridViewAutoFilterValuesEventArgs)
        If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(DataGridViewAutoFilterValuesEventArgs))
        RaiseEvent AutoFilterValuesNeeded(Me, e)
    End Sub

    ''' <summary>
    ''' Follows the grid the cell belongs to, so that clicks on its header reach the cell.
    ''' </summary>
    Protected Overrides Sub OnDataGridViewChanged()
        MyBase.OnDataGridViewChanged()
        If _Grid IsNot Nothing Then RemoveHandler _Grid.ColumnHeaderMouseClick, AddressOf DataGridView_ColumnHeaderMouseClick
        _Grid = DataGridView
        If _Grid IsNot Nothing Then AddHandler _Grid.ColumnHeaderMouseClick, AddressOf DataGridView_ColumnHeaderMouseClick
    End Sub

    Protected Overrides Sub Paint(ByVal graphics As Graphics, ByVal clipBounds As Rectangle, ByVal cellBounds As Rectangle, ByVal rowIndex As Integer, ByVal dataGridViewElementState As DataGridViewElementStates, ByVal value As Object, ByVal formattedValue As Object, ByVal errorText As String, ByVal cellStyle As DataGridViewCellStyle, ByVal advancedBorderStyle As DataGridViewAdvancedBorderStyle, ByVal paintParts As DataGridViewPaintParts)
        MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, dataGridViewElementState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts)

        If Not FilteringEnabled OrElse (paintParts And DataGridViewPaintParts.ContentBackground) = 0 Then Return

        ' A pushed button marks a filtered column.
        Dim state As ButtonState = If(_Filter.IsEmpty, ButtonState.Normal, ButtonState.Pushed)
        ControlPaint.DrawComboButton(graphics, GetDropDownButtonBounds(cellBounds), state)
    End Sub

    Private Shared Function GetDropDownButtonBounds(ByVal cellBounds As Rectangle) As Rectangle
        Dim size As Integer = Math.Max(Math.Min(DropDownButtonSize, cellBounds.Height - 4), 1)
        Return New Rectangle(cellBounds.Right - size - 3, cellBounds.Top + (cellBounds.Height - size) \ 2, size, size)
    End Function

    Private Shared Function NewMenuItem(ByVal text As String, ByVal toolTip As String, ByVal image As Image, ByVal onClick As EventHandler) As ToolStripMenuItem
        Dim item As New ToolStripMenuItem(text, image, onClick)
        item.ToolTipText = toolTip
        Return item
    End Function

    Private Sub CloseDropDown()
        If _DropDown IsNot Nothing Then _DropDown.Close()
    End Sub

    ''' <summary>
    ''' Keeps the header text clear of the drop-down button.
    ''' </summary>
    Private Sub UpdatePadding()
        Dim right As Integer = If(_FilteringEnabled, DropDownButtonSize + 4, 0)
        Style.Padding = New Padding(0, 0, right, 0)
    End Sub

#End Region

#Region " Event handlers "

    Private Sub ClearFilter_Click(ByVal sender As Object, ByVal e As EventArgs)
        CloseDropDown()
        UpdateFilter(New StringFilter())
    End Sub

    ''' <summary>
    ''' A left click on this header's drop-down button opens the filter list.
    ''' </summary>
    Private Sub DataGridView_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs)
        If e.ColumnIndex <> ColumnIndex OrElse e.Button <> MouseButtons.Left Then Return
        Dim cellBounds As Rectangle = DataGridView.GetCellDisplayRectangle(ColumnIndex, -1, False)
        If IsDropDownArrow(New Point(cellBounds.X + e.X, cellBounds.Y + e.Y)) Then ShowDropDownList()
    End Sub

    Private Sub FilterControl_FilterApplied(ByVal sender As Object, ByVal e As EventArgs)
        CloseDropDown()
        Dim filter As New StringFilter()
        filter.AddFilters(PropertyName, FilterControl.NotSelectedFilters)
        UpdateFilter(filter)
    End Sub

    Private Sub FilterControl_FilterInputCanceled(ByVal sender As Object, ByVal e As EventArgs)
        CloseDropDown()
    End Sub

    Private Sub SortAscending_Click(ByVal sender As Object, ByVal e As EventArgs)
        CloseDropDown()
        DataGridView.Sort(OwningColumn, ListSortDirection.Ascending)
    End Sub

    Private Sub SortDescending_Click(ByVal sender As Object, ByVal e As EventArgs)
        CloseDropDown()
        DataGridView.Sort(OwningColumn, ListSortDirection.Descending)
    End Sub

#End Region

End Class
