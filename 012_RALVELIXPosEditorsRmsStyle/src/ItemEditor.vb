Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data
Imports System.Linq.Expressions
Imports System.Windows.Forms
Imports RALVELIX.Common
Imports RALVELIX.Common.Extensions
Imports RALVELIX.Data
Imports RALVELIX.Pos
Imports RALVELIX.Pos.Entities

''' <summary>
''' Editor for IItem entities, with ItemSubset as the row type in the lookup list. It owns one
''' properties form and answers that form's list, lookup, add and delete events from its data
''' context.
''' </summary>
Public Class ItemEditor
    Inherits EntityEditorBase(Of IItem, ItemSubset)


#Region "Constructor(s)"
    ''' <summary>
    ''' Initializes a new instance of the <see cref="ItemEditor" /> class using the specified database connection.
    ''' </summary>
    ''' <param name="connection">The connection.</param>
    Public Sub New(ByVal connection As IDbConnection)
        ' An empty provider name is passed on when none is given.
        Me.New(connection, String.Empty)
    End Sub

    ''' <summary>
    ''' Initializes a new instance of the <see cref="ItemEditor" /> class using the specified database connection.
    ''' </summary>
    ''' <param name="connection">The connection.</param>
    Public Sub New(ByVal connection As IDbConnection, ByVal providerName As String)
        MyBase.New(connection, providerName)

    End Sub

    ''' <summary>
    ''' Initializes a new instance of the <see cref="ItemEditor" /> class using the specified database connection.
    ''' </summary>
    ''' <param name="connection">The connection.</param>
    Public Sub New(ByVal connection As DatabaseConnection)
        Me.New(connection, String.Empty)
    End Sub

    ''' <summary>
    ''' Initializes a new instance of the <see cref="ItemEditor" /> class using the specified database connection.
    ''' </summary>
    ''' <param name="connection">The connection.</param>
    Public Sub New(ByVal connection As DatabaseConnection, ByVal providerName As String)
        ' A database connection is created from the given DatabaseConnection and handed to the
        ' IDbConnection constructor.
        Me.New(connection.CreateDbConnection, providerName)

    End Sub

    ''' <summary>
    '''  Initializes a new instance of the <see cref="ItemEditor" /> class using the specified parent editor.
    ''' </summary>
    ''' <param name="parentEditor">The parent editor.</param>
    Public Sub New(ByVal parentEditor As IEntityEditor)
        MyBase.New(parentEditor)

    End Sub

#End Region

#Region "Initializing event handlers"

    Private _ItemPropertiesForm As ItemPropertiesForm


#End Region


#Region "CopyEntity"

    ''' <summary>Creates a copy of the specified <see cref="IItem" /> instance.</summary>
    ''' <param name="entity">The <see cref="IItem" /> to be copied.</param>
    ''' <returns>If <see cref="entity" /> is a null reference, this method returns null. Otherwise, returns a copy of <see cref="entity" />.
    ''' </returns>
    Protected Overrides Function CopyEntity(ByVal entity As IItem) As IItem

        If (entity Is Nothing) Then Return Nothing

        ' The copy starts from CreateNewEntity. ItemLookupCode, Id, quantities, aliases,
        ' substitutes and serial numbers are not copied, so the copy gets no lookup code from the
        ' source.
        Dim Item As IItem = CreateNewEntity()
        Dim i As Integer
        Dim SourceEntry As ISupplierListEntry
        Dim SupplierEntry As ISupplierListEntry

        With Item

            .BarcodeFormat = entity.BarcodeFormat
            .BinLocation = entity.BinLocation
            .BlockSalesAfterDate = entity.BlockSalesAfterDate
            .BlockSalesBeforeDate = entity.BlockSalesBeforeDate
            .BlockSalesReason = entity.BlockSalesReason
            .BlockSalesSchedule = entity.BlockSalesSchedule
            .BlockSalesType = entity.BlockSalesType
            .BuydownPrice = entity.BuydownPrice
            .BuydownQuantity = entity.BuydownQuantity
            .Category = entity.Category
            .ChildQuantity = entity.ChildQuantity
            .CommissionAmount = entity.CommissionAmount
            .CommissionMaximum = entity.CommissionMaximum
            .CommissionMode = entity.CommissionMode
            .CommissionPercentProfit = entity.CommissionPercentProfit
            .CommissionPercentSale = entity.CommissionPercentSale
            .Consignment = entity.Consignment
            .Content = entity.Content
            .Cost = entity.Cost
            .Department = entity.Department
            .Description = entity.Description
            .DoNotOrder = entity.DoNotOrder
            .ExtendedDescription = entity.ExtendedDescription
            .FoodStampable = entity.FoodStampable
            .Inactive = entity.Inactive
            .ItemNotDiscountable = entity.ItemNotDiscountable
            .ItemTax = entity.ItemTax
            .ItemType = entity.ItemType
            .Message = entity.Message
            .Msrp = entity.Msrp
            .Notes = entity.Notes

            .ParentItem = entity.ParentItem
            .PictureName = entity.PictureName
            .Price = entity.Price
            .PriceA = entity.PriceA
            .PriceB = entity.PriceB
            .PriceC = entity.PriceC
            .PriceLowerBound = entity.PriceLowerBound
            .PriceMustBeEntered = entity.PriceMustBeEntered
            .PriceUpperBound = entity.PriceUpperBound
            .PrimarySupplier = entity.PrimarySupplier
            .QuantityDiscount = entity.QuantityDiscount
            .QuantityEntryNotAllowed = entity.QuantityEntryNotAllowed
            .ReorderPoint = entity.ReorderPoint
            .ReplacementCost = entity.ReplacementCost
            .RestockLevel = entity.RestockLevel
            .SaleEndDate = entity.SaleEndDate
            .SalePrice = entity.SalePrice
            .SaleSchedule = entity.SaleSchedule
            .SaleStartDate = entity.SaleStartDate
            .SaleType = entity.SaleType
            .SerialNumberCount = entity.SerialNumberCount
            .SubcategoryId = entity.SubcategoryId
            .SubDescription1 = entity.SubDescription1
            .SubDescription2 = entity.SubDescription2
            .SubDescription3 = entity.SubDescription3
            .TagalongItem = entity.TagalongItem
            .TagalongQuantity = entity.TagalongQuantity
            .TareWeight = entity.TareWeight
            .TareWeightPercent = entity.TareWeightPercent
            .Taxable = entity.Taxable
            .UnitOfMeasure = entity.UnitOfMeasure
            .UsuallyShip = entity.UsuallyShip
            .WebItem = entity.WebItem
            .Weight = entity.Weight

        End With

        ' Supplier entries are rebuilt one by one rather than shared, so the copy owns its own
        ' entries. Null entries are skipped, and ElementAtOrDefault yields Nothing instead of
        ' throwing for an index out of range.
        For i = 0 To entity.Suppliers.Count - 1
            SourceEntry = entity.Suppliers.ElementAtOrDefault(i)
            If (SourceEntry Is Nothing) Then Continue For

            SupplierEntry = CreateNewSupplierListEntry()
            With SupplierEntry
                .Cost = SourceEntry.Cost
                .MasterPackQuantity = SourceEntry.MasterPackQuantity
                .MinimumOrder = SourceEntry.MinimumOrder
                .ReorderNumber = SourceEntry.ReorderNumber
                .Supplier = SourceEntry.Supplier
                .TaxRate = SourceEntry.TaxRate
            End With
            Item.Suppliers.Add(SupplierEntry)
        Next


        Return Item
    End Function

#End Region

#Region "CreateItemAlias"

    ''' <summary>Creates a new <see cref="IItemAlias" /> instance.</summary>
    ''' <returns>Returns a new <see cref="IItemAlias" />.</returns>
    ''' <remarks>Creates a new <see cref="IItemAlias" /> instance and associates it with the <see cref="EditorDataContext" />.</remarks>
    Protected Overridable Function CreateItemAlias() As IItemAlias

        ' The alias is created through EditorDataContext, so it belongs to the same context that
        ' commits the item.
        Return EditorDataContext.CreateInstance(Of IItemAlias)()

    End Function


#End Region


#Region "CreateItemSubstitute"

    ''' <summary>Creates a new <see cref="IItemSubstitution" /> instance.</summary>
    ''' <returns>Returns a new <see cref="IItemSubstitution" />.</returns>
    ''' <remarks>Creates a new <see cref="IItemSubstitution" /> instance and associates it with the <see cref="EditorDataContext" />.</remarks>
    Protected Overridable Function CreateItemSubstitute() As IItemSubstitution

        Return EditorDataContext.CreateInstance(Of IItemSubstitution)()

    End Function


#End Region


#Region "CreateNewSupplierListEntry()"

    ''' <summary>Creates a new <see cref="ISupplierListEntry" /> instance.</summary>
    ''' <returns>Returns a new <see cref="ISupplierListEntry" />.</returns>
    ''' <remarks>Creates a new <see cref="ISupplierListEntry" /> instance and associates it with the <see cref="EditorDataContext" />.</remarks>
    Protected Overridable Function CreateNewSupplierListEntry() As ISupplierListEntry

        Return EditorDataContext.CreateInstance(Of ISupplierListEntry)

    End Function

#End Region


#Region "CreateSubsetFromEntity"

    ''' <summary>
    ''' Throws for a null entity. The arguments must follow the order of the ItemSubset
    ''' constructor's parameters.
    ''' </summary>
    Protected Overrides Function CreateSubsetFromEntity(ByVal entity As IItem) As ItemSubset
        If entity Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException(NameOf(entity), GetType(IItem))
        End If


        Dim Item As IItem = entity


        Return _
            New ItemSubset(Item.ItemLookupCode, Item.Description,
                           Item.ItemTypeText, Item.Id, Item.Price,
                           Item.Quantity, Item.QuantityCommitted,
                           Item.Inactive)

    End Function

#End Region

#Region "CreateEntityLookupDataSourceComparer"

    ''' <summary>Creates an <see cref="IComparer(Of ItemSubset)" /> instance suitable for sorting the <see cref="BindingList(Of ItemSubset)" />
    ''' used as the lookup data source.</summary>
    ''' <param name="propertyName">The name of the property used to sort the data source.</param>
    ''' <param name="direction">A value that indicates the direction of the sort.</param>
    ''' <returns>Returns a new <see cref="ItemSubsetComparer" /> instance used as the comparer.</returns>
    Protected Overrides Function CreateEntityLookupDataSourceComparer(
        ByVal propertyName As String, ByVal direction As ListSortDirection) As IComparer(Of ItemSubset)

        Return _
            New ItemSubsetComparer(propertyName, direction)

    End Function


#End Region


#Region "EditItem"

    Public Sub EditItem(ByVal item As IItem)
        ' With no owner window, ShowDialog uses the currently active window as owner.
        EditItem(item, Nothing)
    End Sub

    Public Overridable Sub EditItem(ByVal item As IItem, ByVal parent As IWin32Window)

        If item Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException(NameOf(item), GetType(IItem))
        End If

        ' First() throws when the configuration table has no rows, so at least one configuration
        ' row is required before any item can be edited. The Select is an identity projection.
        Dim useCustomerTax As Boolean = EditorDataContext.RetrieveDataLayer(Of IConfiguration) _
        ().Select(Function(c) c).First().TaxBasis = TaxScheduleBasis.PerCustomer

        ' The same properties form instance is reused for every item. Item and UseCustomerTax are
        ' therefore set again before each ShowDialog.
        ItemPropertiesForm.Item = item
        ItemPropertiesForm.UseCustomerTax = useCustomerTax
        ItemPropertiesForm.PictureDirectory = RmsRegistrySettings.RmsPicturesPath

        Dim result As DialogResult = ItemPropertiesForm.ShowDialog(parent)

        Select Case result

            Case DialogResult.OK

                If item.IsNew Then EditorDataContext.InsertEntity(Of IItem)(item)
                For Each entry As IItemAlias In ItemPropertiesForm._DeletedAliases : EditorDataContext.DeleteEntity(entry) : Next
                For Each entry As ISerialEntry In ItemPropertiesForm._DeletedSerialEntries : EditorDataContext.DeleteEntity(entry) : Next
                For Each entry As IItemSubstitution In ItemPropertiesForm._DeletedSubstitutes : EditorDataContext.DeleteEntity(entry) : Next
                For Each entry As ISupplierListEntry In ItemPropertiesForm._DeletedSupplierEntries : EditorDataContext.DeleteEntity(entry) : Next
                ' Inserting a new item has to be queued before the commit, or the commit never
                ' writes it. With ConflictMode.ContinueOnConflict, LINQ to SQL tries every pending
                ' change and reports all conflicts together at the end instead of stopping at the
                ' first one.
                EditorDataContext.CommitChanges(ConflictMode.ContinueOnConflict)

                ' A fresh subset is built from the saved item and is located by IndexOf, which
                ' goes by the subset's equality. When IndexOf returns -1 the lookup list stays as
                ' it is, so this step does not add a new item to it.
                Dim itemSubset = CreateSubsetFromEntity(item)
                Dim i As Integer = EntityLookupDataSource.IndexOf(itemSubset)

                If (i >= 0) Then
                    EntityLookupDataSource(i) = itemSubset
                    ' ResetItem raises ListChanged for that row, so a bound grid redraws the
                    ' replaced entry.
                    EntityLookupDataSource.ResetItem(i)
                End If


            Case Else

                ' Cancel path. New supplier entries were linked to the item and the supplier when
                ' they were added, so they are unlinked first, or the next submit would save them.
                For Each entry As ISupplierListEntry In item.Suppliers.Where(Function(s) s.IsNew).ToList()
                    entry.Item = Nothing
                    entry.Supplier = Nothing
                Next

                ' A new item was never inserted into the context, so nothing in the store can be
                ' reloaded; leaving here simply drops the edits.
                If item.IsNew Then Exit Sub

                ' The loop runs from the last index down to zero because unsaved aliases are
                ' removed from the same collection while it is being walked. Counting upward would
                ' skip the entry that moves into a removed slot.
                For i As Integer = item.Aliases.Count - 1 To 0 Step -1

                    Dim entry As IItemAlias = item.Aliases.ElementAtOrDefault(i)
                    If entry Is Nothing Then Continue For

                    ' A new alias has no stored row to reload, so it can only be detached from the
                    ' item. An existing alias is reloaded so the values from the store overwrite
                    ' the user's edits.
                    If entry.IsNew Then
                        item.Aliases.Remove(entry)

                    Else

                        EditorDataContext.RefreshEntity(Of IItemAlias)(RefreshMode.OverwriteCurrentValues, entry)

                    End If

                Next

                ' The item itself is reloaded after its aliases, which puts every scalar property
                ' back to its stored value.
                EditorDataContext.RefreshEntity(Of IItem)(RefreshMode.OverwriteCurrentValues, item)

        End Select

    End Sub

    ''' <summary>
    '''   Displays the properties form allowing the user to edit the specified <paramref name="entity" />.
    ''' </summary>
    ''' <param name="entity">The <see cref="IItem" /> to be edited.</param>
    ''' <param name="parent">The owner of the properties form.</param>
    Protected Overrides Sub EditEntity(ByVal entity As IItem, ByVal parent As IWin32Window)

        ' Routes the base editor's edit request through EditItem, so both paths share the same
        ' save and cancel handling.
        EditItem(entity, parent)

    End Sub


#End Region


#Region "FetchLookupData()"

    ''' <summary>Returns the data to be used as the lookup data source.</summary>
    ''' <returns>Returns the <see cref="ItemSubset" /> instances read by the item subset query.</returns>
    Protected Overrides Function FetchLookupData() As IEnumerable(Of ItemSubset)
        ' The rows of the stored query are mapped onto ItemSubset, so the columns it returns must
        ' match ItemSubset's members.
        Return EditorDataContext.ExecuteQuery(Of ItemSubset)(My.Resources.SelectItemSubsetQuery)
    End Function


#End Region

    ''' <summary>
    '''   Finds the <see cref="IItem" /> instance in the data store corresponding to the specified <paramref name="subset" />.
    ''' </summary>
    ''' <param name="subset">An <see cref="ItemSubset" />.</param>
    ''' <returns>
    '''   Returns the <see cref="IItem" /> instance corresponding to <paramref name="subset" /> or a null reference (<c>Nothing</c>
    '''   in Visual Basic) if no corresponding instance was found.
    ''' </returns>
    Protected Overrides Function FindEntityFromSubset(ByVal subset As ItemSubset) As IItem

        ' Matches by Id only. Returns Nothing for a null subset or when no stored item has that
        ' Id.
        If subset Is Nothing Then
            Return Nothing
        End If
        Return _
            (From item In EditorDataContext.RetrieveDataLayer(Of IItem)()
                Where item.Id = subset.Id).FirstOrDefault()

    End Function

#Region "OnAddingAlias"

    ''' <summary>Handles additions to the <see cref="IItem.Aliases" /> collection. Displays a form for the user to
    ''' specify the new alias.</summary>
    ''' <param name="e">A <see cref="SelectingEntityEventArgs(Of String, IEnumerable(Of IItemAlias), IItemAlias)" /> instance containing
    ''' the event data.</param>
    Protected Sub OnAddingAlias(
        ByVal e As SelectingEntityEventArgs(Of String, IEnumerable(Of IItemAlias), IItemAlias))

        Dim result As DialogResult
        Dim alias1 As String

        Using form As New AddItemAliasForm()

            AddHandler form.ValidatingAlias, AddressOf AddItemAliasForm_ValidatingAlias

            result = form.ShowDialog()
            alias1 = form.Alias

        End Using
        If result <> DialogResult.OK Then Exit Sub


        ' The new alias may not equal Key1, and the comparison ignores case under the current
        ' culture. The form is already disposed here, but alias1 was read inside the Using block.
        If e.Key1.Equals(alias1, StringComparison.CurrentCultureIgnoreCase) Then

            RalvelixMessageBox.Show(My.Resources.AliasExistsMessage, My.Resources.AddAliasPromptTitle, MessageBoxButtons.OK,
                                MessageBoxIcon.Warning)
            Exit Sub

        End If

        ' Key2 holds the aliases already in the form's list, including ones not yet saved.
        ' Comparing against them catches duplicates that the store query in OnValidatingAlias
        ' cannot see.
        For i As Integer = 0 To e.Key2.Count() - 1

            If (alias1.Equals(e.Key2.ElementAtOrDefault(i).Alias, StringComparison.CurrentCultureIgnoreCase)) Then

                RalvelixMessageBox.Show(My.Resources.AliasExistsMessage, My.Resources.AddAliasPromptTitle, MessageBoxButtons.OK,
                                    MessageBoxIcon.Warning)
                Exit Sub

            End If

        Next


        ' e.Selection is set only after every check passes. On cancel or on a duplicate it stays
        ' unset.
        Dim newAlias As IItemAlias = CreateItemAlias()
        newAlias.Alias = alias1
        e.Selection = newAlias

    End Sub


#End Region


#Region "OnAddingSubstitution"

    ''' <summary>Handles additions to the item's substitutes collection. Displays a form for the
    ''' user to specify the substituted item.</summary>
    ''' <param name="e">A <see cref="SelectingEntityEventArgs(Of IItemSubstitution)" />
    '''   instance containing
    '''   the event data.</param>
    Protected Sub OnAddingSubstitution(
        ByVal e As SelectingEntityEventArgs(Of IItemSubstitution))

        Dim substitute As IItem

        ' A child ItemEditor sharing this editor's data context shows the lookup, so the chosen item
        ' can be linked to the edited one, and is disposed as soon as it returns. Several items may
        ' be chosen, but only the first is used, and cancelling yields Nothing.
        Using editor As New ItemEditor(Me)

            substitute = _
                editor.LookupEntities(LookupOptions.MultiSelect, ItemPropertiesForm).FirstOrDefault()

        End Using
        If substitute Is Nothing Then Exit Sub

        ' The substitution entry is created in this editor's data context, and only its
        ' SubstituteItem is set here.
        e.Selection = CreateItemSubstitute()
        e.Selection.SubstituteItem = substitute

    End Sub


#End Region


#Region "OnAddingSupplier"

    ''' <summary>Handles additions to the <see cref="IItem.Suppliers" /> collection. Displays a form for the
    ''' user to specify the Supplier item.</summary>
    ''' <param name="e">A <see cref="SelectingEntityEventArgs(Of IItem, ISupplierListEntry)" /> instance containing
    ''' the event data.</param>
    Protected Sub OnAddingSupplier(
        ByVal e As SelectingEntityEventArgs(Of IItem, ISupplierListEntry))

        Dim Supplier As ISupplier
        ' As with substitutes, only the first chosen supplier is used. The new entry is linked
        ' explicitly to e.Key and to the supplier.
        Using editor As New SupplierEditor(Me)

            Supplier =
                editor.LookupEntities(LookupOptions.MultiSelect, ItemPropertiesForm).FirstOrDefault()

        End Using
        If Supplier Is Nothing Then Exit Sub

        ' CreateNewSupplierListEntry associates the entry with EditorDataContext.
        e.Selection = CreateNewSupplierListEntry()
        e.Selection.Item = e.Key
        e.Selection.Supplier = Supplier

    End Sub


#End Region


#Region "OnDeletingAlias"

    ''' <summary>Handles deletion to the <see cref="IItem.Aliases" /> collection. Displays a prompt message to the
    ''' user to confirm the deletion.</summary>
    ''' <param name="e">A <see cref="ValidateEntityEventArgs(Of IItemAlias)" /> instance containing the event data.
    ''' </param>
    Protected Sub OnDeletingAlias(
        ByVal e As ValidateEntityEventArgs(Of IItemAlias))

        ' Button2 (No) is the default button, so pressing Enter does not delete. Any answer other
        ' than Yes, including closing the box, cancels the deletion.
        Dim result As DialogResult = _
            RalvelixMessageBox.Show(My.Resources.DeleteEntryPrompt, My.Resources.DeleteAliasPromptTitle,
                                MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If (result <> DialogResult.Yes) Then e.Cancel = True

    End Sub


#End Region

#Region "OnDeletingSerialEntry"

    ''' <summary>Handles deletion to the <see cref="IItem.SerialNumbers" /> collection. Displays a prompt message to the
    ''' user to confirm the deletion.</summary>
    ''' <param name="e">A <see cref="ValidateEntityEventArgs(Of ISerialEntry)" /> instance containing the event data.
    ''' </param>
    Protected Sub OnDeletingSerialEntry(ByVal e As ValidateEntityEventArgs(Of ISerialEntry))

        ' No is the default button here as well. Anything but Yes keeps the serial entry.
        Dim result As DialogResult = _
            RalvelixMessageBox.Show(My.Resources.DeleteEntryPrompt, My.Resources.DeleteSerialNumberPromptTitle,
                                MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If (result <> DialogResult.Yes) Then e.Cancel = True

    End Sub


#End Region


#Region "OnDeletingSubstitution"

    ''' <summary>Handles deletion to the item's substitutes collection. Displays a prompt message to the
    ''' user to confirm the deletion.</summary>
    ''' <param name="e">A <see cref="ValidateEntityEventArgs(Of IItemSubstitution)" /> instance containing the event
    '''   data.
    ''' </param>
    Protected Sub OnDeletingSubstitution(
        ByVal e As ValidateEntityEventArgs(Of IItemSubstitution))

        ' No is the default button, and only Yes lets the substitute be removed.
        Dim result As DialogResult = _
            RalvelixMessageBox.Show(My.Resources.DeleteEntryPrompt, My.Resources.DeleteSubstitutePromptTitle,
                                MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

        If (result <> DialogResult.Yes) Then e.Cancel = True

    End Sub


#End Region

#Region "OnDeletingSupplier"

    ''' <summary>Handles deletion to the <see cref="IItem.Suppliers" /> collection. Displays a prompt message to the
    ''' user to confirm the deletion.</summary>
    ''' <param name="e">A <see cref="ValidateEntityEventArgs(Of ISupplierListEntry)" /> instance containing the event
    '''   data.
    ''' </param>
    Protected Sub OnDeletingSupplier(
        ByVal e As ValidateEntityEventArgs(Of ISupplierListEntry))

        ' No is the default button, and only Yes lets the supplier entry be removed.
        Dim result As DialogResult = _
            RalvelixMessageBox.Show(My.Resources.DeleteEntryPrompt, My.Resources.DeleteSupplierEntryPromptTitle,
                                MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

        If (result <> DialogResult.Yes) Then e.Cancel = True

    End Sub


#End Region

#Region "OnFilteringEntityLookupDataSource"

    ''' <summary>
    '''   Handles filtering of entries in the lookup data source based on the entry property as specified by the
    '''   conditional restriction by the user.
    ''' </summary>
    ''' <param name="entity">The current entry in the lookup data source.</param>
    ''' <returns>True if the item should be included in the result set, false if the entry is missing or inactive.</returns>
    Protected Overrides Function OnFilteringEntityLookupDataSource(ByVal entity As ItemSubset) As Boolean

        ' Null entries and inactive items are left out of the lookup list.
        If (entity Is Nothing OrElse entity.Inactive) Then Return False

        Return True

    End Function


#End Region

#Region "OnListingCustomCaptions"

    ''' <summary>Handles listing of <see cref="ICustomCaption" /> instances depending on the
    ''' <see cref="CustomCaptionStyle" /> argument as specified in <see cref="e" />.Key.</summary>
    ''' <param name="e">A <see cref="LookupListEventArgs(Of CustomCaptionStyle(), ICustomCaption)" /> instance containing the
    '''   event data.</param>
    Protected Sub OnListingCustomCaptions(
        ByVal e As LookupListEventArgs(Of CustomCaptionStyle(), ICustomCaption))

        If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException(NameOf(e),
            GetType(LookupListEventArgs(Of CustomCaptionStyle(), ICustomCaption)))


        ' Only captions whose Style is among the styles in e.Key are added. Results are appended
        ' to whatever the list already holds, and ToArray runs the query once before AddRange.
        e _
            .Results _
            .AddRange(
                EditorDataContext.RetrieveDataLayer(Of ICustomCaption) _
                ().Where(
                    Function(CustomCaption) e.Key.Contains(CustomCaption.Style)).ToArray())

    End Sub


#End Region

#Region "OnListingItemTaxes"

    ''' <summary>Handles listing of <see cref="IItemTax" /> instances.</summary>
    ''' <param name="e">A <see cref="LookupListEventArgs(Of IItemTax)" /> instance containing the event data.
    ''' </param>
    Protected Sub OnListingItemTaxes(
        ByVal e As LookupListEventArgs(Of IItemTax))

        If e Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException(NameOf(e),
                                                                                  GetType(LookupListEventArgs(Of IItemTax)))


        ' Every item tax is listed, with no filter or order.
        e.Results.AddRange _
            (EditorDataContext.RetrieveDataLayer(Of IItemTax)().Select(
                Function(ItemTax) ItemTax).ToList())


    End Sub


#End Region

#Region "OnListingQuantityDiscounts"

    ''' <summary>Handles listing of <see cref="IQuantityDiscount" /> instances depending on the
    ''' <see cref="QuantityDiscountType" /> argument as specified in <see cref="e" />.Key.</summary>
    ''' <param name="e">A
    '''   <see cref="LookupListEventArgs(Of QuantityDiscountType(), IQuantityDiscount)" />
    '''   instance containing
    '''   the event data.</param>
    Protected Sub OnListingQuantityDiscounts(
        ByVal e As LookupListEventArgs(Of QuantityDiscountType(), IQuantityDiscount))

        If e Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException(NameOf(e),
                GetType(LookupListEventArgs(Of QuantityDiscountType(), IQuantityDiscount)))
        End If


        ' Discounts are filtered by the types in e.Key and ordered by Description.
        e.Results.AddRange(
            EditorDataContext.RetrieveDataLayer(Of IQuantityDiscount)().Where(
                Function(QuantityDiscount) e.Key.Contains(QuantityDiscount.Type)).OrderBy(
                Function(QuantityDiscount) QuantityDiscount.Description).ToArray())


    End Sub


#End Region

#Region "OnListingSchedules"

    ''' <summary>Handles listing of <see cref="ISchedule" /> instances.</summary>
    ''' <param name="e">A <see cref="LookupListEventArgs(Of ISchedule)" /> instance containing the event data.
    ''' </param>
    Protected Sub OnListingSchedules(
        ByVal e As LookupListEventArgs(Of ISchedule))

        If (e Is Nothing) Then ExceptionHelper.ThrowNullObjectArgumentNullException(NameOf(e),
                                                                                    GetType(LookupListEventArgs(Of ISchedule)))


        ' Every schedule is listed, with no filter or order.
        e.Results.AddRange _
            (EditorDataContext.RetrieveDataLayer(Of ISchedule)().Select(
                Function(Schedule) Schedule).ToArray())

    End Sub


#End Region

#Region "OnListingItemSubstitutes"

    ''' <summary>Handles listing of <see cref="IItemSubstitution" /> instances.</summary>
    ''' <param name="e">A <see cref="LookupListEventArgs(Of Integer, IItemSubstitution)" /> instance containing the event data.
    ''' </param>
    Protected Sub OnListingItemSubstitutes(
        ByVal e As LookupListEventArgs(Of Integer, IItemSubstitution))

        If (e Is Nothing) Then ExceptionHelper.ThrowNullObjectArgumentNullException(NameOf(e),
                                                                                    GetType(LookupListEventArgs(Of Integer, IItemSubstitution)))

        ' e.Key is compared with the owning item's Id, so only substitutions of that item are
        ' listed.
        e.Results.AddRange _
            (EditorDataContext.RetrieveDataLayer(Of IItemSubstitution)() _
             .Where(Function(Substitute) Substitute.Item.Id = e.Key).ToArray())

    End Sub


#End Region


#Region "OnListingSuppliersForItem"

    ''' <summary>Handles listing of <see cref="ISupplierListEntry" /> instances.</summary>
    ''' <param name="e">A <see cref="LookupListEventArgs(Of Integer, ISupplierListEntry)" /> instance containing the event data.
    ''' </param>
    Protected Sub OnListingSuppliersForItem(
        ByVal e As LookupListEventArgs(Of Integer, ISupplierListEntry))

        If (e Is Nothing) Then ExceptionHelper.ThrowNullObjectArgumentNullException(NameOf(e),
                                                                                    GetType(LookupListEventArgs(Of Integer, ISupplierListEntry)))


        ' Only supplier entries whose item Id equals e.Key are listed.
        e.Results.AddRange _
            (EditorDataContext.RetrieveDataLayer(Of ISupplierListEntry)() _
             .Where(Function(SupplierList) SupplierList.Item.Id = e.Key).ToArray())

    End Sub


#End Region

#Region "OnListingSerialNumbers"

    ''' <summary>Handles listing of <see cref="ISerialEntry" /> instances.</summary>
    ''' <param name="e">A <see cref="LookupListEventArgs(Of Integer, ISerialEntry)" /> instance containing the event
    '''   data.</param>
    Protected Sub OnListingSerialNumbers(
        ByVal e As LookupListEventArgs(Of Integer, ISerialEntry))

        If (e Is Nothing) Then ExceptionHelper.ThrowNullObjectArgumentNullException(NameOf(e),
                                                                                    GetType(LookupListEventArgs(Of Integer, ISerialEntry)))

        ' Serial entries of the item with Id e.Key are listed, ordered by SerialNumber1.
        e.Results.AddRange _
            (EditorDataContext.RetrieveDataLayer(Of ISerialEntry)() _
             .Where(Function(SerialEntry) SerialEntry.Item.Id = e.Key).OrderBy(
                 Function(SerialEntry) SerialEntry.SerialNumber1).ToArray())

    End Sub


#End Region

#Region "OnRequestingDefaultItemTax"

    ''' <summary>Handles the request for a default item tax entry.</summary>
    ''' <param name="e">A <see cref="SelectingEntityEventArgs(Of IItemTax)" /> instance containing the event data.
    ''' </param>
    ''' <remarks>
    '''   Invoked from the event handler for the <see cref="ItemPropertiesForm.RequestingDefaultItemTax" />
    '''   event.
    ''' </remarks>
    Protected Sub OnRequestingDefaultItemTax(
        ByVal e As SelectingEntityEventArgs(Of IItemTax))
        With e
            ' Like EditItem, this reads the first configuration row and throws when there is none.
            .Selection =
                EditorDataContext.RetrieveDataLayer(Of IConfiguration) _
                ().Select(Function(c) c).First().DefaultItemTax
        End With
    End Sub


#End Region

#Region "OnSelectingCategory"

    ''' <summary>Selects or prompts the user to create a new <see cref="ICategory" /> instance.</summary>
    ''' <param name="e">A <see cref="LookupEventArgs(Of IDepartment, ICategory, ICategory)" /> instance containing the
    '''   event data.
    ''' </param>
    Protected Sub OnSelectingCategory(
        ByVal e As LookupEventArgs(Of IDepartment, ICategory, ICategory))

        ' CategoryEditor is built with this editor as its parent, like the item and message lookups.
        ' e.Key1 must not be Nothing, since its Id is passed to the lookup.
        Using editor As New CategoryEditor(Me)

            With editor

                e.Result = _
                    .LookupEntities(LookupOptions.MultiSelect, ItemPropertiesForm,
                                    {e.Key2}, e.Key1.Id).FirstOrDefault()

            End With

        End Using

    End Sub


#End Region


#Region "OnSelectingDepartment"

    ''' <summary>Selects or prompts the user to create a new <see cref="IDepartment" />
    '''   instance.</summary>
    ''' <param name="e">A <see cref="LookupEventArgs(Of IDepartment, IDepartment)" /> instance containing the event data
    '''   .
    ''' </param>
    Protected Sub OnSelectingDepartment(
        ByVal e As LookupEventArgs(Of IDepartment, IDepartment))

        ' DepartmentEditor is also built with this editor as parent. The current department goes
        ' in as a one-element array.
        Using editor As New DepartmentEditor(Me)

            With editor

                e.Result =
                    .LookupEntities(LookupOptions.MultiSelect, ItemPropertiesForm,
                                    {e.Key}).FirstOrDefault()

            End With

        End Using

    End Sub


#End Region


#Region "OnSelectingItemMessage"

    ''' <summary>Selects or prompts the user to create a new <see cref="IItemMessage" /> instance.</summary>
    ''' <param name="e">A <see cref="LookupEventArgs(Of IItemMessage, IItemMessage)" /> instance containing the event data
    '''   .
    ''' </param>
    Protected Sub OnSelectingItemMessage(
        ByVal e As LookupEventArgs(Of IItemMessage, IItemMessage))

        ' A child editor sharing this editor's data context is used, and it is disposed after the
        ' first selected message is taken.
        Using editor As New ItemMessageEditor(Me)

            With editor

                e.Result =
                    .LookupEntities(LookupOptions.MultiSelect, ItemPropertiesForm,
                                    {e.Key}).FirstOrDefault()

            End With

        End Using

    End Sub


#End Region

#Region "OnSelectingParentItem"

    ''' <summary>Selects a new or existing parent <see cref="IItem" /> instance.</summary>
    ''' <param name="e">A <see cref="LookupEventArgs(Of IItem, IItem)" /> instance containing the event data
    '''   .
    ''' </param>
    Protected Sub OnSelectingParentItem(
        ByVal e As LookupEventArgs(Of IItem, IItem))

        ' A nested ItemEditor shows the item lookup with the properties form as owner. Nothing is
        ' returned when the user cancels.
        Using editor As New ItemEditor(Me)

            With editor

                e.Result = _
                    .LookupEntities(LookupOptions.MultiSelect, ItemPropertiesForm, {e.Key}).FirstOrDefault()

            End With

        End Using

    End Sub


#End Region

#Region "OnSelectingTagAlongItem"

    ''' <summary>Selects a new or existing tagalong <see cref="IItem" /> instance.</summary>
    ''' <param name="e">A <see cref="LookupEventArgs(Of IItem, IItem)" /> instance containing the event data
    '''   .
    ''' </param>
    Protected Sub OnSelectingTagAlongItem(
        ByVal e As LookupEventArgs(Of IItem, IItem))

        ' Same pattern as the parent item lookup. Only the first selected item becomes the
        ' tagalong item.
        Using editor As New ItemEditor(Me)

            With editor

                e.Result =
                    .LookupEntities(LookupOptions.MultiSelect, ItemPropertiesForm,
                                    {e.Key}).FirstOrDefault()

            End With

        End Using

    End Sub


#End Region


#Region "OnValidatingAlias"

    ''' <summary>Handles the validation of the alias. </summary>
    ''' <param name="e">A <see cref="ValidateEntityEventArgs(Of String)" /> instance containing
    '''   the event data.</param>
    ''' <remarks>
    '''   Invoked from the event handler for the <see cref="AddItemAliasForm.ValidatingAlias" />
    '''   event.
    ''' </remarks>
    Protected Sub OnValidatingAlias(
        ByVal e As ValidateEntityEventArgs(Of String))

        ' Rejects a null or empty alias before any query runs.
        If (String.IsNullOrEmpty(e.Entity)) Then

            RalvelixMessageBox.Show(My.Resources.BlankAliasMessage, My.Resources.AddAliasPromptTitle,
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
            e.Cancel = True
            Exit Sub

        End If


        ' An alias must not equal any item's ItemLookupCode, nor any alias already stored. The
        ' second query runs only when the first finds nothing. These comparisons are translated to
        ' SQL, so their case sensitivity follows the database collation rather than the culture
        ' rule used in OnAddingAlias.
        Dim found As Boolean = _
        EditorDataContext.RetrieveDataLayer(Of IItem)().Any(Function(items) items.ItemLookupCode = e.Entity)

        If Not found Then
            found =
                (EditorDataContext.RetrieveDataLayer(Of IItemAlias)().Any(
                    Function(aliases) aliases.Alias = e.Entity))
        End If
        If found Then

            RalvelixMessageBox.Show(My.Resources.AliasNotUniqueMessage, My.Resources.AddAliasPromptTitle,
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Setting e.Cancel rejects the entered alias.
            e.Cancel = True
            Exit Sub

        End If


    End Sub


#End Region

    ''' <summary>Wires event handlers to the specified <see cref="ItemPropertiesForm" />.</summary>
    ''' <param name="form">The <see cref="ItemPropertiesForm" /> instance.</param>
    ''' <remarks>Derived classes may override this method to re-wire events to custom handlers</remarks>
    Protected Overridable Sub WireItemPropertiesFormEventHandlers(ByVal form As ItemPropertiesForm)

        ' This runs once per properties form, from the ItemPropertiesForm property. An override
        ' that does not call the base method leaves every event it does not wire itself unhandled.
        With form

            AddHandler .AddingAlias, AddressOf ItemPropertiesForm_AddingAlias
            AddHandler .AddingSubstitution, AddressOf ItemPropertiesForm_AddingSubstitution
            AddHandler .AddingSupplier, AddressOf ItemPropertiesForm_AddingSupplier
            AddHandler .DeletingAlias, AddressOf ItemPropertiesForm_DeletingAlias
            AddHandler .DeletingSerialEntry, AddressOf ItemPropertiesForm_DeletingSerialEntry
            AddHandler .DeletingSubstitution, AddressOf ItemPropertiesForm_DeletingSubstitution
            AddHandler .DeletingSupplier, AddressOf ItemPropertiesForm_DeletingSupplier
            AddHandler .ListingCustomCaptions, AddressOf ItemPropertiesForm_ListingCustomCaptions
            AddHandler .ListingItemTaxes, AddressOf ItemPropertiesForm_ListingItemTaxes
            AddHandler .ListingQuantityDiscounts, AddressOf ItemPropertiesForm_ListingQuantityDiscounts
            AddHandler .ListingSchedules, AddressOf ItemPropertiesForm_ListingSchedules
            AddHandler .ListingSerialNumbers, AddressOf ItemPropertiesForm_ListingSerialNumbers
            AddHandler .ListingItemSubstitutes, AddressOf ItemPropertiesForm_ListingItemSubstitutes
            AddHandler .ListingSuppliersForItem, AddressOf ItemPropertiesForm_ListingSuppliersForItem
            AddHandler .RequestingDefaultItemTax, AddressOf ItemPropertiesForm_RequestingDefaultItemTax
            AddHandler .SelectingCategory, AddressOf ItemPropertiesForm_SelectingCategory
            AddHandler .SelectingDepartment, AddressOf ItemPropertiesForm_SelectingDepartment
            AddHandler .SelectingItemMessage, AddressOf ItemPropertiesForm_SelectingItemMessage
            AddHandler .SelectingParentItem, AddressOf ItemPropertiesForm_SelectingParentItem
            AddHandler .SelectingTagAlongItem, AddressOf ItemPropertiesForm_SelectingTagAlongItem
            AddHandler .ValidatingUniqueLookupCode, AddressOf ItemPropertiesForm_ValidatingUniqueLookupCode
            AddHandler .AddingSerialEntry, AddressOf ItemPropertiesForm_AddingSerialEntry

        End With

    End Sub


    Protected Overrides ReadOnly Property DefaultSortProperty As String
        Get

            ' A sort property set in the base class wins. Otherwise the lookup list sorts by
            ' ItemLookupCode.
            If (Not String.IsNullOrEmpty(MyBase.DefaultSortProperty)) Then Return MyBase.DefaultSortProperty
            Return NameOf(IItem.ItemLookupCode)

        End Get
    End Property

    Protected Overrides ReadOnly Property EntityLookupFormDataGridViewColumns As DataGridViewColumn()
        Get
            Return EntityColumnManager.GenerateItemListColumns()
        End Get
    End Property


    ''' <summary>Gets the title to be with <see cref="LookupForm" />.</summary>
    Protected Overrides ReadOnly Property EntityLookupFormTitle As String
        Get
            Return My.Resources.ItemLookup_Title
        End Get
    End Property


    ''' <summary>Items are created, edited, copied and deleted through ItemPropertiesForm.</summary>
    Protected Overrides ReadOnly Property SupportsCopying As Boolean
        Get
            Return True
        End Get
    End Property

    Protected Overrides ReadOnly Property SupportsEditing As Boolean
        Get
            Return True
        End Get
    End Property

    Protected Overridable ReadOnly Property ItemPropertiesForm As ItemPropertiesForm
        Get

            ' The form is created lazily and only once per editor. Its handlers are therefore
            ' wired a single time and never stack up across repeated edits. AddDisposableItem ties
            ' the form's lifetime to this editor.
            If (_ItemPropertiesForm Is Nothing) Then

                _ItemPropertiesForm = New ItemPropertiesForm()
                WireItemPropertiesFormEventHandlers(_ItemPropertiesForm)
                AddDisposableItem(_ItemPropertiesForm)

            End If

            Return _ItemPropertiesForm

        End Get
    End Property


    ''' <summary>Occurs when a selection of aliases is being made and the current set of user-specified entries is carried as the
    ''' event data.</summary>
    Private Sub ItemPropertiesForm_AddingAlias(ByVal sender As Object,
                                ByVal e As SelectingEntityEventArgs(Of String, IEnumerable(Of IItemAlias), IItemAlias))

        OnAddingAlias(e)

    End Sub

    ''' <summary>Occurs when a selection of substitutions is being made and the current set of user-specified entries is carried as the
    ''' event data.</summary>
    Private Sub ItemPropertiesForm_AddingSubstitution(ByVal sender As Object,
                                     ByVal e As SelectingEntityEventArgs(Of IItemSubstitution))

        OnAddingSubstitution(e)

    End Sub

    ''' <summary>Occurs when a selection of items is being made and the current set of user-specified entries is carried as the
    ''' event data.</summary>
    Private Sub ItemPropertiesForm_AddingSupplier(ByVal sender As Object,
                                     ByVal e As SelectingEntityEventArgs(Of IItem, ISupplierListEntry))

        OnAddingSupplier(e)

    End Sub

    ''' <summary>Occurs when an alias is being deleted.</summary>
    Private Sub ItemPropertiesForm_DeletingAlias(ByVal sender As Object,
                                  ByVal e As ValidateEntityEventArgs(Of IItemAlias))

        OnDeletingAlias(e)

    End Sub

    Private Sub ItemPropertiesForm_DeletingSerialEntry(ByVal sender As Object,
                                     ByVal e As ValidateEntityEventArgs(Of ISerialEntry))

        OnDeletingSerialEntry(e)

    End Sub

    ''' <summary>Occurs when a <see cref="IItemSubstitution" /> is being deleted.</summary>
    Private Sub ItemPropertiesForm_DeletingSubstitution(ByVal sender As Object,
                                     ByVal e As ValidateEntityEventArgs(Of IItemSubstitution))

        OnDeletingSubstitution(e)

    End Sub

    ''' <summary>Occurs when a <see cref="ISupplierListEntry" /> is being deleted.</summary>
    Private Sub ItemPropertiesForm_DeletingSupplier(ByVal sender As Object,
                                     ByVal e As ValidateEntityEventArgs(Of ISupplierListEntry))

        OnDeletingSupplier(e)

    End Sub

    ''' <summary>Occurs when a list of <see cref="ICustomCaption" /> instances is being retrieved.</summary>
    Private Sub ItemPropertiesForm_ListingCustomCaptions(ByVal sender As Object,
                                       ByVal e As LookupListEventArgs(Of CustomCaptionStyle(), ICustomCaption))

        OnListingCustomCaptions(e)

    End Sub

    Private Sub ItemPropertiesForm_ListingItemTaxes(ByVal sender As Object,
                                ByVal e As LookupListEventArgs(Of IItemTax))

        OnListingItemTaxes(e)

    End Sub

    ''' <summary>Occurs when a list of <see cref="IQuantityDiscount" /> instances is being retrieved.</summary>
    Private Sub ItemPropertiesForm_ListingQuantityDiscounts(ByVal sender As Object,
                                          ByVal e As LookupListEventArgs(Of QuantityDiscountType(), IQuantityDiscount))

        OnListingQuantityDiscounts(e)

    End Sub

    ''' <summary>Occurs when a list of <see cref="ISchedule" /> instances is being retrieved.</summary>
    Private Sub ItemPropertiesForm_ListingSchedules(ByVal sender As Object,
                                                ByVal e As LookupListEventArgs(Of ISchedule))

        OnListingSchedules(e)

    End Sub

    ''' <summary>Occurs when a list of <see cref="ISerialEntry" /> instances is being retrieved.</summary>
    Private Sub ItemPropertiesForm_ListingSerialNumbers(ByVal sender As Object,
                                          ByVal e As LookupListEventArgs(Of Integer, ISerialEntry))

        OnListingSerialNumbers(e)

    End Sub

    ''' <summary>Occurs when a list of <see cref="IItemSubstitution" /> instances is being retrieved.</summary>
    Private Sub ItemPropertiesForm_ListingItemSubstitutes(ByVal sender As Object,
                                            ByVal e As LookupListEventArgs(Of Integer, IItemSubstitution))

        OnListingItemSubstitutes(e)

    End Sub

    ''' <summary>Occurs when a list of <see cref="ISupplierListEntry" /> instances is being retrieved.</summary>
    Private Sub ItemPropertiesForm_ListingSuppliersForItem(ByVal sender As Object,
                                              ByVal e As LookupListEventArgs(Of Integer, ISupplierListEntry))

        OnListingSuppliersForItem(e)

    End Sub

    ''' <summary>Occurs when a selection of <see cref="IItemTax" /> instances is being made.</summary>
    Private Sub ItemPropertiesForm_RequestingDefaultItemTax(ByVal sender As Object,
                                                       ByVal e As SelectingEntityEventArgs(Of IItemTax))

        OnRequestingDefaultItemTax(e)

    End Sub

    ''' <summary>Occurs when a selection of <see cref="ICategory" /> instances is being made.</summary>
    Private Sub ItemPropertiesForm_SelectingCategory(ByVal sender As Object,
                                                     ByVal e As LookupEventArgs(Of IDepartment, ICategory, ICategory))

        OnSelectingCategory(e)

    End Sub

    ''' <summary>Occurs when a selection of <see cref="IDepartment" /> instances is being made.</summary>
    Private Sub ItemPropertiesForm_SelectingDepartment(ByVal sender As Object,
                                                       ByVal e As LookupEventArgs(Of IDepartment, IDepartment))

        OnSelectingDepartment(e)

    End Sub

    ''' <summary>Occurs when a selection of <see cref="IItemMessage" /> instances is being made.</summary>
    Private Sub ItemPropertiesForm_SelectingItemMessage(ByVal sender As Object,
                                                        ByVal e As LookupEventArgs(Of IItemMessage, IItemMessage))

        OnSelectingItemMessage(e)

    End Sub

    ''' <summary>Occurs when a selection of the parent <see cref="IItem" /> is being made.</summary>
    Private Sub ItemPropertiesForm_SelectingParentItem(ByVal sender As Object,
                                                 ByVal e As LookupEventArgs(Of IItem, IItem))

        OnSelectingParentItem(e)
    End Sub

    ''' <summary>Occurs when a selection of the tagalong <see cref="IItem" /> is being made.</summary>
    Private Sub ItemPropertiesForm_SelectingTagAlongItem(ByVal sender As Object,
                                                ByVal e As LookupEventArgs(Of IItem, IItem))

        OnSelectingTagAlongItem(e)
    End Sub

    ''' <summary>Occurs when the item lookup code is checked for uniqueness.</summary>
    Private Sub ItemPropertiesForm_ValidatingUniqueLookupCode(ByVal sender As Object, ByVal e As ValidateEntityEventArgs(Of String))

        OnValidatingUniqueLookupCode(e)

    End Sub

    Private Sub ItemPropertiesForm_AddingSerialEntry(ByVal sender As Object, ByVal e As SelectingEntityEventArgs(Of ISerialEntry))

        OnAddingSerialEntry(e)

    End Sub

    ''' <summary>Asks for a serial number and supplies a new serial entry for it, created in this
    ''' editor's data context. An empty answer adds nothing; a number already stored is refused.</summary>
    Protected Sub OnAddingSerialEntry(ByVal e As SelectingEntityEventArgs(Of ISerialEntry))

        Dim serialNumber As String = InputBox(My.Resources.ItemPropertiesFormSerial_SerialNumber1ColumnHeader, ItemPropertiesForm.Text).Trim()
        If serialNumber.Length = 0 Then Exit Sub

        Dim occurrences As Integer = EditorDataContext.RetrieveDataLayer(Of ISerialEntry)().Count(Function(entry) entry.SerialNumber1 = serialNumber)
        If occurrences > 0 Then
            RalvelixMessageBox.Show(String.Format(My.Application.Culture, My.Resources.DuplicateSerialNumbersMessage, serialNumber, occurrences),
                                    My.Resources.DuplicateSerialNumbers, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        e.Selection = EditorDataContext.CreateInstance(Of ISerialEntry)()
        e.Selection.SerialNumber1 = serialNumber

    End Sub

    ''' <summary>Refuses a lookup code that another stored item already has.</summary>
    Protected Sub OnValidatingUniqueLookupCode(ByVal e As ValidateEntityEventArgs(Of String))

        Dim itemId As Integer = ItemPropertiesForm.Item.Id
        e.Cancel = EditorDataContext.RetrieveDataLayer(Of IItem)().Any(Function(items) items.ItemLookupCode = e.Entity AndAlso items.Id <> itemId)

    End Sub

    ''' <summary>Occurs when the alias is being validated.</summary>
    Private Sub AddItemAliasForm_ValidatingAlias(ByVal sender As Object, ByVal e As ValidateEntityEventArgs(Of String))

        OnValidatingAlias(e)

    End Sub

End Class
