Imports RALVELIX.Common

''' <summary>Collection of DataMapping objects.</summary>
<Serializable()> _
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
Public Class DataMappingCollection
    Inherits System.Collections.ObjectModel.KeyedCollection(Of String, DataMapping)

    ''' <summary>
    ''' Set only on results of GetReadOnlyCopy. The copy is a shallow MemberwiseClone that
    ''' shares its item list and key lookup with the source.
    ''' </summary>
    Private m_ReadOnly As Boolean
    ''' <summary>
    ''' Holds a property name, not a column name. It is only resolved against the keys when
    ''' UniqueIdentifier is read, so its mapping may be added after construction.
    ''' </summary>
    Private m_UniqueField As String

    ''' <summary>
    ''' Initializes a new instance of the <see cref="DataMappingCollection"/> class.
    ''' </summary>
    ''' <param name="uniqueField">Name of the unique field.</param>
    Public Sub New(ByVal uniqueField As String)
        ' Validate.
        If String.IsNullOrEmpty(uniqueField) Then ExceptionHelper.ThrowCannotBeNullOrEmptyStringArgumentException("uniqueField")

        ' Assign.
        m_UniqueField = uniqueField
    End Sub

#Region "Add"
    ''' <summary>
    ''' Adds the specified property name.
    ''' </summary>
    ''' <param name="propertyName">Name of the property.</param>
    ''' <param name="dataPropertyName">Name of the data property.</param>
    Public Overloads Function Add(ByVal propertyName As String, ByVal dataPropertyName As String) As DataMapping
        Dim mapping As New DataMapping(propertyName, dataPropertyName)
        Me.Add(mapping)
        Return mapping
    End Function

    ''' <summary>
    ''' Adds the specified property name.
    ''' </summary>
    ''' <param name="propertyName">Name of the property.</param>
    ''' <param name="dataPropertyName">Name of the data property.</param>
    ''' <param name="filterType">Type of the filter.</param>
    Public Overloads Function Add(ByVal propertyName As String, ByVal dataPropertyName As String, ByVal filterType As FilterType) As DataMapping
        Dim mapping As New DataMapping(propertyName, dataPropertyName, filterType)
        Me.Add(mapping)
        Return mapping
    End Function

    ''' <summary>
    ''' Adds the specified property name.
    ''' </summary>
    ''' <param name="propertyName">Name of the property.</param>
    ''' <param name="dataPropertyName">Name of the data property.</param>
    ''' <param name="filterType">Type of the filter.</param>
    Public Overloads Function Add(ByVal propertyName As String, ByVal dataPropertyName As String, ByVal filterType As FilterType, ByVal [readOnly] As Boolean) As DataMapping
        Dim mapping As New DataMapping(propertyName, dataPropertyName, filterType, [readOnly])
        Me.Add(mapping)
        Return mapping
    End Function
#End Region

#Region "Clear"
    Protected Overrides Sub ClearItems()
        ' KeyedCollection sends Add, Insert, Remove, Clear and indexer sets through these
        ' overrides, so this read-only check covers them all.
        If Me.ReadOnly Then ExceptionHelper.ThrowReadOnlyObjectInvalidOperationException()
        MyBase.ClearItems()
    End Sub
#End Region

#Region "GetKeyForItem"
    ''' <summary>
    ''' Keys are property names compared with the default case-sensitive string comparer. Adding
    ''' a second mapping with the same property name throws ArgumentException.
    ''' </summary>
    Protected Overrides Function GetKeyForItem(ByVal item As DataMapping) As String
        ' Validate.
        If item Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("item", GetType(DataMapping))

        ' Return the property name as the key.
        Return item.PropertyName
    End Function
#End Region

#Region "GetReadOnlyCopy"
    ''' <summary>
    ''' Produces a read only copy of the <see cref="DataMappingCollection" /> object instance.
    ''' </summary>
    ''' <remarks>
    ''' Calling the GetReadOnlyCopy method repeatedly on immutable objects (ReadOnly == True) returns
    ''' the same object, not a copy, because the object state is immutable.
    ''' </remarks>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate", Justification:="Design choice.")> _
    Public Function GetReadOnlyCopy() As DataMappingCollection
        ' Arrange.
        Dim copy As DataMappingCollection = DirectCast(Me.MemberwiseClone(), DataMappingCollection)

        ' Assert.
        copy.m_ReadOnly = True

        ' Act.
        Return copy
    End Function
#End Region

#Region "InsertItem"
    Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As DataMapping)
        If Me.ReadOnly Then ExceptionHelper.ThrowReadOnlyObjectInvalidOperationException()
        MyBase.InsertItem(index, item)
    End Sub
#End Region

#Region "RemoveItem"
    Protected Overrides Sub RemoveItem(ByVal index As Integer)
        If Me.ReadOnly Then ExceptionHelper.ThrowReadOnlyObjectInvalidOperationException()
        MyBase.RemoveItem(index)
    End Sub
#End Region

#Region "SetItem"
    Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As DataMapping)
        If Me.ReadOnly Then ExceptionHelper.ThrowReadOnlyObjectInvalidOperationException()
        MyBase.SetItem(index, item)
    End Sub
#End Region

#Region "Properties"
    Public ReadOnly Property [ReadOnly]() As Boolean
        Get
            Return m_ReadOnly
        End Get
    End Property

    Protected ReadOnly Property UniqueField() As String
        Get
            Return m_UniqueField
        End Get
    End Property

    ''' <summary>
    ''' Gets data mapping which is used when a unique identifier is required.
    ''' </summary>
    ''' <value>The unique identifier.</value>
    Public ReadOnly Property UniqueIdentifier() As DataMapping
        Get
            ' Throws KeyNotFoundException when no mapping has the unique field as its property
            ' name. It therefore does not return Nothing for a missing key.
            Return Me(Me.UniqueField)
        End Get
    End Property
#End Region

End Class' DataMappingCollection
