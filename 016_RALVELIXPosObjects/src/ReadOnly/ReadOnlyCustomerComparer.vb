Imports System.ComponentModel

Namespace [ReadOnly]

    ''' <summary>
    ''' Sorts ReadOnlyCustomer objects by one string property chosen by name, ascending or
    ''' descending. Get an instance through CreateComparer, because the constructor is private.
    ''' </summary>
    Public Class ReadOnlyCustomerComparer
        Implements IComparer(Of ReadOnlyCustomer)

#Region " Fields "

        ''' <summary>
        ''' Compare matches this against AccountNumber, Company, FirstName, LastName and
        ''' PhoneNumber, ignoring case, so "lastname" works too.
        ''' </summary>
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

        Private Function CompareIComparables(ByVal x As IComparable, ByVal y As IComparable) As Integer
            If m_SortDirection = System.ComponentModel.ListSortDirection.Ascending Then
                Return x.CompareTo(y)
            Else
                Return InvertComparison(x.CompareTo(y))
            End If
        End Function

        ''' <summary>
        ''' With "apple" against "Banana", OrdinalIgnoreCase compares A with B, gives a negative
        ''' value and sorts apple first; descending makes that value positive. A case-sensitive
        ''' ordinal comparison would have put Banana first, since 'B' is below 'a'.
        ''' </summary>
        Private Function CompareStrings(ByVal x As String, ByVal y As String) As Integer
            If m_SortDirection = System.ComponentModel.ListSortDirection.Ascending Then
                Return StringComparer.Compare(x, y)
            Else
                Return InvertComparison(StringComparer.Compare(x, y))
            End If
        End Function

        ''' <summary>
        ''' Both customers must be non-null. A property name outside the five listed leaves the
        ''' function with its default of 0, so every pair compares equal and a sort imposes no
        ''' order.
        ''' </summary>
        Private Function ReadOnlyCustomerCompare_Compare(ByVal x As RALVELIX.PosObjects.[ReadOnly].ReadOnlyCustomer, ByVal y As RALVELIX.PosObjects.[ReadOnly].ReadOnlyCustomer) As Integer Implements System.Collections.Generic.IComparer(Of RALVELIX.PosObjects.[ReadOnly].ReadOnlyCustomer).Compare
            If String.Equals(m_PropertyName, "AccountNumber", System.StringComparison.OrdinalIgnoreCase) Then
                Return CompareStrings(x.AccountNumber, y.AccountNumber)
            ElseIf String.Equals(m_PropertyName, "Company", System.StringComparison.OrdinalIgnoreCase) Then
                Return CompareStrings(x.Company, y.Company)
            ElseIf String.Equals(m_PropertyName, "FirstName", System.StringComparison.OrdinalIgnoreCase) Then
                Return CompareStrings(x.FirstName, y.FirstName)
            ElseIf String.Equals(m_PropertyName, "LastName", System.StringComparison.OrdinalIgnoreCase) Then
                Return CompareStrings(x.LastName, y.LastName)
            ElseIf String.Equals(m_PropertyName, "PhoneNumber", System.StringComparison.OrdinalIgnoreCase) Then
                Return CompareStrings(x.PhoneNumber, y.PhoneNumber)
            End If
        End Function

        ''' <summary>
        ''' The property name and direction are fixed for the comparer's lifetime; create another
        ''' comparer to change either.
        ''' </summary>
        Public Shared Function CreateComparer(ByVal propertyName As String, ByVal direction As System.ComponentModel.ListSortDirection) As System.Collections.Generic.IComparer(Of RALVELIX.PosObjects.[ReadOnly].ReadOnlyCustomer)
            Return New ReadOnlyCustomerComparer(propertyName, direction)
        End Function

        ''' <summary>
        ''' Multiplying by -1 flips the sign: -3 becomes 3, and 0 stays 0.
        ''' </summary>
        Private Shared Function InvertComparison(ByVal orginalResult As Integer) As Integer
            Return orginalResult * -1
        End Function

#End Region

#Region " Properties "

        ''' <summary>
        ''' Created on first use and then reused. It is always OrdinalIgnoreCase, so "SMITH" and
        ''' "smith" compare as 0.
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
