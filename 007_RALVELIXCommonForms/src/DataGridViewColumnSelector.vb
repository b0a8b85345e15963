' Adds a show/hide columns command to the context menus of one attached DataGridView, and saves
' and restores that grid's settings along with its form. Assigning the DataGridView property
' unwires the previous grid and removes its items. It then hooks the new grid's events, the
' Opening event of its own menu, and the menus of its columns and rows. Menus get one shared
' separator and menu item; clicking the item fills a lazily created ShowHideColumnForm with the
' grid's columns and shows it modally. Visibility changes hook or unhook the parent form's
' FormClosed event and load settings through RalvelixDataGridViewSettingsSerializer, and a
' qualifying close saves them.
Imports System.ComponentModel

Public Class DataGridViewColumnSelector
  Inherits Component

  <DebuggerNonUserCode()> _
  Public Sub New(container As IContainer)
    ' Chains to the parameterless constructor so InitializeComponent runs before the instance is
    ' registered with the container, which will then dispose it along with itself.
    Me.New()

    container.Add(Me)
  End Sub

  <DebuggerNonUserCode()> _
  Public Sub New()
    InitializeComponent()
  End Sub

  <DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    ' The components container owns the lazily created column form, so disposing it here also
    ' disposes that form; on the finalizer path, with disposing False, managed objects are left
    ' alone.
    If disposing AndAlso components IsNot Nothing Then
      components.Dispose()
    End If

    MyBase.Dispose(disposing)
  End Sub

  Private components As IContainer

  <DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    components = New Container()
  End Sub

#Region " Private Event handlers "
  Private Sub DataGridView_ColumnContextMenuStripChanged(sender As Object, e As DataGridViewColumnEventArgs)
    ' Column menus get the items at once rather than through an Opening handler; a column whose
    ' menu was cleared passes Nothing, which AddContextMenuStripItems ignores.
    AddContextMenuStripItems(e.Column.ContextMenuStrip)
  End Sub

  Private Sub DataGridView_ContextMenuStrip_Opening(sender As Object, e As CancelEventArgs)
    Dim menu As ContextMenuStrip = DirectCast(sender, ContextMenuStrip)
    ' The same button instance is reused for every menu, so once it is present nothing more is
    ' added; repeated openings of one menu therefore do not pile up items.
    If menu.Items.ContainsKey(ShowHideColumnsToolStripButtonName) Then Return

    ' A separator goes in only when the menu already has other items and no separator yet, so an
    ' empty menu shows just the button; a menu with two items ends up with four: its two, the
    ' separator, then the button.
    If Not menu.Items.ContainsKey(ShowHideColumnsToolStripSeparatorName) AndAlso
    menu.Items.Count > 0 Then
      menu.Items.Add(ShowHideColumnsToolStripSeparator)
    End If

    menu.Items.Add(ShowHideColumnsToolStripButton)
  End Sub

  Private Sub DataGridView_ContextMenuStripChanged(sender As Object, e As EventArgs)
    ' A newly assigned grid menu needs its Opening handler so the button is added when that menu
    ' is first shown.
    Dim grid As DataGridView = DirectCast(sender, DataGridView)
    WireDataGridViewContextMenuStripEventHandlers(grid)
  End Sub

  Private Sub DataGridView_RowContextMenuStripChanged(sender As Object, e As DataGridViewRowEventArgs)
    AddContextMenuStripItems(e.Row.ContextMenuStrip)
  End Sub

  Private Sub DataGridView_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs)
    Dim grid As DataGridView = DirectCast(sender, DataGridView)
    ' e.RowIndex is the first new row and e.RowCount how many were added; adding 3 rows at index 5
    ' visits rows 5, 6 and 7, and rows without a menu are skipped by
    ' WireContextMenuStripEventHandlers.
    For index As Int32 = 0 To e.RowCount - 1
      Dim row As DataGridViewRow = grid.Rows(index + e.RowIndex)
      If row Is Nothing Then Continue For
      WireContextMenuStripEventHandlers(row.ContextMenuStrip)
    Next
  End Sub

  Private Sub DataGridView_VisibleChanged(sender As Object, e As EventArgs)
    Dim grid As DataGridView = DirectCast(sender, DataGridView)
    Dim parent As Form = grid.FindForm
    If parent Is Nothing Then Return

    ' FormClosed is hooked only while the grid is visible, so a grid hidden at close time does not
    ' save its settings.
    If grid.Visible Then
      WireParentFormEventHandlers(parent)
    Else
      UnwireParentFormEventHandlers(parent)
    End If

    ' Settings are loaded only once both the form and the grid are shown, not while either is
    ' still hidden.
    If parent.Visible AndAlso grid.Visible Then
      RalvelixDataGridViewSettingsSerializer.ReadSettings(New DataGridView() {DataGridView})
    End If
  End Sub

  Private Sub Form_FormClosed(sender As Object, e As FormClosedEventArgs)
    ' Only owner, MDI parent or user closing goes on to save; closes for any other reason, such as
    ' Windows shutdown or an Application.Exit call, return without saving.
    If e.CloseReason <> CloseReason.FormOwnerClosing AndAlso
    e.CloseReason <> CloseReason.MdiFormClosing AndAlso
    e.CloseReason <> CloseReason.UserClosing Then Return

    Dim parent As Form = TryCast(sender, Form)
    If parent Is Nothing Then Return
    ' A modal dialog saves only when accepted: one closed with Cancel or No returns here, while OK
    ' or Yes, or any non-modal form, goes on to save.
    If parent.Modal AndAlso
    parent.DialogResult <> DialogResult.OK AndAlso
    parent.DialogResult <> DialogResult.Yes Then Return

    RalvelixDataGridViewSettingsSerializer.SaveSettings(New DataGridView() {DataGridView})
  End Sub

  Private Sub ShowHideColumnsMenuItem_Click(sender As Object, e As EventArgs)
    ShowTheShowHideColumnsForm()
  End Sub

#End Region


#Region " Protected Static Methods "
  ''' <summary>
  ''' Strips the button and separator from the grid's own menu and from every column and row menu;
  ''' RemoveContextMenuItems ignores menus that are Nothing.
  ''' </summary>
  Protected Shared Sub RemoveShowHideColumnsContextMenuItems(grid As DataGridView)
    If grid Is Nothing Then Return

    RemoveContextMenuItems(grid.ContextMenuStrip)
    For Each column As DataGridViewColumn In grid.Columns
      RemoveContextMenuItems(column.ContextMenuStrip)
    Next

    For Each row As DataGridViewRow In grid.Rows
      RemoveContextMenuItems(row.ContextMenuStrip)
    Next
  End Sub

#End Region


#Region " Protected Methods "
  ''' <summary>
  ''' Appends the shared separator and button to a column or row menu as soon as that menu is
  ''' assigned; a Nothing menu is ignored.
  ''' </summary>
  Protected Overridable Sub AddContextMenuStripItems(menu As ContextMenuStrip)
    If menu Is Nothing Then Return
    If menu.Items.Count > 0 AndAlso
    menu.Items(0).Name IsNot ShowHideColumnsToolStripButtonName Then
      menu.Items.Add(ShowHideColumnsToolStripSeparator)
    End If

    menu.Items.Add(ShowHideColumnsToolStripButton)
  End Sub

  ''' <summary>
  ''' Supplies the menu given to a grid that has none when it is attached; overriding it lets a
  ''' derived selector prepare that menu.
  ''' </summary>
  Protected Overridable Function GenerateContextMenuStrip() As ContextMenuStrip
    Return New ContextMenuStrip()
  End Function

  Protected Overridable Sub OnDataGridViewChanged(e As EventArgs)
    ' A Nothing argument is replaced by EventArgs.Empty so handlers of DataGridViewChanged always
    ' receive a non-null value.
    e = If(e, EventArgs.Empty)
    RaiseEvent DataGridViewChanged(Me, e)
  End Sub

  ''' <summary>
  ''' After a grid is hooked up to a <see cref="DataGridViewColumnSelector"/> component using
  ''' the <see cref="DataGridView"/> property, this method will remove the 
  ''' component owned ShowHideColumn menu button from items.
  ''' </summary>
  Protected Shared Sub RemoveContextMenuItems(menu As ToolStrip)
    ' Each key is removed only if present, so calling this on a menu that never got the items, or
    ' calling it twice, changes nothing further.
    If menu Is Nothing Then Return
    If menu.Items.ContainsKey(ShowHideColumnsToolStripButtonName) Then
      menu.Items.RemoveByKey(ShowHideColumnsToolStripButtonName)
    End If

    If menu.Items.ContainsKey(ShowHideColumnsToolStripSeparatorName) Then
      menu.Items.RemoveByKey(ShowHideColumnsToolStripSeparatorName)
    End If
  End Sub

  Protected Overridable Function ShowTheShowHideColumnsForm() As DialogResult
    ' With no attached grid the dialog is not shown and DialogResult.None is returned.
    If DataGridView Is Nothing Then Return DialogResult.None

    ' The form is reused between calls, so its column list is cleared and refilled from the grid's
    ' current columns each time, picking up any columns added or removed since the last showing.
    ShowHideColumnsForm.Columns.Clear()

    For Each column As DataGridViewColumn In DataGridView.Columns
      ShowHideColumnsForm.Columns.Add(column)
    Next

    Dim parent As Form = Nothing
    If DataGridView IsNot Nothing Then parent = DataGridView.FindForm()
    ' The grid's form, when found, becomes the dialog owner; the call blocks until the dialog
    ' closes and returns its result.
    Return ShowHideColumnsForm.ShowDialog(parent)
  End Function
#End Region


#Region " Private Methods "
  ''' <summary>
  ''' After a grid is hooked up to a <see cref="DataGridViewColumnSelector"/> component using
  ''' the <see cref="DataGridView"/> property, unwires the specified contextmenu from receiving events.
  ''' </summary>
  Private Sub UnwireContextMenuStripEventHandlers(menu As ContextMenuStrip)
    ' RemoveHandler on a delegate that was never added does nothing, so this may be called on
    ' menus that were never wired.
    RemoveHandler menu.Opening, AddressOf DataGridView_ContextMenuStrip_Opening
  End Sub

  ''' <summary>
  ''' After a grid is hooked up to a <see cref="DataGridViewColumnSelector"/> component using
  ''' the <see cref="DataGridView"/> property, unwires all of the <see cref="DataGridViewColumn"/>
  ''' collection ContextMenuStrips on the grid from receiving events.
  ''' </summary>
  Private Sub UnwireDataGridViewColumnContextMenuStripEventHandlers(grid As DataGridView)
    If grid Is Nothing Then Return
    For Each column As DataGridViewColumn In grid.Columns
      If column.ContextMenuStrip Is Nothing Then Continue For
      UnwireContextMenuStripEventHandlers(column.ContextMenuStrip)
    Next
  End Sub

  ''' <summary>
  ''' After a grid is hooked up to a <see cref="DataGridViewColumnSelector"/> component using
  ''' the <see cref="DataGridView"/> property, unwires the context menu on the grid from
  ''' receiving events.
  ''' </summary>
  Private Sub UnwireDataGridViewContextMenuStripEventHandlers(grid As DataGridView)
    If grid Is Nothing Then Return
    If grid.ContextMenuStrip Is Nothing Then Return

    UnwireContextMenuStripEventHandlers(grid.ContextMenuStrip)
  End Sub

  ''' <summary>
  ''' After a grid is hooked up to a <see cref="DataGridViewColumnSelector"/> component using
  ''' the <see cref="DataGridView"/> property, unwires the grid from receiving events.
  ''' </summary>
  Private Sub UnwireDataGridViewEventHandlers(grid As DataGridView)
    If grid Is Nothing Then Return
    If grid.ContextMenuStrip Is Nothing Then grid.ContextMenuStrip = Nothing

    ' Removes the handlers WireDataGridViewEventHandlers adds; the two lists must stay in step or
    ' the old grid keeps calling into this component.
    RemoveHandler grid.ColumnContextMenuStripChanged, AddressOf DataGridView_ColumnContextMenuStripChanged
    RemoveHandler grid.ContextMenuStripChanged, AddressOf DataGridView_ContextMenuStripChanged
    RemoveHandler grid.RowContextMenuStripChanged, AddressOf DataGridView_RowContextMenuStripChanged
    RemoveHandler grid.RowsAdded, AddressOf DataGridView_RowsAdded
    RemoveHandler grid.VisibleChanged, AddressOf DataGridView_VisibleChanged
    ' FindForm returns Nothing for a grid not placed on a form, and UnwireParentFormEventHandlers
    ' ignores that.
    UnwireParentFormEventHandlers(grid.FindForm())

    UnwireDataGridViewContextMenuStripEventHandlers(grid)
    UnwireDataGridViewColumnContextMenuStripEventHandlers(grid)
    UnwireDataGridViewRowContextMenuStripEventHandlers(grid)
  End Sub

  ''' <summary>
  ''' After a grid is hooked up to a <see cref="DataGridViewColumnSelector"/> component using
  ''' the <see cref="DataGridView"/> property, unwires all of the <see cref="DataGridViewRow"/>
  ''' collection ContextMenuStrips on the grid from receiving events.
  ''' </summary>
  Private Sub UnwireDataGridViewRowContextMenuStripEventHandlers(grid As DataGridView)
    If grid Is Nothing Then Return
    For Each row As DataGridViewRow In grid.Rows
      If row.ContextMenuStrip Is Nothing Then Continue For
      UnwireContextMenuStripEventHandlers(row.ContextMenuStrip)
    Next
  End Sub

  Private Sub UnwireParentFormEventHandlers(parent As Form)
    If parent Is Nothing Then Return
    RemoveHandler parent.FormClosed, AddressOf Form_FormClosed
  End Sub

  Private Sub WireContextMenuStripEventHandlers(menu As ContextMenuStrip)
    If menu Is Nothing Then Return

    AddHandler menu.Opening, AddressOf DataGridView_ContextMenuStrip_Opening
  End Sub

  Private Sub WireDataGridViewColumnContextMenuStripEventHandlers(grid As DataGridView)
    If grid Is Nothing Then Return
    For Each column As DataGridViewColumn In grid.Columns
      If column.ContextMenuStrip Is Nothing Then Continue For
      WireContextMenuStripEventHandlers(column.ContextMenuStrip)
    Next
  End Sub

  Private Sub WireDataGridViewContextMenuStripEventHandlers(grid As DataGridView)
    If grid Is Nothing Then Return
    If grid.ContextMenuStrip Is Nothing Then Return

    WireContextMenuStripEventHandlers(grid.ContextMenuStrip)
  End Sub

  Private Sub WireDataGridViewEventHandlers(grid As DataGridView)
    If grid Is Nothing Then Return
    ' A grid without a menu gets one from GenerateContextMenuStrip, so there is always a menu
    ' whose Opening can add the button; this runs before ContextMenuStripChanged is hooked, so the
    ' assignment does not reach that handler and the menu is wired further down instead.
    If grid.ContextMenuStrip Is Nothing Then grid.ContextMenuStrip = GenerateContextMenuStrip()

    AddHandler grid.ColumnContextMenuStripChanged, AddressOf DataGridView_ColumnContextMenuStripChanged
    AddHandler grid.ContextMenuStripChanged, AddressOf DataGridView_ContextMenuStripChanged
    AddHandler grid.RowContextMenuStripChanged, AddressOf DataGridView_RowContextMenuStripChanged
    AddHandler grid.RowsAdded, AddressOf DataGridView_RowsAdded
    AddHandler grid.VisibleChanged, AddressOf DataGridView_VisibleChanged
    ' Only a visible grid hooks its form now; a hidden one is hooked later by
    ' DataGridView_VisibleChanged.
    If grid.Visible Then WireParentFormEventHandlers(grid.FindForm())

    ' Menus already on the grid, its columns and its rows are wired here; menus assigned later are
    ' covered by the change handlers and by RowsAdded.
    WireDataGridViewContextMenuStripEventHandlers(grid)
    WireDataGridViewColumnContextMenuStripEventHandlers(grid)
    WireDataGridViewRowContextMenuStripEventHandlers(grid)
  End Sub

  Private Sub WireDataGridViewRowContextMenuStripEventHandlers(grid As DataGridView)
    If grid Is Nothing Then Return
    For Each row As DataGridViewRow In grid.Rows
      If row.ContextMenuStrip Is Nothing Then Continue For
      WireContextMenuStripEventHandlers(row.ContextMenuStrip)
    Next
  End Sub

  Private Sub WireParentFormEventHandlers(parent As Form)
    If parent Is Nothing Then Return
    AddHandler parent.FormClosed, AddressOf Form_FormClosed
  End Sub

#End Region


#Region " Private Members "
  Private m_DataGridView As DataGridView
  Private m_ShowHideColumnsForm As ShowHideColumnForm
  Private m_ShowHideColumnsMenuItem As ToolStripMenuItem
  Private m_ShowHideColumnsToolStripSeparator As ToolStripSeparator

  ''' <summary>
  ''' These names are the keys used by ContainsKey and RemoveByKey and are also set as the Name of
  ''' the shared items, so both must match for lookups to find them.
  ''' </summary>
  Private Const ShowHideColumnsToolStripButtonName As String = "tsmiShowHideColumns"
  Private Const ShowHideColumnsToolStripSeparatorName As String = "tsmiShowHideColumnsSeperator"

#End Region


#Region " Protected Properties "
  Protected Overridable ReadOnly Property ShowHideColumnsForm() As ShowHideColumnForm
    Get
      If m_ShowHideColumnsForm Is Nothing Then
        m_ShowHideColumnsForm = New ShowHideColumnForm()
        ' Adding the form to components ties its lifetime to this selector, so Dispose also
        ' disposes it.
        components.Add(m_ShowHideColumnsForm)
      End If
      Return m_ShowHideColumnsForm
    End Get
  End Property

  Protected Overridable ReadOnly Property ShowHideColumnsToolStripSeparator() As ToolStripSeparator
    Get
      ' A separator that has been disposed cannot be reused, so a fresh one with the same name
      ' replaces it.
      If m_ShowHideColumnsToolStripSeparator Is Nothing OrElse
      m_ShowHideColumnsToolStripSeparator.IsDisposed Then
        m_ShowHideColumnsToolStripSeparator = New ToolStripSeparator()
        m_ShowHideColumnsToolStripSeparator.Name = ShowHideColumnsToolStripSeparatorName
      End If
      Return m_ShowHideColumnsToolStripSeparator
    End Get
  End Property

  Protected Overridable ReadOnly Property ShowHideColumnsToolStripButton() As ToolStripMenuItem
    Get
      If m_ShowHideColumnsMenuItem Is Nothing OrElse
      m_ShowHideColumnsMenuItem.IsDisposed Then
        ' The click handler and key name are given in the constructor; a disposed item is rebuilt
        ' the same way.
        m_ShowHideColumnsMenuItem = New ToolStripMenuItem(
          My.Resources.ShowHideColumnsText, Nothing, AddressOf ShowHideColumnsMenuItem_Click, ShowHideColumnsToolStripButtonName)
      End If
      Return m_ShowHideColumnsMenuItem
    End Get
  End Property

#End Region


#Region " Public Events "
  Public Event DataGridViewChanged As EventHandler

#End Region


#Region " Public Properties "
  Public Property DataGridView() As DataGridView
    Get
      Return m_DataGridView
    End Get
    Set(value As DataGridView)
      ' Reassigning the grid that is already attached returns early, so its handlers are not added
      ' twice and no change event is raised.
      If value Is DataGridView Then Return
      ' Any assignment unwires the previous grid and strips its menu items.
      UnwireDataGridViewEventHandlers(m_DataGridView)
      RemoveShowHideColumnsContextMenuItems(m_DataGridView)
      ' Assigning Nothing only detaches the old grid; DataGridViewChanged is raised either way.
      If value IsNot Nothing Then
        WireDataGridViewEventHandlers(value)
      End If

      m_DataGridView = value

      OnDataGridViewChanged(EventArgs.Empty)

    End Set
  End Property
#End Region


End Class
