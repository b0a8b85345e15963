Imports RALVELIX.Common

''' <summary>Encapsulates all of the information needed to perform a filter.</summary>
<Serializable()> _
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
Public Class DataFilter

    ''' <summary>
    ''' Lower and upper values are the bounds of a Between filter or a Date filter. For any
    ''' other operator on a non-date mapping, the property setters keep the two equal.
    ''' </summary>
    Private m_DataMapping As DataMapping
    Private m_JoinType As JoinType
    Private m_LowerValue As Object
    Private m_Negate As Boolean
    Private m_Operator As OperatorType
    Private m_Title As String
    Private m_UpperValue As Object

    ''' <summary>
    ''' Initializes a new instance of the <see cref="DataFilter" /> class, with the indicating filter code and equal operator type.
    ''' </summary>
    ''' <param name="mapping">The mapping.</param>
    ''' <remarks>
    ''' The <paramref name="filterCode"/> cannot be null and must be a valid filter code that 
    ''' exists for the filter type.
    ''' </remarks>
    Public Sub New(ByVal mapping As DataMapping)
        Me.New(mapping, CType(Nothing, Object), OperatorType.Equal)
    End Sub

    ''' <summary>
    ''' Initializes a new instance of the <see cref="DataFilter" /> class, with the indicating filter code and value.
    ''' </summary>
    ''' <param name="mapping">The mapping.</param>
    ''' <param name="value">Value to filter on.</param>
    ''' <remarks>
    ''' The <paramref name="filterCode"/> cannot be null and must be a valid filter code that 
    ''' exists for the filter type.
    ''' </remarks>
    Public Sub New(ByVal mapping As DataMapping, ByVal value As Object)
        ' Single-value constructors pass the same value as both bounds, with an And join, no
        ' negation and an empty title.
        Me.New(mapping, value, OperatorType.Equal)
    End Sub

    ''' <summary>
    ''' Initializes a new instance of the <see cref="DataFilter" /> class, with the indicating filter code, value and operator type.
    ''' </summary>
    ''' <param name="mapping">The mapping.</param>
    ''' <param name="value">Value to filter on.</param>
    ''' <param name="operator">Operator used to join database columns.</param>
    ''' <remarks>
    ''' The <paramref name="filterCode"/> cannot be null and must be a valid filter code that 
    ''' exists for the filter type.
    ''' </remarks>
    Public Sub New(ByVal mapping As DataMapping, ByVal value As Object, ByVal [operator] As OperatorType)
        Me.New(mapping, value, [operator], JoinType.And)
    End Sub

    ''' <summary>
    ''' Initializes a new instance of the <see cref="DataFilter" /> class, with the indicating filter code, value, operator type and join type.
    ''' </summary>
    ''' <param name="mapping">The mapping.</param>
    ''' <param name="value">Value to filter on.</param>
    ''' <param name="operator">Operator used to join database columns.</param>
    ''' <param name="joinType">Type of the join.</param>
    ''' <remarks>
    ''' The <paramref name="filterCode"/> cannot be null and must be a valid filter code that 
    ''' exists for the filter type.
    ''' </remarks>
    Public Sub New(ByVal mapping As DataMapping, ByVal value As Object, ByVal [operator] As OperatorType, ByVal joinType As JoinType)
        Me.New(mapping, value, [operator], joinType, False)
    End Sub

    ''' <summary>
    ''' Initializes a new instance of the <see cref="DataFilter" /> class, with the indicating filter code, value, operator type and join type.
    ''' </summary>
    ''' <param name="mapping">The mapping.</param>
    ''' <param name="value">Value to filter on.</param>
    ''' <param name="operator">Operator used to join database columns.</param>
    ''' <param name="joinType">Type of the join.</param>
    ''' <param name="negate">Negating the filter will result in those that do not match.</param>
    ''' <remarks>
    ''' The <paramref name="filterCode"/> cannot be null and must be a valid filter code that 
    ''' exists for the filter type.
    ''' </remarks>
    Public Sub New(ByVal mapping As DataMapping, ByVal value As Object, ByVal [operator] As OperatorType, ByVal joinType As JoinType, ByVal negate As Boolean)
        ' The one value becomes both the lower and the upper bound. So a filter built here
        ' starts with matching bounds even when the operator is Between or the mapping is a
        ' Date filter.
        MyClass.New(mapping, value, value, [operator], joinType, negate, String.Empty)
    End Sub

    ''' <summary>
    ''' Initializes a new instance of the <see cref="DataFilter"/> class.
    ''' </summary>
    ''' <param name="mapping">Definition of the field within the data provider to be filtered on.</param>
    ''' <param name="lowValue">Low dimension of the filter value.</param>
    ''' <param name="highValue">High dimension of the filter value.</param>
    ''' <param name="operator">Operator to be used to join <paramref name="propertyName"/> and <paramref name="dimension"/>.</param>
    ''' <param name="joinType">Type of database join to be used.</param>
    ''' <param name="negate">Not implemented.</param>
    ''' <param name="title">Descriptive display title for this filter definition.</param>
    Public Sub New(ByVal mapping As DataMapping, ByVal lowValue As Object, ByVal highValue As Object, ByVal [operator] As OperatorType, ByVal joinType As JoinType, ByVal negate As Boolean, ByVal title As String)
        ' Validate.
        If (mapping Is Nothing) Then
            ' Only the mapping is checked here. Other members read it without a check, for
            ' example the LowerValue and UpperValue setters, so it cannot be left null.
            ExceptionHelper.ThrowNullObjectArgumentNullException("filterCode", GetType(DataMapping))
        End If
        ' A null title becomes an empty string so that ToString and the collection's text form
        ' never get Nothing at construction. The Title setter does not do this conversion.
        If (title Is Nothing) Then title = String.Empty

        ' Assign.
        m_DataMapping = mapping
        m_JoinType = joinType
        m_LowerValue = lowValue
        m_Negate = negate
        m_Operator = [operator]
        m_Title = title
        m_UpperValue = highValue
    End Sub

#Region "ToString() Override"
    ''' <summary>
    ''' Produces a full, formatted presentation of the contained <see cref="DataFilter" /> object instance, as a <see cref="System.String" />, at a configurable indent level.
    ''' </summary>
    ''' <returns>A <see cref="System.String" /> that contains a full, formatted presentation of the contained <see cref="DataMapping" /> object.</returns>
    Public Overrides Function ToString() As String
        ' Returns only the title. The operator and values appear only in
        ' DataFilterCollection.ToString.
        Return Me.Title
    End Function

#End Region

#Region "Properties"
    ''' <summary>
    ''' Gets the data mapping.
    ''' </summary>
    Public ReadOnly Property DataMapping() As DataMapping
        Get
            Return Me.m_DataMapping
        End Get
    End Property

    ''' <summary>
    ''' Type of database join to be used.
    ''' </summary>
    Public Property JoinType() As JoinType
        Get
            Return Me.m_JoinType
        End Get
        Set(ByVal value As JoinType)
            Me.m_JoinType = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the lower value.
    ''' </summary>
    Public Property LowerValue() As Object
        Get
            Return Me.m_LowerValue
        End Get
        Set(ByVal value As Object)
            Me.m_LowerValue = value
            ' Mirrors the value into UpperValue unless the operator is Between or the mapping
            ' is a Date filter. Example: on an Equal filter, setting LowerValue to 5 also
            ' makes UpperValue 5, while on a Between filter UpperValue keeps its own value.
            ' The check uses the current operator, so set Operator before the values.
            If (Me.Operator <> OperatorType.Between) AndAlso (Me.DataMapping.FilterType <> FilterType.Date) Then Me.m_UpperValue = value
        End Set
    End Property

    ''' <summary>
    ''' Not implemented.
    ''' </summary>
    Public Property Negate() As Boolean
        Get
            Return Me.m_Negate
        End Get
        Set(ByVal value As Boolean)
            ' When true, DataFilterCollection.ToString puts NOT in front of this filter's
            ' title.
            Me.m_Negate = value
        End Set
    End Property

    ''' <summary>
    ''' Operator to be used to join <see cref="DataMapping" /> and <see cref="DataMapping" />.
    ''' </summary>
    Public Property [Operator]() As OperatorType
        Get
            Return Me.m_Operator
        End Get
        Set(ByVal value As OperatorType)
            Me.m_Operator = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the title.
    ''' </summary>
    Public Property Title() As String
        Get
            Return Me.m_Title
        End Get
        Set(ByVal value As String)
            Me.m_Title = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the upper value.
    ''' </summary>
    Public Property UpperValue() As Object
        Get
            Return Me.m_UpperValue
        End Get
        Set(ByVal value As Object)
            Me.m_UpperValue = value
            ' Same rule as LowerValue, in the other direction. For a single-value filter,
            ' whichever bound is set last decides both.
            If (Me.Operator <> OperatorType.Between) AndAlso (Me.DataMapping.FilterType <> FilterType.Date) Then Me.m_LowerValue = value
        End Set
    End Property

#End Region

End Class' DataFilter
