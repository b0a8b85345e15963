Imports System.ComponentModel

''' <summary>
''' Base for comparers that sort by a property name and a direction, where subclasses pick the field
''' in Compare and call CompareStrings or CompareIComparables, which flip the sign for descending
''' order.
''' </summary>
Public MustInherit Class CustomComparerBase(Of T)
    Implements IComparer(Of T)

    ''' <summary>
    ''' Shared by all instances and filled on first use by the StringComparer property.
    ''' </summary>
    Private Shared m_StringComparer As System.StringComparer
    Protected Sub New(ByVal propertyName As String, ByVal direction As ListSortDirection)
        m_PropertyName = propertyName
        m_SortDirection = direction
    End Sub
    Public ReadOnly Property PropertyName() As String
        Get
            Return m_PropertyName
        End Get
    End Property
    Private ReadOnly Property StringComparer() As System.StringComparer
        Get
            If m_StringComparer Is Nothing Then
                ' Ordinal and case-insensitive, so "abc" and "ABC" compare as equal and order
                ' follows character codes, not culture.
                m_StringComparer = System.StringComparer.OrdinalIgnoreCase
            End If
            Return m_StringComparer
        End Get
    End Property
    ''' <summary>
    ''' x must not be Nothing, since CompareTo is called on it.
    ''' </summary>
    Protected Function CompareIComparables(ByVal x As IComparable, ByVal y As IComparable) As Integer
        If m_SortDirection = ListSortDirection.Ascending Then
            Return x.CompareTo(y)
        End If
        Return InvertComparison(x.CompareTo(y))
    End Function
    Protected Function CompareStrings(ByVal x As String, ByVal y As String) As Integer
        If m_SortDirection = ListSortDirection.Ascending Then
            Return StringComparer.Compare(x, y)
        End If
        Return InvertComparison(StringComparer.Compare(x, y))
    End Function
    ''' <summary>
    ''' Negating the result turns ascending into descending, so a result of 3 becomes -3.
    ''' </summary>
    Private Shared Function InvertComparison(ByVal orginalResult As Integer) As Integer
        Return (orginalResult * -1)
    End Function
    Private m_PropertyName As String
    Private m_SortDirection As ListSortDirection
    ''' <summary>
    ''' Routes the interface call to the protected Compare, so instances work wherever an
    ''' IComparer(Of T) is expected.
    ''' </summary>
    Private Function IComparer_Compare(ByVal x As T, ByVal y As T) As Integer Implements IComparer(Of T).Compare
        Return Compare(x, y)
    End Function
    Protected MustOverride Function Compare(ByVal x As T, ByVal y As T) As Integer
End Class
