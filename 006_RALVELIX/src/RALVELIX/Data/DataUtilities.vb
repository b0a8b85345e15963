Imports RALVELIX.Common

Namespace RALVELIX.Data
    ''' <summary>
    ''' Text helpers of the data classes.
    ''' </summary>
    Public NotInheritable Class DataUtilities

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Splits a Pascal-cased name into words, such as "NewYork" into "New York" (see
        ''' <see cref="Extensions.ExpandText" />).
        ''' </summary>
        Public Shared Function ExpandText(ByVal text As String) As String
            Return Extensions.ExpandText(text)
        End Function

    End Class
End Namespace
