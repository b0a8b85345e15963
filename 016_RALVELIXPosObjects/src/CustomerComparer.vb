' Sorts customers by one named text field in either direction, wherever an IComparer(Of Customer)
' is accepted. CreateComparer is the only way to build an instance. Compare chooses the field from
' the stored name, and CompareStrings applies a shared case-insensitive ordinal comparer, flipping
' the sign for descending order.
Imports System.ComponentModel

Public Class CustomerComparer
    Implements IComparer(Of Customer)

#Region " Constructors "

    ''' <summary>
    ''' Private, so instances come only from CreateComparer.
    ''' </summary>
    Private Sub New(ByVal propertyName As String, ByVal direction As ListSortDirection)
        MyBase.New()
        m_PropertyName = propertyName
        m_SortDirection = direction
    End Sub

#End Region

#Region " Member Variables "

    Private m_PropertyName As String
    Private m_SortDirection As ListSortDirection
    Private m_StringComparer As System.StringComparer

#End Region

#Region " Helper Methods "

    Private Function CompareIComparables(ByVal x As IComparable, ByVal y As IComparable) As Integer
        If m_SortDirection = ListSortDirection.Ascending Then
            Return x.CompareTo(y)
        Else
            Return InvertComparison(x.CompareTo(y))
        End If
    End Function

    ''' <summary>
    ''' Nothing values are accepted by the ordinal comparer, which orders Nothing before any string.
    ''' </summary>
    Private Function CompareStrings(ByVal x As String, ByVal y As String) As Integer
        If m_SortDirection = ListSortDirection.Ascending Then
            Return StringComparer.Compare(x, y)
        Else
            Return InvertComparison(StringComparer.Compare(x, y))
        End If
    End Function

#End Region

#Region " Public Interface "

    Private Overloads Function Compare(ByVal x As Customer, ByVal y As Customer) As Integer Implements System.Collections.Generic.IComparer(Of Customer).Compare
        ' Property names are matched ignoring case, and "Company" selects CompanyName. Any other
        ' name returns Nothing, which is 0 for an Integer, so every pair counts as equal and the
        ' sort decides the order.
        If [String].Equals(m_PropertyName, "AccountNumber", StringComparison.OrdinalIgnoreCase) Then
            Return CompareStrings(x.AccountNumber, y.AccountNumber)
        ElseIf [String].Equals(m_PropertyName, "Company", StringComparison.OrdinalIgnoreCase) Then
            Return CompareStrings(x.CompanyName, y.CompanyName)
        ElseIf [String].Equals(m_PropertyName, "FirstName", StringComparison.OrdinalIgnoreCase) Then
            Return CompareStrings(x.FirstName, y.FirstName)
        ElseIf [String].Equals(m_PropertyName, "LastName", StringComparison.OrdinalIgnoreCase) Then
            Return CompareStrings(x.LastName, y.LastName)
        ElseIf [String].Equals(m_PropertyName, "PhoneNumber", StringComparison.OrdinalIgnoreCase) Then
            Return CompareStrings(x.PhoneNumber, y.PhoneNumber)
        Else
            Return Nothing
        End If
    End Function


    Public Shared Function CreateComparer(ByVal propertyName As String, ByVal direction As ListSortDirection) As IComparer(Of Customer)
        Return New CustomerComparer(propertyName, direction)
    End Function

    ''' <summary>
    ''' Descending order negates the result, so -3 becomes 3. Int32.MinValue has no positive
    ''' counterpart and raises OverflowException when Visual Basic overflow checks are on.
    ''' </summary>
    Private Shared Function InvertComparison(ByVal orginalResult As Integer) As Integer
        Return orginalResult * -1
    End Function

    ''' <summary>
    ''' Created on first use. The property shares its name with the System.StringComparer type,
    ''' which is why the getter writes the type out in full.
    ''' </summary>
    Protected ReadOnly Property StringComparer() As System.StringComparer
        Get
            If m_StringComparer Is Nothing Then m_StringComparer = System.StringComparer.OrdinalIgnoreCase
            Return m_StringComparer
        End Get
    End Property

#End Region

End Class
