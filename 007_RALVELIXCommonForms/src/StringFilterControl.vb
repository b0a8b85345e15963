' Shows a checklist of string filter values in dgvMain, bound through bindingSource, where row 0
' is a select-all node that SetFilterNodes inserts ahead of the caller's nodes. Mouse clicks
' toggle nodes, and CalculateSelectAllItemCheckState keeps row 0 and the OK button in step with
' rows 1 onward. OK and Cancel only raise FilterApplied or FilterInputCanceled, so the host reads
' SelectedFilters or NotSelectedFilters, which both skip row 0.
Imports System.Collections.Generic
Imports System.Linq
Imports System.Windows.Forms

Public Class StringFilterControl

#Region "Methods"

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        OnFilterInputCanceled(e)
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        OnFilterApplied(e)
    End Sub

    Private Sub dgvMain_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvMain.CellMouseClick
        ' Only left-button clicks change check states.
        If (e.Button And MouseButtons.Left) <> MouseButtons.Left Then _
            Return

        If e.RowIndex > Me.bindingSource.Count Then _
           Return

        Dim node As StringFilterNode = TryCast(Me.bindingSource(e.RowIndex), StringFilterNode)
        If node Is Nothing Then _
            Return

        ' Row 0 acts on every node: when it is Unchecked, all nodes become Checked, and when it is
        ' Checked or Indeterminate, all become Unchecked.
        If e.RowIndex = 0 Then

            If node.CheckState = Windows.Forms.CheckState.Unchecked Then
                CheckAll()
            Else
                UncheckAll()
            End If

            ' The whole grid is repainted because every row's state may have changed.
            dgvMain.Invalidate()
        Else
            ' An item that is not Unchecked, including Indeterminate, becomes Unchecked.
            If node.CheckState = Windows.Forms.CheckState.Unchecked Then
                node.CheckState = Windows.Forms.CheckState.Checked
            Else
                node.CheckState = Windows.Forms.CheckState.Unchecked
            End If

            dgvMain.InvalidateRow(e.RowIndex)

            CalculateSelectAllItemCheckState()
        End If

        ' Recomputed after either branch, so OK is enabled only while at least one node is exactly
        ' Checked.
        btnOk.Enabled = Me.HasSelectedFilter()
    End Sub

    Private Sub CalculateSelectAllItemCheckState()
        ' With fewer than two rows there are no items beside the select-all node to aggregate.
        If Me.bindingSource.Count < 2 Then Return

        Dim hasChecked, hasUnchecked As Boolean
        ' Starts at 1 to skip the select-all node; for example, one Checked and one Unchecked item
        ' make row 0 Indeterminate.
        For index As Integer = 1 To Me.bindingSource.Count - 1
            Dim node As StringFilterNode = TryCast(Me.bindingSource(index), StringFilterNode)
            If node Is Nothing Then Continue For

            If node.CheckState = Windows.Forms.CheckState.Unchecked Then
                hasUnchecked = True
            Else
                hasChecked = True
            End If
        Next

        ' If no row is a StringFilterNode, neither flag is set and this stays at its default,
        ' Unchecked.
        Dim selectAllItemCheckState As CheckState
        If hasChecked AndAlso hasUnchecked Then
            selectAllItemCheckState = CheckState.Indeterminate
        ElseIf hasChecked Then
            selectAllItemCheckState = CheckState.Checked
        ElseIf hasUnchecked Then
            selectAllItemCheckState = CheckState.Unchecked
        End If

        DirectCast(Me.bindingSource(0), StringFilterNode).CheckState = selectAllItemCheckState
        If dgvMain.RowCount > 0 Then dgvMain.InvalidateRow(0)

        ' Indeterminate items count as checked here.
        btnOk.Enabled = hasChecked
    End Sub

    ''' <summary>
    ''' Includes row 0, and DirectCast throws if any row is not a StringFilterNode.
    ''' </summary>
    Public Sub CheckAll()
        For index As Integer = 0 To Me.bindingSource.Count - 1
            Dim node As StringFilterNode = DirectCast(Me.bindingSource(index), StringFilterNode)
            node.CheckState = CheckState.Checked
        Next
    End Sub

    Public Sub ClearFilterItems()
        ' Pointing DataSource at the type empties the list while keeping the StringFilterNode
        ' columns.
        Me.bindingSource.DataSource = GetType(StringFilterNode)
    End Sub

    ''' <summary>
    ''' Falls through to False when no node is exactly Checked.
    ''' </summary>
    Private Function HasSelectedFilter() As Boolean
        For index As Integer = 0 To Me.bindingSource.Count - 1
            Dim node As StringFilterNode = TryCast(Me.bindingSource(index), StringFilterNode)
            If node Is Nothing Then Continue For
            If node.CheckState = CheckState.Checked Then
                Return True
            End If
        Next
    End Function

    Protected Overridable Sub OnFilterApplied(e As EventArgs)
        If e Is Nothing Then e = EventArgs.Empty
        RaiseEvent FilterApplied(Me, e)
    End Sub

    Protected Overridable Sub OnFilterInputCanceled(e As EventArgs)
        If e Is Nothing Then e = EventArgs.Empty
        RaiseEvent FilterInputCanceled(Me, e)
    End Sub

    Public Sub SetFilterNodes(nodes As IEnumerable(Of StringFilterNode))
        If nodes Is Nothing Then
            Me.bindingSource.DataSource = GetType(StringFilterNode)
        Else
            ' Copies the nodes into a new list before binding them.
            Me.bindingSource.DataSource = New List(Of StringFilterNode)(nodes)

            ' add select all node if trere are any items
            If Me.bindingSource.Count > 0 Then
                ' Row 0 is inserted Checked, then corrected from the items' actual states.
                Me.bindingSource.Insert(0, New StringFilterNode(My.Resources.SelectAll, CheckState.Checked))
                CalculateSelectAllItemCheckState()
            End If
        End If

        ' Scrolls back to the top and clears selection so no stale row stays highlighted.
        If dgvMain.RowCount > 0 Then
            dgvMain.FirstDisplayedScrollingRowIndex = 0
        End If
        dgvMain.ClearSelection()
        dgvMain.CurrentCell = Nothing
    End Sub

    Public Sub UncheckAll()
        For index As Integer = 0 To Me.bindingSource.Count - 1
            Dim node As StringFilterNode = DirectCast(Me.bindingSource(index), StringFilterNode)
            node.CheckState = CheckState.Unchecked
        Next
    End Sub

#End Region

#Region "Properties"

    Public ReadOnly Property NotSelectedFilters As ICollection(Of String)
        Get
            Dim res As New HashSet(Of String)()
            ' Unlike SelectedFilters, this treats Indeterminate as not selected, and it returns
            ' duplicate-free values as an array.
            For index As Integer = 1 To Me.bindingSource.Count - 1
                Dim node As StringFilterNode = TryCast(Me.bindingSource(index), StringFilterNode)
                If node Is Nothing Then Continue For
                If node.CheckState <> CheckState.Checked Then
                    res.Add(node.Value)
                End If
            Next

            Return res.ToArray()
        End Get
    End Property

    Public ReadOnly Property SelectedFilters As ICollection(Of String)
        Get
            Dim res As New HashSet(Of String)()
            ' Anything not Unchecked, including Indeterminate, counts as selected, and the HashSet
            ' drops duplicate values.
            For index As Integer = 1 To Me.bindingSource.Count - 1
                Dim node As StringFilterNode = TryCast(Me.bindingSource(index), StringFilterNode)
                If node Is Nothing Then Continue For
                If node.CheckState <> CheckState.Unchecked Then
                    res.Add(node.Value)
                End If
            Next

            Return res
        End Get
    End Property

#End Region

#Region "Events"

    Public Event FilterApplied As EventHandler
    Public Event FilterInputCanceled As EventHandler

#End Region

End Class
