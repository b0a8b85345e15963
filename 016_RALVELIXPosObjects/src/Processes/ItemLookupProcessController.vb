' Lets the user browse, find, edit, copy and delete inventory items from a lookup grid of
' ReadOnlyItem summaries. A background worker loads the summaries in pages, and the rows are
' appended to DataSource, where FilterItems and ReadOnlyItemComparer control what shows and how it
' sorts. Edit, copy and delete reload the full Item through ItemDataLayer and show or change it.
' ItemPropertiesForm raises events for everything it needs: lists, id lookups, child pickers,
' confirmations, validation and saving. Private handlers forward each event to an overridable On*
' method, which answers it from a data layer or a nested lookup controller. A saved item is
' written back into the grid in place, or added as a new row.
Option Explicit On
Option Strict On

Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports RALVELIX.Common
Imports RALVELIX.Data
Imports RALVELIX.PosObjects.Forms
Imports RALVELIX.PosObjects.DataAccess
Imports RALVELIX.PosObjects.Processes
Imports RALVELIX.PosObjects.ReadOnly
Imports RALVELIX.RmsInterop
Imports System.Collections.Generic
Imports System.Data
Imports System.Windows.Forms

Namespace Processes

''' <summary>
''' Lookup controller whose grid holds ReadOnlyItem summaries, while edit, copy and delete reload
''' the full Item by Id. Every helper data layer, child lookup controller and form is created
''' on first use over this controller's Connection with disposeOfConnection False. Each is
''' registered through AddDisposableItem, so only this controller decides when the shared connection
''' is closed.
''' </summary>
Public Class ItemLookupProcessController : Inherits LookupProcessControllerBase(Of ReadOnlyItem)

#Region " Constructors "

    ''' <summary>
    ''' Builds its own IDbConnection from the DatabaseConnection and passes True, so this controller
    ''' disposes that connection when it is disposed.
    ''' </summary>
    Public Sub New(connection As DatabaseConnection)
        Me.New(connection.CreateDbConnection, True)
    End Sub

    ''' <summary>
    ''' Defaults disposeOfConnection to True, so the controller disposes even a connection the
    ''' caller created. Callers that keep using the connection afterwards need the three-argument
    ''' overload with False.
    ''' </summary>
    Public Sub New(ByVal connection As IDbConnection)
        Me.New(connection, True)
    End Sub

    ''' <summary>
    ''' The filter and comparer are attached right after the base constructor and before any data is
    ''' loaded. Every row that later reaches DataSource is therefore filtered by FilterItems and
    ''' sorted with ReadOnlyItemComparer. The child controllers this class creates come through this
    ''' overload with False.
    ''' </summary>
    Public Sub New(ByVal connection As IDbConnection, ByVal disposeOfConnection As Boolean)
        MyBase.New(connection, disposeOfConnection)
        DataSource.FilterPredicate = AddressOf FilterItems
        DataSource.GenerateComparerHandler = AddressOf ReadOnlyItemComparer.CreateComparer
    End Sub

    ''' <summary>
    ''' The disposeOfConnection argument is ignored; True is always passed on, the same as the
    ''' one-argument DatabaseConnection constructor.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Never)> _
    <Obsolete("Using a DatabaseConnection object implies we need to dispose.  disposeOfConnection will automatically be set to True.")> _
    Public Sub New(ByVal connection As DatabaseConnection, ByVal disposeOfConnection As Boolean)
        Me.New(connection.CreateDbConnection, True)
    End Sub

#End Region

#Region " Event Handler "

    ''' <summary>
    ''' Each private handler in this region only hands the event args on to an overridable On*
    ''' method. To change behaviour, a derived class overrides the On* method, not the handler.
    ''' </summary>
    Private Sub AddAliasForm_ValidatingAlias(ByVal sender As Object, ByVal e As Data.ValidationEventArgs(Of String))
        OnValidatingAlias(e)
    End Sub

    Private Sub ItemPropertiesForm_AddingAlias(sender As Object, e As LookupEventArgs(Of String))
        OnAddingAlias(e)
    End Sub

    Private Sub ItemPropertiesForm_AddingSubstitution(ByVal sender As Object, ByVal e As Data.LookupEventArgs(Of Item))
        OnAddingSubstitution(e)
    End Sub

    Private Sub ItemPropertiesForm_AddingSupplier(sender As Object, e As LookupEventArgs(Of Supplier))
        OnAddingSupplier(e)
    End Sub

    Private Sub ItemPropertiesForm_DeletingAlias(sender As Object, e As ValidationEventArgs(Of ItemAlias))
        OnDeletingAlias(e)
    End Sub

    Private Sub ItemPropertiesForm_DeletingSubstitue(ByVal sender As Object, ByVal e As Data.ValidationEventArgs(Of Item))
        OnDeletingSubstitue(e)
    End Sub

    Private Sub ItemPropertiesForm_DeletingSupplier(sender As Object, e As ValidationEventArgs(Of SupplierListItem))
        OnDeletingSupplier(e)
    End Sub

    Private Sub ItemPropertiesForm_ListingCustomCaptions(sender As Object, e As CustomCaptionLookupEventArgs)
        OnListingCustomCaptions(e)
    End Sub

    Private Sub ItemPropertiesForm_ListingItemTaxes(ByVal sender As Object, ByVal e As Data.LookupListEventArgs(Of ItemTax))
        OnListingItemTaxes(e)
    End Sub

    Private Sub ItemPropertiesForm_ListingQuantityDiscounts(sender As Object, e As QuantityDiscountListEventArgs)
        OnListingQuantityDiscounts(e)
    End Sub

    Private Sub ItemPropertiesForm_ListingSchedules(ByVal sender As Object, ByVal e As Data.LookupListEventArgs(Of Schedule))
        OnListingSchedules(e)
    End Sub

    Private Sub ItemPropertiesForm_ListingSerialNumbers(ByVal sender As Object, ByVal e As Data.LookupListByIdEventArgs(Of Integer, SerialEntry))
        OnListingSerialNumbers(e)
    End Sub

    Private Sub ItemPropertiesForm_ListingItemSubstitutes(ByVal sender As Object, ByVal e As Data.LookupListByIdEventArgs(Of Integer, ItemSubstitution))
        OnListingItemSubstitutes(e)
    End Sub

    Private Sub ItemPropertiesForm_ListingSuppliersForItem(ByVal sender As Object, ByVal e As Data.LookupListByIdEventArgs(Of Integer, SupplierListItem))
        OnListingSuppliersForItem(e)
    End Sub

    Private Sub ItemPropertiesForm_RequestingDefaultItemTax(ByVal sender As Object, ByVal e As Data.LookupEventArgs(Of ItemTax))
        OnRequestingDefaultItemTax(e)
    End Sub

    Private Sub ItemPropertiesForm_ResolvingCategory(ByVal sender As Object, ByVal e As Data.LookupByIdEventArgs(Of Integer, Category))
        OnResolvingCategory(e)
    End Sub

    Private Sub ItemPropertiesForm_ResolvingDepartment(ByVal sender As Object, ByVal e As Data.LookupByIdEventArgs(Of Integer, Department))
        OnResolvingDepartment(e)
    End Sub

    Private Sub ItemPropertiesForm_ResolvingItem(ByVal sender As Object, ByVal e As Data.LookupByIdEventArgs(Of Integer, Item))
        OnResolvingItem(e)
    End Sub

    Private Sub ItemPropertiesForm_ResolvingItemMessage(ByVal sender As Object, ByVal e As Data.LookupByIdEventArgs(Of Integer, ItemMessage))
        OnResolvingItemMessage(e)
    End Sub

    Private Sub ItemPropertiesForm_ResolvingItemTax(ByVal sender As Object, ByVal e As Data.LookupByIdEventArgs(Of Integer, ItemTax))
        OnResolvingItemTax(e)
    End Sub

    Private Sub ItemPropertiesForm_ResolvingQuantityDiscount(ByVal sender As Object, ByVal e As Data.LookupByIdEventArgs(Of Integer, QuantityDiscount))
        OnResolvingQuantityDiscount(e)
    End Sub

    Private Sub ItemPropertiesForm_ResolvingSupplier(ByVal sender As Object, ByVal e As Data.LookupByIdEventArgs(Of Integer, Supplier))
        OnResolvingSupplier(e)
    End Sub

    ''' <summary>
    ''' OnSavingItem replaces e.Item with the instance returned by the data layer, so the form
    ''' continues with the saved object.
    ''' </summary>
    Private Sub ItemPropertiesForm_SavingItem(ByVal sender As Object, ByVal e As Data.SavingEventArgs(Of Item))
        OnSavingItem(e)
    End Sub

    Private Sub ItemPropertiesForm_SavingQuantityDiscount(ByVal sender As Object, ByVal e As Data.SavingEventArgs(Of QuantityDiscount))
        OnSavingQuantityDiscount(e)
    End Sub

    Private Sub ItemPropertiesForm_SavingSubstitueItems(ByVal sender As Object, ByVal e As SavingItemSubstitutionsEventArgs)
        OnSavingSubstitueItems(e)
    End Sub

    Private Sub ItemPropertiesForm_SavingSupplierList(sender As Object, e As SavingSupplierItemEventArgs)
        OnSavingSupplierList(e)
    End Sub

    Private Sub ItemPropertiesForm_SelectingCategory(ByVal sender As Object, ByVal e As LookupChildItemGroupEventArgs)
        OnSelectingCategory(e)
    End Sub

    Private Sub ItemPropertiesForm_SelectingDepartment(ByVal sender As Object, ByVal e As LookupItemGroupEventArgs)
        OnSelectingDepartment(e)
    End Sub

    Private Sub ItemPropertiesForm_SelectingItemMessage(ByVal sender As Object, ByVal e As Data.LookupEventArgs(Of ItemMessage))
        OnSelectingItemMessage(e)
    End Sub

    Private Sub ItemPropertiesForm_SelectingParentItem(ByVal sender As Object, ByVal e As Data.LookupEventArgs(Of Item))
        OnSelectingParentItem(e)
    End Sub

    Private Sub ItemPropertiesForm_SelectingTagAlongItem(ByVal sender As Object, ByVal e As Data.LookupEventArgs(Of Item))
        OnSelectingTagAlongItem(e)
    End Sub

    Private Sub ItemPropertiesForm_ValidatingUniqueLookupCode(ByVal sender As Object, ByVal e As Data.ValidationEventArgs(Of String))
        OnValidatingUniqueLookupCode(e)
    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' Returns a full Item, not a ReadOnlyItem; the callers here cast it back to Item.
    ''' </summary>
    Protected Overrides Function CreateNewObject() As Object
        Return New Item
    End Function

    ''' <summary>
    ''' Shows the properties dialog with no owner window.
    ''' </summary>
    Public Function EditItem(ByVal item As Item) As DialogResult
        Return EditItem(item, Nothing)
    End Function

    ''' <summary>
    ''' The return value is only the dialog result. Any saving happens earlier, through the form's
    ''' SavingItem event and OnSavingItem, while the dialog is open.
    ''' </summary>
    Public Overridable Function EditItem(ByVal item As Item, ByVal parent As IWin32Window) As DialogResult
        Return ShowItemPropertiesForm(item, parent)
    End Function

    ''' <summary>
    ''' Runs as DataSource's FilterPredicate for every row, and a False keeps the row out of view.
    ''' For example, a row with Inactive True is hidden while ShowInactiveItems is False and shown
    ''' once it is True. A Nothing row is always hidden.
    ''' </summary>
    Protected Overridable Function FilterItems(item As ReadOnlyItem) As Boolean
        If item Is Nothing Then
            Return False
        End If
        If Not ShowInactiveItems AndAlso item.Inactive Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' The alias dialog is owned by ItemPropertiesForm. e.Result is filled only when that dialog
    ''' returns OK, so a cancel leaves the event's result as it was.
    ''' </summary>
    Protected Overridable Sub OnAddingAlias(e As LookupEventArgs(Of String))
        ShowAddAliasForm(e, ItemPropertiesForm)
    End Sub

    ''' <summary>
    ''' A substitute is picked with the same nested item lookup used for parent and tag-along items;
    ''' see SelectItem.
    ''' </summary>
    Protected Overridable Sub OnAddingSubstitution(ByVal e As Data.LookupEventArgs(Of Item))
        SelectItem(e)
    End Sub

    ''' <summary>
    ''' Opens the supplier lookup modally over the properties form. Afterwards e.Result takes
    ''' whatever SelectedObject holds on that child controller.
    ''' </summary>
    Protected Overridable Sub OnAddingSupplier(e As LookupEventArgs(Of Supplier))
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(Data.LookupEventArgs(Of Supplier)))
        End If
        SupplierLookupProcess.LookupObjects(LookupProcessModes.Default, ItemPropertiesForm)
        e.Result = SupplierLookupProcess.SelectedObject
    End Sub

    ''' <summary>
    ''' Only the first selection is copied. The full Item is reloaded by Id so the copy carries
    ''' every field, not only the summary columns. A new blank Item is used when the selection is
    ''' not a ReadOnlyItem or GetSingle returns Nothing.
    ''' </summary>
    Protected Overrides Sub OnCopyingObject(e As Data.SelectionMadeEventArgs)
        If e.Selections.Count = 0 Then
            Return
        End If
        Dim selectedReadOnlyItem As ReadOnlyItem
        Dim itemToCopy As Item = Nothing
        Dim itemCopy As Item
        selectedReadOnlyItem = TryCast(e.Selections(0), ReadOnlyItem)
        If selectedReadOnlyItem IsNot Nothing Then
            itemToCopy = ItemDataLayer.GetSingle(selectedReadOnlyItem.Id)
        End If
        If itemToCopy Is Nothing Then
            itemToCopy = CType(CreateNewObject(), Item)
        End If
        ' The form receives the object returned by Copy, not itemToCopy. Nothing is stored unless
        ' the form raises SavingItem.
        itemCopy = CType(itemToCopy.Copy, Item)
        ShowItemPropertiesForm(itemCopy, ActiveLookupForm)
    End Sub

    ''' <summary>
    ''' Runs after the background load ends. It re-enables the lookup form, then reselects the rows
    ''' chosen before the refresh, or the first row when nothing was chosen.
    ''' </summary>
    Protected Overrides Sub OnDataSourceRefreshed(e As System.ComponentModel.RunWorkerCompletedEventArgs)
        EnableLookupForm()
        If SelectedObjects.Count > 0 Then
            ActiveLookupForm.SelectObjects(SelectedObjects)
        Else
            ActiveLookupForm.SelectFirstGridRow()
        End If
    End Sub

    ''' <summary>
    ''' Reads summaries in pages of limit rows and reports each page as it arrives.
    ''' OnProgressChanged, which reads the page from e.UserState, adds it to the grid. For example,
    ''' 1,234 rows are read at offsets 0, 500 and 1000 as pages of 500, 500 and 234; the loop stops
    ''' because 234 is less than 500. With exactly 1,000 rows, a third call returns 0 rows, an empty
    ''' page is reported, and the loop ends.
    ''' </summary>
    Protected Overrides Sub OnDataThreadDoWork(e As System.ComponentModel.DoWorkEventArgs)
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(System.ComponentModel.DoWorkEventArgs))
        End If
        ' ShowInactiveItems is also passed to ListItems, so with the flag off the query side is
        ' asked to leave inactive rows out as well as the filter.
        Dim currentOffset As Integer = 0
        Dim limit As Integer = 500
        Dim items As Collection(Of ReadOnlyItem)
        Do
            items = ReadOnlyItemDataLayer.ListItems(ShowInactiveItems, currentOffset, limit)
            ' The offset moves by the number of rows actually returned, not by limit. The next
            ' page therefore starts right after the last row received.
            currentOffset += items.Count
            ReportDataProgress(0, items)
        Loop While Not e.Cancel AndAlso items.Count = limit
    End Sub

    ''' <summary>
    ''' Asks for confirmation with No as the default button (Button2). Anything but Yes sets
    ''' e.Cancel, which tells the form to keep the alias.
    ''' </summary>
    Protected Overridable Sub OnDeletingAlias(e As ValidationEventArgs(Of ItemAlias))
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(ValidationEventArgs(Of ItemAlias)))
        End If
        Dim deleteResult As DialogResult
        deleteResult = RalvelixMessageBox.Show(My.Resources.DeleteEntryMessage, My.Resources.DeleteAlias, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        e.Cancel = deleteResult <> DialogResult.Yes
    End Sub

    ''' <summary>
    ''' For each selected summary, the row is removed from the grid first. Then the full Item is
    ''' loaded by Id, marked with Delete, and saved through ItemDataLayer. If the saved item reports
    ''' IsNew False, the item's supplier-list rows are removed using the summary's Id.
    ''' </summary>
    Protected Overrides Sub OnDeletingObject(e As Data.SelectionMadeEventArgs)
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(Data.SelectionMadeEventArgs))
        End If
        Dim itemToDelete As Item
        Dim itemSelection As Object
        Dim selectedReadOnlyItem As ReadOnlyItem
        For Each itemSelection In e.Selections
            selectedReadOnlyItem = TryCast(itemSelection, ReadOnlyItem)
            If selectedReadOnlyItem Is Nothing Then
                ' Selections already handled in earlier passes of the loop stay deleted; the
                ' method stops at the first entry that is not a ReadOnlyItem.
                Exit Sub
            End If
            ' Contains is checked so a summary that is no longer in DataSource is not removed a
            ' second time.
            If DataSource.Contains(selectedReadOnlyItem) Then
                DataSource.Remove(selectedReadOnlyItem)
            End If
            itemToDelete = ItemDataLayer.GetSingle(selectedReadOnlyItem.Id)
            itemToDelete.Delete()
            ItemDataLayer.SaveBusinessObject(itemToDelete)
            ' IsNew is read after SaveBusinessObject, so it reflects the state the save left the
            ' object in.
            If Not itemToDelete.IsNew Then
                SupplierListDataLayer.RemoveSupplierListEntriesForItem(selectedReadOnlyItem.Id)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same confirmation as for aliases, with No as the default. Only a Yes lets the form remove
    ''' the substitute.
    ''' </summary>
    Protected Overridable Sub OnDeletingSubstitue(e As ValidationEventArgs(Of Item))
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(ValidationEventArgs(Of Item)))
        End If
        Dim deleteResult As DialogResult
        deleteResult = RalvelixMessageBox.Show(My.Resources.DeleteEntryMessage, My.Resources.DeleteItemSubstitute, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        If deleteResult <> DialogResult.Yes Then
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same confirmation for removing a supplier from the item; anything but Yes sets e.Cancel.
    ''' </summary>
    Protected Overridable Sub OnDeletingSupplier(e As ValidationEventArgs(Of SupplierListItem))
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(ValidationEventArgs(Of SupplierListItem)))
        End If
        Dim deleteResult As DialogResult
        deleteResult = RalvelixMessageBox.Show(My.Resources.DeleteEntryMessage, My.Resources.DeleteItemSupplier, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        If deleteResult <> DialogResult.Yes Then
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Edits the first selected row after reloading the full Item by Id. With no selection, or one
    ''' that is not a ReadOnlyItem, a new Item is opened instead, so Edit with nothing selected acts
    ''' like Add.
    ''' </summary>
    Protected Overrides Sub OnEditingObject(e As Data.SelectionMadeEventArgs)
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(Data.SelectionMadeEventArgs))
        End If
        Dim selectedReadOnlyItem As ReadOnlyItem
        Dim itemToEdit As Item = Nothing
        Dim editResult As DialogResult
        If e.Selections.Count > 0 Then
            selectedReadOnlyItem = TryCast(e.Selections(0), ReadOnlyItem)
            If selectedReadOnlyItem IsNot Nothing Then
                itemToEdit = ItemDataLayer.GetSingle(selectedReadOnlyItem.Id)
            End If
        End If
        If itemToEdit Is Nothing Then
            itemToEdit = CType(CreateNewObject(), Item)
        End If
        ' Changes are saved from inside the dialog through the SavingItem event, not from this
        ' method.
        editResult = ShowItemPropertiesForm(itemToEdit, ActiveLookupForm)
        If editResult <> DialogResult.OK Then
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Find results go into a separate RalvelixBindingListView, not DataSource. Only the comparer is
    ''' set on it, so sorting matches the main list but FilterItems is not attached to it.
    ''' </summary>
    Protected Overrides Sub OnFindingObjects(ByVal e As LookupByIdEventArgs(Of DataFilter(), Object))
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupByIdEventArgs(Of DataFilter(), Object)))
        End If
        ' e.Key carries the filters the user chose in the find dialog. Full Items are queried and
        ' each is turned into its ReadOnlyItem, so find results are the same type as the rows of
        ' the main grid.
        Dim query As DataQuery = New DataQuery(e.Key)
        Dim listOfItems As IList(Of Item) = ItemDataLayer.Query(query)
        Dim readonlyItems As RalvelixBindingListView(Of ReadOnlyItem) = New RalvelixBindingListView(Of ReadOnlyItem)
        For Each foundItem As Item In listOfItems
            readonlyItems.Add(foundItem.GetReadOnlyVersion)
        Next
        readonlyItems.GenerateComparerHandler = AddressOf ReadOnlyItemComparer.CreateComparer
        e.Result = readonlyItems
    End Sub

    ''' <summary>
    ''' The Listing handlers add to e.Results instead of replacing it. When a data layer returns
    ''' Nothing, the results stay as they were and no error is raised.
    ''' </summary>
    Protected Overridable Sub OnListingCustomCaptions(e As CustomCaptionLookupEventArgs)
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(CustomCaptionLookupEventArgs))
        End If
        Dim customCaptions As IEnumerable(Of CustomCaption)
        ' Only the caption styles the form asked for in e.CaptionStyles are read.
        customCaptions = CustomCaptionDataLayer.GetCaptionsForStyle(e.CaptionStyles)
        If customCaptions Is Nothing Then
            Return
        End If
        For Each caption As CustomCaption In customCaptions
            e.Results.Add(caption)
        Next
    End Sub

    ''' <summary>
    ''' e.Key is the Id of the item whose substitution rows are listed.
    ''' </summary>
    Protected Overridable Sub OnListingItemSubstitutes(ByVal e As Data.LookupListByIdEventArgs(Of Integer, ItemSubstitution))
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(Data.LookupListByIdEventArgs(Of Integer, ItemSubstitution)))
        End If
        Dim relationshipCollection As IEnumerable(Of ItemSubstitution) = SubstituteDataLayer.RetrieveSubstitutionsForItem(e.Key)
        If relationshipCollection Is Nothing Then
            Return
        End If
        For Each relationship As ItemSubstitution In relationshipCollection
            e.Results.Add(relationship)
        Next
    End Sub

    ''' <summary>
    ''' Every tax from ItemTaxDataLayer is listed; no filtering is done here.
    ''' </summary>
    Protected Overridable Sub OnListingItemTaxes(ByVal e As Data.LookupListEventArgs(Of ItemTax))
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(Data.LookupListEventArgs(Of ItemTax)))
        End If
        Dim taxes As IEnumerable(Of ItemTax)
        taxes = ItemTaxDataLayer.ListBusinessObjects()
        If taxes Is Nothing Then
            Return
        End If
        For Each tax As ItemTax In taxes
            e.Results.Add(tax)
        Next
    End Sub

    ''' <summary>
    ''' Only discounts whose type is in e.DiscountTypes are requested from the data layer.
    ''' </summary>
    Protected Overridable Sub OnListingQuantityDiscounts(e As QuantityDiscountListEventArgs)
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(QuantityDiscountListEventArgs))
        End If
        Dim discounts As IEnumerable(Of QuantityDiscount)
        discounts = QuantityDiscountDataLayer.ListQuantityDiscountsByType(e.DiscountTypes)
        If discounts Is Nothing Then
            Return
        End If
        For Each discount As QuantityDiscount In discounts
            e.Results.Add(discount)
        Next
    End Sub

    ''' <summary>
    ''' Every schedule is listed, in whatever order ListBusinessObjects returns them.
    ''' </summary>
    Protected Overridable Sub OnListingSchedules(ByVal e As Data.LookupListEventArgs(Of Schedule))
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(Data.LookupListEventArgs(Of Schedule)))
        End If
        Dim schedules As IEnumerable(Of Schedule)
        schedules = ScheduleDataLayer.ListBusinessObjects()
        If schedules Is Nothing Then
            Return
        End If
        For Each scheduleEntry As Schedule In schedules
            e.Results.Add(scheduleEntry)
        Next
    End Sub

    ''' <summary>
    ''' Serial entries are read for the item Id in e.Key.
    ''' </summary>
    Protected Overridable Sub OnListingSerialNumbers(ByVal e As Data.LookupListByIdEventArgs(Of Integer, SerialEntry))
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(Data.LookupListByIdEventArgs(Of Integer, SerialEntry)))
        End If
        Dim serialEntries As IEnumerable(Of SerialEntry)
        serialEntries = SerialEntryDataLayer.ListSerialNumbersForItem(e.Key)
        If serialEntries Is Nothing Then
            Return
        End If
        For Each serialNumEntries As SerialEntry In serialEntries
            e.Results.Add(serialNumEntries)
        Next
    End Sub

    ''' <summary>
    ''' Supplier-list rows are read for the item Id in e.Key, using the same data layer that
    ''' OnDeletingObject uses to remove them.
    ''' </summary>
    Protected Overridable Sub OnListingSuppliersForItem(ByVal e As Data.LookupListByIdEventArgs(Of Integer, SupplierListItem))
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(Data.LookupListByIdEventArgs(Of Integer, SupplierListItem)))
        End If
        Dim supplierList As IEnumerable(Of SupplierListItem)
        supplierList = SupplierListDataLayer.ListSuppliersForItem(e.Key)
        If supplierList Is Nothing Then
            Return
        End If
        For Each supplierEntry As SupplierListItem In supplierList
            e.Results.Add(supplierEntry)
        Next
    End Sub

    ''' <summary>
    ''' The chosen row is read back as the full item, which SelectedItem hands to the caller; a
    ''' cancelled lookup leaves no item selected.
    ''' </summary>
    Protected Overrides Sub OnObjectSelected(ByVal e As Data.SelectionMadeEventArgs)
        MyBase.OnObjectSelected(e)
        m_SelectedItem = If(SelectedObject Is Nothing, Nothing, ItemDataLayer.GetSingle(SelectedObject.Id))
    End Sub

    Protected Overrides Sub OnLookupCancelled(ByVal e As EventArgs)
        MyBase.OnLookupCancelled(e)
        m_SelectedItem = Nothing
    End Sub

    ''' <summary>
    ''' Called once per page reported by OnDataThreadDoWork, so the grid fills page by page while
    ''' the load runs. A user state that is not an IEnumerable(Of ReadOnlyItem) is ignored.
    ''' </summary>
    Protected Overrides Sub OnProgressChanged(e As System.ComponentModel.ProgressChangedEventArgs)
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(System.ComponentModel.ProgressChangedEventArgs))
        End If
        Dim items As IEnumerable(Of ReadOnlyItem) = TryCast(e.UserState, IEnumerable(Of ReadOnlyItem))
        If items IsNot Nothing Then
            DataSource.AddRange(items)
        End If
    End Sub

    ''' <summary>
    ''' Clears the grid before a reload; otherwise the paged load would append a second copy of
    ''' every row.
    ''' </summary>
    Protected Overrides Sub OnRefreshingDataSource()
        DataSource.Clear()
    End Sub

    ''' <summary>
    ''' The default tax Id comes from the local store configuration. When no configuration is found,
    ''' e.Result is left untouched. Otherwise it is whatever ItemTaxDataLayer.GetSingle returns for
    ''' DefaultItemTaxId.
    ''' </summary>
    Protected Overridable Sub OnRequestingDefaultItemTax(ByVal e As Data.LookupEventArgs(Of ItemTax))
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(Data.LookupEventArgs(Of ItemTax)))
        End If
        Dim config As RmsConfigurationOptions = ConfigurationDataLayer.RetrieveLocalStoreConfiguration
        If config Is Nothing Then
            Return
        End If
        e.Result = ItemTaxDataLayer.GetSingle(config.DefaultItemTaxId)
    End Sub

    ''' <summary>
    ''' The Resolving handlers turn an Id from e.Key into an object with the matching data layer's
    ''' GetSingle and pass its result on unchanged.
    ''' </summary>
    Protected Overridable Sub OnResolvingCategory(ByVal e As Data.LookupByIdEventArgs(Of Integer, Category))
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(Data.LookupByIdEventArgs(Of Integer, Category)))
        End If
        e.Result = CategoryDataLayer.GetSingle(e.Key)
    End Sub

    Protected Overridable Sub OnResolvingDepartment(ByVal e As Data.LookupByIdEventArgs(Of Integer, Department))
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(Data.LookupByIdEventArgs(Of Integer, Department)))
        End If
        e.Result = DepartmentDataLayer.GetSingle(e.Key)
    End Sub

    Protected Overridable Sub OnResolvingItem(ByVal e As Data.LookupByIdEventArgs(Of Integer, Item))
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(Data.LookupByIdEventArgs(Of Integer, Item)))
        End If
        e.Result = ItemDataLayer.GetSingle(e.Key)
    End Sub

    Protected Overridable Sub OnResolvingItemMessage(ByVal e As Data.LookupByIdEventArgs(Of Integer, ItemMessage))
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(Data.LookupByIdEventArgs(Of Integer, ItemMessage)))
        End If
        e.Result = ItemMessageDataLayer.GetSingle(e.Key)
    End Sub

    Protected Overridable Sub OnResolvingItemTax(ByVal e As Data.LookupByIdEventArgs(Of Integer, ItemTax))
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(Data.LookupByIdEventArgs(Of Integer, ItemTax)))
        End If
        e.Result = ItemTaxDataLayer.GetSingle(e.Key)
    End Sub

    Protected Overridable Sub OnResolvingQuantityDiscount(ByVal e As Data.LookupByIdEventArgs(Of Integer, QuantityDiscount))
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(Data.LookupByIdEventArgs(Of Integer, QuantityDiscount)))
        End If
        e.Result = QuantityDiscountDataLayer.GetSingle(e.Key)
    End Sub

    Protected Overridable Sub OnResolvingSupplier(ByVal e As Data.LookupByIdEventArgs(Of Integer, Supplier))
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(Data.LookupByIdEventArgs(Of Integer, Supplier)))
        End If
        e.Result = SupplierDataLayer.GetSingle(e.Key)
    End Sub

    ''' <summary>
    ''' e.Item is swapped for the object returned by the save, so the form continues with the stored
    ''' instance.
    ''' </summary>
    Protected Overridable Sub OnSavingQuantityDiscount(e As Data.SavingEventArgs(Of QuantityDiscount))
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(Data.SavingEventArgs(Of QuantityDiscount)))
        End If
        e.Item = QuantityDiscountDataLayer.SaveBusinessObject(e.Item)
    End Sub

    ''' <summary>
    ''' isNew and the grid index are captured before saving, because the save hands back a different
    ''' Item whose state may differ. The index is found by comparing a freshly built summary with
    ''' the grid rows, so it depends on ReadOnlyItem equality.
    ''' </summary>
    Protected Overridable Sub OnSavingItem(ByVal e As Data.SavingEventArgs(Of Item))
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(Data.SavingEventArgs(Of Item)))
        End If
        Dim isNew As Boolean = e.Item.IsNew
        Dim itemIndex As Integer = DataSource.IndexOf(e.Item.GetReadOnlyVersion)
        Dim newItem As Item = SaveItem(e.Item)
        e.Item = newItem
        Dim savedReadOnlyItem As ReadOnlyItem = newItem.GetReadOnlyVersion
        ' For example, an existing item shown at row 7 gives index 7, and that row is replaced in
        ' place. A new item, or one whose summary is not found (index -1), is added as a new row.
        If isNew OrElse itemIndex = -1 Then
            DataSource.Add(savedReadOnlyItem)
        Else
            DataSource(itemIndex) = savedReadOnlyItem
        End If
        ' The saved row is selected in the lookup form so the user sees the result of the save.
        ActiveLookupForm.SelectSingleObject(savedReadOnlyItem)
    End Sub

    ''' <summary>
    ''' Entries whose ItemId is 0 are rebuilt from their Id, e.Owner.ID and their SubstituteItemId.
    ''' Entries with any other ItemId are passed through as they are. For example, an entry with Id
    ''' 4, ItemId 0 and SubstituteItemId 22, saved for owner 15, becomes one built from 4, 15 and
    ''' 22.
    ''' </summary>
    Protected Overridable Sub OnSavingSubstitueItems(ByVal e As SavingItemSubstitutionsEventArgs)
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(SavingItemSubstitutionsEventArgs))
        End If
        Dim newSubSet As New Collection(Of ItemSubstitution)
        For Each substitute As ItemSubstitution In e.Item
            If substitute.ItemId = 0 Then
                newSubSet.Add(New ItemSubstitution(substitute.Id, e.Owner.ID, substitute.SubstituteItemId))
            Else
                newSubSet.Add(substitute)
            End If
        Next
        ' The whole set, changed and unchanged entries alike, is saved in one call.
        SubstituteDataLayer.SaveBusinessObject(newSubSet)
    End Sub

    ''' <summary>
    ''' Same rule as for substitutes: entries with ItemId 0 take e.Owner.ID and keep their Id and
    ''' SupplierId. For example, (3, 0, 9) with owner 15 becomes (3, 15, 9). The values typed on
    ''' the entry go with it.
    ''' </summary>
    Protected Overridable Sub OnSavingSupplierList(e As SavingSupplierItemEventArgs)
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(SavingSupplierItemEventArgs))
        End If
        Dim newSubSet As New Collection(Of SupplierListItem)
        For Each supplierEntry As SupplierListItem In e.Item
            If supplierEntry.ItemId = 0 Then
                newSubSet.Add(New SupplierListItem(supplierEntry.Id, e.Owner.ID, supplierEntry.SupplierId) With {.Cost = supplierEntry.Cost, .MasterPackQuantity = supplierEntry.MasterPackQuantity, .MinimumOrder = supplierEntry.MinimumOrder, .ReorderNumber = supplierEntry.ReorderNumber, .TaxRate = supplierEntry.TaxRate})
            Else
                newSubSet.Add(supplierEntry)
            End If
        Next
        ' As with substitutes, the full collection goes to the data layer in a single save.
        SupplierListDataLayer.SaveBusinessObject(newSubSet)
    End Sub

    ''' <summary>
    ''' The category lookup starts from e.ParentGroupID and runs modally over the properties form.
    ''' e.Result is read from the child controller afterwards.
    ''' </summary>
    Protected Overridable Sub OnSelectingCategory(ByVal e As LookupChildItemGroupEventArgs)
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupChildItemGroupEventArgs))
        End If
        CategoryLookupProcess.Start(e.ParentGroupID, ItemPropertiesForm)
        e.Result = CategoryLookupProcess.SelectedObject
    End Sub

    Protected Overridable Sub OnSelectingDepartment(ByVal e As LookupItemGroupEventArgs)
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(LookupItemGroupEventArgs))
        End If
        Dim allDepartments As IEnumerable(Of Department)
        allDepartments = DepartmentDataLayer.ListBusinessObjects()
        ' The department picker runs modally over the properties form, and its SelectedObject
        ' becomes the result.
        DepartmentLookupProcess.LookupObjects(ItemPropertiesForm)
        e.Result = DepartmentLookupProcess.SelectedObject
    End Sub

    Protected Overridable Sub OnSelectingItemMessage(ByVal e As Data.LookupEventArgs(Of ItemMessage))
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(Data.LookupEventArgs(Of ItemMessage)))
        End If
        ' Opens the item message lookup in Default mode over the properties form.
        ItemMessageLookupProcess.LookupObjects(LookupProcessModes.Default, ItemPropertiesForm)
        e.Result = ItemMessageLookupProcess.SelectedObject
    End Sub

    ''' <summary>
    ''' Parent and tag-along items are both picked through SelectItem, the same nested item lookup
    ''' used for substitutes.
    ''' </summary>
    Protected Overridable Sub OnSelectingParentItem(ByVal e As Data.LookupEventArgs(Of Item))
        SelectItem(e)
    End Sub

    Protected Overridable Sub OnSelectingTagAlongItem(ByVal e As Data.LookupEventArgs(Of Item))
        SelectItem(e)
    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure, so the user sees at most one message. An
    ''' empty alias is rejected first. Next, any text that ItemDataLayer.BusinessObjectExists
    ''' reports is rejected, then any text that ItemAliasDataLayer.BusinessObjectExists reports.
    ''' Each failure shows a message and sets e.Cancel.
    ''' </summary>
    Protected Overridable Sub OnValidatingAlias(ByVal e As Data.ValidationEventArgs(Of String))
        If String.IsNullOrEmpty(e.ValidationObject) Then
            RalvelixMessageBox.Show(My.Resources.BlankAliasMessage, My.Resources.AddAlias, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            e.Cancel = True
            Exit Sub
        End If
        Dim aliasExists As Boolean = ItemDataLayer.BusinessObjectExists(e.ValidationObject)
        If aliasExists Then
            RalvelixMessageBox.Show(My.Resources.AliasNotUniqueMessage, My.Resources.AddAlias, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            e.Cancel = True
            Exit Sub
        End If
        aliasExists = ItemAliasDataLayer.BusinessObjectExists(e.ValidationObject)
        If aliasExists Then
            RalvelixMessageBox.Show(My.Resources.AliasNotUniqueMessage, My.Resources.AddAlias, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Uses the same three checks in the same order as OnValidatingAlias, with the lookup-code
    ''' messages; any failure sets e.Cancel so the form does not accept the code.
    ''' </summary>
    Protected Overridable Sub OnValidatingUniqueLookupCode(ByVal e As Data.ValidationEventArgs(Of String))
        If String.IsNullOrEmpty(e.ValidationObject) Then
            RalvelixMessageBox.Show(My.Resources.BlankItemLookupCodeMessage, My.Resources.AddAlias, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            e.Cancel = True
            Exit Sub
        End If
        Dim aliasExists As Boolean = ItemDataLayer.BusinessObjectExists(e.ValidationObject)
        If aliasExists Then
            RalvelixMessageBox.Show(My.Resources.ItemLookupCodeNotUniqueMessage, My.Resources.AddAlias, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            e.Cancel = True
            Exit Sub
        End If
        aliasExists = ItemAliasDataLayer.BusinessObjectExists(e.ValidationObject)
        If aliasExists Then
            RalvelixMessageBox.Show(My.Resources.ItemLookupCodeNotUniqueMessage, My.Resources.AddAlias, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Returns the object the data layer hands back, which OnSavingItem then uses in place of the
    ''' one it passed in.
    ''' </summary>
    Private Function SaveItem(ByVal item As Item) As Item
        Return ItemDataLayer.SaveBusinessObject(item)
    End Function

    ''' <summary>
    ''' Runs a second ItemLookupProcessController that shares this connection, modally over the
    ''' properties form. Its SelectedItem is the full Item that it loaded in OnObjectSelected, so
    ''' callers get an Item, not a ReadOnlyItem. A cancelled lookup sets SelectedItem to Nothing,
    ''' and e.Result then becomes Nothing.
    ''' </summary>
    Private Sub SelectItem(ByVal e As Data.LookupEventArgs(Of Item))
        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(Data.LookupEventArgs(Of Item)))
        End If
        ItemLookupProcess.LookupObjects(LookupProcessModes.Default, ItemPropertiesForm)
        e.Result = ItemLookupProcess.SelectedItem
    End Sub

    ''' <summary>
    ''' The same AddAliasForm instance is reused on every call. Its Alias is read every time, but it
    ''' reaches e.Result only when the dialog returns OK.
    ''' </summary>
    Protected Function ShowAddAliasForm(ByVal e As LookupEventArgs(Of String), ByVal parent As IWin32Window) As DialogResult
        Dim result As DialogResult = AddAliasForm.ShowDialog(parent)
        Dim newAlias As String = AddAliasForm.Alias
        If result = DialogResult.OK Then
            e.Result = newAlias
        End If
        Return result
    End Function

    ''' <summary>
    ''' The single ItemPropertiesForm is reused for every item, so Item must be assigned before each
    ''' ShowDialog. A Nothing item throws before the form is touched.
    ''' </summary>
    Protected Overridable Function ShowItemPropertiesForm(ByVal item As Item, parent As IWin32Window) As DialogResult
        If item Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("item", GetType(Item))
        End If
        ItemPropertiesForm.Item = item
        Return ItemPropertiesForm.ShowDialog(parent)
    End Function

    ''' <summary>
    ''' Connects the form's events to the forwarding handlers. The ItemPropertiesForm getter calls
    ''' this once, right after creating the form, so each handler is attached once. The form's
    ''' ValidatingAlias is not wired here; the alias check hangs on AddAliasForm instead.
    ''' </summary>
    Protected Overridable Sub WireItemProperitesEventHandlers(form As ItemPropertiesForm)
        AddHandler form.AddingAlias, AddressOf ItemPropertiesForm_AddingAlias
        AddHandler form.AddingSubstitution, AddressOf ItemPropertiesForm_AddingSubstitution
        AddHandler form.AddingSupplier, AddressOf ItemPropertiesForm_AddingSupplier
        AddHandler form.DeletingAlias, AddressOf ItemPropertiesForm_DeletingAlias
        AddHandler form.DeletingSubstitution, AddressOf ItemPropertiesForm_DeletingSubstitue
        AddHandler form.DeletingSupplier, AddressOf ItemPropertiesForm_DeletingSupplier
        AddHandler form.ListingCustomCaptions, AddressOf ItemPropertiesForm_ListingCustomCaptions
        AddHandler form.ListingItemTaxes, AddressOf ItemPropertiesForm_ListingItemTaxes
        AddHandler form.ListingQuantityDiscounts, AddressOf ItemPropertiesForm_ListingQuantityDiscounts
        AddHandler form.ListingSchedules, AddressOf ItemPropertiesForm_ListingSchedules
        AddHandler form.ListingSerialNumbers, AddressOf ItemPropertiesForm_ListingSerialNumbers
        AddHandler form.ListingItemSubstitutes, AddressOf ItemPropertiesForm_ListingItemSubstitutes
        AddHandler form.ListingSuppliersForItem, AddressOf ItemPropertiesForm_ListingSuppliersForItem
        AddHandler form.RequestingDefaultItemTax, AddressOf ItemPropertiesForm_RequestingDefaultItemTax
        AddHandler form.ResolvingCategory, AddressOf ItemPropertiesForm_ResolvingCategory
        AddHandler form.ResolvingDepartment, AddressOf ItemPropertiesForm_ResolvingDepartment
        AddHandler form.ResolvingItem, AddressOf ItemPropertiesForm_ResolvingItem
        AddHandler form.ResolvingItemMessage, AddressOf ItemPropertiesForm_ResolvingItemMessage
        AddHandler form.ResolvingItemTax, AddressOf ItemPropertiesForm_ResolvingItemTax
        AddHandler form.ResolvingQuantityDiscount, AddressOf ItemPropertiesForm_ResolvingQuantityDiscount
        AddHandler form.ResolvingSupplier, AddressOf ItemPropertiesForm_ResolvingSupplier
        AddHandler form.SavingItem, AddressOf ItemPropertiesForm_SavingItem
        AddHandler form.SavingQuantityDiscount, AddressOf ItemPropertiesForm_SavingQuantityDiscount
        AddHandler form.SavingSubstitueItems, AddressOf ItemPropertiesForm_SavingSubstitueItems
        AddHandler form.SavingSupplierList, AddressOf ItemPropertiesForm_SavingSupplierList
        AddHandler form.SelectingCategory, AddressOf ItemPropertiesForm_SelectingCategory
        AddHandler form.SelectingDepartment, AddressOf ItemPropertiesForm_SelectingDepartment
        AddHandler form.SelectingItemMessage, AddressOf ItemPropertiesForm_SelectingItemMessage
        AddHandler form.SelectingParentItem, AddressOf ItemPropertiesForm_SelectingParentItem
        AddHandler form.SelectingTagAlongItem, AddressOf ItemPropertiesForm_SelectingTagAlongItem
        AddHandler form.ValidatingUniqueLookupCode, AddressOf ItemPropertiesForm_ValidatingUniqueLookupCode
    End Sub

#End Region

#Region " Variables "

    ''' <summary>
    ''' These fields back the lazily created properties below. They stay Nothing until first use,
    ''' and each created object is then kept for the controller's lifetime.
    ''' </summary>
    Private m_AddAliasForm As AddAliasForm
    Private m_CategoryDataLayer As CategoryDataLayer
    Private m_CustomCaptionDataLayer As CustomCaptionDataLayer
    Private m_CategoryLookupProcess As CategoryLookupProcessController
    Private m_DepartmentDataLayer As DepartmentDataLayer
    Private m_DepartmentLookupProcess As DepartmentLookupProcessController
    ''' <summary>
    ''' Holds the read-only filter set built on the first call to FindFilters.
    ''' </summary>
    Private m_ItemFindFilters As DataFilterCollection
    Private m_ItemAliasDataLayer As ItemAliasDataLayer
    Private m_ItemDataLayer As ItemDataLayer
    Private m_ItemLookupProcess As ItemLookupProcessController
    Private m_ItemMessageDataLayer As ItemMessageDataLayer
    Private m_ItemMessageLookupProcess As ItemMessageLookupProcessController
    Private m_ItemPropertiesForm As ItemPropertiesForm
    Private m_ItemTaxDataLayer As ItemTaxDataLayer
    ''' <summary>
    ''' Holds the stored picture directory; an empty value lets PictureDirectory fall back to the
    ''' registry path.
    ''' </summary>
    Private m_PictureDirectory As String
    Private m_QuantityDiscountDataLayer As QuantityDiscountDataLayer
    Private m_ReadOnlyItemDataLayer As ReadOnlyItemDataLayer
    Private m_ScheduleDataLayer As ScheduleDataLayer
    ''' <summary>
    ''' Set in OnObjectSelected and cleared in OnLookupCancelled; SelectItem on a parent controller
    ''' reads it through SelectedItem.
    ''' </summary>
    Private m_SelectedItem As Item
    Private m_SerialEntryDataLayer As SerialEntryDataLayer
    Private m_ShowInactiveItems As Boolean
    Private m_SubstituteDataLayer As SubstituteDataLayer
    Private m_SupplierDataLayer As SupplierDataLayer
    Private m_SupplierListDataLayer As SupplierListDataLayer
    Private m_SupplierLookupProcess As SupplierLookupProcessController

#End Region

#Region " Properties "

    ''' <summary>
    ''' Created on first use, with its ValidatingAlias event routed to OnValidatingAlias and the
    ''' form registered for disposal.
    ''' </summary>
    Protected ReadOnly Property AddAliasForm As AddAliasForm
        Get
            If m_AddAliasForm Is Nothing Then
                m_AddAliasForm = New AddAliasForm
                AddHandler m_AddAliasForm.ValidatingAlias, AddressOf AddAliasForm_ValidatingAlias
                AddDisposableItem(m_AddAliasForm)
            End If
            Return m_AddAliasForm
        End Get
    End Property

    ''' <summary>
    ''' Each data-layer property uses the same pattern: create on first access over the shared
    ''' Connection with False, register with AddDisposableItem, and return the cached instance
    ''' afterwards.
    ''' </summary>
    Protected Overridable ReadOnly Property CategoryDataLayer As DataAccess.CategoryDataLayer
        Get
            If m_CategoryDataLayer Is Nothing Then
                m_CategoryDataLayer = New DataAccess.CategoryDataLayer(Connection, False)
                AddDisposableItem(m_CategoryDataLayer)
            End If
            Return m_CategoryDataLayer
        End Get
    End Property

    Protected Overridable ReadOnly Property CategoryLookupProcess As CategoryLookupProcessController
        Get
            If m_CategoryLookupProcess Is Nothing Then
                m_CategoryLookupProcess = New CategoryLookupProcessController(Connection, False)
                AddDisposableItem(m_CategoryLookupProcess)
            End If
            Return m_CategoryLookupProcess
        End Get
    End Property

    Protected Overridable ReadOnly Property CustomCaptionDataLayer As CustomCaptionDataLayer
        Get
            If m_CustomCaptionDataLayer Is Nothing Then
                m_CustomCaptionDataLayer = New CustomCaptionDataLayer(Connection, False)
                AddDisposableItem(m_CustomCaptionDataLayer)
            End If
            Return m_CustomCaptionDataLayer
        End Get
    End Property

    Protected Overridable ReadOnly Property DepartmentDataLayer As DepartmentDataLayer
        Get
            If m_DepartmentDataLayer Is Nothing Then
                m_DepartmentDataLayer = New DepartmentDataLayer(Connection, False)
                AddDisposableItem(m_DepartmentDataLayer)
            End If
            Return m_DepartmentDataLayer
        End Get
    End Property

    Protected Overridable ReadOnly Property DepartmentLookupProcess As DepartmentLookupProcessController
        Get
            If m_DepartmentLookupProcess Is Nothing Then
                m_DepartmentLookupProcess = New DepartmentLookupProcessController(Connection, False)
                AddDisposableItem(m_DepartmentLookupProcess)
            End If
            Return m_DepartmentLookupProcess
        End Get
    End Property

    ''' <summary>
    ''' The find grid uses the item find column layout rather than the main lookup columns.
    ''' </summary>
    Protected Overrides ReadOnly Property FindColumns As DataGridViewColumn()
        Get
            Return StandardColumnArrangments.ItemFindColumns
        End Get
    End Property

    ''' <summary>
    ''' Filters are built only on the first call and then cached. Caption changes made later are not
    ''' picked up by this controller instance.
    ''' </summary>
    Protected Overrides ReadOnly Property FindFilters As DataFilterCollection
        Get
            If m_ItemFindFilters Is Nothing Then
                Dim itemFindMappings As DataMappingCollection
                Dim filters As DataFilterCollection
                itemFindMappings = ReadOnlyItemDataLayer.GenerateDataMappings()
                filters = New DataFilterCollection
                filters.Add(itemFindMappings("ItemLookupCode"), "Item Lookup Code")
                filters.Add(itemFindMappings("Description"))
                filters.Add(itemFindMappings("Department.Name"), "Department")
                filters.Add(itemFindMappings("Department.Code"), "Department Code")
                filters.Add(itemFindMappings("Category.Name"), "Category")
                filters.Add(itemFindMappings("Category.Code"), "Category Code")
                filters.Add(itemFindMappings("Supplier.SupplierName"), "Supplier")
                filters.Add(itemFindMappings("BinLocation"), "Bin Location")
                filters.Add(itemFindMappings("ExtendedDescription"), "Extended Description")
                Dim captions As CustomCaptionCollection
                ' The three sub-description captions are read once, in one call. For example, if a
                ' caption Size is stored for ItemSubDescription2, that filter is labelled Size,
                ' while styles without a caption keep their fixed labels.
                captions = CustomCaptionDataLayer.GetCaptionsForStyle(New CustomCaptionStyle() _
                    {CustomCaptionStyle.ItemSubDescription1, _
                     CustomCaptionStyle.ItemSubDescription2, _
                     CustomCaptionStyle.ItemSubDescription3})
                ' A style with no stored caption keeps its fixed label; the collection answers
                ' Nothing for it.
                Dim captionOf = Function(style As CustomCaptionStyle, label As String) If(captions.Item(style) Is Nothing, label, captions.Item(style).Caption)
                filters.Add(itemFindMappings("SubDescription1"), captionOf(CustomCaptionStyle.ItemSubDescription1, "Sub Description 1"))
                filters.Add(itemFindMappings("SubDescription2"), captionOf(CustomCaptionStyle.ItemSubDescription2, "Sub Description 2"))
                filters.Add(itemFindMappings("SubDescription3"), captionOf(CustomCaptionStyle.ItemSubDescription3, "Sub Description 3"))
                filters.Add(itemFindMappings("UnitOfMeasure"), "Unit of Measure")
                filters.Add(itemFindMappings("BlockSalesReason"), "Block Sales Reason")
                filters.Add(itemFindMappings("Notes"))
                m_ItemFindFilters = filters.GetReadOnlyCopy()
            End If
            ' return the filter copy as readonly because the data filters are shared objects
            ' and therefore shouldn't be changed by the recipient
            Return m_ItemFindFilters
        End Get
    End Property

    Protected Overrides ReadOnly Property FindTitle As String
        Get
            Return My.Resources.FindItems
        End Get
    End Property

    Protected Overridable ReadOnly Property ItemAliasDataLayer As ItemAliasDataLayer
        Get
            If m_ItemAliasDataLayer Is Nothing Then
                m_ItemAliasDataLayer = New ItemAliasDataLayer(Connection, False)
                AddDisposableItem(m_ItemAliasDataLayer)
            End If
            Return m_ItemAliasDataLayer
        End Get
    End Property

    Protected Overridable ReadOnly Property ItemDataLayer As ItemDataLayer
        Get
            If m_ItemDataLayer Is Nothing Then
                m_ItemDataLayer = New ItemDataLayer(Connection, False)
                AddDisposableItem(m_ItemDataLayer)
            End If
            Return m_ItemDataLayer
        End Get
    End Property

    ''' <summary>
    ''' A separate item lookup controller for picking other items from inside the properties form.
    ''' It has its own grid and form, and it leaves the shared connection open.
    ''' </summary>
    Protected Overridable ReadOnly Property ItemLookupProcess As ItemLookupProcessController
        Get
            If m_ItemLookupProcess Is Nothing Then
                m_ItemLookupProcess = New ItemLookupProcessController(Connection, False)
                AddDisposableItem(m_ItemLookupProcess)
            End If
            Return m_ItemLookupProcess
        End Get
    End Property

    Protected Overridable ReadOnly Property ItemMessageDataLayer As ItemMessageDataLayer
        Get
            If m_ItemMessageDataLayer Is Nothing Then
                m_ItemMessageDataLayer = New ItemMessageDataLayer(Connection, False)
                AddDisposableItem(m_ItemMessageDataLayer)
            End If
            Return m_ItemMessageDataLayer
        End Get
    End Property

    Protected Overridable ReadOnly Property ItemMessageLookupProcess As ItemMessageLookupProcessController
        Get
            If m_ItemMessageLookupProcess Is Nothing Then
                m_ItemMessageLookupProcess = New ItemMessageLookupProcessController(Connection, False)
                AddDisposableItem(m_ItemMessageLookupProcess)
            End If
            Return m_ItemMessageLookupProcess
        End Get
    End Property

    ''' <summary>
    ''' The form is created once, wired before first use, and given PictureDirectory at that moment.
    ''' A later change to PictureDirectory does not reach an already created form.
    ''' </summary>
    Protected Overridable ReadOnly Property ItemPropertiesForm As ItemPropertiesForm
        Get
            If m_ItemPropertiesForm Is Nothing Then
                m_ItemPropertiesForm = New ItemPropertiesForm
                WireItemProperitesEventHandlers(m_ItemPropertiesForm)
                m_ItemPropertiesForm.PictureDirectory = PictureDirectory
                AddDisposableItem(m_ItemPropertiesForm)
            End If
            Return m_ItemPropertiesForm
        End Get
    End Property

    Protected Overridable ReadOnly Property ItemTaxDataLayer As ItemTaxDataLayer
        Get
            If m_ItemTaxDataLayer Is Nothing Then
                m_ItemTaxDataLayer = New ItemTaxDataLayer(Connection, False)
                AddDisposableItem(m_ItemTaxDataLayer)
            End If
            Return m_ItemTaxDataLayer
        End Get
    End Property

    Protected Overrides ReadOnly Property LookupColumns As DataGridViewColumn()
        Get
            Return StandardColumnArrangments.ItemListColumns(False)
        End Get
    End Property

    Protected Overrides ReadOnly Property LookupGridName As String
        Get
            Return "RALVELIX_ItemLookupGrid"
        End Get
    End Property

    Protected Overrides ReadOnly Property LookupTitle As String
        Get
            Return My.Resources.Items
        End Get
    End Property

    ''' <summary>
    ''' An empty or Nothing stored value makes the getter return
    ''' RmsRegistrySettings.RmsPicturesPath. The setter turns Nothing into an empty string, so
    ''' setting Nothing also brings back the registry path.
    ''' </summary>
    Public Overridable Property PictureDirectory As String
        Get
            If String.IsNullOrEmpty(m_PictureDirectory) Then
                Return RmsRegistrySettings.RmsPicturesPath
            End If
            Return m_PictureDirectory
        End Get
        Set(value As String)
            If value Is Nothing Then
                value = String.Empty
            End If
            m_PictureDirectory = value
        End Set
    End Property

    Protected Overridable ReadOnly Property QuantityDiscountDataLayer As QuantityDiscountDataLayer
        Get
            If m_QuantityDiscountDataLayer Is Nothing Then
                m_QuantityDiscountDataLayer = New QuantityDiscountDataLayer(Connection, False)
                AddDisposableItem(m_QuantityDiscountDataLayer)
            End If
            Return m_QuantityDiscountDataLayer
        End Get
    End Property

    Protected Overridable ReadOnly Property ReadOnlyItemDataLayer As ReadOnlyItemDataLayer
        Get
            If m_ReadOnlyItemDataLayer Is Nothing Then
                m_ReadOnlyItemDataLayer = New ReadOnlyItemDataLayer(Connection, False)
                AddDisposableItem(m_ReadOnlyItemDataLayer)
            End If
            Return m_ReadOnlyItemDataLayer
        End Get
    End Property

    Protected Overridable ReadOnly Property ScheduleDataLayer As ScheduleDataLayer
        Get
            If m_ScheduleDataLayer Is Nothing Then
                m_ScheduleDataLayer = New ScheduleDataLayer(Connection, False)
                AddDisposableItem(m_ScheduleDataLayer)
            End If
            Return m_ScheduleDataLayer
        End Get
    End Property

    ''' <summary>
    ''' Holds the full Item loaded for the last confirmed selection, or Nothing after a cancel.
    ''' </summary>
    Protected Overridable ReadOnly Property SelectedItem As Item
        Get
            Return m_SelectedItem
        End Get
    End Property

    Protected Overridable ReadOnly Property SerialEntryDataLayer As SerialEntryDataLayer
        Get
            If m_SerialEntryDataLayer Is Nothing Then
                m_SerialEntryDataLayer = New SerialEntryDataLayer(Connection, False)
                AddDisposableItem(m_SerialEntryDataLayer)
            End If
            Return m_SerialEntryDataLayer
        End Get
    End Property

    ''' <summary>
    ''' The setter only stores the flag; it triggers neither a reload nor a refilter here.
    ''' FilterItems and the next paged load read the flag when they run.
    ''' </summary>
    Public Overridable Property ShowInactiveItems As Boolean
        Get
            Return m_ShowInactiveItems
        End Get
        Set(ByVal value As Boolean)
            m_ShowInactiveItems = value
        End Set
    End Property

    Protected Overridable ReadOnly Property SubstituteDataLayer As SubstituteDataLayer
        Get
            If m_SubstituteDataLayer Is Nothing Then
                m_SubstituteDataLayer = New SubstituteDataLayer(Connection, False)
                AddDisposableItem(m_SubstituteDataLayer)
            End If
            Return m_SubstituteDataLayer
        End Get
    End Property

    Protected Overridable ReadOnly Property SupplierDataLayer As SupplierDataLayer
        Get
            If m_SupplierDataLayer Is Nothing Then
                m_SupplierDataLayer = New SupplierDataLayer(Connection, False)
                AddDisposableItem(m_SupplierDataLayer)
            End If
            Return m_SupplierDataLayer
        End Get
    End Property

    ''' <summary>
    ''' Serves both the supplier lists of the properties form and the removal of supplier entries
    ''' when items are deleted.
    ''' </summary>
    Protected Overridable ReadOnly Property SupplierListDataLayer As SupplierListDataLayer
        Get
            If m_SupplierListDataLayer Is Nothing Then
                m_SupplierListDataLayer = New SupplierListDataLayer(Connection, False)
                AddDisposableItem(m_SupplierListDataLayer)
            End If
            Return m_SupplierListDataLayer
        End Get
    End Property

    ''' <summary>
    ''' Child supplier lookup opened from OnAddingSupplier. Like the other child controllers, it
    ''' shares this connection without owning it.
    ''' </summary>
    Protected Overridable ReadOnly Property SupplierLookupProcess As SupplierLookupProcessController
        Get
            If m_SupplierLookupProcess Is Nothing Then
                m_SupplierLookupProcess = New SupplierLookupProcessController(Connection, False)
                AddDisposableItem(m_SupplierLookupProcess)
            End If
            Return m_SupplierLookupProcess
        End Get
    End Property

#End Region

End Class

End Namespace
