Imports System.ComponentModel

''' <summary>
''' Text box column whose header is a DataGridViewAutoFilterColumnHeaderCell. It sorts
''' programmatically, so a click on the header's drop-down button never sorts the grid.
''' </summary>
Public Class DataGridViewAutoFilterTextBoxColumn
    Inherits DataGridViewTextBoxColumn

    Public Sub New()
        MyBase.New()
        HeaderCell = New DataGridViewAutoFilterColumnHeaderCell()
        SortMode = DataGridViewColumnSortMode.Programmatic
    End Sub

    ''' <summary>
    ''' Shows or hides the header's filter drop-down button.
    ''' </summary>
    <DefaultValue(True), Category("Behavior")> _
    Public Property EnableFiltering() As Boolean
        Get
            Dim header As DataGridViewAutoFilterColumnHeaderCell = TryCast(HeaderCell, DataGridViewAutoFilterColumnHeaderCell)
            Return header IsNot Nothing AndAlso header.FilteringEnabled
        End Get
        Set(ByVal value As Boolean)
            Dim header As DataGridViewAutoFilterColumnHeaderCell = TryCast(HeaderCell, DataGridViewAutoFilterColumnHeaderCell)
            If header IsNot Nothing Then header.FilteringEnabled = value
        End Set
    End Property

End Class
