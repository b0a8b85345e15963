' Runs a dialog for editing database connection settings held by ConnectionManager: a primary
' (store operations), a headquarters, an offline and a list of custom connections, each on its own
' tab. The four Hide properties must be set before the form loads, because OnLoad reads them once
' to remove tabs and bind the remaining editors. Tab selection sets flags that decide which
' editors OK validates before ConnectionManager.Save is called. Custom connections are added,
' edited and deleted through CustomDatabaseConnectionForm, and each change rebuilds the grid's
' data source from ConnectionManager.CustomConnections.
Option Strict On
Option Explicit On
Option Infer Off

Imports RALVELIX.Common
Imports System.ComponentModel

Namespace RALVELIX.Common.Forms
Partial Friend Class ConnectionManagerForm

  ''' <summary>
  ''' Set when the tab is first selected, and never cleared afterwards;
  ''' ValidateConnectionInformation checks an editor only if its flag is set.
  ''' </summary>
  Private _HeadquartersTabLoaded As Boolean
  Private _HideCustomConnections As Boolean
  Private _HideHeadquartersConnection As Boolean
  Private _HideOfflineConnection As Boolean
  Private _HidePrimaryConnection As Boolean
  Private _OfflineTabLoaded As Boolean
  Private _PrimaryConnectionTabLoaded As Boolean
  Public Event UserHelpRequestChanged As EventHandler

  Private Sub bsCustom_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles bsCustom.ListChanged
    'Expected List-Changed Events:
    '- ItemAdded
    '- ItemDeleted
    '- Reset
    Select Case e.ListChangedType
      Case ListChangedType.ItemAdded, ListChangedType.ItemDeleted, ListChangedType.Reset
        ' Once the last custom connection is deleted, Count is 0 and both buttons turn off; adding
        ' one brings Count to 1 and turns them back on.
        Dim HasItems As Boolean = Me.bsCustom.Count > 0
        Me.btnCustomDelete.Enabled = HasItems
        Me.btnCustomEdit.Enabled = HasItems
    End Select
  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    ' Closes without calling Save, but deletions made with btnCustomDelete have already been
    ' applied to ConnectionManager.CustomConnections in memory.
    Me.DialogResult = Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub btnCustomAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustomAdd.Click
    Me.Cursor = Cursors.WaitCursor
    Try
      ' The new Custom-type connection reaches the list only if the dialog raises
      ' CustomDatabaseConnectionUpdated with EditType New.
      Dim Connection As New DatabaseConnection(ConnectionType.Custom)
      Using Form As New CustomDatabaseConnectionForm
        ' The handler is attached only on the add path, so only new connections are added to
        ' ConnectionManager by this form.
        AddHandler Form.CustomDatabaseConnectionUpdated, AddressOf Me.CustomDatabaseConnectionForm_CustomDatabaseConnectionUpdated
        Form.Connection = Connection
        Form.ShowDialog(Me)
      End Using
    Finally
      Me.Cursor = Cursors.Default
    End Try
  End Sub

  Private Sub btnCustomDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustomDelete.Click
    ' Note: We do not have to catch an exception resulting from no selection,
    '  because the button is disabled if no item is selected in the grid

    Me.Cursor = Cursors.WaitCursor
    Try
      Dim Connection As DatabaseConnection = Me.CurrentlySelectedCustomConnection
      If Connection Is Nothing Then
        RalvelixMessageBox.Show(My.Resources.NoConnectionSelectedMessage, Me.Text, _
            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Exit Sub
      End If

      ' Ask client about this action
      Dim DeleteConfirm As DialogResult = RalvelixMessageBox.Show( _
          String.Format(My.Application.Culture, My.Resources.ConfirmConnectionDeletionPrompt, Connection.ConnectionName), _
          Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

      If DeleteConfirm <> Windows.Forms.DialogResult.Yes Then Exit Sub

      ' The in-memory list is changed at once; writing it out happens only through Save in
      ' btnOK_Click.
      ConnectionManager.CustomConnections.Remove(Connection)
      ' Rebuilds the grid so the deleted row disappears and the ListChanged handler updates the
      ' button states.
      Me.LoadCustomDatabaseConnections()

    Finally
      Me.Cursor = Cursors.Default
    End Try
  End Sub

  Private Sub btnCustomEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustomEdit.Click
    ' Note: We do not have to catch an exception resulting from no selection,
    '  because the button is disabled if no item is selected in the grid

    Me.Cursor = Cursors.WaitCursor
    Try
      Dim Connection As DatabaseConnection = Me.CurrentlySelectedCustomConnection
      If Connection Is Nothing Then
        RalvelixMessageBox.Show(My.Resources.NoConnectionSelectedMessage, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Exit Sub
      End If

      Using Form As New CustomDatabaseConnectionForm
        Form.Connection = Connection
        Form.ShowDialog(Me)
      End Using

    Finally
      Me.Cursor = Cursors.Default
    End Try
  End Sub

  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    Me.Cursor = Cursors.WaitCursor
    Try
      ' On a failed check the dialog stays open with its DialogResult untouched, so the user can
      ' correct the field.
      Dim IsValid As Boolean = Me.ValidateConnectionInformation()
      If Not IsValid Then Exit Sub

      ConnectionManager.Save()
      Me.DialogResult = Windows.Forms.DialogResult.OK
      Me.Close()
    Finally
      Me.Cursor = Cursors.Default
    End Try
  End Sub

  ''' <summary>
  ''' Any edit type other than New only refreshes the grid, because the edited object is already in
  ''' the list.
  ''' </summary>
  Private Sub CustomDatabaseConnectionForm_CustomDatabaseConnectionUpdated(ByVal sender As Object, ByVal e As CustomDatabaseConnectionUpdatedEventArgs)
    If e.EditType = CustomDatabaseConnectionForm.EditType.[New] Then
      ConnectionManager.CustomConnections.Add(DirectCast(e.Connection, DatabaseConnection))
    End If
    LoadCustomDatabaseConnections()
  End Sub

  Private Sub dgvCustom_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgvCustom.MouseDoubleClick
    ' SCENARIO: we want a doubleclick to act like the Edit button
    Dim HitTest As DataGridView.HitTestInfo = Me.dgvCustom.HitTest(e.X, e.Y)
    ' Double-clicks on headers or empty grid space are ignored, so only a row opens the editor.
    If HitTest.Type <> DataGridViewHitTestType.Cell Then Exit Sub
    Me.btnCustomEdit.PerformClick()
  End Sub

  Private Sub tcMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tcMain.SelectedIndexChanged
    Dim TabControl As TabControl = DirectCast(sender, TabControl)
    ' The custom tab sets no flag, which agrees with custom connections being left out of
    ' validation.
    If TabControl.SelectedTab Is Me.tabHeadquarters Then
      Me._HeadquartersTabLoaded = True
    ElseIf TabControl.SelectedTab Is Me.tabOffline Then
      Me._OfflineTabLoaded = True
    ElseIf TabControl.SelectedTab Is Me.tabStoreOperations Then
      Me._PrimaryConnectionTabLoaded = True
    End If
  End Sub

  Private Sub LoadCustomDatabaseConnections()
    ' A new list view is built each time, so the grid shows a copy of
    ' ConnectionManager.CustomConnections rather than binding to it directly. Replacing DataSource
    ' makes the BindingSource raise a Reset, so the Delete and Edit buttons follow the new count.
    Dim CustomConnections As RALVELIX.Data.RalvelixBindingListView(Of IInternalDatabaseConnection) = New RALVELIX.Data.RalvelixBindingListView(Of IInternalDatabaseConnection)
    CustomConnections.AddRange(ConnectionManager.CustomConnections)
    Me.bsCustom.DataSource = CustomConnections
  End Sub

  Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
    Me.Cursor = Cursors.WaitCursor
    Try
      ' Setup the form
      Me.AcceptButton = Me.btnOK
      Me.CancelButton = Me.btnCancel

      ' Get DatabaseConnections
      If Me.HideHeadquartersConnection Then
        ' A hidden editor is never given its Connection, and the removed page is no longer a child
        ' of tcMain, which later Contains checks rely on.
        Me.tcMain.TabPages.Remove(Me.tabHeadquarters)
      Else
        Me.headquartersConnection.Connection = ConnectionManager.HeadquartersConnection
      End If
      If Me.HideOfflineConnection Then
        Me.tcMain.TabPages.Remove(Me.tabOffline)
      Else
        Me.offlineConnection.Connection = ConnectionManager.OfflineConnection
      End If
      If Me.HidePrimaryConnection Then
        Me.tcMain.TabPages.Remove(Me.tabStoreOperations)
      Else
        Me.storeOperationsConnection.Connection = ConnectionManager.PrimaryConnection
      End If
      If Me.HideCustomConnections Then
        Me.tcMain.TabPages.Remove(Me.tabCustom)
      Else
        LoadCustomDatabaseConnections()
      End If

      ' Set focus
      If Me.tcMain.Contains(Me.tabStoreOperations) Then
        Me.ActiveControl = Me.storeOperationsConnection
        Me.storeOperationsConnection.Focus()
      ElseIf Me.tcMain.Contains(Me.tabHeadquarters) Then
        Me.ActiveControl = Me.headquartersConnection
        Me.headquartersConnection.Focus()
      ElseIf Me.tcMain.Contains(Me.tabOffline) Then
        Me.ActiveControl = Me.offlineConnection
        Me.offlineConnection.Focus()
      Else
        Me.ActiveControl = Me.dgvCustom
        Me.dgvCustom.Focus()
      End If
      ' The tab shown first raises no SelectedIndexChanged, so it is marked here.
      Me.tcMain_SelectedIndexChanged(Me.tcMain, EventArgs.Empty)
    Finally
      Me.Cursor = Cursors.Default
    End Try
  End Sub

  Private Function ValidateConnectionInformation() As Boolean
    ' Only sections still shown and marked loaded by tcMain_SelectedIndexChanged are checked, in the
    ' order store operations, headquarters, offline. The first failure stops the check. Custom
    ' connections are not checked here.
    If Me.tcMain.Contains(Me.tabStoreOperations) Then
      If Me._PrimaryConnectionTabLoaded Then
        ' Each editor runs its own check. For example, if the user views only the store operations
        ' tab, a bad headquarters entry is not reported because its flag is still False.
        Dim PrimaryConnectionIsValid As Boolean = Me.storeOperationsConnection.ValidateConnectionInformation()
        If Not PrimaryConnectionIsValid Then Return False
      End If
    End If
    If Me.tcMain.Contains(Me.tabHeadquarters) Then
      If Me._HeadquartersTabLoaded Then
        Dim HeadquartersConnectionIsValid As Boolean = Me.headquartersConnection.ValidateConnectionInformation()
        If Not HeadquartersConnectionIsValid Then Return False
      End If
    End If
    If Me.tcMain.Contains(Me.tabOffline) Then
      If Me._OfflineTabLoaded Then
        Dim OfflineConnectionIsValid As Boolean = Me.offlineConnection.ValidateConnectionInformation()
        If Not OfflineConnectionIsValid Then Return False
      End If
    End If
    ' Also returned when every connection tab is hidden or none has been marked loaded.
    Return True
  End Function

  Private ReadOnly Property CurrentlySelectedCustomConnection() As DatabaseConnection
    Get
      ' Nothing is returned when the grid has no rows, and each click handler tests for it before
      ' using the value.
      If Me.bsCustom.Current Is Nothing Then
        Return Nothing
      Else
        ' The list is typed as IInternalDatabaseConnection, so this cast throws if the current
        ' item is not a DatabaseConnection.
        Return DirectCast(Me.bsCustom.Current, DatabaseConnection)
      End If
    End Get
  End Property

  ''' <summary>
  ''' Read only in OnLoad, so setting these properties after the form has loaded has no effect on
  ''' which tabs appear.
  ''' </summary>
  Friend Property HideCustomConnections() As Boolean
    Get
      Return Me._HideCustomConnections
    End Get
    Set(ByVal value As Boolean)
      Me._HideCustomConnections = value
    End Set
  End Property

  Friend Property HideHeadquartersConnection() As Boolean
    Get
      Return Me._HideHeadquartersConnection
    End Get
    Set(ByVal value As Boolean)
      Me._HideHeadquartersConnection = value
    End Set
  End Property

  Friend Property HideOfflineConnection() As Boolean
    Get
      Return Me._HideOfflineConnection
    End Get
    Set(ByVal value As Boolean)
      Me._HideOfflineConnection = value
    End Set
  End Property

  Friend Property HidePrimaryConnection() As Boolean
    Get
      Return Me._HidePrimaryConnection
    End Get
    Set(ByVal value As Boolean)
      Me._HidePrimaryConnection = value
    End Set
  End Property

End Class
End Namespace
