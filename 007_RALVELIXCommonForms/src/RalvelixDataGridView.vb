' Extends DataGridView with double buffering, a greyed look while disabled, and extra events.
' Auto-filter header cells are hooked as columns are added and unhooked as they are removed, and
' their values-needed and filter-updated events are raised again from the grid. A double-click on
' a cell becomes RowDoubleClick, and a right-clicked cell becomes current. CurrentCell is shadowed
' as read-only, so setting the cell goes through SetCurrentCell, which marshals the assignment to
' the control's thread.
Imports System.ComponentModel

Public Class RalvelixDataGridView
  Inherits DataGridView


#Region " Public Events "
  Public Event ColumnHeaderAutoFilterValuesNeeded As EventHandler(Of DataGridViewAutoFilterValuesEventArgs)
  Public Event ColumnHeaderAutoFilterUpdated As EventHandler(Of DataGridViewAutoFilterExpressionEventArgs)
  Public Event RowDoubleClick As EventHandler(Of DataGridViewCellEventArgs)
#End Region


#Region " Constructors "
  Public Sub New()
    DoubleBuffered = True
  End Sub
#End Region


#Region " Event Handlers "
  Private Sub DataGridViewAutoFilterColumnHeaderCell_AutoFilterValuesNeeded(
  sender As Object, e As DataGridViewAutoFilterValuesEventArgs)
    OnColumnHeaderAutoFilterValuesNeeded(e)
  End Sub

  Private Sub DataGridViewAutoFilterColumnHeaderCell_FilterUpdated(
  sender As Object, e As DataGridViewAutoFilterExpressionEventArgs)
    OnColumnHeaderAutoFilterUpdated(e)
  End Sub

#End Region


#Region " Protected Methods "

  Protected Overrides Sub OnCellFormatting(e As System.Windows.Forms.DataGridViewCellFormattingEventArgs)
    ' While disabled, every cell is drawn on the control colour with grey text; the styles are set
    ' before the base call, so CellFormatting handlers still see them and may override them.
    If Not Enabled Then
      e.CellStyle.BackColor = SystemColors.Control
      e.CellStyle.ForeColor = SystemColors.GrayText
    End If

    MyBase.OnCellFormatting(e)
  End Sub

  Protected Overrides Sub OnColumnAdded(e As DataGridViewColumnEventArgs)
    MyBase.OnColumnAdded(e)
    ' The base call runs first; only auto-filter header cells are hooked, and any other header
    ' type returns here.
    Dim header As DataGridViewAutoFilterColumnHeaderCell = TryCast(e.Column.HeaderCell, DataGridViewAutoFilterColumnHeaderCell)
    If header Is Nothing Then Return
    AddHandler header.AutoFilterValuesNeeded, AddressOf DataGridViewAutoFilterColumnHeaderCell_AutoFilterValuesNeeded
    AddHandler header.AutoFilterUpdated, AddressOf DataGridViewAutoFilterColumnHeaderCell_FilterUpdated
  End Sub

  Protected Overridable Sub OnColumnHeaderAutoFilterValuesNeeded(e As DataGridViewAutoFilterValuesEventArgs)
    If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(DataGridViewAutoFilterValuesEventArgs))
    RaiseEvent ColumnHeaderAutoFilterValuesNeeded(Me, e)
  End Sub

  Protected Overridable Sub OnColumnHeaderAutoFilterUpdated(e As DataGridViewAutoFilterExpressionEventArgs)
    If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(DataGridViewAutoFilterExpressionEventArgs))
    RaiseEvent ColumnHeaderAutoFilterUpdated(Me, e)
  End Sub

  Protected Overrides Sub OnColumnRemoved(e As DataGridViewColumnEventArgs)
    ' Handlers are removed before the base call so the removed column's header no longer forwards
    ' events to this grid.
    Dim header As DataGridViewAutoFilterColumnHeaderCell = TryCast(e.Column.HeaderCell, DataGridViewAutoFilterColumnHeaderCell)
    If header IsNot Nothing Then
      RemoveHandler header.AutoFilterValuesNeeded, AddressOf DataGridViewAutoFilterColumnHeaderCell_AutoFilterValuesNeeded
      RemoveHandler header.AutoFilterUpdated, AddressOf DataGridViewAutoFilterColumnHeaderCell_FilterUpdated
    End If
    MyBase.OnColumnRemoved(e)
  End Sub

  Protected Overridable Sub OnFilterUpdated(e As DataGridViewAutoFilterExpressionEventArgs)
    If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(DataGridViewAutoFilterExpressionEventArgs))
    RaiseEvent ColumnHeaderAutoFilterUpdated(Me, e)
  End Sub

  Protected Overrides Sub OnMouseDoubleClick(e As System.Windows.Forms.MouseEventArgs)
    MyBase.OnMouseDoubleClick(e)
    ' Only a double-click on a data cell raises RowDoubleClick, carrying that cell's column and
    ' row indices; clicks on headers or empty space are ignored.
    Dim info As DataGridView.HitTestInfo = Me.HitTest(e.X, e.Y)
    If info.Type <> DataGridViewHitTestType.Cell Then Return
    OnRowDoubleClick(New DataGridViewCellEventArgs(info.ColumnIndex, info.RowIndex))
  End Sub

  Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
    MyBase.OnMouseDown(e)
    ' Right-clicking a cell makes it current before any context menu shows, so menu commands act
    ' on the clicked row; other buttons are handled only by the base.
    If e.Button <> MouseButtons.Right Then Return
    Dim info As DataGridView.HitTestInfo = Me.HitTest(e.X, e.Y)
    If info.Type <> DataGridViewHitTestType.Cell Then Return
    SetCurrentCell(Me(info.ColumnIndex, info.RowIndex))
  End Sub

  Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
    MyBase.OnMouseWheel(e)
    ' After the base scroll, a value of -1 means no row is displayed and nothing is done; an index
    ' at or past the last row, such as 9 or more with 10 rows, is set to 9.
    Dim firstDisplayedScrollingRowIndex As Int32 = Me.FirstDisplayedScrollingRowIndex
    If firstDisplayedScrollingRowIndex < 0 Then
      Return
    End If

    If firstDisplayedScrollingRowIndex >= Me.RowCount - 1 Then
      Me.FirstDisplayedScrollingRowIndex = Me.RowCount - 1
    Else
      Me.FirstDisplayedScrollingRowIndex = firstDisplayedScrollingRowIndex
    End If
  End Sub


  Protected Overridable Sub OnRowDoubleClick(e As DataGridViewCellEventArgs)
    If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(DataGridViewCellEventArgs))

    ' Indices at or past the column or row count are rejected before the event is raised.
    If e.ColumnIndex >= Columns.Count Then _
      Throw New ArgumentOutOfRangeException("e", "ColumnIndex is greater than the number of columns.")

    If e.RowIndex >= Rows.Count Then _
      Throw New ArgumentOutOfRangeException("e", "RowIndex is greater than the number of rows.")

    RaiseEvent RowDoubleClick(Me, e)
  End Sub

  Protected Overrides Sub PaintBackground(graphics As Graphics, clipBounds As Rectangle, gridBounds As Rectangle)
    ' A disabled grid fills the clipped area with the control colour instead of painting its
    ' normal background.
    If Me.Enabled Then
      MyBase.PaintBackground(graphics, clipBounds, gridBounds)
    Else
      graphics.FillRectangle(SystemBrushes.Control, clipBounds)
    End If
  End Sub

#End Region

#Region " Public Methods "

  Public Sub SetCurrentCell(cell As DataGridViewCell)
    ' Off the control's thread, the assignment is queued with BeginInvoke and runs later on the UI
    ' thread, so the cell may not be current yet when this returns.
    If Me.InvokeRequired Then
      Me.BeginInvoke(New Action(Of DataGridViewCell)(AddressOf SetCurrentCell), cell)
    Else
      MyBase.CurrentCell = cell
    End If
  End Sub


  ''' <summary>
  ''' Read-only here so callers set the cell through SetCurrentCell; the base setter is still
  ''' reachable through a DataGridView reference.
  ''' </summary>
  Public Shadows ReadOnly Property CurrentCell() As DataGridViewCell
    Get
      Return MyBase.CurrentCell
    End Get
  End Property

  ''' <summary>
  ''' Counts only columns in the Visible state; Browsable(False) keeps it out of the designer's
  ''' property grid.
  ''' </summary>
  <Browsable(False)>
  Public ReadOnly Property VisibleColumnCount As Int32
    Get
      Return Columns.GetColumnCount(DataGridViewElementStates.Visible)
    End Get
  End Property

#End Region

End Class
