' A lookup dialog that shows item groups from a bound data source in a two-column grid and lets
' the user pick one. Setting DataSource or DataMember passes the value to the grid and drops the
' cached CurrencyManager. The CurrencyManager property then rebuilds it on the next read and hooks
' its list changes, so the entry-count label and the OK button follow additions, deletions and
' resets. OK, or a double-click on a row, reads the current item as an IItemGroup, raises
' GroupSelected and closes with DialogResult.OK, while Close returns Cancel. A column-header click
' remembers the column and the current item so that the same item is reselected after the grid
' sorts.
Imports System.ComponentModel
Imports Microsoft.VisualBasic
Imports RALVELIX.Common
Imports RALVELIX.Data

Namespace Forms
Public Class ItemGroupLookupForm

    ''' <summary>
    ''' Set only by the CurrencyManager getter, which also attaches the ListChanged handler, and
    ''' cleared by ResetCurrencyManager whenever the binding changes.
    ''' </summary>
    Private m_CurrencyManager As CurrencyManager
    ''' <summary>
    ''' This field and the next are captured on a column-header click and read back in
    ''' rdgvMain_Sorted.
    ''' </summary>
    Private m_SelectedColumnIndex As Integer
    Private m_SelectedItem As IItemGroup

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitializeDataGridView()
    End Sub

#Region "Events"

    ''' <summary>
    ''' Raised only after the current item casts to IItemGroup, and before the form closes, so
    ''' handlers see the choice while the dialog is still open.
    ''' </summary>
    Public Event GroupSelected As EventHandler(Of SelectionMadeEventArgs)

    ''' <summary>
    ''' Re-raises every ListChanged notification from the cached manager, including kinds that leave
    ''' the label untouched.
    ''' </summary>
    Public Event ListChanged As ListChangedEventHandler

#End Region

#Region "Methods"

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        Cursor = Cursors.WaitCursor

        Try
            Dim Group As IItemGroup = SelectedItemGroup
            ' With no current item, or one that is not an IItemGroup, the dialog stays open; the
            ' Finally block still restores the cursor.
            If Group Is Nothing Then Return
            Dim Args As New SelectionMadeEventArgs(Group)
            OnGroupSelected(Args)

            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub CurrencyManager_ListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs)
        OnListChanged(e)
        Select Case e.ListChangedType
            ' Only notifications that can change the count refresh the label and the OK state. An
            ' ItemChanged, for example, is forwarded but otherwise ignored. OK is disabled while
            ' the list is empty.
            Case ListChangedType.ItemAdded, ListChangedType.ItemDeleted, ListChangedType.Reset
                UpdateEntriesLabel()
                btnOk.Enabled = CurrencyManager.Count > 0
        End Select
    End Sub

    Private Sub rdgvMain_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles rdgvMain.MouseClick
        Dim dgv As DataGridView = sender
        Dim HitTest As DataGridView.HitTestInfo = dgv.HitTest(e.X, e.Y)
        ' Header clicks start a sort, so the current item is recorded here before the grid
        ' reorders its rows.
        If HitTest.Type = DataGridViewHitTestType.ColumnHeader Then
            m_SelectedColumnIndex = HitTest.ColumnIndex
            m_SelectedItem = SelectedItemGroup
        End If
    End Sub

    Private Sub rdgvMain_RowDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles rdgvMain.RowDoubleClick
        ' Reuses the OK path so a double-click gets the same null check, event and close.
        btnOk.PerformClick()
    End Sub

    Private Sub rdgvMain_Sorted(ByVal sender As Object, ByVal e As EventArgs) Handles rdgvMain.Sorted
        Dim dgv As DataGridView = sender
        'Make sure we had an item selected, the datagridview is bound to something ...
        If m_SelectedItem IsNot Nothing AndAlso DataSource IsNot Nothing AndAlso CurrencyManager IsNot Nothing Then
            'Make sure the list is still there!
            Dim list As IList = CurrencyManager.List
            If list Is Nothing Then Return
            'Make sure the item is still there!
            Dim IsContained As Boolean = list.Contains(m_SelectedItem)
            ' The item's index in the bound list is used as the row index. For example, a
            ' remembered column 1 and an item now at list index 4 select cell (1, 4).
            If IsContained Then
                'Select the item in the column the user clicked on to sort
                dgv.CurrentCell = dgv(m_SelectedColumnIndex, list.IndexOf(m_SelectedItem))
            End If
        End If
    End Sub

    Private Sub InitializeDataGridView()
        ' Without turning auto-generation off, the grid would add a column for every bound
        ' property. Clear also drops any designer columns, leaving only the two added below.
        rdgvMain.AutoGenerateColumns = False
        rdgvMain.Columns.Clear()
        'Code column
        Dim dgvtbcCode As New DataGridViewTextBoxColumn()
        dgvtbcCode.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        dgvtbcCode.DataPropertyName = "Code"
        ' Fill weights 35 and 65 split the fill width. A 400-pixel fill area gives roughly 140 and
        ' 260 pixels.
        dgvtbcCode.FillWeight = 35.0!
        dgvtbcCode.HeaderText = My.Resources.CodeColumn
        dgvtbcCode.Name = "dgvtbcCode"
        dgvtbcCode.ReadOnly = True
        rdgvMain.Columns.Add(dgvtbcCode)
        'Description column
        Dim dgvtbcDescription As New DataGridViewTextBoxColumn()
        dgvtbcDescription.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        dgvtbcDescription.DataPropertyName = "Name"
        dgvtbcDescription.FillWeight = 65.0!
        dgvtbcDescription.HeaderText = My.Resources.DescriptionColumn
        dgvtbcDescription.Name = "dgvtbcDescription"
        dgvtbcDescription.ReadOnly = True
        rdgvMain.Columns.Add(dgvtbcDescription)
    End Sub

    Protected Overridable Sub OnListChanged(ByVal e As ListChangedEventArgs)
        If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(ListChangedEventArgs))
        RaiseEvent ListChanged(Me, e)
    End Sub

    Protected Sub OnGroupSelected(ByVal e As SelectionMadeEventArgs)
        If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException(NameOf(e), GetType(SelectionMadeEventArgs))
        RaiseEvent GroupSelected(Me, e)
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)

        Cursor = Cursors.WaitCursor
        Try
            UpdateEntriesLabel()
            rdgvMain.Focus()
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Moving the manager's Position moves the grid's current row. The method does nothing when the
    ''' group is Nothing, no binding exists, or the group is not in the list.
    ''' </summary>
    Public Sub SelectGroup(ByVal group As IItemGroup)
        'Check the invalid conditions
        If group Is Nothing OrElse DataSource Is Nothing OrElse CurrencyManager Is Nothing Then Return
        'Try to find the group in the list
        Dim list As IList = CurrencyManager.List
        If list Is Nothing Then Return
        Dim containsItemgroup As Boolean = list.Contains(group)
        If containsItemgroup Then
            Dim index As Integer = list.IndexOf(group)
            If index <> -1 Then
                CurrencyManager.Position = index
            End If
        End If
    End Sub

    Private Sub ResetCurrencyManager()
        If m_CurrencyManager IsNot Nothing Then
            ' Unhooking before the reference is dropped stops the old manager from calling into
            ' this form. The next getter read then attaches exactly one handler to the new
            ' manager.
            RemoveHandler m_CurrencyManager.ListChanged, AddressOf CurrencyManager_ListChanged
            m_CurrencyManager = Nothing
        End If
    End Sub

    Private Sub UpdateEntriesLabel()
        Dim NumEntries As Integer
        If CurrencyManager IsNot Nothing Then
            NumEntries = CurrencyManager.Count
        End If

        ' The singular resource is used only for exactly one entry. Zero goes through the
        ' formatted plural text, and so does the case where no manager exists, since NumEntries
        ' stays 0.
        If NumEntries = 1 Then
            lblEntries.Text = My.Resources.SingleEntry
        Else
            lblEntries.Text = String.Format( _
                System.Globalization.CultureInfo.CurrentCulture, _
                My.Resources.NumberOfEntries, NumEntries)
        End If
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' The first call that finds a data source caches the manager and hooks ListChanged. Later
    ''' calls return that cached manager until DataSource or DataMember is assigned again, so the
    ''' handler is added only once per manager. With no data source,
    ''' Nothing is returned and nothing is cached.
    ''' </summary>
    Public ReadOnly Property CurrencyManager() As CurrencyManager
        Get
            If m_CurrencyManager IsNot Nothing Then
                Return m_CurrencyManager
            End If

            If DataSource Is Nothing Then
                Return Nothing
            Else
                ' When the pair is not yet registered, Item creates and registers it, so this
                ' branch always caches a manager. Otherwise a manager is cached only if the source
                ' alone is also registered; if not, Nothing is returned and nothing is cached.
                Dim Contains As Boolean = rdgvMain.BindingContext.Contains(DataSource, DataMember)
                If Not Contains Then
                    m_CurrencyManager = rdgvMain.BindingContext.Item(DataSource, DataMember)
                    AddHandler m_CurrencyManager.ListChanged, AddressOf CurrencyManager_ListChanged
                    Return m_CurrencyManager
                Else
                    Contains = rdgvMain.BindingContext.Contains(DataSource)
                    If Contains Then
                        m_CurrencyManager = rdgvMain.BindingContext.Item(DataSource, DataMember)
                        AddHandler m_CurrencyManager.ListChanged, AddressOf CurrencyManager_ListChanged
                        Return m_CurrencyManager
                    Else
                        Return Nothing
                    End If
                End If
            End If
        End Get
    End Property

    Public Property DataMember() As String
        Get
            Return rdgvMain.DataMember
        End Get
        Set(ByVal value As String)
            rdgvMain.DataMember = value
            ' Dropping the cache makes the next CurrencyManager read fetch the manager for the new
            ' member.
            ResetCurrencyManager()
        End Set
    End Property

    Public Property DataSource() As Object
        Get
            Return rdgvMain.DataSource
        End Get
        Set(ByVal value As Object)
            rdgvMain.DataSource = value
            ResetCurrencyManager()
        End Set
    End Property

    Public ReadOnly Property SelectedItemGroup() As IItemGroup
        Get
            ' Reading CurrencyManager here can itself create, cache and hook the manager.
            If CurrencyManager Is Nothing Then Return Nothing
            If CurrencyManager.Count = 0 Then Return Nothing
            ' TryCast yields Nothing when the current row's object is not an IItemGroup, which
            ' callers treat as no selection.
            Return TryCast(CurrencyManager.Current, IItemGroup)
        End Get
    End Property

#End Region

End Class
End Namespace
