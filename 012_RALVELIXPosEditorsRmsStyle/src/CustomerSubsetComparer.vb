Imports System.ComponentModel

''' <summary>
''' Sorts CustomerSubset items by the property named in the constructor, matched ignoring case, in
''' the direction given.
''' </summary>
Public Class CustomerSubsetComparer
    Inherits CustomComparerBase(Of CustomerSubset)

    Public Sub New(ByVal propertyName As String, ByVal direction As System.ComponentModel.ListSortDirection)
        MyBase.New(propertyName, direction)
    End Sub

    ''' <summary>
    ''' Tests the names in a fixed order and returns at the first match; a name not listed falls
    ''' through to the default 0, so every pair then counts as equal.
    ''' </summary>
    Protected Overrides Function Compare(ByVal x As CustomerSubset, ByVal y As CustomerSubset) As Integer
        If String.Equals(PropertyName, "AccountNumber", StringComparison.OrdinalIgnoreCase) Then
            ' Text fields compare ordinally ignoring case, so "smith" and "Smith" are equal here.
            Return CompareStrings(x.AccountNumber, y.AccountNumber)
        End If
        If String.Equals(PropertyName, "CompanyName", StringComparison.OrdinalIgnoreCase) Then
            Return CompareStrings(x.CompanyName, y.CompanyName)
        End If
        If String.Equals(PropertyName, "FirstName", StringComparison.OrdinalIgnoreCase) Then
            Return CompareStrings(x.FirstName, y.FirstName)
        End If
        If String.Equals(PropertyName, "Id", StringComparison.OrdinalIgnoreCase) Then
            ' Id is compared by its own CompareTo rather than as text.
            Return CompareIComparables(x.Id, y.Id)
        End If
        If String.Equals(PropertyName, "LastName", StringComparison.OrdinalIgnoreCase) Then
            Return CompareStrings(x.LastName, y.LastName)
        End If
        If String.Equals(PropertyName, "PhoneNumber", StringComparison.OrdinalIgnoreCase) Then
            Return CompareStrings(x.PhoneNumber, y.PhoneNumber)
        End If
    End Function
End Class
