' Handles the item editor's button, checkbox and list-change events by raising events to outside
' handlers and applying their answers to the binding sources behind the grids. Add buttons ask a
' handler for a new alias, serial entry, substitution or supplier entry. The form refuses
' substitutes and suppliers whose Id is already listed and appends the rest. Delete buttons raise
' a cancellable event, remove the selected row, and keep removed entries that are not new in the
' deleted lists. Each binding source's list-change handler then refreshes its delete button and
' entry-count label, and the supplier add, delete and make-primary handlers keep the cached
' primary supplier in step.
Imports System.ComponentModel
Imports RALVELIX.Common
Imports RALVELIX.Common.Forms
Imports RALVELIX.Data
Imports RALVELIX.Pos
Imports RALVELIX.Pos.Entities

Partial Public Class ItemPropertiesForm : Inherits RalvelixForm

    ''' <summary>
    ''' Removed entries that were not new are kept here, one list per kind, apart from the binding
    ''' sources; the editor deletes them when the item is saved.
    ''' </summary>
    Friend _DeletedAliases As New List(Of IItemAlias)
    Friend _DeletedSerialEntries As New List(Of ISerialEntry)
    Friend _DeletedSubstitutes As New List(Of IItemSubstitution)
    Friend _DeletedSupplierEntries As New List(Of ISupplierListEntry)

#Region " ListingSchedules Event "

#End Region


#Region " ListingSerialNumbers Event "

#End Region

#Region " ListingItemSubstitutes Event "

#End Region

#Region " ListingSuppliersForItem Event "

#End Region
#Region " RequestingDefaultItemTax Event "

#End Region

#Region " SelectingCategory Event "

#End Region

#Region " SelectingDepartment Event "

#End Region

#Region " SelectingItemMessage Event "

#End Region

#Region " SelectingParentItem Event "

#End Region

#Region " SelectingTagAlongItem Event "

#End Region

#Region " ValidatingUniqueLookupCode "

#End Region


#Region " Constructor "

    ''' <summary>
    ''' Builds the designer controls and then, outside design mode, clears the picture directory and
    ''' sets up each combo box and grid.
    ''' </summary>
    Public Sub New()
        ' The Me.InitializeComponent call is required for the Windows Form Designer.
        InitializeComponent()

        ' Do not continue if running forms inside MS Visual Studio
        If Me.DesignMode Then Return

        ' Add any initialization after InitializeComponent() here.
        Me._RmsPictureDirectory = String.Empty

        ' Each setup call works on controls that InitializeComponent has just created, so these
        ' calls must stay after it.
        InitializeBarcodeComboBox()
        InitializeMemberOfDataGridView()
        InitializeItemTypeComboBox()
        InitializeSupplierListDataGridView()
        InitializeQuantityDiscountDataGridView()
        InitializeAliasDataGridView()
        InitializeSubstitutesDataGridView()
        InitializeSerialEntryDataGridView()
        InitializeKitDataGridView()

    End Sub

#End Region

#Region " Binding List Change Event Members "

    ''' <summary>
    ''' Keeps the alias delete button and count label in step with the number of rows in bsAliases.
    ''' </summary>
    Private Sub bsAliases_ListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs) Handles bsAliases.ListChanged

        ' Only adds, deletes and resets change the row count; edits to a row's values and moves
        ' raise other change types and are skipped.
        If (e.ListChangedType <> ListChangedType.ItemAdded) AndAlso (e.ListChangedType <> ListChangedType.ItemDeleted) AndAlso (e.ListChangedType <> ListChangedType.Reset) Then Return

        Dim AliasCount As Int32 = Me.bsAliases.Count
        Me.btnDeleteAlias.Enabled = (AliasCount > 0)
        ' One row shows the single-entry text. Any other count, zero included, goes through the
        ' count format, so 3 aliases fill that format with 3.
        If AliasCount = 1 Then
            Me.lblAliasEntries.Text = My.Resources.SingleEntryLabel
        Else
            Me.lblAliasEntries.Text = String.Format(My.Resources.NumberOfEntriesLabel, AliasCount)
        End If

    End Sub

    ''' <summary>
    ''' Applies the same count logic as the alias handler to the serial entry delete button and
    ''' label.
    ''' </summary>
    Private Sub bsSerialNumbers_ListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs) Handles bsSerialNumbers.ListChanged

        If (e.ListChangedType <> ListChangedType.ItemAdded) AndAlso (e.ListChangedType <> ListChangedType.ItemDeleted) AndAlso (e.ListChangedType <> ListChangedType.Reset) Then Return

        Dim SerialEntryCount As Int32 = Me.bsSerialNumbers.Count
        Me.btnDeleteSerialEntry.Enabled = (SerialEntryCount > 0)
        If SerialEntryCount = 1 Then
            Me.lblSerialEntries.Text = My.Resources.SingleEntryLabel
        Else
            Me.lblSerialEntries.Text = String.Format(My.Resources.NumberOfEntriesLabel, SerialEntryCount)
        End If

    End Sub

    ''' <summary>
    ''' Applies the same count logic to the substitute delete button and label.
    ''' </summary>
    Private Sub bsSubstitutes_ListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs) Handles bsSubstitutes.ListChanged

        If (e.ListChangedType <> ListChangedType.ItemAdded) AndAlso (e.ListChangedType <> ListChangedType.ItemDeleted) AndAlso (e.ListChangedType <> ListChangedType.Reset) Then Return

        Dim SubstituteCount As Int32 = Me.bsSubstitutes.Count
        Me.btnDeleteSubstituation.Enabled = (SubstituteCount > 0)
        If SubstituteCount = 1 Then
            Me.lblSubstitutionEntries.Text = My.Resources.SingleEntryLabel
        Else
            Me.lblSubstitutionEntries.Text = String.Format(My.Resources.NumberOfEntriesLabel, SubstituteCount)
        End If

    End Sub

    ''' <summary>
    ''' A non-empty supplier list enables both delete and make-primary. The primary-supplier
    ''' checkbox is refreshed after every add, delete or reset.
    ''' </summary>
    Private Sub bsSupplier_ListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs) Handles bsSupplierEntries.ListChanged

        If (e.ListChangedType <> ListChangedType.ItemAdded) AndAlso (e.ListChangedType <> ListChangedType.ItemDeleted) AndAlso (e.ListChangedType <> ListChangedType.Reset) Then Return

        Dim SupplierCount As Int32 = Me.bsSupplierEntries.Count
        Me.btnDeleteSupplier.Enabled = (SupplierCount > 0)
        Me.btnMakePrimarySupplier.Enabled = (SupplierCount > 0)
        If SupplierCount = 1 Then
            Me.lblSupplierListEntries.Text = My.Resources.SingleEntryLabel
        Else
            Me.lblSupplierListEntries.Text = String.Format(My.Resources.NumberOfEntriesLabel, SupplierCount)
        End If
        Me.UpdatePrimarySupplierCheckBox()

    End Sub

#End Region

#Region " Button Click Event Members "

    ''' <summary>
    ''' Asks the alias handler, through OnAddingAlias, for a new alias, passing it the lookup code
    ''' currently typed and the aliases already listed.
    ''' </summary>
    Private Sub btnAddAlias_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAlias.Click

        Me.Cursor = Cursors.WaitCursor
        Try

            Dim ea As New SelectingEntityEventArgs(Of String, IEnumerable(Of IItemAlias), IItemAlias)(Me.txtItemLookupCode.Text, Me.bsAliases.Cast(Of IItemAlias)())
            Me.OnAddingAlias(ea)
            ' No selection, or an alias whose text is null or empty, adds nothing and leaves the
            ' list as it was.
            If ea.Selection Is Nothing Then Return
            If ea.Selection.Alias.IsNullOrEmpty Then Return

            Me.bsAliases.Add(ea.Selection)

        Finally
            ' The Finally block restores the cursor on every exit, including the early Returns
            ' above.
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub btnAddSerialEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddSerialEntry.Click

        Me.Cursor = Cursors.WaitCursor
        Try

            ' The handler supplies a new entry; its serial numbers are typed into the grid.
            Dim ea As New SelectingEntityEventArgs(Of ISerialEntry)()
            Me.OnAddingSerialEntry(ea)
            If ea.Selection Is Nothing Then Return
            Me.bsSerialNumbers.Add(ea.Selection)
            ' Moving to the last position selects the new row so its serial numbers can be typed
            ' straight in.
            Me.bsSerialNumbers.Position = Me.bsSerialNumbers.Count - 1

        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub btnAddSubstitution_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddSubstitution.Click

        Me.Cursor = Cursors.WaitCursor
        Try

            Dim ea As New SelectingEntityEventArgs(Of IItemSubstitution)
            Me.OnAddingSubstitution(ea)
            If ea.Selection Is Nothing Then Return
            Dim si As SubstituteWrapper
            ' Rows that are not a SubstituteWrapper are skipped. A match on SubstituteItem.Id with
            ' any listed substitute shows a message and adds nothing.
            For i As Int32 = 0 To Me.bsSubstitutes.Count - 1
                si = TryCast(Me.bsSubstitutes.Item(i), SubstituteWrapper)
                If si Is Nothing Then Continue For
                If ea.Selection.SubstituteItem.Id = si.Substitute.SubstituteItem.Id Then
                    RalvelixMessageBox.Show(My.Resources.SubstituteExistsForItemMessage, My.Resources.AddSubstitutePrompTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
            Next
            ' The grid binds wrappers rather than bare substitutions, so the new substitution is
            ' wrapped before it is added.
            Me.bsSubstitutes.Add(New SubstituteWrapper(ea.Selection))

        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub btnAddSupplier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddSupplier.Click

        Me.Cursor = Cursors.WaitCursor
        Try

            ' The handler receives the item being edited and returns a supplier list entry for it,
            ' or nothing to cancel.
            Dim ea As New SelectingEntityEventArgs(Of IItem, ISupplierListEntry)(Me.Item)
            Me.OnAddingSupplier(ea)
            If ea.Selection Is Nothing Then Return

            Dim li As ISupplierListEntry
            For i As Int32 = 0 To Me.bsSupplierEntries.Count - 1
                li = TryCast(Me.bsSupplierEntries.Item(i), ISupplierListEntry)
                If li Is Nothing Then Continue For
                ' One entry per supplier, matched on Supplier.Id. A second entry for the same
                ' supplier is refused with a message and unlinked from the item and the supplier,
                ' which would otherwise save it.
                If li.Supplier.Id = ea.Selection.Supplier.Id Then
                    RalvelixMessageBox.Show(My.Resources.SupplierSetForItemMessage, My.Resources.AddSupplierPromptTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ea.Selection.Item = Nothing
                    ea.Selection.Supplier = Nothing
                    Return
                End If
            Next
            Me.bsSupplierEntries.Add(ea.Selection)
            ' A new entry becomes the primary supplier only when no primary is cached. For
            ' example, adding the first supplier to an empty list makes it primary at once.
            If Me._CachedPrimarySupplier Is Nothing Then
                Me._CachedPrimarySupplier = ea.Selection.Supplier
                Me.UpdatePrimarySupplierCheckBox()
            End If

        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub btnBreakout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBreakout.Click

    End Sub

    Private Sub btnBuildKit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuildKit.Click

    End Sub

    ''' <summary>
    ''' Closes with Cancel and leaves the deleted lists and the binding sources as they are.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' Raises the deleting event for the selected alias. A handler can cancel, and any non-empty
    ''' message it gives is shown as a warning.
    ''' </summary>
    Private Sub btnDeleteAlias_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteAlias.Click

        Me.Cursor = Cursors.WaitCursor
        Try

            Dim da As IItemAlias = Me.SelectedAlias
            If da Is Nothing Then Return
            Dim ea As New ValidateEntityEventArgs(Of IItemAlias)(da)
            Me.OnDeletingAlias(ea)
            If ea.Cancel Then
                If Not ea.Message.IsNullOrEmpty Then RalvelixMessageBox.Show(ea.Message, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
            ' A new alias has nothing stored to delete, so it is only removed from the binding
            ' source.
            If Not da.IsNew Then Me._DeletedAliases.Add(da)
            Me.bsAliases.Remove(da)

        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub btnDeleteSerialEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteSerialEntry.Click

        Me.Cursor = Cursors.WaitCursor
        Try

            Dim da As ISerialEntry = Me.SelectedSerialNumber
            If da Is Nothing Then Return
            Dim ea As New ValidateEntityEventArgs(Of ISerialEntry)(da)
            Me.OnDeletingSerialEntry(ea)
            If ea.Cancel Then
                If Not ea.Message.IsNullOrEmpty Then RalvelixMessageBox.Show(ea.Message, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
            ' Serial entries follow the same rule: only entries that are not new are tracked for
            ' deletion.
            If Not da.IsNew Then Me._DeletedSerialEntries.Add(da)
            Me.bsSerialNumbers.Remove(da)

        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub btnDeleteSubstituation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteSubstituation.Click

        Me.Cursor = Cursors.WaitCursor
        Try

            Dim da As SubstituteWrapper = Me.SelectedSubstitute
            If da Is Nothing Then Return
            ' The handler sees the bare substitution. IsNew is read from the wrapper, and the
            ' unwrapped substitution is what goes into the deleted list.
            Dim ea As New ValidateEntityEventArgs(Of IItemSubstitution)(da.Substitute)
            Me.OnDeletingSubstitution(ea)
            If ea.Cancel Then
                If Not ea.Message.IsNullOrEmpty Then RalvelixMessageBox.Show(ea.Message, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
            If Not da.IsNew Then Me._DeletedSubstitutes.Add(da.Substitute)
            Me.bsSubstitutes.Remove(da)

        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub btnDeleteSupplier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteSupplier.Click

        Me.Cursor = Cursors.WaitCursor
        Try

            Dim da As ISupplierListEntry = Me.SelectedSupplier
            If da Is Nothing Then Return
            Dim ea As New ValidateEntityEventArgs(Of ISupplierListEntry)(da)
            Me.OnDeletingSupplier(ea)
            If ea.Cancel Then
                If Not ea.Message.IsNullOrEmpty Then
                    ' Unlike the other delete handlers, this refusal message uses the form's
                    ' caption as its title.
                    RalvelixMessageBox.Show(ea.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                Return
            End If
            ' Only entries that are not new go into the deleted list. A new entry is dropped from
            ' the binding source and, at the end, unlinked from the item and the supplier.
            If Not da.IsNew Then Me._DeletedSupplierEntries.Add(da)
            ' Removing the entry raises ListChanged, which refreshes the count label and checkbox
            ' before the primary is reassigned below.
            Me.bsSupplierEntries.Remove(da)
            ' If the removed entry was the primary, the first remaining entry takes over. With
            ' entries A (primary), B and C, deleting A makes B primary. With none left, no primary
            ' is cached.
            If da.Supplier.Id = Me._CachedPrimarySupplier.Id Then
                If Me.bsSupplierEntries.Count > 0 Then
                    Me.bsSupplierEntries.MoveFirst()
                    Me._CachedPrimarySupplier = Me.SelectedSupplier.Supplier
                    Me.UpdatePrimarySupplierCheckBox()
                Else
                    Me._CachedPrimarySupplier = Nothing
                End If
            End If
            ' As with a refused duplicate, a new entry left linked would still be saved.
            If da.IsNew Then
                da.Item = Nothing
                da.Supplier = Nothing
            End If

        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

    End Sub

    Private Sub btnKitAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKitAdd.Click

    End Sub

    Private Sub btnKitDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKitDelete.Click

    End Sub

    Private Sub btnLabels_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLabels.Click

    End Sub

    Private Sub btnMakePrimarySupplier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMakePrimarySupplier.Click

        Me.Cursor = Cursors.WaitCursor
        Try

            ' Only the cached primary supplier changes here, and the checkbox is refreshed to show
            ' it.
            Dim sl As ISupplierListEntry = Me.SelectedSupplier
            If sl Is Nothing Then Return
            Me._CachedPrimarySupplier = sl.Supplier
            Me.UpdatePrimarySupplierCheckBox()

        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub btnMovement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMovement.Click

    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        Me.Cursor = Cursors.WaitCursor
        Try

            ' The edits are written to the item first, so validation checks what was entered. Form-level
            ' validation comes first. A failure leaves the dialog open without asking about uniqueness.
            Me.UpdateItem()
            If Not Me.ValidateForm Then Return
            ' Validate Unique Item Lookup Code Here
            If (Me.Item.Id = 0) OrElse (Not String.Equals(Me._OriginalItemLookupCode, Me.Item.ItemLookupCode)) Then
                Dim ea As New ValidateEntityEventArgs(Of String)(Me.Item.ItemLookupCode)
                Me.OnValidatingUniqueLookupCode(ea)
                ' A cancel shows a fixed message rather than the handler's own, then selects the
                ' lookup code text so it can be retyped.
                If ea.Cancel Then
                    RalvelixMessageBox.Show(My.Resources.ItemLookupCodeNotUniqueMessage, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Me.txtItemLookupCode.SelectAll()
                    Me.txtItemLookupCode.Focus()
                    Return
                End If
            End If

            ' The dialog closes with OK only after the form check and any uniqueness check have
            ' passed.
            Me.DialogResult = DialogResult.OK
            Me.Close()

        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub btnViewOffline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewOffline.Click

    End Sub

#End Region

#Region " CheckBox Click Event Members "

    ''' <summary>
    ''' Re-runs the block-sales control update whenever the checkbox changes, including changes made
    ''' from code.
    ''' </summary>
    Private Sub chkBlockSales_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBlockSales.CheckedChanged
        Me.UpdateBlockSalesControls()
    End Sub

    ''' <summary>
    ''' Re-runs the sale-price control update whenever the on-sale checkbox changes.
    ''' </summary>
    Private Sub chkOnSale_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOnSale.CheckedChanged
        Me.UpdateSalePriceControls()
    End Sub

#End Region

#Region " User Interface "

#End Region

End Class
