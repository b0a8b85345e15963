Imports System.ComponentModel
Imports System.Windows.Forms
Imports RALVELIX.Common

Namespace RALVELIX.Data
    ''' <summary>
    ''' Provides a <see cref="BindingList(Of T)"/> view into an underlying <see cref="IList(Of T)"/> source.
    ''' </summary>
    ''' <typeparam name="T">Specifies the type of items in the list.</typeparam>
    <CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1710:IdentifiersShouldHaveCorrectSuffix", Justification:="Matches base class name.")> _
    Public Class RalvelixBindingListView(Of T)
        Implements IRalvelixBindingListView, _
                   ICancelAddNew, _
                   IList(Of T), _
                   ITypedList

        'Design Notes
        'The collection should only begin providing sorting, filtering, etc., when any of those
        'operations have been applied.

#Region " Constructor "

        ''' <summary>
        ''' Creates a <see cref="RalvelixBindingListView(Of T)"/> using the specified source list.
        ''' </summary>
        ''' <param name="list">The objects to back the <see cref="RalvelixBindingListView(Of T)"/> with.</param>
        Public Sub New(ByVal list As IList(Of T))

            ' A null source is replaced by a new ExtendedBindingList, so OriginalList is never
            ' Nothing.
            If list Is Nothing Then
                list = New ExtendedBindingList(Of T)()
            End If
            _OriginalList = list

            ' Only a bindable source can report its own changes. Changes made to a plain IList
            ' outside this view go unseen. The handler keeps a reference to this view for as long
            ' as the source lives.
            Dim asBindList As IBindingList = TryCast(list, IBindingList)
            If (asBindList IsNot Nothing) Then
                _SupportsBinding = True
                AddHandler asBindList.ListChanged, AddressOf SourceChanged
            End If

            ' Decides whether CancelNew and EndNew are passed to the source.
            Dim asCancelAddNew As ICancelAddNew = TryCast(list, ICancelAddNew)
            If (asCancelAddNew IsNot Nothing) Then
                _SupportsCancelation = True
            End If
        End Sub

        ''' <summary>
        ''' Creates a <see cref="RalvelixBindingListView(Of T)"/> using a new <see cref="ExtendedBindingList(Of T)"/> as the source.
        ''' </summary>
        Public Sub New()
            MyClass.New(Nothing)
        End Sub

#End Region

#Region " Private Members "

        Private _AutoSort As Boolean
        Private _CustomComparer As IComparer(Of T)
        Private _Filtered As Boolean
        Private _FilterPredicate As Predicate(Of T)
        Private _GenerateComparerHandler As GenerateComparerHandler(Of T)
        ''' <summary>
        ''' Set while this class itself changes the source list, so that SourceChanged ignores the
        ''' source's echo of that change. It is also set while ApplyFilterCore and ApplySortCore
        ''' call each other, so each calls the other only one level deep. Every place that sets it
        ''' clears it straight after the guarded call.
        ''' </summary>
        Private _InitiatedLocally As Boolean
        ''' <summary>
        ''' Holds the sorted and/or filtered items and is read only while IsModified is true.
        ''' </summary>
        Private ReadOnly _ModifiedList As New List(Of T)
        Private ReadOnly _OriginalList As IList(Of T)
        Private _RaiseListChangedEvents As Boolean = True
        Private ReadOnly _SortDescriptions As New ListSortDescriptionCollection
        Private _SortDirection As ListSortDirection
        Private _Sorted As Boolean
        Private _SortProperty As PropertyDescriptor
        Private _StringFilter As StringFilter
        Private ReadOnly _SupportsBinding As Boolean
        Private _SupportsCancelation As Boolean

#End Region

#Region " Private Shared Members "

        ''' <summary>
        ''' These are evaluated once for each closed generic type.
        ''' </summary>
        Private Shared ReadOnly _DefaultSortProperty As PropertyDescriptor = TypeDescriptor.GetDefaultProperty(GetType(T))
        Private Shared ReadOnly _InterfacePropertyDescriptors As New Dictionary(Of Type, PropertyDescriptorCollection)
        Private Shared ReadOnly _PropertyDescriptors As PropertyDescriptorCollection = TypeDescriptor.GetProperties(GetType(T))

#End Region

#Region " Base Class Implementation "

        ''' <summary>
        ''' Enumeration of possible list choices to apply named operations to.
        ''' <list type="bullet">
        ''' <item>OriginalList</item>
        ''' <item>SortedList</item>
        ''' </list>
        ''' </summary>
        ''' <remarks>
        ''' If a sort and/or filter has been applied, only the <see cref="ListChoice.SortedList">SortedList</see> 
        ''' (a sorted or filtered list) will be acted upon and subsequently updated to the underlying <see cref="OriginalList"/>.
        ''' </remarks>
        <CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1034:NestedTypesShouldNotBeVisible", Justification:="Needed to maintain backwards compatability."), _
         CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1000:DoNotDeclareStaticMembersOnGenericTypes", Justification:="Needed to maintain backwards compatability.")> _
        Public Enum ListChoice
            <CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1000:DoNotDeclareStaticMembersOnGenericTypes", Justification:="Needed to maintain backwards compatability.")> _
            SortedList
            <CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1000:DoNotDeclareStaticMembersOnGenericTypes", Justification:="Needed to maintain backwards compatability.")> _
            OriginalList
        End Enum

        ''' <summary>
        ''' Raised when a change occurs to the collection.
        ''' </summary>
        ''' <param name="sender">The sender of the event.</param>
        ''' <param name="e">The event arguments containing information about the change.</param>
        Public Event ListChanged( _
         ByVal sender As Object, _
         ByVal e As System.ComponentModel.ListChangedEventArgs) _
         Implements System.ComponentModel.IBindingList.ListChanged

        ''' <summary>
        ''' Adds an item to the source collection, and in a sorted or filtered collection, appropriately sorts and filters
        ''' the addition.
        ''' </summary>
        ''' <param name="item">The item to add.</param>
        ''' <remarks>
        ''' Raises <see cref="ListChanged"/>.
        ''' </remarks>
        Public Sub Add(ByVal item As T) _
         Implements System.Collections.Generic.ICollection(Of T).Add

            ' Without a sort or filter the view is the source. A bindable source raises its own
            ' ItemAdded, which SourceChanged passes on.
            If Not IsModified Then
                OriginalList.Add(item)
                Return
            End If

            ' The flag keeps SourceChanged from handling the source's notification for this
            ' addition, because the view is updated and announced below.
            _InitiatedLocally = True
            OriginalList.Add(item)
            _InitiatedLocally = False

            ' A filtered-out item is still added to the source and is only hidden from the view.
            If IsFiltered AndAlso Not MatchesFilter(item) Then
                Return
            End If

            ModifiedList.Add(item)
            Dim index As Integer = ModifiedList.Count - 1

            ' The re-sort rebuilds the view and raises Reset, and the ItemAdded below then reports
            ' the item's new position.
            If IsSorted AndAlso AutoSort Then
                ApplySortCore(SortProperty, SortDirection)
                index = ModifiedList.IndexOf(item)
            End If

            Dim args As New ListChangedEventArgs(ListChangedType.ItemAdded, index)
            OnListChanged(args)
        End Sub

        Public Sub AddIndex( _
          ByVal [property] As PropertyDescriptor) _
          Implements System.ComponentModel.IBindingList.AddIndex

            If Not SupportsBinding Then Return

            CType(OriginalList, IBindingList).AddIndex([property])

        End Sub

        ''' <summary>
        ''' Adds a new item to the source collection, and if the collection is sorted or filtered, subsequently applies the sort and filter,
        ''' potentially hiding the newly created item.
        ''' </summary>
        ''' <returns>The newly created item.</returns>
        ''' <remarks>
        ''' Raises <see cref="ListChanged"/>.
        ''' </remarks>
        Public Function AddNew() As Object Implements System.ComponentModel.IBindingList.AddNew
            If Not SupportsBinding Then Return Nothing

            ' The flag stops SourceChanged from handling the source's ItemAdded. This method
            ' raises its own event below, whether or not the view is modified.
            _InitiatedLocally = True
            Dim newObject As Object = CType(OriginalList, IBindingList).AddNew
            _InitiatedLocally = False

            If IsModified Then

                ' The source's new object must convert to T, or this conversion throws.
                Dim item As T = CType(newObject, T)
                Dim matches As Boolean = MatchesFilter(item)
                ' A new item that fails the filter stays in the source but is hidden from the
                ' view, and no event is raised.
                If Not matches Then Return newObject

                ' The new item is appended to the end of the view even when the view is sorted, so
                ' Count - 1 is its position.
                ModifiedList.Add(item)
            End If

            OnListChanged(New ListChangedEventArgs(ListChangedType.ItemAdded, ActiveList.Count - 1))
            Return newObject
        End Function

        ''' <summary>
        ''' Adds the contents of the provided collection to the source collection and applies the same sorting and filters.
        ''' </summary>
        ''' <param name="collection">The collection of items to append to the source.</param>
        ''' <remarks>
        ''' Calls <see cref="Add"/> for each specified item.
        ''' </remarks>
        Public Sub AddRange(ByVal collection As IEnumerable(Of T))

            If (collection Is Nothing) Then Exit Sub

            For i = 0 To collection.Count - 1

                Dim item As T = collection(i)

                ' Null items are skipped. Every other item goes through Add and is filtered,
                ' sorted and announced like a single addition.
                If (item Is Nothing) Then Continue For

                Add(item)
            Next
        End Sub

        ''' <summary>
        ''' Re-applies the current filter and raises the events required to synchronize.
        ''' </summary>
        Public Overridable Sub ApplyFilter()
            ApplyFilterCore()
        End Sub

        ''' <summary>
        ''' Core implementation that allows the override of the <see cref="ApplyFilter"/>.
        ''' </summary>
        ''' <remarks>
        ''' Raises <see cref="ListChanged"/>.
        ''' </remarks>
        Protected Overridable Sub ApplyFilterCore()

            ' Set first, so that an empty string filter, which ApplyStringFilter hands to
            ' RemoveFilter, leaves the view unfiltered.
            _Filtered = True

            ' A predicate takes precedence, and the string filter is used only when no predicate
            ' is set.
            If FilterPredicate Is Nothing Then
                ApplyStringFilter()
            Else
                ApplyFilterPredicate()
            End If

            ' When reached from ApplySortCore, the flag is set and that method sorts and raises
            ' the event itself. Otherwise a sorted view is re-sorted, which raises Reset, and an
            ' unsorted one raises Reset here.
            If Not _InitiatedLocally Then
                If IsSorted Then
                    _InitiatedLocally = True
                    ApplySortCore(SortProperty, SortDirection)
                    _InitiatedLocally = False
                Else
                    OnListChanged(New ListChangedEventArgs(ListChangedType.Reset, 0))
                End If
            End If
        End Sub

        Private Sub ApplyFilterPredicate()
            ' Rebuilds the view from the source in source order. Null items are skipped, so they
            ' never appear in a predicate-filtered view.
            ModifiedList.Clear()

            For i = 0 To OriginalList.Count - 1
                Dim item As T = OriginalList(i)
                If (item Is Nothing) Then Continue For

                Dim match As Boolean = MatchesFilter(item)

                If (Not match) Then Continue For

                ModifiedList.Add(item)
            Next
        End Sub

        ''' <summary>
        ''' Applies the sort and direction specified.
        ''' </summary>
        ''' <param name="propertyName">The name of the property to sort on.</param>
        ''' <param name="direction">The direction of the sort.</param>
        ''' <remarks>
        ''' Calls <see cref="GetPropertyFromName"/> to find a valid <see cref="PropertyDescriptor"/>, then calls the appropriate 
        ''' overload of <see cref="ApplySort(PropertyDescriptor, ListSortDirection)"/>.
        ''' </remarks>
        Public Sub ApplySort(ByVal propertyName As String, ByVal direction As ListSortDirection)
            ' GetPropertyFromName throws ArgumentException when no property of T has this name.
            Dim targetProperty As PropertyDescriptor = GetPropertyFromName(propertyName)
            ApplySort(targetProperty, direction)
        End Sub

        ''' <summary>
        ''' Applies an initial sort to the list by sorting on the first sort descriptor in the provided collection.
        ''' </summary>
        ''' <param name="sorts">The sort descriptors that specify the sort.</param>
        Public Sub ApplySort(ByVal sorts As ListSortDescriptionCollection) _
         Implements System.ComponentModel.IBindingListView.ApplySort

            ' Only the first description is used. SupportsAdvancedSorting is False, so
            ' multi-column sorts are not honored.
            If sorts Is Nothing OrElse sorts.Count = 0 Then
                ExceptionHelper.ThrowCollectionCannotBeEmptyArgumentException("sorts")
            End If

            ApplySortCore(sorts.Item(0).PropertyDescriptor, sorts.Item(0).SortDirection)
        End Sub

        ''' <summary>
        ''' Applies the sort and direction specified.
        ''' </summary>
        ''' <param name="property">The <see cref="PropertyDescriptor"/> to sort on.</param>
        ''' <param name="direction">The direction of the sort.</param>
        Public Sub ApplySort(ByVal [property] As PropertyDescriptor, ByVal direction As ListSortDirection) _
         Implements System.ComponentModel.IBindingList.ApplySort

            ApplySortCore([property], direction)

        End Sub

        ''' <summary>
        ''' Core implementation that allows the override of the <see cref="ApplySort(PropertyDescriptor, ListSortDirection)"/>.
        ''' </summary>
        ''' <param name="descriptor">The <see cref="PropertyDescriptor"/> to sort on.</param>
        ''' <param name="direction">The direction of the sort.</param>
        ''' <remarks>
        ''' Raises <see cref="ListChanged"/>.
        ''' </remarks>
        Protected Overridable Sub ApplySortCore _
         (ByVal descriptor As PropertyDescriptor, ByVal direction As ListSortDirection)

            If descriptor IsNot _SortProperty Then
                _SortProperty = descriptor
            End If

            If direction <> SortDirection Then
                _SortDirection = direction
            End If

            ' When filtered, the view is refilled by the filter rather than by copying the source,
            ' and the flag stops ApplyFilterCore from calling back into this method. When this
            ' method is reached from ApplyFilterCore, the flag is already set and the view already
            ' holds the freshly filtered items, so no refill happens.
            If IsFiltered Then

                If Not _InitiatedLocally Then
                    _InitiatedLocally = True
                    ApplyFilterCore()
                    _InitiatedLocally = False
                End If

            Else

                ' Not filtered, so the view starts as a full copy of the source in source order.
                ModifiedList.Clear()
                ModifiedList.AddRange(OriginalList)

            End If

            Dim comparer As IComparer(Of T) = GetComparer(SortProperty, SortDirection)
            ' ModifiedList always returns the private List(Of T) field, so this cast holds.
            ' List.Sort is not stable, so items that compare equal may come out in any order.
            CType(ModifiedList, List(Of T)).Sort(comparer)
            ' From here IsModified is true, so reads and writes go through ModifiedList.
            _Sorted = True

            OnListChanged(New ListChangedEventArgs(ListChangedType.Reset, 0))

        End Sub


        ''' <summary>
        ''' Builds the view from a copy of the source. For each filter property, it drops every item
        ''' whose property text equals one of that property's values, so an item stays only if none
        ''' of the listed properties match. For example, with the values "Closed" and "Void" for a
        ''' Status property, items with Status "Open" stay and items with "Closed" are dropped.
        ''' </summary>
        Protected Overridable Sub ApplyStringFilter()

            ' A missing or empty string filter is handed to RemoveFilter instead of building a
            ' view.
            If _StringFilter Is Nothing OrElse _StringFilter.IsEmpty Then
                RemoveFilter()
                Return
            End If

            Dim possibleValues As IEnumerable(Of String) = _StringFilter.Properties

            If (possibleValues Is Nothing OrElse possibleValues.Count = 0) Then
                RemoveFilter()
                Return
            End If

            Dim list As New List(Of T)
            list.AddRange(OriginalList)

            For i As Integer = 0 To possibleValues.Count - 1

                Dim propertyName As String = possibleValues(i)
                ' Blank property names are skipped.
                If propertyName.IsNullOrEmpty Then Continue For

                Dim propertyValues As IEnumerable(Of String) = _StringFilter.GetPropertyValues(propertyName)
                ' A property listed without values filters nothing.
                If propertyValues Is Nothing OrElse propertyValues.Count = 0 Then Continue For

                ' Runs from the end so RemoveAt does not shift items still to be visited. With 3
                ' items, removing index 2 leaves indexes 0 and 1 where they were.
                For index As Integer = list.Count - 1 To 0 Step -1

                    Dim item As T = list(index)

                    ' Null reference items are kept and not passed to the matcher. Value types
                    ' cannot be Nothing, so every item of a value type is checked.
                    If (Not GetType(T).IsValueType AndAlso item Is Nothing) Then Continue For

                    Dim matches As Boolean = ItemPropertyMatchesCriteria(item, propertyName, propertyValues)

                    If matches Then
                        list.RemoveAt(index)
                    End If

                Next
            Next

            ModifiedList.Clear()
            ModifiedList.AddRange(list)
        End Sub


        ''' <summary>
        ''' Gathers the properties of an interface and of every interface it inherits.
        ''' TypeDescriptor.GetProperties on an interface type returns only the members that
        ''' interface declares itself.
        ''' </summary>
        Private Shared Sub BuildInterfacePropertyList(ByVal descriptors As IList(Of PropertyDescriptor), ByVal forType As Type)

            If descriptors Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("descriptors", GetType(IList(Of PropertyDescriptor)))
            End If

            If forType Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("forType", GetType(Type))
            End If

            If forType.IsInterface = False Then
                Throw New ArgumentException("forType must be an Interface.", "forType")
            End If

            Dim allProps As PropertyDescriptorCollection = TypeDescriptor.GetProperties(forType)
            For i As Integer = 0 To allProps.Count - 1
                Dim desc As PropertyDescriptor = allProps(i)
                If (desc Is Nothing) Then Continue For
                ' An interface reached through more than one inheritance path would otherwise add
                ' its properties twice.
                If descriptors.Contains(desc) Then Continue For
                descriptors.Add(desc)
            Next

            ' For an interface type this returns all inherited interfaces, not only the direct
            ' ones. The recursion therefore visits some of them more than once, and the Contains
            ' check above keeps the result free of repeats.
            Dim interfaces() As Type = forType.GetInterfaces
            If (interfaces Is Nothing) Then Exit Sub

            If interfaces.Count = 0 Then Exit Sub

            For i As Integer = 0 To interfaces.Count - 1
                Dim type As Type = interfaces(i)
                If (type Is Nothing) Then Continue For
                If type.IsInterface Then
                    BuildInterfacePropertyList(descriptors, type)
                End If
            Next

        End Sub

        ''' <summary>
        ''' Cancels the addition of a new item within the collection.
        ''' </summary>
        ''' <param name="itemIndex">The index of the item to be cancelled.</param>
        ''' <remarks>
        ''' Calls <see cref="RemoveAt"/> with the provided index if the underlying source
        ''' collection does not implement <see cref="ICancelAddNew"/>.
        ''' </remarks>
        Public Sub CancelNew(ByVal itemIndex As Integer) _
         Implements System.ComponentModel.ICancelAddNew.CancelNew

            ' When the source lacks ICancelAddNew, the item is removed through this view, so
            ' itemIndex is read against the active list. A sorted or filtered view hands the
            ' source the item's source index, and drops the item itself once the source has.
            If SupportsCancellation AndAlso Not IsModified Then
                CType(OriginalList, ICancelAddNew).CancelNew(itemIndex)
            ElseIf SupportsCancellation Then
                Dim item As T = ModifiedList(itemIndex)
                _InitiatedLocally = True
                CType(OriginalList, ICancelAddNew).CancelNew(OriginalList.IndexOf(item))
                _InitiatedLocally = False
                If OriginalList.Contains(item) Then Return
                ModifiedList.RemoveAt(itemIndex)
                OnListChanged(New ListChangedEventArgs(ListChangedType.ItemDeleted, itemIndex))
            Else
                RemoveAt(itemIndex)
            End If

        End Sub

        ''' <summary>
        ''' Removes all items from the collection.
        ''' </summary>
        Public Sub Clear() Implements _
         IList.Clear, _
         ICollection(Of T).Clear

            ' The source is cleared first. If it raises Reset while the view is modified,
            ' SourceChanged rebuilds the view from the now empty source. Clearing ModifiedList
            ' afterwards leaves the view empty either way, and no event is raised here directly.
            OriginalList.Clear()
            ModifiedList.Clear()

        End Sub

        ''' <summary>
        ''' Indicates whether the collection is filtered, sorted, or both.
        ''' </summary>
        Protected ReadOnly Property IsModified() As Boolean
            Get
                ' Any sort or filter switches the view to ModifiedList. With neither, every
                ' operation goes straight to the source.
                If (Not IsFiltered AndAlso Not IsSorted) Then Return False
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Indicates whether the item exists in the collection.
        ''' </summary>
        ''' <param name="item">The object to find.</param>
        ''' <returns>True if it exists, false if it does not.</returns>
        ''' <remarks>
        ''' Calls <see cref="IList(Of T).Contains(T)">IList(Of T).Contains(T)</see>.
        ''' </remarks>
        Public Function Contains(ByVal item As T) As Boolean _
         Implements System.Collections.Generic.ICollection(Of T).Contains

            Return ActiveList.Contains(item)

        End Function

        ''' <summary>
        ''' Copies the items of the current list into the destination <paramref name="array"/> at <paramref name="arrayIndex"/>.
        ''' </summary>
        ''' <param name="array">The array to copy the items to.</param>
        ''' <param name="arrayIndex">The index within the <paramref name="array"/> to begin copying the items to.</param>
        Public Sub CopyTo(ByVal array() As T, ByVal arrayIndex As Integer) _
         Implements ICollection(Of T).CopyTo

            ActiveList.CopyTo(array, arrayIndex)

        End Sub

        ''' <summary>
        ''' Completes the addition of a new item within the collection.
        ''' </summary>
        ''' <param name="itemIndex">The index of the item to be added.</param>
        ''' <remarks>
        ''' Calls <see cref="ICancelAddNew.EndNew"/> on the <see cref="OriginalList">source list</see> if
        ''' the source list implements <see cref="ICancelAddNew"/>.
        ''' </remarks>
        Public Sub EndNew(ByVal itemIndex As Integer) _
         Implements System.ComponentModel.ICancelAddNew.EndNew

            If Not SupportsCancellation Then Return

            ' A sorted or filtered view hands the source the item's source index.
            CType(OriginalList, ICancelAddNew).EndNew(If(IsModified, OriginalList.IndexOf(ModifiedList(itemIndex)), itemIndex))

        End Sub

        ''' <summary>
        ''' Finds the index of the specified item by the property specified.
        ''' </summary>
        ''' <param name="propertyName">The name of the property to search on.</param>
        ''' <param name="key">The value of the property to match.</param>
        ''' <remarks>
        ''' Calls <see cref="GetPropertyFromName"/> and potentially <see cref="Find(PropertyDescriptor, Object)"/> if a valid
        ''' <see cref="PropertyDescriptor"/> is returned.
        ''' </remarks>
        Public Function Find(ByVal propertyName As String, ByVal key As Object) As Integer
            Return Find(GetPropertyFromName(propertyName), key)
        End Function

        ''' <summary>
        ''' Finds the index of the specified item by the property specified.
        ''' </summary>
        ''' <param name="property">The <see cref="PropertyDescriptor"/> to search on.</param>
        ''' <param name="key">The value of the property to match.</param>
        Public Function Find(ByVal [property] As PropertyDescriptor, ByVal key As Object) As Integer _
         Implements System.ComponentModel.IBindingList.Find

            If (Not SupportsBinding) Then Return -1

            Return FindCore([property], key)

        End Function

        ''' <summary>
        ''' Core implementation that allows the override of the <see cref="Find(PropertyDescriptor, Object)"/>.
        ''' </summary>
        ''' <param name="prop">The <see cref="PropertyDescriptor"/> to search on.</param>
        ''' <param name="key">The value of the property to match.</param>
        Protected Overridable Function FindCore(ByVal prop As PropertyDescriptor, ByVal key As Object) As Integer
            ' Searches the active list, so the returned index is a view position. The first match
            ' wins, and -1 means no match. An item whose value is Nothing matches only a Nothing key.
            For i = 0 To ActiveList.Count - 1

                If Object.Equals(prop.GetValue(ActiveList(i)), key) Then
                    Return i
                End If

            Next

            Return -1
        End Function

        ''' <summary>
        ''' Gets an appropriate comparer based on the parameters.
        ''' </summary>
        ''' <param name="prop">The property to sort on.</param>
        ''' <param name="direction">The direction of the sort.</param>
        ''' <returns>An <see cref="IComparer(Of T)"/> to compare values of type <typeparamref name="T"/>.</returns>
        ''' <remarks>
        ''' Returns an <see cref="IComparer(Of T)"/> by:
        ''' <list type="number">
        ''' <item>Executing the <see cref="GenerateComparerHandler"/> if one is hooked up and returns a non-<see cref="Nothing"/> value.</item>
        ''' <item>Returning the current <see cref="CustomComparer"/> if one has been set.</item>
        ''' <item>Returning a new 
        ''' <see cref="Data.ObjectComparer(Of T)">RALVELIX.Data.ObjectComparer(Of T)</see> if no <see cref="CustomComparer"/> has been set 
        ''' and no result is set when executing the <see cref="GenerateComparerHandler"/>, or <see cref="Nothing"/> implements the 
        ''' delegate.</item>
        ''' </list> 
        ''' </remarks>
        Protected Function GetComparer(ByVal prop As PropertyDescriptor, ByVal direction As ListSortDirection) _
            As IComparer(Of T)

            ' Resolution order: the handler's comparer if it returns one, then CustomComparer,
            ' then an ObjectComparer on the property. A handler that returns Nothing falls through
            ' to the next choice.
            If GenerateComparerHandler IsNot Nothing Then

                Dim comparer As IComparer(Of T) = GenerateComparerHandler.Invoke(prop.Name, direction)
                If comparer IsNot Nothing Then Return comparer

            End If

            If CustomComparer IsNot Nothing Then
                Return CustomComparer
            Else
                ' Only the ObjectComparer path needs the property, so the null check sits here.
                If prop Is Nothing Then
                    ExceptionHelper.ThrowNullObjectArgumentNullException("prop", GetType(PropertyDescriptor))
                End If
                Return New ObjectComparer(Of T)(prop, direction)
            End If

        End Function

        ''' <summary>
        ''' Returns an enumerator that iterates through the collection.
        ''' </summary>
        ''' <returns>An enumerator of type <typeparamref name="T"/></returns>
        Public Function GetEnumerator() As IEnumerator(Of T) _
         Implements System.Collections.Generic.IEnumerable(Of T).GetEnumerator

            Return ActiveList.GetEnumerator()

        End Function

        ''' <summary>
        ''' Gets the <see cref="PropertyDescriptorCollection"/> that represents the properties on each item used to display the data source, or returns the properties
        ''' associated with the type <typeparamref name="T"/> if the type is an interface.
        ''' </summary>
        Private Function GetItemProperties(ByVal listAccessors() As PropertyDescriptor) As PropertyDescriptorCollection _
         Implements System.ComponentModel.ITypedList.GetItemProperties

            Dim type As Type = GetType(T)
            ' For interface element types, the descriptors are built once and then cached. Shared
            ' fields belong to each closed generic type, so this cache only ever holds the entry
            ' for this T.
            If type.IsInterface Then

                Dim rtrnVal As PropertyDescriptorCollection
                If _InterfacePropertyDescriptors.ContainsKey(type) Then Return _InterfacePropertyDescriptors.Item(type)

                Dim propDescList As New List(Of PropertyDescriptor)
                BuildInterfacePropertyList(propDescList, type)
                rtrnVal = New PropertyDescriptorCollection(propDescList.ToArray, True)
                _InterfacePropertyDescriptors.Add(type, rtrnVal)

                Return rtrnVal

            End If

            ' Otherwise the Windows Forms binding helper supplies the descriptors, including for
            ' nested list accessors.
            Return ListBindingHelper.GetListItemProperties(ActiveList, listAccessors)
        End Function


        Private Function GetListName(ByVal listAccessors() As PropertyDescriptor) As String _
         Implements System.ComponentModel.ITypedList.GetListName

            Return ListBindingHelper.GetListName(ActiveList, listAccessors)

        End Function

        ''' <summary>
        ''' Gets the <see cref="PropertyDescriptor"/> for the property name provided.
        ''' </summary>
        ''' <param name="propertyName">The name of the property.</param>
        ''' <returns>The <see cref="PropertyDescriptor"/> for the provided property.</returns>
        ''' <remarks>
        ''' Raises <see cref="Global.System.ArgumentException">System.ArgumentException</see> if the propertyName does not match 
        ''' a property of the current type.
        ''' </remarks>
        Protected Function GetPropertyFromName(ByVal propertyName As String) As PropertyDescriptor

            If String.IsNullOrEmpty(propertyName) Then
                ExceptionHelper.ThrowCannotBeNullOrEmptyStringArgumentException("propertyName")
            End If

            Dim type As Type = GetType(T)
            Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(type)
            ' Matching ignores case and returns the first property found. If nothing matches, an
            ' ArgumentException is thrown below.
            For i = 0 To props.Count - 1

                Dim prop As PropertyDescriptor = props(i)
                If prop Is Nothing Then Continue For

                If Not prop.Name.Equals(propertyName, StringComparison.OrdinalIgnoreCase) Then Continue For

                Return prop

            Next

            Dim message As String = _
             String.Format(My.Application.Culture, My.Resources.PropertyNotValidForType, propertyName, type.Name)
            Throw New ArgumentException(message, "propertyName")
        End Function

        Private Sub ICollection_CopyTo(ByVal array As System.Array, ByVal index As Integer) _
         Implements System.Collections.ICollection.CopyTo
            ' The array must convert to T(), or this conversion throws InvalidCastException.
            Dim typedArray() As T = CType(array, T())
            CopyTo(typedArray, index)
        End Sub

        <CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1033:InterfaceMethodsShouldBeCallableByChildTypes", Justification:="Explicict implementation.")> _
        Private ReadOnly Property IsSynchronized() As Boolean Implements System.Collections.ICollection.IsSynchronized
            Get
                Return False
            End Get
        End Property

        <CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1033:InterfaceMethodsShouldBeCallableByChildTypes", Justification:="Explicict implementation.")> _
        Private ReadOnly Property SyncRoot() As Object Implements System.Collections.ICollection.SyncRoot
            Get
                ' Locking on SyncRoot locks the source list, the same object that any other code
                ' locking on the source uses.
                Return OriginalList
            End Get
        End Property

        Private Function IEnumerable_GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return CType(Me, IList(Of T)).GetEnumerator
        End Function

        Private Property IList_Item(ByVal index As Integer) As Object Implements System.Collections.IList.Item
            Get
                Return CType(Me, IList(Of T)).Item(index)
            End Get
            Set(ByVal value As Object)
                CType(Me, IList(Of T)).Item(index) = CType(value, T)
            End Set
        End Property

        <CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1033:InterfaceMethodsShouldBeCallableByChildTypes", Justification:="Explicict implementation.")> _
        Private ReadOnly Property IsFixedSize() As Boolean Implements System.Collections.IList.IsFixedSize
            Get
                Return False
            End Get
        End Property

        Private Function System_Collections_IList_Add(ByVal value As Object) As Integer Implements _
            IList.Add
            Add(CType(value, T))
            Return ActiveList.Count - 1
        End Function

        Private Function System_Collections_IList_Contains(ByVal value As Object) As Boolean Implements IList.Contains
            Return Contains(CType(value, T))
        End Function

        Private Function System_Collections_IList_IndexOf(ByVal value As Object) As Integer Implements IList.IndexOf
            Return IndexOf(CType(value, T))
        End Function

        Private Sub System_Collections_IList_Insert(ByVal index As Integer, ByVal value As Object) Implements _
            IList.Insert
            Insert(index, CType(value, T))
        End Sub

        Private Sub System_Collections_IList_Remove(ByVal value As Object) Implements System.Collections.IList.Remove
            Remove(CType(value, T))
        End Sub

        ''' <summary>
        ''' Returns the zero based index of the item specified when found within the active collection.
        ''' </summary>
        ''' <param name="item">The item to find.</param>
        ''' <returns>An integer specifying the zero based index of the item when found.  
        ''' <summary>-1</summary> is returned if the item specified is not found.</returns>
        Public Function IndexOf(ByVal item As T) As Integer Implements _
         IList(Of T).IndexOf

            Return ActiveList.IndexOf(item)

        End Function

        ''' <summary>
        ''' Inserts an item into the collection.
        ''' </summary>
        ''' <param name="index">The zero based index to insert the item before.</param>
        ''' <param name="item">The item to be inserted.</param>
        ''' <remarks>
        ''' Raises <see cref="ListChanged"/>.
        ''' </remarks>
        Public Sub Insert(ByVal index As Integer, ByVal item As T) Implements IList(Of T).Insert

            ' Duplicates are rejected against the whole source, including items hidden by a
            ' filter.
            If OriginalList.Contains(item) Then
                ExceptionHelper.ThrowDuplicateKeyArgumentException("item")
            End If

            ' Unmodified, so index is a source position.
            If Not IsModified Then
                OriginalList.Insert(index, item)
                Return
            End If

            ' Unlike Add, a filtered-out item is added to neither the view nor the source.
            If IsFiltered AndAlso Not MatchesFilter(item) Then
                'Do not perform the operation, return
                Return
            End If

            ' Here index is a view position, and the source gets the item at its end. With
            ' AutoSort, the re-sort below moves the item to its sorted place and raises Reset.
            ModifiedList.Insert(index, item)
            _InitiatedLocally = True
            OriginalList.Add(item)
            _InitiatedLocally = False

            If IsSorted AndAlso AutoSort Then
                ApplySortCore(SortProperty, SortDirection)
            End If

            Dim args As New ListChangedEventArgs(ListChangedType.ItemAdded, ModifiedList.IndexOf(item))
            OnListChanged(args)
        End Sub

        ''' <summary>
        ''' Inserts a collection of items into the collection.
        ''' </summary>
        ''' <param name="index">The zero based index to begin inserting the items at.</param>
        ''' <param name="collection">The collection of items to be inserted.</param>
        Public Sub InsertRange(ByVal index As Integer, ByVal collection As IEnumerable(Of T))
            If collection Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("collection", GetType(IEnumerable(Of T)))
            End If

            For i As Integer = 0 To collection.Count - 1
                ' Each insert goes after the previous one, so the items keep their order.
                Insert(index, collection(i))
                index += 1
            Next
        End Sub

        ''' <summary>
        ''' An unknown property name or an empty value list never matches, so the item is kept. The
        ''' property is looked up by its exact, case-sensitive name.
        ''' </summary>
        Private Shared Function ItemPropertyMatchesCriteria(ByVal item As T, ByVal propertyName As String, ByVal possibleValues As IEnumerable(Of String)) As Boolean
            Dim descriptor As PropertyDescriptor = TypeDescriptor.GetProperties(GetType(T)).Item(propertyName)
            If descriptor Is Nothing Then Return False

            If possibleValues Is Nothing OrElse possibleValues.Count = 0 Then Return False

            ' A Nothing property value compares as an empty string, so an empty entry among the
            ' values removes items whose property is Nothing. The comparison is culture-aware and
            ' case-sensitive.
            Dim value As String = String.Empty
            Dim propertyValue As Object = descriptor.GetValue(item)
            If propertyValue IsNot Nothing Then
                value = propertyValue.ToString()
            End If

            Return possibleValues.Contains(value, StringComparer.CurrentCulture)
        End Function

        Private Function MatchesFilter(ByVal item As T) As Boolean
            ' Without a predicate, the string filter decides as ApplyStringFilter does: an item
            ' passes unless one listed property holds one of its values, and null items pass.
            If FilterPredicate Is Nothing Then Return _StringFilter Is Nothing OrElse item Is Nothing OrElse _
                Not _StringFilter.Properties.Any(Function(name) ItemPropertyMatchesCriteria(item, name, _StringFilter.GetPropertyValues(name)))
            Return FilterPredicate.Invoke(item)
        End Function

        ''' <summary>
        ''' Raises the <see cref="ListChanged"/> event.
        ''' </summary>
        ''' <param name="e">The required event information to assist in the event's execution.</param>
        ''' <remarks>
        ''' Will raise an <see cref="System.ArgumentNullException">System.ArgumentNullException</see> if 
        ''' <paramref name="e">e</paramref> is <see cref="Nothing"/>.
        ''' </remarks>
        Protected Sub OnListChanged(ByVal e As ListChangedEventArgs)
            ' Suppression skips only the notification, while the view still changes. Bound
            ' controls learn of the change only from a later event, such as the Reset raised by
            ' ResetBindings.
            If e Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("e", GetType(ListChangedEventArgs))
            End If

            If Not RaiseListChangedEvents Then Exit Sub

            RaiseEvent ListChanged(Me, e)
        End Sub

        ''' <summary>
        ''' Removes an item from the collection.
        ''' </summary>
        ''' <param name="item">The item to remove.</param>
        ''' <returns>Returns True if the removal was successful, False otherwise.</returns>
        ''' <remarks>
        ''' Raises <see cref="ListChanged"/>.
        ''' </remarks>
        Public Function Remove(ByVal item As T) As Boolean Implements ICollection(Of T).Remove

            ' Unmodified, so the source's own ItemDeleted event reaches bindings through
            ' SourceChanged.
            If Not IsModified Then Return OriginalList.Remove(item)

            ' The view index must be read before removal for the ItemDeleted event.
            Dim index As Integer = ActiveList.IndexOf(item)

            _InitiatedLocally = True
            ModifiedList.Remove(item)
            ' The result reports removal from the source. An item hidden by the filter is still
            ' removed there.
            Dim success As Boolean = OriginalList.Remove(item)
            _InitiatedLocally = False

            Dim args As New ListChangedEventArgs(ListChangedType.ItemDeleted, index)
            OnListChanged(args)
            Return success
        End Function

        ''' <summary>
        ''' Removes the item at the specified index in the collection.
        ''' </summary>
        ''' <param name="index">The zero based index of the item to be removed.</param>
        ''' <remarks>
        ''' Raises <see cref="ListChanged"/>.
        ''' </remarks>
        Public Sub RemoveAt(ByVal index As Integer) Implements IList(Of T).RemoveAt

            If (Not IsModified) Then
                OriginalList.RemoveAt(index)
                Return
            End If

            ' When modified, index is a view position. The item is fetched first because the
            ' source is searched by value and loses its first equal entry.
            Dim item As T = ModifiedList(index)

            _InitiatedLocally = True
            OriginalList.Remove(item)
            _InitiatedLocally = False

            ModifiedList.RemoveAt(index)

            OnListChanged(New ListChangedEventArgs(ListChangedType.ItemDeleted, index))
        End Sub

        Private Sub IList_RemoveAt(ByVal index As Integer) Implements IList.RemoveAt
            RemoveAt(index)
        End Sub

        ''' <summary>
        ''' Removes the filter and raises the appropriate events to synchronize bindings.
        ''' </summary>
        ''' <remarks>
        ''' Does nothing if no filteres are currently applied.
        ''' </remarks>
        Public Sub RemoveFilter() Implements System.ComponentModel.IBindingListView.RemoveFilter
            RemoveFilterCore()
        End Sub

        ''' <summary>
        ''' Core implementation that allows the override of the <see cref="RemoveFilter"/>.
        ''' </summary>
        ''' <remarks>
        ''' Raises <see cref="ListChanged"/>.
        ''' </remarks>
        Protected Overridable Sub RemoveFilterCore()

            If Not IsFiltered Then 'This operation causes nothing.
                Return
            End If

            'Turn off filtered flag.
            Filter = String.Empty
            ' The flag is cleared before re-sorting, so ApplySortCore copies the whole source
            ' instead of filtering again.
            _Filtered = False

            ' If no sort remains, IsModified becomes false and the emptied view is no longer read.
            ModifiedList.Clear()

            If IsSorted Then
                ApplySortCore(SortProperty, SortDirection)
            Else
                OnListChanged(New ListChangedEventArgs(ListChangedType.Reset, 0))
            End If

        End Sub

        Public Sub RemoveIndex( _
          ByVal [property] As PropertyDescriptor) _
          Implements System.ComponentModel.IBindingList.RemoveIndex

            If Not SupportsBinding Then Return

            CType(OriginalList, IBindingList).RemoveIndex([property])

        End Sub

        ''' <summary>
        ''' Removes the sort and raises the appropriate events to synchronize bindings.
        ''' </summary>
        Public Sub RemoveSort() Implements System.ComponentModel.IBindingListView.RemoveSort
            RemoveSortCore()
        End Sub

        ''' <summary>
        ''' Core implementation that allows the override of the <see cref="RemoveSort"/>.
        ''' </summary>
        ''' <remarks>
        ''' Raises <see cref="ListChanged"/>.
        ''' </remarks>
        Protected Overridable Sub RemoveSortCore()

            ' The view is emptied first. With no filter left, IsModified becomes false and the
            ' source is used directly.
            ModifiedList.Clear()

            _SortProperty = Nothing
            _SortDirection = ListSortDirection.Ascending
            ' Cleared before ApplyFilterCore, so that method raises Reset itself instead of
            ' sorting again.
            _Sorted = False

            If IsFiltered Then
                ApplyFilterCore()
            Else
                OnListChanged(New ListChangedEventArgs(ListChangedType.Reset, 0))
            End If

        End Sub



        Public Sub ResetBindings(ByVal metadataChanged As Boolean)
            If metadataChanged Then
                OnListChanged(New ListChangedEventArgs(ListChangedType.PropertyDescriptorChanged, DirectCast(Nothing, PropertyDescriptor)))
            End If

            ' A Reset with index -1 tells bindings that the whole list changed.
            OnListChanged(New ListChangedEventArgs(ListChangedType.Reset, -1))
        End Sub

        ''' <summary>
        ''' Resets an item in the list.
        ''' </summary>
        ''' <param name="item">The item to reset.</param>
        ''' <remarks>
        ''' Raises <see cref="ListChanged"/>.
        ''' </remarks>
        Public Sub ResetItem(ByVal item As T)
            ' An item not in the active list gives index -1, which is still raised as ItemChanged.
            Dim index As Integer = ActiveList.IndexOf(item)
            ResetItem(index)
        End Sub

        ''' <summary>
        ''' Resets an item in the list.
        ''' </summary>
        ''' <param name="itemIndex">The zero based index of the item to be reset.</param>
        ''' <remarks>
        ''' Raises <see cref="ListChanged"/>.
        ''' </remarks>
        Public Sub ResetItem(ByVal itemIndex As Integer)
            OnListChanged(New ListChangedEventArgs(ListChangedType.ItemChanged, itemIndex))
        End Sub

        ''' <summary>
        ''' Reflects changes from the underlying <see cref="OriginalList">list</see>.
        ''' </summary>
        ''' <remarks>
        ''' Simply passes along all events received from the underlying <see cref="OriginalList">list</see>
        ''' unless a sort or <see cref="Filter">filter</see> has been applied
        ''' and <see cref="AutoSort"/> is set to True.
        ''' Then simply reapplies the existing <see cref="Filter">filter</see> and <see cref="SortDirection">sort</see>,
        ''' and a view that is only filtered stays unsorted.
        ''' </remarks>
        Private Sub SourceChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs)
            ' Changes made by this class are already in the view and announced by the caller, so
            ' the source's own notification for them is dropped here.
            If _InitiatedLocally Then Exit Sub

            ' With no sort or filter the view is the source list, so the source's event and its
            ' indexes can be passed on unchanged.
            If Not IsModified Then
                OnListChanged(e)
                Exit Sub
            End If

            Select Case e.ListChangedType
                Case ListChangedType.ItemAdded
                    ' The added item is read by its source index before anything rebuilds the
                    ' view.
                    Dim item As T = OriginalList(e.NewIndex)

                    ' With AutoSort the whole view is rebuilt from the source. The rebuild
                    ' re-filters when a filter is set, sorts only a sorted view, and raises a
                    ' single Reset in place of ItemAdded.
                    If AutoSort Then
                        If IsSorted Then ApplySortCore(SortProperty, SortDirection) Else ApplyFilterCore()
                        Exit Sub
                    End If

                    ' Without AutoSort, a matching item is appended to the end of the view even
                    ' when the view is sorted.
                    If IsFiltered AndAlso Not MatchesFilter(item) Then
                        Exit Sub
                    End If

                    ModifiedList.Add(item)

                    OnListChanged(New ListChangedEventArgs(ListChangedType.ItemAdded, ModifiedList.Count - 1))

                Case ListChangedType.ItemChanged

                    ' Same rebuild as for additions, because a changed value may move the item or
                    ' change whether it passes the filter.
                    If AutoSort Then
                        If IsSorted Then ApplySortCore(SortProperty, SortDirection) Else ApplyFilterCore()
                        Exit Sub
                    End If

                    Dim item As T = OriginalList(e.NewIndex)
                    Dim matches As Boolean = MatchesFilter(item)
                    ' There are four cases. An item in the view that still passes is reported as
                    ' ItemChanged. One that passes but is absent is appended and reported as
                    ' ItemAdded. One that is absent and fails is ignored. One that is present but
                    ' now fails is removed and reported as ItemDeleted.
                    Dim containedWithin As Boolean = ModifiedList.Contains(item)

                    If Not matches AndAlso Not containedWithin Then
                        'Return because this item cannot exist within the collection.
                        Exit Sub
                    End If

                    ' The source index is turned into the item's view position.
                    Dim index As Integer = ModifiedList.IndexOf(item)
                    Dim ltc As ListChangedType = e.ListChangedType

                    If matches And Not containedWithin Then
                        ModifiedList.Add(item)
                        index = ModifiedList.Count - 1
                        ltc = ListChangedType.ItemAdded
                    ElseIf Not matches And containedWithin Then
                        ' The view index is taken before removal so the ItemDeleted event points
                        ' to where the item was.
                        index = ModifiedList.IndexOf(item)
                        ModifiedList.Remove(item)
                        ltc = ListChangedType.ItemDeleted
                    End If

                    Dim args As New ListChangedEventArgs(ltc, index, e.PropertyDescriptor)
                    OnListChanged(args)

                    'Do nothing else in all other cases because the change has occured within the filtered
                    'set of data, and no data has been modified that could affect the "contained within" state
                    'of the item within the filtered set of data.

                Case ListChangedType.Reset

                    ' A source reset can change any item, so the view is rebuilt from the source
                    ' and a Reset is raised whether or not AutoSort is on. Only a sorted view is
                    ' sorted again, and a view that is only filtered is filtered again.
                    If IsSorted Then ApplySortCore(SortProperty, SortDirection) Else ApplyFilterCore()

                Case Else

                    ' Other change types, such as deletes and moves, update the view only when
                    ' AutoSort is on.
                    If AutoSort Then
                        If IsSorted Then ApplySortCore(SortProperty, SortDirection) Else ApplyFilterCore()
                    End If

            End Select

        End Sub

        ''' <summary>
        ''' Creates a new array from the <see cref="ListChoice.SortedList">sorted</see> list.
        ''' </summary>
        ''' <returns>A <typeparamref name="T"/> array.</returns>
        ''' <remarks>
        ''' Calls <see cref="ToArray(ListChoice)"/> passing <see cref="ListChoice.SortedList"/> 
        ''' as the <see cref="ListChoice"/> parameter.
        ''' </remarks>
        Public Function ToArray() As T()
            Return ToArray(ListChoice.SortedList)
        End Function

        ''' <summary>
        ''' Creates a new array from the specified list.
        ''' </summary>
        ''' <param name="list">List choice to convert.</param>
        ''' <returns>A <typeparamref name="T"/> array.</returns>
        Public Function ToArray(ByVal list As ListChoice) As T()
            ' Unmodified, the view and the source are the same, so either choice returns the
            ' source items.
            If list = ListChoice.OriginalList OrElse Not IsModified Then
                Return OriginalList.ToArray
            End If

            Return ModifiedList.ToArray
        End Function

#End Region

#Region " Custom Properties and Methods "

        ''' <summary>
        ''' Gets the active list based on whether the List is modified or not.
        ''' </summary>
        ''' <returns>Returns <see cref="ModifiedList"/> or <see cref="OriginalList"/>.</returns>
        ''' <remarks>
        ''' If either a filter and/or a sort is applied, only the sorted or filtered list will be acted upon.
        ''' </remarks>
        Protected ReadOnly Property ActiveList() As IList(Of T)
            Get
                ' Reads, counts, searches and enumeration all go through this list.
                If IsModified Then Return ModifiedList
                Return OriginalList
            End Get
        End Property

        Public ReadOnly Property AllowEdit() As Boolean _
         Implements System.ComponentModel.IBindingList.AllowEdit
            Get
                If (Not SupportsBinding) Then Return False

                Return CType(OriginalList, IBindingList).AllowEdit
            End Get
        End Property

        ''' <summary>
        ''' Gets a value indicating whether the addition of new items to the collection is allowed.
        ''' </summary>
        ''' <returns>True if new items can be added; False otherwise.</returns>
        Public ReadOnly Property AllowNew() As Boolean _
         Implements System.ComponentModel.IBindingList.AllowNew
            Get
                If (Not SupportsBinding) Then Return False

                Return CType(OriginalList, IBindingList).AllowNew
            End Get
        End Property

        ''' <summary>
        ''' Gets or sets a value indicating whether new items should be inserted based on sort order or not.
        ''' </summary>
        ''' <returns>True if the insertion of new items is sorted, False otherwise.</returns>
        ''' <remarks>
        ''' If True, will automatically sort all new items without regard as to how the underlying collection
        ''' sorts items, even while the underlying collection is filtered or sorted.  Otherwise, new items are added normally to the end of 
        ''' the collection.
        ''' </remarks>
        Public Overridable Property AutoSort() As Boolean
            Get
                Return _AutoSort
            End Get
            Set(ByVal value As Boolean)
                _AutoSort = value
            End Set
        End Property

        Public ReadOnly Property AllowRemove() As Boolean _
         Implements System.ComponentModel.IBindingList.AllowRemove
            Get
                If (Not SupportsBinding) Then Return False

                Return CType(OriginalList, IBindingList).AllowRemove
            End Get
        End Property

        ''' <summary>
        ''' Gets the number of elements actually contained in the collection.
        ''' </summary>
        ''' <remarks>
        ''' Returns the number of elements from <see cref="ActiveList"/>.
        ''' </remarks>
        Public ReadOnly Property Count() As Integer Implements System.Collections.ICollection.Count, _
                                                               System.Collections.Generic.ICollection(Of T).Count
            Get
                Return ActiveList.Count
            End Get
        End Property

        ''' <summary>
        ''' Gets or sets the comparer to be used in sorting the list.
        ''' </summary>
        Protected Overridable Property CustomComparer() As IComparer(Of T)
            Get
                Return _CustomComparer
            End Get
            Set(ByVal value As IComparer(Of T))
                _CustomComparer = value
            End Set
        End Property

        ''' <summary>
        ''' Gets the property to sort on when no property has been specified.
        ''' </summary>
        ''' <returns>The default property descriptor for type <typeparamref name="T"/></returns>
        Protected Overridable ReadOnly Property DefaultSortProperty() As PropertyDescriptor
            Get
                ' Sorting without a chosen property falls back to T's default property, then to
                ' its first property. If T has no properties, this throws.
                If _DefaultSortProperty IsNot Nothing Then
                    Return _DefaultSortProperty
                End If

                Return _PropertyDescriptors(0)
            End Get
        End Property

        ''' <summary>
        ''' Gets an empty string or a string encoded as a filter to be applied to the IBindingListView.
        ''' </summary>
        ''' <returns>A filter formatted in the way which required by the IBindingListView's underlying data source
        ''' or an empty string.</returns>
        ''' <remarks>
        ''' When setting the property, the original list will filtered and <see cref="ListChanged"/> is raised.
        ''' </remarks>
        Public Property Filter() As String Implements System.ComponentModel.IBindingListView.Filter
            Get
                If (_StringFilter Is Nothing) Then Return String.Empty
                Return _StringFilter.ToString()
            End Get
            Set(ByVal value As String)
                ' Nothing is treated as an empty filter.
                If (value Is Nothing) Then
                    value = String.Empty
                End If

                ' Setting the same text again does nothing and raises no event.
                If (value.Equals(Filter, StringComparison.CurrentCulture)) Then
                    Exit Property
                End If

                ' A string filter replaces any predicate, because ApplyFilterCore uses a predicate
                ' in preference to the string filter.
                _FilterPredicate = Nothing
                _StringFilter = New StringFilter(value)
                ApplyFilterCore()
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets an optional predicate applied as a filter.
        ''' </summary>
        ''' <value>Optional predicate applied as a filter.</value>
        Public Overridable Property FilterPredicate() As Predicate(Of T)
            Get
                Return _FilterPredicate
            End Get
            Set(ByVal value As Predicate(Of T))
                ' Assigning the same delegate does nothing. Setting a predicate keeps the string
                ' filter, which is ignored while a predicate is set, and setting Nothing falls
                ' back to it.
                If value Is FilterPredicate Then Exit Property

                _FilterPredicate = value

                ApplyFilterCore()
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets a method that generates an <see cref="IComparer(Of T)"/> for the purpose of sorting.
        ''' </summary>
        ''' <remarks>Use to create a derivative comparer to utilize a property path for sorting.</remarks>
        Public Property GenerateComparerHandler() As GenerateComparerHandler(Of T)
            Get
                Return _GenerateComparerHandler
            End Get
            Set(ByVal value As GenerateComparerHandler(Of T))
                _GenerateComparerHandler = value
            End Set
        End Property

        ''' <summary>
        ''' Gets a value indicating whether the collection is filtered using a filter property defined by the <see cref="Filter"/> property.
        ''' </summary>
        ''' <returns>True if the collection is filtered by a filter property defined by the <see cref="Filter"/> property.
        ''' False if the collection is not filtered.</returns>
        Public Overridable ReadOnly Property IsFiltered() As Boolean
            Get
                Return _Filtered
            End Get
        End Property

        ''' <summary>
        ''' Gets a value indicating whether the collection is read-only.
        ''' </summary>
        ''' <returns>True if the underlying collection is read-only; False otherwise.</returns>
        Public ReadOnly Property IsReadOnly() As Boolean Implements _
         System.Collections.IList.IsReadOnly, _
         System.Collections.Generic.ICollection(Of T).IsReadOnly

            Get
                Return OriginalList.IsReadOnly
            End Get
        End Property

        ''' <summary>
        ''' Gets a value indicating whether the collection contains items which are sorted.
        ''' </summary>
        ''' <returns>True if the collection is sorted; False otherwise.</returns>
        Public ReadOnly Property IsSorted() As Boolean Implements System.ComponentModel.IBindingList.IsSorted

            Get
                Return _Sorted
            End Get
        End Property

        ''' <summary>
        ''' Gets or sets the item at the specified index.
        ''' </summary>
        ''' <param name="index">The zero based index of the element to get or set.</param>
        ''' <value>A <typeparamref name="T">type T</typeparamref></value>
        ''' <returns>The element at the specified index.</returns>
        Default Public Property Item(ByVal index As Integer) As T Implements IList(Of T).Item

            Get
                Return ActiveList(index)
            End Get
            Set(ByVal value As T)
                ' A sorted or filtered view replaces the item in the source too, as Remove does, so
                ' the next sort or filter keeps the new item.
                If IsModified Then
                    _InitiatedLocally = True
                    OriginalList(OriginalList.IndexOf(ActiveList(index))) = value
                    _InitiatedLocally = False
                End If
                ActiveList(index) = value
            End Set

        End Property

        ''' <summary>
        ''' Gets the list that reflects current sorting, filtering and/or both.
        ''' </summary>
        ''' <returns>Returns an <see cref="IList(Of T)">IList(Of T)</see>.
        ''' </returns>
        Protected ReadOnly Property ModifiedList() As IList(Of T)
            Get
                Return _ModifiedList
            End Get
        End Property

        ''' <summary>
        ''' Gets the original collection that serves as the back store for the 
        ''' <see cref="RalvelixBindingListView(Of T)">RalvelixBindingListView(Of T)</see>.
        ''' </summary>
        ''' <value>An <see cref="IList(Of T)">IList(Of T)</see>.</value>
        ''' <returns>The collection that serves as the back store for the
        ''' <see cref="RalvelixBindingListView(Of T)">RalvelixBindingListView(Of T)</see>.</returns>
        ''' <remarks>
        ''' This property is available for reference only.  Changes to any of the values within this collection
        ''' may cause <see cref="RalvelixBindingListView(Of T)">RalvelixBindingListView(Of T)</see> to become out of sync with this collection,
        ''' especially if a filter and/or sort has been applied.
        ''' All bindings should be done against the <see cref="RalvelixBindingListView(Of T)">RalvelixBindingListView(Of T)</see>
        ''' instead of the source collection for this reason.
        ''' </remarks>
        <System.ComponentModel.EditorBrowsable(EditorBrowsableState.Advanced)> _
        Public ReadOnly Property OriginalList() As IList(Of T)
            Get
                Return _OriginalList
            End Get
        End Property

        ''' <summary>
        ''' Gets or sets a value indicating whether the list should raise ListChanged events
        ''' as internal property values are changing.  This is normally included in the public 
        ''' interface used by CSLA.
        ''' </summary>
        ''' <returns>True if events can be raised, False if the list is suspended from raising events.</returns>
        <System.ComponentModel.DefaultValueAttribute(True), System.ComponentModel.BrowsableAttribute(False)> _
        Public Overridable Property RaiseListChangedEvents() As Boolean Implements IRalvelixBindingListView.RaiseListChangedEvents
            Get
                Return _RaiseListChangedEvents
            End Get
            Set(ByVal value As Boolean)
                _RaiseListChangedEvents = value
            End Set
        End Property

        Public ReadOnly Property SortDescriptions() As ListSortDescriptionCollection _
         Implements System.ComponentModel.IBindingListView.SortDescriptions
            Get
                ' No code here adds to this collection. The current sort is held in SortProperty
                ' and SortDirection.
                Return _SortDescriptions
            End Get
        End Property

        Public ReadOnly Property SortDirection() As ListSortDirection Implements System.ComponentModel.IBindingList.SortDirection
            Get
                Return _SortDirection
            End Get
        End Property

        Public ReadOnly Property SortProperty() As PropertyDescriptor Implements System.ComponentModel.IBindingList.SortProperty
            Get
                ' With no chosen sort property, DefaultSortProperty is used, so sorts triggered by
                ' source changes still have a key.
                If (_SortProperty IsNot Nothing) Then
                    Return _SortProperty
                End If

                Return DefaultSortProperty
            End Get
        End Property

        ''' <summary>
        ''' Gets a value indicating whether advanced sorting is supported.
        ''' </summary>
        ''' <returns>Returns False.</returns>
        Public ReadOnly Property SupportsAdvancedSorting() As Boolean Implements System.ComponentModel.IBindingListView.SupportsAdvancedSorting
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Gets a value specifying whether the underlying source collection supports being notified of changes
        ''' via binding.
        ''' </summary>
        Protected Overridable ReadOnly Property SupportsBinding() As Boolean
            Get
                Return _SupportsBinding
            End Get
        End Property

        ''' <summary>
        ''' Gets a value specifying whether the underlying source collection supports cancelation via the <see cref="ICancelAddNew"/> interface.
        ''' </summary>
        ''' <returns>Returns True only if the underlying source collection supports <see cref="ICancelAddNew"/>, otherwise False is returned.</returns>
        Protected Overridable ReadOnly Property SupportsCancellation() As Boolean
            Get
                Return _SupportsCancelation
            End Get
        End Property

        ''' <summary>
        ''' Indicates that this collection supports change notifications.
        ''' </summary>
        Public ReadOnly Property SupportsChangeNotification() As Boolean _
         Implements System.ComponentModel.IBindingList.SupportsChangeNotification
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Gets a value indicating whether list items may be filtered.
        ''' </summary>
        ''' <returns>Returns True.</returns>
        Public ReadOnly Property SupportsFiltering() As Boolean Implements System.ComponentModel.IBindingListView.SupportsFiltering
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Gets a value specifying whether the underlying source collection supports searching.
        ''' </summary>
        ''' <returns>Returns True only if the underlying source collection supports searching,
        ''' otherwise returns False.</returns>
        Public ReadOnly Property SupportsSearching() As Boolean Implements System.ComponentModel.IBindingList.SupportsSearching
            Get
                If (Not SupportsBinding) Then Return False

                Return CType(OriginalList, IBindingList).SupportsSearching
            End Get
        End Property

        ''' <summary>
        ''' Gets a value indicating whether the list can be sorted.
        ''' </summary>
        ''' <returns>Returns True.</returns>
        Public ReadOnly Property SupportsSorting() As Boolean Implements System.ComponentModel.IBindingList.SupportsSorting
            Get
                Return True
            End Get
        End Property

#End Region

    End Class
End Namespace
