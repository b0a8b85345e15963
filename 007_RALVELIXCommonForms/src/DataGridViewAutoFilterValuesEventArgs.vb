Imports System.Collections

''' <summary>
''' Provides data for the <see cref="DataGridView.AutoFilterValuesRequested" /> event.
''' </summary>
''' <seealso cref="DataGridView.AutoFilterValuesRequested" />
Public Class DataGridViewAutoFilterValuesEventArgs
    Inherits EventArgs

#Region "Fields"

    Private ReadOnly _ColumnIndex As Integer

    ''' <summary>
    ''' ReadOnly fixes only the list reference. Handlers fill the list's contents.
    ''' </summary>
    Private ReadOnly _Values As IList

#End Region

#Region "Constructors"

    Public Sub New(columnIndex As Integer)
        _ColumnIndex = columnIndex
        ' Each instance starts with its own empty, writable list.
        _Values = New ArrayList()
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Gets a value indicating the zero-based index of the column for which a custom filter needs to be retrieved.
    ''' </summary>
    Public ReadOnly Property ColumnIndex As Integer
        Get
            Return _ColumnIndex
        End Get
    End Property

    ''' <summary>
    ''' Gets a value containing the list of values.
    ''' </summary>
    Public ReadOnly Property Values As IList
        Get
            Return _Values
        End Get
    End Property

#End Region

End Class
