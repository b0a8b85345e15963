Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports RALVELIX.Common

''' <summary>
''' Represents a collection of keyed <see cref="IEditableBusinessObject">business objects</see>, which provides custom undo functionality.
''' </summary>
''' <typeparam name="T">The type of the collection.</typeparam>
''' <typeparam name="K">The type of the key used to identify each object in the collection.</typeparam>
''' <typeparam name="V">The type of objects in the collection.</typeparam>
<Serializable()> _
<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1715:IdentifiersShouldHaveCorrectPrefix", MessageId:="T", Justification:="T is already being used.")> _
<EditorBrowsable(EditorBrowsableState.Never)> _
<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId:="V", Justification:="Best practices dictate that Generic identifiers should be a single letter.")> _
<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1710:IdentifiersShouldHaveCorrectSuffix", Justification:="This is actualy the same suffix as the parent.")> _
<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId:="K", Justification:="Best practices dictate that Generic identifiers should be a single letter.")> _
<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1034:NestedTypesShouldNotBeVisible", Justification:="Design choice.")> _
<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1005:AvoidExcessiveParametersOnGenericTypes", Justification:="All parameters are needed.")> _
Public MustInherit Class KeyedBusinessObjectList(Of T As KeyedBusinessObjectList(Of T, K, V), K, V As IEditableBusinessObject)
    Inherits BusinessObjectListBase(Of T, V)
    Implements IBusinessObject

#Region "Data Members"

    ''' <summary>
    ''' Comparer used for every key comparison, both in the dictionary and in the linear scans. It
    ''' is never Nothing after construction.
    ''' </summary>
    Private m_Comparer As IEqualityComparer(Of K)
    ''' <summary>
    ''' Stays Nothing until the number of keys reaches m_Threshold. Until then, key lookups scan the
    ''' items.
    ''' </summary>
    Private m_Dictionary As Dictionary(Of K, V)
    ''' <summary>
    ''' Counts registered keys only while no dictionary exists. Once the dictionary is built, this
    ''' value is no longer updated or read.
    ''' </summary>
    Private m_KeyCount As Integer
    ''' <summary>
    ''' Key count at which the dictionary is built. A threshold of -1 is stored as Integer.MaxValue,
    ''' so the dictionary is never built in practice.
    ''' </summary>
    Private m_Threshold As Integer
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Constructs a new instance with an internal dictionary created using the default equality comparer.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1002:DoNotExposeGenericLists", Justification:="Inherited behavior")> _
    Protected Sub New()
        ' A threshold of 0 means the dictionary is built on the first keyed add, because
        ' m_KeyCount starts at 0 and already equals it.
        Me.New(Nothing, 0)

    End Sub

    ''' <summary>
    ''' Constructs a new instance with an internal dictionary created using the specified equality comparer.
    ''' </summary>
    ''' <param name="comparer">The string-supported comparer to use to create the dictionary.</param>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1002:DoNotExposeGenericLists", Justification:="Inherited behavior")> _
    Protected Sub New(ByVal comparer As IEqualityComparer(Of K))
        Me.New(comparer, 0)

    End Sub

    ''' <summary>
    ''' Constructs a new instance with an internal dictionary created using the specified equality comparer and number-of-items threshold.
    ''' </summary>
    ''' <param name="comparer">The string-supported comparer to use to create the dictionary.</param>
    ''' <param name="dictionaryCreationThreshold">The number of items at which to create the dictionary.</param>
    ''' <exception cref="ArgumentOutOfRangeException"><paramref name="dictionaryCreationThreshold" /> is less than -1.</exception>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1002:DoNotExposeGenericLists", Justification:="Inherited behavior")> _
    Protected Sub New(ByVal comparer As IEqualityComparer(Of K), ByVal dictionaryCreationThreshold As Integer)
        ' A Nothing comparer falls back to EqualityComparer(Of K).Default.
        If comparer Is Nothing Then
            comparer = EqualityComparer(Of K).Default
        End If
        ' -1 is turned into Integer.MaxValue before the range check, so only values below -1
        ' throw.
        If dictionaryCreationThreshold = -1 Then
            dictionaryCreationThreshold = Integer.MaxValue
        End If
        If dictionaryCreationThreshold < -1 Then
            ExceptionHelper.ThrowCannotBeNegativeArgumentOutOfRangeException("dictionaryCreationThreshold")
        End If
        Me.m_Comparer = comparer
        Me.m_Threshold = dictionaryCreationThreshold
    End Sub
#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Adds a key-value pair to the dictionary and inserts the value into the collection at the end.
    ''' </summary>
    ''' <param name="key">The key of the element to add.</param>
    ''' <param name="item">The value of the element to add.  This value can be null for reference types.</param>
    ''' <exception cref="ArgumentNullException"><paramref name="key" /> is null.</exception>
    ''' <exception cref="CollectionReadOnlyException">The collection is read-only.</exception>
    ''' <exception cref="ArgumentException">An element with the same key already exists; -or- <paramref name="key" /> can be of a reference type and is null.</exception>
    Public Overloads Sub Add(ByVal key As K, ByVal item As V)
        ' The key is registered before the item is added. A duplicate key therefore throws while
        ' the list is still unchanged. The base insert is called directly, as this list's own
        ' InsertItem would register the item's key a second time.
        AddKey(key, item)
        MyBase.InsertItem(Me.Count, item)
    End Sub

    ''' <summary>
    ''' Adds the given key to the collection of keys.
    ''' </summary>
    ''' <param name="key">The key of the element to add.</param>
    ''' <param name="item">The element to add. This value can be null for reference types.</param>
    ''' <exception cref="ArgumentNullException"><paramref name="key" /> is null.</exception>
    ''' <exception cref="ArgumentException">An element with the same key already exists; -or- <paramref name="key" /> can be of a reference type and is null.</exception>
    Private Sub AddKey(ByVal key As K, ByVal item As V)
        ' Once the dictionary exists, Dictionary.Add enforces uniqueness. It throws
        ' ArgumentException for a duplicate key and ArgumentNullException for a null key.
        If Me.Dictionary IsNot Nothing Then
            Me.Dictionary.Add(key, item)
        Else
            ' When the count reaches the threshold, the dictionary is built from the current items
            ' and the new key is added to it. For example, with a threshold of 2, the first two
            ' keys are only counted and the third add builds the dictionary.
            If Me.m_KeyCount = Me.m_Threshold Then
                Me.CreateDictionary()
                Me.Dictionary.Add(key, item)
            Else
                ' Below the threshold, duplicates are found by a linear scan, so each add costs
                ' O(n).
                If ContainsKey(key) Then
                    ExceptionHelper.ThrowDuplicateKeyArgumentException("key")
                End If
                Me.m_KeyCount += 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Creates a clone of the list.
    ''' </summary>
    ''' <returns>A clone of the list.</returns>
    Public Function Clone() As KeyedBusinessObjectList(Of T, K, V)
        ' The result of GetClone is cast back to this list type, so an override of GetClone must
        ' return an instance of this type.
        Return DirectCast(Me.GetClone(), KeyedBusinessObjectList(Of T, K, V))
    End Function

    ''' <summary>
    ''' Removes all elements from the <see cref="KeyedBusinessObjectList(Of T, K, V)">list</see>.
    ''' </summary>
    ''' <exception cref="CollectionReadOnlyException">The collection is read-only.</exception>
    Protected Overrides Sub ClearItems()
        ' The dictionary is emptied but kept, so keys added after Clear still go through it rather
        ' than through the counter.
        If (Me.Dictionary IsNot Nothing) Then
            Me.Dictionary.Clear()
        End If
        Me.m_KeyCount = 0
        MyBase.ClearItems()
    End Sub

    ''' <summary>
    ''' Determines whether the <see cref="KeyedBusinessObjectList(Of T, K, V)">list</see> contains a specified key.
    ''' </summary>
    ''' <param name="key">The key to locate in the <see cref="KeyedBusinessObjectList(Of T, K, V)">list</see>.</param>
    ''' <returns>True if the key is found; otherwise, False.</returns>
    ''' <exception cref="ArgumentNullException"><paramref name="key" /> is null.</exception>
    Public Function ContainsKey(ByVal key As K) As Boolean
        ' This check can only fire for reference-type keys, because value-type keys are never
        ' Nothing.
        If key Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("key", GetType(K))
        End If

        ' The dictionary path is a hash lookup. Without a dictionary, every item's key is compared
        ' with KeyComparer.
        If Me.Dictionary IsNot Nothing Then
            Return Me.Dictionary.ContainsKey(key)
        End If
        If key IsNot Nothing Then
            For Each item As V In MyBase.Items
                If Me.KeyComparer.Equals(Me.GetKeyForItem(item), key) Then _
                    Return True
            Next item
        End If
        Return False
    End Function

    ''' <summary>
    ''' Determines whether the <see cref="KeyedBusinessObjectList(Of T, K, V)">list</see> contains a specific value.
    ''' </summary>
    ''' <param name="item">The value to locate in the <see cref="KeyedBusinessObjectList(Of T, K, V)">list</see>. The value can be null for reference types.</param>
    ''' <returns>True if the item is found in the <see cref="KeyedBusinessObjectList(Of T, K, V)">list</see>; otherwise, False.</returns>
    Public Function ContainsValue(ByVal item As V) As Boolean
        ' With a dictionary and a non-null key, the item only counts when the value stored under
        ' its key equals it by default equality. Otherwise the search falls back to the list's own
        ' Contains.
        Dim key As K = Me.GetKeyForItem(item)
        If (Me.Dictionary IsNot Nothing) AndAlso (key IsNot Nothing) Then
            Dim value As V
            Return Me.Dictionary.TryGetValue(key, value) AndAlso EqualityComparer(Of V).Default.Equals(value, item)
        End If
        Return MyBase.Items.Contains(item)
    End Function

    ''' <summary>
    ''' Creates the internal dictionary used for lookup operations.
    ''' </summary>
    Private Sub CreateDictionary()
        ' The dictionary is built with the same comparer used by the scans, so lookups give the
        ' same answers before and after it exists.
        Me.m_Dictionary = New Dictionary(Of K, V)(Me.KeyComparer)
        For Each item As V In MyBase.Items
            Dim key As K = Me.GetKeyForItem(item)
            ' Items whose key is Nothing stay in the list but are never entered in the dictionary,
            ' so they cannot be found by key.
            If (key IsNot Nothing) Then
                Me.Dictionary.Add(key, item)
            End If
        Next item
    End Sub

    ''' <summary>
    ''' Inserts an element into the <see cref="KeyedBusinessObjectList(Of T, K, V)">list</see> at the specified index. 
    ''' </summary>
    ''' <param name="index">The zero-based index at which <paramref name="item" /> should be inserted.</param>
    ''' <param name="item">The value to insert.</param>
    ''' <exception cref="ArgumentOutOfRangeException"><paramref name="index" /> is less than zero.-or-<paramref name="index" /> is greater than <see cref="System.Collections.ObjectModel.Collection(Of T).Count">list.Count</see>.</exception>
    ''' <exception cref="ArgumentNullException"><paramref name="item" /> is null.</exception>
    Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As V)
        ' An item with a Nothing key is inserted without registering any key.
        Dim key As K = Me.GetKeyForItem(item)
        If (key IsNot Nothing) Then
            Me.AddKey(key, item)
        End If
        MyBase.InsertItem(index, item)
    End Sub

    ''' <summary>
    ''' Gets the item with the specified key.
    ''' </summary>
    ''' <param name="key">The key of the item.</param>
    ''' <returns>The item with the specified key, or the default value if the key does not exist.</returns>
    ''' <exception cref="ArgumentNullException"><paramref name="key" /> is null.</exception>
    Default Public Overloads ReadOnly Property Item(ByVal key As K) As V
        Get
            If key Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("key", GetType(K))
            End If
            If Me.Dictionary IsNot Nothing Then
                Dim value As V
                Me.Dictionary.TryGetValue(key, value)
                Return value
            End If
            ' Without a dictionary, the first item whose key matches under KeyComparer is
            ' returned.
            For Each element As V In MyBase.Items
                If Me.KeyComparer.Equals(Me.GetKeyForItem(element), key) Then
                    Return element
                End If
            Next element
            Return Nothing

        End Get
    End Property

    ''' <summary>
    ''' Removes the value with the specified key from the <see cref="KeyedBusinessObjectList(Of T, K, V)">list</see>.
    ''' </summary>
    ''' <param name="key">The key of the element to remove.</param>
    ''' <returns>True if the element is successfully removed; otherwise, False.  This method also returns False if <paramref name="key" /> was not found in the original <see cref="KeyedBusinessObjectList(Of T, K, V)">list</see>.</returns>
    ''' <exception cref="ArgumentNullException"><paramref name="key" /> is null.</exception>
    ''' <exception cref="CollectionReadOnlyException">The collection is read-only.</exception>
    Public Overloads Function Remove(ByVal key As K) As Boolean
        If key Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("key", GetType(K))
        End If

        If Me.Dictionary Is Nothing Then Return Me.ContainsKey(key) AndAlso MyBase.Remove(Me.Item(key))
        ' Return False if the Dictionary does not have the specified key
        If Not Me.Dictionary.ContainsKey(key) Then Return False

        Return MyBase.Remove(Me.Dictionary(key))
    End Function

    ''' <summary>
    ''' Removes the element at the specified index.
    ''' </summary>
    ''' <param name="index">The zero-based index of the element to remove.</param>
    ''' <exception cref="ArgumentOutOfRangeException"><paramref name="index" /> is less than zero.-or-<paramref name="index" /> is equal to or greater than <see cref="KeyedBusinessObjectList(Of T, K, V).Count">list.Count</see>.</exception>
    ''' <exception cref="CollectionReadOnlyException">The collection is read-only.</exception>
    Protected Overrides Sub RemoveItem(ByVal index As Integer)
        ' The item and its key are read before the base removal, because the item is gone from the
        ' list afterwards.
        Dim item As V = MyBase.Item(index)
        Dim key As K = Me.GetKeyForItem(item)
        If (key IsNot Nothing) Then
            Me.RemoveKey(key)
        End If
        MyBase.RemoveItem(index)
    End Sub

    ''' <summary>
    ''' Removes the given key from the collection of keys.
    ''' </summary>
    ''' <param name="key">The key of the element to remove.</param>
    ''' <exception cref="ArgumentNullException"><paramref name="key" /> is null.</exception>
    Private Sub RemoveKey(ByVal key As K)
        ' Dictionary.Remove returns False for an absent key without throwing. Without a
        ' dictionary, only the counter drops.
        If (Me.Dictionary IsNot Nothing) Then
            Me.Dictionary.Remove(key)
        Else
            Me.m_KeyCount -= 1
        End If
    End Sub

#End Region

#Region "Protected Methods"

    ''' <summary>
    ''' Initializes a clone of the current object.  Clones should implement their own shallow copy of this method.
    ''' </summary>
    ''' <returns>The cloned object being initialized.  This object is considered uninitialized until this method returns.</returns>
    <EditorBrowsable(EditorBrowsableState.Advanced)> _
    Protected Overrides Function GetClone() As Object
        Return Me.BinaryClone
    End Function
    ''' <summary>
    ''' Changes the key associated with an element in the dictionary.
    ''' </summary>
    ''' <param name="item">The element with the key to change.</param>
    ''' <param name="newKey">The new key for <paramref name="item" />.</param>
    ''' <exception cref="ItemNotFoundException">The element was not found in the dictionary.</exception>
    ''' <exception cref="ArgumentNullException"><paramref name="item" /> is null.</exception>
    ''' <exception cref="ArgumentException">An element with the key <paramref name="newKey" /> already exists.</exception>
    Protected Sub ChangeItemKey(ByVal item As V, ByVal newKey As K)
        ' The item must already be in the list. Only its key registration changes here; the item
        ' keeps its position.
        If Not Me.ContainsValue(item) Then
            ExceptionHelper.ThrowItemNotInCollectionArgumentException("item")
        End If
        Dim key As K = Me.GetKeyForItem(item)
        ' Keys that are equal under KeyComparer need no change.
        If Not (Me.KeyComparer.Equals(key, newKey)) Then
            ' Ensure that the new key does not exist.
            If newKey IsNot Nothing Then
                ' The new key is registered before the old one is removed, so a duplicate newKey
                ' throws while the old key is still in place. Below the threshold, the count rises
                ' by one and then falls by one, for no net change. GetKeyForItem must return
                ' newKey afterwards, or later lookups and removals will use the old key.
                Me.AddKey(newKey, item)
            End If
            If key IsNot Nothing Then
                Me.RemoveKey(key)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Invoked to obtain the key for the provided item.
    ''' </summary>
    ''' <param name="item">The item.</param>
    Protected MustOverride Function GetKeyForItem(ByVal item As V) As K

#End Region

#Region "Public Properties"
    ''' <summary>
    ''' Gets an <see cref="System.Collections.Generic.IDictionary(Of TKey, TValue)">dictionary</see> object that contains the elements in the <see cref="KeyedBusinessObjectList(Of T, K, V)">list</see>.
    ''' </summary>
    ''' <remarks>This objects returned from the getter must not be changed.</remarks>
    Protected ReadOnly Property Dictionary() As IDictionary(Of K, V)
        Get
            ' Returns Nothing until the threshold is reached, so callers must check it before use.
            Return Me.m_Dictionary
        End Get
    End Property

    ''' <summary>
    ''' Gets the <see cref="IEqualityComparer(Of T)">Comparer</see> that is used to determine equality of keys for the dictionary.
    ''' </summary>
    Public ReadOnly Property KeyComparer() As IEqualityComparer(Of K)
        Get
            Return Me.m_Comparer
        End Get
    End Property

#End Region


End Class
