Imports RALVELIX.Common
Imports System.Collections.Generic

''' <summary>Encapsulates all parameters used in a data query.</summary>
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
Public Class DataQuery
    ''' <summary>
    ''' Stored as given, not copied. The sequence is enumerated once to build the command text
    ''' and again to add parameters, so it must yield the same filters both times.
    ''' </summary>
    Private m_Filters As IEnumerable(Of DataFilter)
    Private m_ResultLimit As Integer

    ''' <summary>
    ''' Initializes a new instance of the <see cref="DataQuery" /> class.
    ''' </summary>
    ''' <param name="filter">Filter that will be used for a query.</param>
    Public Sub New(ByVal filter As DataFilter)
        ' A null filter stays as a one-element array holding Nothing. Only a null sequence is
        ' replaced.
        Me.New(New DataFilter() {filter})
    End Sub


    ''' <summary>
    ''' Initializes a new instance of the <see cref="DataQuery" /> class.
    ''' </summary>
    ''' <param name="filters">Collection of filters.</param>
    Public Sub New(ByVal filters As IEnumerable(Of DataFilter))
        Me.New(filters, 0)
    End Sub

    ''' <summary>
    ''' Initializes a new instance of the <see cref="DataQuery"/> class.
    ''' </summary>
    ''' <param name="filter">The filter.</param>
    ''' <param name="resultLimit">The result limit.</param>
    Public Sub New(ByVal filter As DataFilter, ByVal resultLimit As Integer)
        Me.New(New DataFilter() {filter}, resultLimit)
    End Sub

    ''' <summary>
    ''' Initializes a new instance of the <see cref="DataQuery"/> class.
    ''' </summary>
    ''' <param name="filters">The filters.</param>
    ''' <param name="resultLimit">The result limit.</param>
    Public Sub New(ByVal filters As IEnumerable(Of DataFilter), ByVal resultLimit As Integer)
        ' Validate.
        If (filters Is Nothing) Then filters = New DataFilter() {}
        ' Negative limits become 0, which is the limit used by the overloads that take none.
        If (resultLimit < 0) Then resultLimit = 0

        ' Assign.
        m_Filters = filters
        m_ResultLimit = resultLimit
    End Sub

    ''' <summary>
    ''' Gets the filters to be used to constrain the query.
    ''' </summary>
    ''' <value>The filters.</value>
    Public Overridable ReadOnly Property Filters() As IEnumerable(Of DataFilter)
        Get
            Return m_Filters
        End Get
    End Property

    ''' <summary>
    ''' Shortcut for TOP command.
    ''' </summary>
    Public Overridable ReadOnly Property ResultLimit() As Integer
        Get
            Return m_ResultLimit
        End Get
    End Property
End Class
