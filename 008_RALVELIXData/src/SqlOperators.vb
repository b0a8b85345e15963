''' <summary>
''' Contains <c>const</c> values for each of the SQL Server operators.
''' </summary>
Public NotInheritable Class SqlOperators

#Region " Public Constants "

    ''' <summary>
    ''' SQL Server's BETWEEN operator.
    ''' </summary>
    Public Const Between As String = "BETWEEN"

    ''' <summary>
    ''' SQL Server's equals operator.
    ''' </summary>
    Public Const EqualTo As String = "="

    ''' <summary>
    ''' SQL Server's greater than operator.
    ''' </summary>
    Public Const GreaterThan As String = ">"

    ''' <summary>
    ''' SQL Server's greater than or equal to operator.
    ''' </summary>
    Public Const GreaterThanOrEqualTo As String = ">="

    ''' <summary>
    ''' SQL Server's less than operator.
    ''' </summary>
    Public Const LessThan As String = "<"

    ''' <summary>
    ''' SQL Server's less than or equal to operator.
    ''' </summary>
    Public Const LessThanOrEqualTo As String = "<="

    ''' <summary>
    ''' SQL Server's LIKE operator.
    ''' </summary>
    Public Const [Like] As String = "LIKE"

    ''' <summary>
    ''' SQL Server's not equals operator.
    ''' </summary>
    Public Const NotEqualTo As String = "<>"

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Clamped constructor to ensure no instances are created.
    ''' </summary>
    Private Sub New()
        ' Private, so the class cannot be instantiated and is used only through its constants.
        ' Between takes two operands joined by AND, and Like uses SQL wildcards such as %.
        MyBase.New()

    End Sub

#End Region

End Class
