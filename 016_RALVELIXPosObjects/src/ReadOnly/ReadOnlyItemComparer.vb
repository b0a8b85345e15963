Imports System.ComponentModel

Namespace [ReadOnly]

    ''' <summary>
    ''' Sorts ReadOnlyItem objects by one property chosen by name and a direction. Get an instance
    ''' through CreateComparer, because the constructor is private. Strings are compared in
    ''' CompareStrings and numbers in CompareIComparables.
    ''' </summary>
    Public NotInheritable Class ReadOnlyItemComparer
        Implements IComparer(Of ReadOnlyItem)

#Region " Fields "

        Private m_PropertyName As String
        Private m_SortDirection As System.ComponentModel.ListSortDirection
        Private m_StringComparer As System.StringComparer

#End Region

#Region " Constructors "

        Private Sub New(ByVal propertyName As String, ByVal direction As System.ComponentModel.ListSortDirection)
            m_PropertyName = propertyName
            m_SortDirection = direction
        End Sub

#End Region

#Region " Methods "

        ''' <summary>
        ''' Id, Price and QuantityAvailable are boxed to IComparable here. Both arguments always
        ''' come from the same property, so CompareTo receives a value of its own type. Descending
        ''' negates the result.
        ''' </summary>
        Private Function CompareIComparables(ByVal x As IComparable, ByVal y As IComparable) As Integer
            If m_SortDirection = System.ComponentModel.ListSortDirection.Ascending Then
                Return x.CompareTo(y)
            Else
                Return InvertComparison(x.CompareTo(y))
            End If
        End Function

        ''' <summary>
        ''' Ordinal and case-insensitive: "abc" and "ABC" give 0. Nothing sorts before any string
        ''' when ascending and after it when descending.
        ''' </summary>
        Private Function CompareStrings(ByVal x As String, ByVal y As String) As Integer
            If m_SortDirection = System.ComponentModel.ListSortDirection.Ascending Then
                Return StringComparer.Compare(x, y)
            Else
                Return InvertComparison(StringComparer.Compare(x, y))
            End If
        End Function

        ''' <summary>
        ''' Recognised names, matched ignoring case, are Description, Id, ItemLookupCode,
        ''' ItemTypeText, Price and QuantityAvailable; Cost, Quantity and the other properties are
        ''' not among them. An unmatched name returns the function default of 0 for every pair. Both
        ''' items must be non-null, and QuantityAvailable is recomputed for each comparison.
        ''' </summary>
        Private Function ReadOnlyItemCompare_Compare(ByVal x As RALVELIX.PosObjects.[ReadOnly].ReadOnlyItem, ByVal y As RALVELIX.PosObjects.[ReadOnly].ReadOnlyItem) As Integer Implements System.Collections.Generic.IComparer(Of RALVELIX.PosObjects.[ReadOnly].ReadOnlyItem).Compare
            If String.Equals(m_PropertyName, "Description", System.StringComparison.OrdinalIgnoreCase) Then
                Return CompareStrings(x.Description, y.Description)
            ElseIf String.Equals(m_PropertyName, "Id", System.StringComparison.OrdinalIgnoreCase) Then
                Return CompareIComparables(x.Id, y.Id)
            ElseIf String.Equals(m_PropertyName, "ItemLookupCode", System.StringComparison.OrdinalIgnoreCase) Then
                Return CompareStrings(x.ItemLookupCode, y.ItemLookupCode)
            ElseIf String.Equals(m_PropertyName, "ItemTypeText", System.StringComparison.OrdinalIgnoreCase) Then
                ' Sorts by the short code text, so Kit ("K") comes before LotMatrix ("LM"), which
                ' comes before Matrix ("M").
                Return CompareStrings(x.ItemTypeText, y.ItemTypeText)
            ElseIf String.Equals(m_PropertyName, "Price", System.StringComparison.OrdinalIgnoreCase) Then
                Return CompareIComparables(x.Price, y.Price)
            ElseIf String.Equals(m_PropertyName, "QuantityAvailable", System.StringComparison.OrdinalIgnoreCase) Then
                Return CompareIComparables(x.QuantityAvailable, y.QuantityAvailable)
            End If
        End Function

        Public Shared Function CreateComparer(ByVal propertyName As String, ByVal direction As System.ComponentModel.ListSortDirection) As System.Collections.Generic.IComparer(Of RALVELIX.PosObjects.[ReadOnly].ReadOnlyItem)
            Return New ReadOnlyItemComparer(propertyName, direction)
        End Function

        ''' <summary>
        ''' Negates by multiplying by -1: a CompareTo result of 1 becomes -1, reversing the order.
        ''' </summary>
        Private Shared Function InvertComparison(ByVal orginalResult As Integer) As Integer
            Return orginalResult * -1
        End Function

#End Region

#Region " Properties "

        ''' <summary>
        ''' Set once to OrdinalIgnoreCase on first use and reused for every string comparison.
        ''' </summary>
        Protected ReadOnly Property StringComparer() As System.StringComparer
            Get
                If m_StringComparer Is Nothing Then
                    m_StringComparer = System.StringComparer.OrdinalIgnoreCase
                End If
                Return m_StringComparer
            End Get
        End Property

#End Region

    End Class

End Namespace
