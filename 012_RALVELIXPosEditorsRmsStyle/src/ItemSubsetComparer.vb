Imports System.ComponentModel

''' <summary>
''' Sorts ItemSubset items by the property name passed in, matched ignoring case, in the direction
''' given.
''' </summary>
Public Class ItemSubsetComparer
    Inherits CustomComparerBase(Of ItemSubset)
    Public Sub New(ByVal propertyName As String, ByVal direction As System.ComponentModel.ListSortDirection)
        MyBase.New(propertyName, direction)
    End Sub
    ''' <summary>
    ''' Checks the names in order and returns at the first match; any other name falls through to
    ''' the default 0, treating every pair as equal.
    ''' </summary>
    Protected Overrides Function Compare(ByVal x As ItemSubset, ByVal y As ItemSubset) As Integer
        If String.Equals(PropertyName, "Description", StringComparison.OrdinalIgnoreCase) Then
            Return CompareStrings(x.Description, y.Description)
        End If
        If String.Equals(PropertyName, "Inactive", StringComparison.OrdinalIgnoreCase) Then
            ' Inactive, Price and the quantity fields go through CompareIComparables, so they
            ' order by their own CompareTo rather than as text.
            Return CompareIComparables(x.Inactive, y.Inactive)
        End If
        If String.Equals(PropertyName, "ItemLookupCode", StringComparison.OrdinalIgnoreCase) Then
            ' Text fields compare by character code ignoring case, so "A10" sorts before "A9"
            ' because '1' precedes '9'.
            Return CompareStrings(x.ItemLookupCode, y.ItemLookupCode)
        End If
        If String.Equals(PropertyName, "ItemTypeText", StringComparison.OrdinalIgnoreCase) Then
            Return CompareStrings(x.ItemTypeText, y.ItemTypeText)
        End If
        If String.Equals(PropertyName, "Price", StringComparison.OrdinalIgnoreCase) Then
            Return CompareIComparables(x.Price, y.Price)
        End If
        If String.Equals(PropertyName, "Quantity", StringComparison.OrdinalIgnoreCase) Then
            Return CompareIComparables(x.Quantity, y.Quantity)
        End If
        If String.Equals(PropertyName, "QuantityAvailable", StringComparison.OrdinalIgnoreCase) Then
            Return CompareIComparables(x.QuantityAvailable, y.QuantityAvailable)
        End If
        If String.Equals(PropertyName, "QuantityCommitted", StringComparison.OrdinalIgnoreCase) Then
            Return CompareIComparables(x.QuantityCommitted, y.QuantityCommitted)
        End If
    End Function
End Class
