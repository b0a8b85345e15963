Imports System.Collections.Generic
Imports System.ComponentModel
Imports RALVELIX.Data

''' <summary>
''' Dialog that lets the user tick which columns are Visible and reorder them by swapping
''' DisplayIndex values.
''' </summary>
Public Class ShowHideColumnForm

#Region " New "

  Public Sub New()
    InitializeComponent()
    ' Starts empty; whatever is in Columns when the form loads is what the grid lists.
    m_Columns = New RalvelixBindingListView(Of DataGridViewColumn)
  End Sub

  Private Sub bsDataGridViewColumns_CurrentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles bsDataGridViewColumns.CurrentChanged
    ' With no rows Position is -1, so the buttons keep their designer state (disabled).
    If bsDataGridViewColumns.Count = 0 Then Return

    '  Can the use move the current selected collection up?
    btnMoveUp.Enabled = bsDataGridViewColumns.Position <> 0

    '  Can the use move the current selected collection down?
    btnMoveDown.Enabled = bsDataGridViewColumns.Position <> bsDataGridViewColumns.Count - 1
  End Sub

#End Region

#Region " Properties "

  ''' <summary>
  ''' Returns a list of columns to display to the user
  ''' </summary>
  Public ReadOnly Property Columns() As RalvelixBindingListView(Of DataGridViewColumn)
    Get
      Return m_Columns
    End Get
  End Property
#End Region

#Region " Private Variables "
  Private m_Columns As RalvelixBindingListView(Of DataGridViewColumn)
#End Region

#Region " Methods "

#Region " btnAll_Click "

  ''' <summary>
  ''' Select all of the columns
  ''' </summary>
  Private Sub btnAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAll.Click
    Me.Cursor = Cursors.WaitCursor
    Try
      For Each dgvr As DataGridViewRow In dgvMain.Rows
        ' Cells(0) is the checkbox column bound to each column's Visible property.
        dgvr.Cells(0).Value = True
      Next
    Finally
      Me.Cursor = Cursors.Default
    End Try
  End Sub

#End Region

#Region " btnCancel_Click "

  ''' <summary>
  ''' Shut down this form
  ''' </summary>
  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    Me.DialogResult = Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

#End Region

#Region " btnMoveDown_Click "

  ''' <summary>
  ''' Swap the current position in the list of columns with the one below it
  ''' </summary>
  Private Sub btnMoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveDown.Click
    Dim iCurrentRow As Integer = bsDataGridViewColumns.Position
    ' The last row has nothing below it to swap with.
    If iCurrentRow >= bsDataGridViewColumns.Count - 1 Then Return

    Dim dgvcCurrent As DataGridViewColumn = TryCast(bsDataGridViewColumns.Current, DataGridViewColumn)
    If dgvcCurrent Is Nothing Then Return

    Dim dgvcBelow As DataGridViewColumn = TryCast(bsDataGridViewColumns.Item(iCurrentRow + 1), DataGridViewColumn)
    If dgvcBelow Is Nothing Then Return

    ' Read the row before re-sorting, because the sort moves the current cell. For example, moving
    ' row 2 down reselects row 3.
    Dim iCurrCell As Integer = dgvMain.CurrentCell.RowIndex
    Dim iTemp As Integer = dgvcCurrent.DisplayIndex
    ' Only adjacent columns are swapped, so exchanging their two DisplayIndex values moves each by
    ' exactly one place.
    dgvcCurrent.DisplayIndex = dgvcBelow.DisplayIndex
    dgvcBelow.DisplayIndex = iTemp

    ' Re-sort on the new DisplayIndex values so the rows change places.
    SortGrid()

    '  Pick up where we left off
    dgvMain.CurrentCell = dgvMain.Item(1, iCurrCell + 1)
  End Sub

#End Region

#Region " btnMoveUp_Click "

  ''' <summary>
  ''' Swap the current position in the list of columns with the one above it
  ''' </summary>
  Private Sub btnMoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveUp.Click
    Dim iCurrentRow As Integer = bsDataGridViewColumns.Position
    ' The first row has nothing above it to swap with.
    If iCurrentRow <= 0 Then Return

    Dim dgvcCurrent As DataGridViewColumn = TryCast(bsDataGridViewColumns.Current, DataGridViewColumn)
    If dgvcCurrent Is Nothing Then Return

    Dim dgvcAbove As DataGridViewColumn = TryCast(bsDataGridViewColumns.Item(iCurrentRow - 1), DataGridViewColumn)
    If dgvcAbove Is Nothing Then Return

    Dim iCurrCell As Integer = dgvMain.CurrentCell.RowIndex
    Dim iTemp As Integer = dgvcCurrent.DisplayIndex
    dgvcCurrent.DisplayIndex = dgvcAbove.DisplayIndex
    dgvcAbove.DisplayIndex = iTemp

    SortGrid()

    '  Pick up where we left off
    dgvMain.CurrentCell = dgvMain.Item(1, iCurrCell - 1)
  End Sub

#End Region

#Region " btnNone_Click "

  ''' <summary>
  ''' Select none of the columns
  ''' </summary>
  Private Sub btnNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNone.Click
    Me.Cursor = Cursors.WaitCursor
    Try
      For Each dgvr As DataGridViewRow In dgvMain.Rows
        dgvr.Cells(0).Value = False
      Next
    Finally
      Me.Cursor = Cursors.Default
    End Try
  End Sub

#End Region

#Region " btnOk_Click "

  ''' <summary>
  ''' Accept the choices and close the form
  ''' </summary>
  Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
    Me.Cursor = Cursors.WaitCursor
    Try
      ' The caller reads OK from ShowDialog to know the choices were accepted.
      Me.DialogResult = Windows.Forms.DialogResult.OK

      Me.Close()
    Finally
      Me.Cursor = Cursors.Default
    End Try
  End Sub

#End Region

#Region " OnLoad "

  Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
    Me.Cursor = Cursors.WaitCursor
    Try
      MyBase.OnLoad(e)

      '  Create a BindingListView object so that we can support sorting on just
      '  the display columns
      Dim bsDisplayColumns As RalvelixBindingListView(Of DataGridViewColumn) = New RalvelixBindingListView(Of DataGridViewColumn)(Columns)

      '  Get a sorted view of the columns based on DisplayIndex
      bsDisplayColumns.ApplySort("DisplayIndex", ListSortDirection.Ascending)

      ' The grid binds to a DisplayIndex-sorted view over Columns, so row order follows display
      ' order, not list order.
      bsDataGridViewColumns.DataSource = bsDisplayColumns
      ' Binding the grid again makes Mono map its columns to the view's properties; it keeps the
      ' mapping it made for the designer's type otherwise.
      dgvMain.DataSource = Nothing
      dgvMain.DataSource = bsDataGridViewColumns
    Finally
      Me.Cursor = Cursors.Default
    End Try

  End Sub

#End Region

#Region " SortGrid "

  Private Sub SortGrid()
    Columns.ApplySort("DisplayIndex", ListSortDirection.Ascending)
  End Sub

#End Region

#End Region


End Class
