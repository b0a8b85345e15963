Imports System.Linq.Expressions

''' <summary>
''' Adds common logic blocks to predicate statements.
''' </summary>
Public Module PredicateBuilder

    ' http://www.albahari.com/nutshell/predicatebuilder.html

#Region " Public Methods "

    ''' <summary>
    ''' Adds an AND condition to the existing condition.
    ''' </summary>
    ''' <typeparam name="T">The type of object to perform with conditions.</typeparam>
    ''' <param name="expr1">The expression to add the conditions to.</param>
    ''' <param name="expr2">The expression with which to perform comparison.</param>
    ''' <returns>A Lambda expression built with "And" conditions.</returns>
    Public Function [And](Of T)( _
                            ByVal expr1 As Expression(Of Func(Of T, Boolean)), _
                            ByVal expr2 As Expression(Of Func(Of T, Boolean)) _
                         ) As Expression(Of Func(Of T, Boolean))
        ' Invokes expr2 with expr1's parameter instead of merging the two bodies, so the result is
        ' one lambda over a single parameter. Neither expression may be Nothing.
        Dim Invoke As InvocationExpression = Expression.Invoke(expr2, expr1.Parameters.Cast(Of Expression)())

        ' AndAlso evaluates expr2 only when expr1 is True. Chains should start from True(Of T),
        ' because starting from False always yields False.
        Return Expression.Lambda(Of Func(Of T, Boolean))( _
                    Expression.AndAlso(expr1.Body, Invoke), _
                    expr1.Parameters _
                )

    End Function

    ''' <summary>
    ''' Builds an expression that represents '1 = 0'.
    ''' </summary>
    ''' <typeparam name="T">The type of object to build a statement for.</typeparam>
    ''' <returns>An expression that represents '1 = 0'.</returns>
    ''' <remarks>'1 <> 0' has a clever SQL execution plan that allows the SQL engine to only find the
    ''' unique values the first time, and then use that same value to always "OR" against.</remarks>
    Public Function [False](Of T)() As Expression(Of Func(Of T, Boolean))
        ' The seed for Or chains: False OrElse a OrElse b equals a OrElse b. The parameter name f
        ' is used only inside this expression.
        Dim parm As ParameterExpression = Expression.Parameter(GetType(T), "f")
        Dim body As ConstantExpression = Expression.Constant(False, GetType(Boolean))

        Return Expression.Lambda(Of Func(Of T, Boolean))(body, parm)

    End Function

    ''' <summary>
    ''' Adds an OR condition to the existing condition.
    ''' </summary>
    ''' <typeparam name="T">The type of object to perform with conditions.</typeparam>
    ''' <param name="expr1">The expression to add the conditions to.</param>
    ''' <param name="expr2">The expression with which to perform comparison.</param>
    ''' <returns>A Lambda expression built with "OR" conditions.</returns>
    Public Function [Or](Of T)( _
                            ByVal expr1 As Expression(Of Func(Of T, Boolean)), _
                            ByVal expr2 As Expression(Of Func(Of T, Boolean)) _
                        ) As Expression(Of Func(Of T, Boolean))
        Dim Invoke As InvocationExpression = Expression.Invoke(expr2, expr1.Parameters.Cast(Of Expression)())

        ' OrElse evaluates expr2 only when expr1 is False. Chains should start from False(Of T),
        ' because starting from True always yields True.
        Return Expression.Lambda(Of Func(Of T, Boolean))( _
                    Expression.OrElse(expr1.Body, Invoke), _
                    expr1.Parameters _
                )

    End Function

    ''' <summary>
    ''' Builds an expression that represents '1 = 1'.
    ''' </summary>
    ''' <typeparam name="T">The type of object to build a statement for.</typeparam>
    ''' <returns>An expression that represents '1 = 1'.</returns>
    ''' <remarks>'1 <> 0' has a clever SQL execution plan that allows the SQL engine to only find the
    ''' unique values the first time, and then use that same value to always "OR" against.</remarks>
    Public Function [True](Of T)() As Expression(Of Func(Of T, Boolean))
        ' The seed for And chains: True AndAlso a AndAlso b equals a AndAlso b.
        Dim parm As ParameterExpression = Expression.Parameter(GetType(T), "f")
        Dim body As ConstantExpression = Expression.Constant(True, GetType(Boolean))

        Return Expression.Lambda(Of Func(Of T, Boolean))(body, parm)

    End Function

#End Region

End Module
