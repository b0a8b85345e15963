Imports System.ComponentModel

Namespace RALVELIX.Data
    ''' <summary>
    ''' Compares two objects by the value of one property, in the given direction. Nothing sorts
    ''' first; values that are not comparable are compared by their text.
    ''' </summary>
    Public Class ObjectComparer(Of T)
        Implements IComparer(Of T)

        ''' <summary>
        ''' Reads the compared value from each item; set once, so one comparer always sorts by the
        ''' same property.
        ''' </summary>
        Private ReadOnly _Property As PropertyDescriptor
        Private ReadOnly _Direction As ListSortDirection

        Public Sub New(ByVal [property] As PropertyDescriptor, ByVal direction As ListSortDirection)
            If [property] Is Nothing Then
                Common.ExceptionHelper.ThrowNullObjectArgumentNullException("property", GetType(PropertyDescriptor))
            End If
            _Property = [property]
            _Direction = direction
        End Sub

        Public Function Compare(ByVal x As T, ByVal y As T) As Integer Implements IComparer(Of T).Compare
            ' Values are fetched per call, so a comparison always sees current property values.
            Dim result As Integer = CompareValues(_Property.GetValue(x), _Property.GetValue(y))
            ' Descending negates the ascending result: 3 against 5 gives -1, then 1, so 5 sorts
            ' first.
            If _Direction = ListSortDirection.Descending Then Return -result
            Return result
        End Function

        Private Shared Function CompareValues(ByVal valueX As Object, ByVal valueY As Object) As Integer
            ' Nothing and DBNull count as equal to each other and smaller than any value, so they
            ' come first ascending and last descending.
            If valueX Is Nothing OrElse valueX Is DBNull.Value Then
                If valueY Is Nothing OrElse valueY Is DBNull.Value Then Return 0
                Return -1
            End If
            If valueY Is Nothing OrElse valueY Is DBNull.Value Then Return 1
            Dim comparable As IComparable = TryCast(valueX, IComparable)
            ' CompareTo is used only when valueY is of valueX's type; Integer 3 against Long 3
            ' falls to text, "3" against "3", giving 0.
            If comparable IsNot Nothing AndAlso valueX.GetType().IsInstanceOfType(valueY) Then
                Return comparable.CompareTo(valueY)
            End If
            ' The text fallback orders by culture rules, so Integer 10 against String "9" compares
            ' "10" with "9" and puts 10 first.
            Return String.Compare(valueX.ToString(), valueY.ToString(), StringComparison.CurrentCulture)
        End Function

    End Class
End Namespace
