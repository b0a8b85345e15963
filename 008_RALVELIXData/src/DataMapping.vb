Imports RALVELIX.Common

''' <summary>Encapsulates all of the information needed to specify a field.</summary>
<Serializable()> _
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
Public Class DataMapping
    ''' <summary>
    ''' All fields are set only in the constructor, so a mapping cannot change after it is
    ''' created.
    ''' </summary>
    Private m_DataPropertyName As String
    Private m_FilterType As FilterType
    Private m_PropertyName As String
    Private m_ReadOnly As Boolean

    ''' <summary>
    ''' Initializes a new instance of the <see cref="DataMapping" /> class, setting the property name, data property name and filter type.
    ''' </summary>
    ''' <param name="propertyName">Name of the property to map.</param>
    ''' <param name="dataPropertyName">Name of the database field to map to.</param>
    Public Sub New(ByVal propertyName As String, ByVal dataPropertyName As String)
        ' Defaults to a String filter that is not read-only.
        Me.New(propertyName, dataPropertyName, FilterType.String)
    End Sub

    ''' <summary>
    ''' Initializes a new instance of the <see cref="DataMapping" /> class, setting the property name, data property name and filter type.
    ''' </summary>
    ''' <param name="propertyName">Name of the property to map.</param>
    ''' <param name="dataPropertyName">Name of the database field to map to.</param>
    ''' <param name="filterType">Type of the filter.</param>
    Public Sub New(ByVal propertyName As String, ByVal dataPropertyName As String, ByVal filterType As FilterType)
        MyClass.New(propertyName, dataPropertyName, filterType, False)
    End Sub


    ''' <summary>
    ''' Initializes a new instance of the <see cref="DataMapping" /> class, setting the property name, data property name and filter type.
    ''' </summary>
    ''' <param name="propertyName">Name of the property to map.</param>
    ''' <param name="dataPropertyName">Name of the database field to map to.</param>
    ''' <param name="filterType">Type of the filter.</param>
    Public Sub New(ByVal propertyName As String, ByVal dataPropertyName As String, ByVal filterType As FilterType, ByVal [readOnly] As Boolean)
        ' Validate.
        If String.IsNullOrEmpty(propertyName) Then ExceptionHelper.ThrowCannotBeNullOrEmptyStringArgumentException("propertyName")
        ' Both names are required. PropertyName is also the key that DataMappingCollection
        ' uses.
        If String.IsNullOrEmpty(dataPropertyName) Then ExceptionHelper.ThrowCannotBeNullOrEmptyStringArgumentException("dataPropertyName")

        ' Assign.
        m_DataPropertyName = dataPropertyName
        m_FilterType = filterType
        m_PropertyName = propertyName
        ' Read-only mappings are left out of the parameters built for inserts and updates.
        m_ReadOnly = [readOnly]
    End Sub

    Public Function CreateFilterFor() As DataFilter
        ' Builds a filter on this mapping with the Equal operator, an And join, no negation
        ' and an empty title.
        Return New DataFilter(Me)
    End Function

    ''' <summary>
    ''' Gets or sets the name of the data property.
    ''' </summary>
    Public ReadOnly Property DataPropertyName() As String
        Get
            Return Me.m_DataPropertyName
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the type of the filter.
    ''' </summary>
    Public ReadOnly Property FilterType() As FilterType
        Get
            Return Me.m_FilterType
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets a value indicating whether this <see cref="DataMapping" /> is read only.
    ''' </summary>
    Public ReadOnly Property [ReadOnly]() As Boolean
        Get
            Return Me.m_ReadOnly
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the name of the property.
    ''' </summary>
    Public ReadOnly Property PropertyName() As String
        Get
            Return Me.m_PropertyName
        End Get
    End Property
End Class' DataMapping
