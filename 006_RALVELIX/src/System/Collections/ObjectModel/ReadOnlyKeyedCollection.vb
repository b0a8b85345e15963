Imports RALVELIX.Common
Imports System.Collections.Generic
Imports System.Collections.ObjectModel
Imports System.Diagnostics.CodeAnalysis
Imports System.Runtime.InteropServices

Namespace System.Collections.ObjectModel
    ''' <summary>
    ''' Provides the abstract base class for a read-only collection 
    ''' of items whose keys are embedded in the items themselves.
    ''' </summary>
    ''' <typeparam name="TKey">The type of keys in the collection.</typeparam>
    ''' <typeparam name="TItem">The type of items in the collection.</typeparam>
    <Serializable()> _
    <DebuggerTypeProxy(GetType(RALVELIX.Common.RalvelixKeyedCollectionDebugView(Of ,))), _
    DebuggerDisplay("Count = {Count}")> _
    <Obsolete("Unused class.")> _
    <ComVisible(False)> _
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
    Public MustInherit Class ReadOnlyKeyedCollection(Of TKey, TItem)
        Inherits ReadOnlyCollection(Of TItem)


        ''' <summary>
        ''' When implemented in a derived class, extracts the key from the 
        ''' specified element.
        ''' </summary>
        ''' <param name="item">The element from which to extract the key.
        ''' </param>
        ''' <returns>Returns the key for the given item.</returns>
        Protected MustOverride Function GetKeyForItem(ByVal item As TItem) As TKey

        ''' <summary>
        ''' Items live in the wrapped list. Keys are found by a linear scan until m_KeyCount reaches
        ''' the threshold, and through a Dictionary after that. Items whose key is Nothing are
        ''' stored but never indexed.
        ''' </summary>
        Protected Sub New(ByVal list As IList(Of TItem))
            Me.New(list, Nothing)
        End Sub

        <SuppressMessage("Microsoft.Design", "CA1002:DoNotExposeGenericLists", _
            Justification:="Inherited behavior")> _
        Protected Sub New(ByVal list As IList(Of TItem), ByVal comparer As IEqualityComparer(Of TKey))
            ' A threshold of 0 builds the dictionary on the first keyed add.
            Me.New(list, comparer, 0)
        End Sub

        ''' <summary>
        ''' Constructor.
        ''' </summary>
        ''' <param name="list">
        ''' The list that stores the items in the collection.Note that the list is 
        ''' not copied, it is used as the backing store for the collection.
        ''' </param>
        ''' <param name="comparer">
        ''' Determines whether two keys are equal and generates hash 
        ''' codes.
        ''' </param>
        ''' <param name="dictionaryCreationThreshold">The number of
        ''' elements after which the class creates a dictionary of keys to 
        ''' items for optimized lookup.</param>
        <SuppressMessage("Microsoft.Design", "CA1002:DoNotExposeGenericLists", _
            Justification:="Inherited behavior")> _
        Protected Sub New(ByVal list As IList(Of TItem), ByVal comparer As IEqualityComparer(Of TKey), _
          ByVal dictionaryCreationThreshold As Integer)
            ' The list is wrapped, not copied; items already in it are not counted in m_KeyCount
            ' and are indexed only when the dictionary is built.
            MyBase.New(list)

            If (comparer Is Nothing) Then
                comparer = EqualityComparer(Of TKey).Default
            End If

            ' -1 is mapped to Int32.MaxValue, so the threshold is effectively never reached and
            ' lookups stay linear.
            If dictionaryCreationThreshold = -1 Then
                dictionaryCreationThreshold = Int32.MaxValue
            End If

            ' Only values below -1 reach the error helper, since -1 has already been mapped above.
            If dictionaryCreationThreshold < -1 Then
                ExceptionHelper.ThrowCannotBeNegativeArgumentOutOfRangeException("dictionaryCreationThreshold")
            End If

            m_Comparer = comparer
            m_Threshold = dictionaryCreationThreshold
        End Sub


        ''' <summary>
        ''' Adds an element to the item collection.  This method is protected
        ''' such that classes inheriting from this class can make it publicly
        ''' visible.
        ''' </summary>
        ''' <param name="item">The element to be added to the list.</param>
        Protected Friend Sub Add(ByVal item As TItem)
            ' Adds at the end; a subclass override of InsertItem applies to Add as well.
            Me.InsertItem(Me.Count, item)
        End Sub

        ''' <summary>
        ''' Adds a key to the dictionary, and increments the key count.
        ''' </summary>
        ''' <param name="key">
        ''' The key to add.
        ''' </param>
        ''' <param name="item">
        ''' The actual item that correnponds to the key.
        ''' </param>
        ''' <remarks>
        ''' Does not perform any error checking.
        ''' </remarks>
        Private Sub AddKey(ByVal key As TKey, ByVal item As TItem)
            ' Once the dictionary exists, Dictionary.Add throws on a duplicate key and m_KeyCount
            ' is no longer updated.
            If Me.Dictionary IsNot Nothing Then
                Me.Dictionary.Add(key, item)

            ElseIf Me.m_KeyCount = Me.m_Threshold Then
                ' Worked example with a threshold of 2: the first two keys only raise m_KeyCount
                ' to 2, and the third add builds the dictionary from the items already in the list
                ' before adding its own key.
                Me.CreateDictionary()
                Me.Dictionary.Add(key, item)

            Else
                ' Below the threshold, duplicates are found by a linear scan through Contains,
                ' using Comparer.
                If Me.Contains(key) Then
                    ExceptionHelper.ThrowDuplicateKeyArgumentException("key")
                End If

                Me.m_KeyCount += 1
            End If
        End Sub

        ''' <summary>
        ''' Replaces the key of a specified item with the specified item in 
        ''' the lookup dictionary of the ReadOnlyKeyedCollection(Of TKey, TItem).
        ''' </summary>
        ''' <param name="item">The item whose key will be replaced.</param>
        ''' <param name="newKey">The new key to be associated with the item.</param>
        ''' <remarks>
        ''' This method is not thread-safe.
        ''' </remarks>
        Protected Sub ChangeItemKey(ByVal item As TItem, ByVal newKey As TKey)
            If Me.ContainsItem(item) = False Then
                ExceptionHelper.ThrowItemNotInCollectionArgumentException("item")
            End If

            ' The old key is read from the item now, so this must be called before the item's
            ' embedded key is changed; otherwise both keys compare equal and nothing is updated.
            Dim oldKey As TKey = Me.GetKeyForItem(item)

            If Me.Comparer.Equals(oldKey, newKey) = False Then

                ' The new key is added before the old one is removed, so a duplicate new key fails
                ' while the old key is still indexed.
                If newKey IsNot Nothing Then
                    Me.AddKey(newKey, item)
                End If

                If oldKey IsNot Nothing Then
                    Me.RemoveKey(oldKey)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Exposes the ClearItems method to inheritors.
        ''' </summary>
        Protected Friend Sub Clear()
            Me.ClearItems()
        End Sub

        ''' <summary>
        ''' Once created, the dictionary is emptied but kept, so later adds keep using it;
        ''' m_KeyCount is reset for the linear path.
        ''' </summary>
        Protected Overridable Sub ClearItems()
            Me.Items.Clear()

            If Me.Dictionary IsNot Nothing Then
                Me.Dictionary.Clear()
            End If

            Me.m_KeyCount = 0
        End Sub

        ''' <summary>
        ''' Determines whether the collection contains an element with the 
        ''' given key.
        ''' </summary>
        ''' <param name="key">The key to locate.</param>
        ''' <returns>
        ''' True if the collection contains an element with the key; 
        ''' otherwise, False.
        ''' </returns>
        Public Function Contains(ByVal key As TKey) As Boolean
            If key Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException( _
                    "key", GetType(TKey))
            End If

            ' The dictionary was built with Comparer and the scan below uses the same comparer, so
            ' both paths agree on key equality.
            If Me.Dictionary IsNot Nothing Then
                Return Me.Dictionary.ContainsKey(key)

            ElseIf key IsNot Nothing AndAlso Me.Count > 0 Then
                For i As Integer = 0 To Me.Count - 1
                    If Me.Comparer.Equals(Me.GetKeyForItem(MyBase.Item(i)), key) Then
                        Return True
                    End If
                Next
            End If

            Return False
        End Function

        ''' <summary>
        ''' Determines whether the collection contains an element that is
        ''' equal to the given item.
        ''' </summary>
        ''' <returns>
        ''' True if the collection contains the given item; False, otherwise.
        ''' </returns>
        Private Function ContainsItem(ByVal item As TItem) As Boolean
            Dim key As TKey = Me.GetKeyForItem(item)

            ' With no dictionary, or for an item with no key, the test falls back to the list's
            ' own equality for TItem.
            If Me.Dictionary Is Nothing OrElse key Is Nothing Then
                Return Me.Items.Contains(item)
            End If

            Dim itemInDict As TItem = Nothing

            ' With a dictionary, the item counts as present only if the entry stored under its key
            ' is equal to it, not just stored under the same key.
            Return Me.Dictionary.TryGetValue(key, itemInDict) AndAlso _
                EqualityComparer(Of TItem).Default.Equals(itemInDict, item)
        End Function

        Private Sub CreateDictionary()
            ' Built with the collection's Comparer so lookups match the linear scans; a duplicate
            ' key among existing items makes Add throw here.
            Me.m_Dictionary = New System.Collections.Generic.Dictionary(Of TKey, TItem)(Me.Comparer)

            Dim key As TKey
            For Each item As TItem In Me.Items
                key = Me.GetKeyForItem(item)

                ' Items with a Nothing key are left out of the index.
                If key IsNot Nothing Then
                    Me.Dictionary.Add(key, item)
                End If
            Next
        End Sub

        Protected Overridable Sub InsertItem(ByVal index As Integer, ByVal item As TItem)
            Dim key As TKey = Me.GetKeyForItem(item)

            ' The key is registered before the list changes, so a duplicate key leaves the list
            ' untouched, and CreateDictionary does not pick up the new item twice.
            If key IsNot Nothing Then
                Me.AddKey(key, item)
            End If

            Me.Items.Insert(index, item)
        End Sub

        ''' <summary>
        ''' Provides a means for callers to expose the RemoveItem method
        ''' to the public.
        ''' </summary>
        ''' <param name="key"> 
        ''' The key of the element to remove.
        ''' </param>
        ''' <returns>
        ''' True if the item was successfully removed from the collection, 
        ''' otherwise false.  This method also returns false if the 
        ''' given key is not found in the collection.
        ''' </returns>
        Protected Friend Function Remove(ByVal key As TKey) As Boolean
            If key Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("key", GetType(TKey))
            End If

            If Me.Dictionary IsNot Nothing Then
                ' Looks up the stored item and removes it through the item overload.
                Return Me.Dictionary.ContainsKey(key) AndAlso _
                    Me.Remove(Me.Dictionary(key))

            Else
                For i As Integer = 0 To Me.Items.Count - 1
                    If Me.Comparer.Equals(Me.GetKeyForItem(Me.Items(i)), key) Then
                        Me.RemoveItem(Me.Items(i))
                        Return True
                    End If
                Next

                Return False
            End If
        End Function

        ''' <summary>
        ''' Provides a means for callers to expose the RemoveItem method
        ''' to the public.
        ''' </summary>
        ''' <param name="item"> 
        ''' The item to remove.
        ''' </param>
        ''' <returns>
        ''' True if the item was successfully removed from the collection, 
        ''' otherwise false.  This method also returns false if the 
        ''' given key is not found in the collection.
        ''' </returns>
        Protected Friend Function Remove(ByVal item As TItem) As Boolean
            If item Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("item", GetType(TItem))
            End If

            If Me.Count = 0 Then
                Return False
            End If

            For i As Integer = 0 To Me.Items.Count - 1
                ' Matches by the element's own Equals, and only the first match is removed.
                If Me.Items(i).Equals(item) Then
                    Me.RemoveItem(MyBase.Item(i))
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' Removes an item from the underlying item list, doing the 
        ''' necessary work to remove the corresponding key from the 
        ''' dictionary.
        ''' </summary>
        ''' <param name="item">The item to remove from the collection.</param>
        Protected Overridable Sub RemoveItem(ByVal item As TItem)
            Dim key As TKey = Me.GetKeyForItem(item)

            ' The key is dropped before the item, the reverse of the order in InsertItem.
            If key IsNot Nothing Then
                Me.RemoveKey(key)
            End If

            Me.Items.Remove(item)
        End Sub

        ''' <summary>
        ''' Removes the key from the dictionary, and decrements the
        ''' key count.
        ''' </summary>
        ''' <param name="key">
        ''' The key to be removed.
        ''' </param>
        ''' <remarks>
        ''' Does not perform any error checking.
        ''' </remarks>
        Private Sub RemoveKey(ByVal key As TKey)
            If Me.Dictionary IsNot Nothing Then
                Me.Dictionary.Remove(key)

            Else
                ' Without a dictionary only this counter tracks keys, so it must fall with each
                ' removal for the threshold test in AddKey to stay accurate.
                Me.m_KeyCount -= 1
            End If
        End Sub

        ''' <summary>
        ''' Gets the generic equality comparer that is used to determine 
        ''' equality of keys for the collection.
        ''' </summary>
        ''' <value>
        ''' The <see cref="System.Collections.Generic.IEqualityComparer" /> 
        ''' that is used to determine equality of keys for the collection.
        ''' </value>
        Public ReadOnly Property Comparer() As IEqualityComparer(Of TKey)
            Get
                Return Me.m_Comparer
            End Get
        End Property

        ''' <summary>
        ''' The dictionary in which the items are indexed by key.
        ''' </summary>
        ''' <value>
        ''' An <see cref="System.Collections.Generic.IDictionary(Of TKey, TItem)" />, 
        ''' the collection of items as objects indexed by keys.
        ''' </value>
        Protected ReadOnly Property Dictionary() _
            As IDictionary(Of TKey, TItem)
            Get
                Return Me.m_Dictionary
            End Get
        End Property

        ''' <summary>
        ''' Gets the item in the ReadOnlyKeyedCollection(Of TKey, TItem) with 
        ''' the specified key.
        ''' </summary>
        ''' <param name="key">The key of the element to get.</param>
        ''' <value>
        ''' The item in the ReadOnlyKeyedCollection(Of TKey, TItem) with the 
        ''' specified key.
        ''' </value>
        ''' <exception cref="System.ArgumentNullException">
        ''' Key is null.
        ''' </exception>
        ''' <exception cref="System.Collections.Generic.KeyNotFoundException">
        ''' The key is not found in the collection.
        ''' </exception>
        <SuppressMessage("Microsoft.Design", "CA1065:DoNotRaiseExceptionsInUnexpectedLocations", _
            Justification:="This is done to emulate the behavoir of KeyedCollection.")> _
        Default Public Overloads ReadOnly Property Item(ByVal key As TKey) As TItem
            Get
                If key Is Nothing Then
                    ExceptionHelper.ThrowNullObjectArgumentNullException( _
                        "key", GetType(TKey))
                End If

                If Me.Dictionary IsNot Nothing Then
                    ' The dictionary indexer throws KeyNotFoundException for a missing key, as the
                    ' scan path does at the end.
                    Return Me.Dictionary(key)

                ElseIf Me.Count > 0 Then
                    For index As Integer = 0 To Me.Count - 1
                        Dim itemIndexed As TItem = Me.Items(index)

                        If Me.Comparer.Equals(Me.GetKeyForItem(itemIndexed), key) Then
                            Return itemIndexed
                        End If
                    Next
                End If

                Throw New KeyNotFoundException
            End Get
        End Property


        Private m_Comparer As IEqualityComparer(Of TKey)
        Private m_Dictionary As System.Collections.Generic.Dictionary(Of TKey, TItem)
        ''' <summary>
        ''' The number of keys added while no dictionary exists; AddKey compares it with
        ''' m_Threshold.
        ''' </summary>
        Private m_KeyCount As Integer
        Private m_Threshold As Integer
    End Class
End Namespace
