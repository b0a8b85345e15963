Imports RALVELIX.Data

''' <summary>
''' Provides data for the <see cref="DataGridView.AutoFilterExpressionEvaluating" /> event.
''' </summary>
''' <seealso cref="DataGridView.AutoFilterExpressionEvaluating" />
Public Class DataGridViewAutoFilterExpressionEventArgs
    Inherits EventArgs

#Region "Fields"

    Private ReadOnly _ColumnIndex As Integer
    ''' <summary>
    ''' Starts False. The public setter is the only writer, so a handler sets it to report that it
    ''' applied the filter.
    ''' </summary>
    Private _FilterApplied As Boolean
    Private ReadOnly _FilterExpression As StringFilter

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Initializes a new instance of the <see cref="DataGridViewAutoFilterExpressionEventArgs" /> class.
    ''' </summary>
    ''' <param name="columnIndex">The zero-based index of the column for which a custom filter needs to be applied.</param>
    ''' <param name="filter"></param>
    Protected Friend Sub New(columnIndex As Integer, filter As StringFilter)
        ' A null filter is rejected here, so handlers can rely on Filter never returning Nothing.
        If filter Is Nothing Then _
           ExceptionHelper.ThrowNullObjectArgumentNullException("filter", GetType(StringFilter))

        ' The column index is stored as given, with no range check against any grid.
        _ColumnIndex = columnIndex
        _FilterExpression = filter
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Gets a value indicating the zero-based index of the column at which a custom filter needs to be applied.
    ''' </summary>
    Public ReadOnly Property ColumnIndex As Integer
        Get
            Return _ColumnIndex
        End Get
    End Property

    ''' <summary>
    ''' Gets a value containing the filter expression
    ''' which is used to determine rows which should be shown in resulting <see cref="DataTable" />.
    ''' </summary>
    Public ReadOnly Property Filter As StringFilter
        Get
            Return _FilterExpression
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets a value indicating whether the filter has been successfully applied.
    ''' </summary>
    Public Property FilterApplied As Boolean
        Get
            Return _FilterApplied
        End Get
        Set(value As Boolean)
            _FilterApplied = value
        End Set
    End Property

#End Region

End Class
