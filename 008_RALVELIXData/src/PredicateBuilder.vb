Imports System.ComponentModel
Imports System.Linq.Expressions

''' <summary>
''' Each member only forwards to RALVELIX.Data.PredicateBuilder and is hidden from IntelliSense.
''' </summary>
<Obsolete("Use same methods in RALVELIX.Data instead."), EditorBrowsable(EditorBrowsableState.Never)> _
Public Module PredicateBuilder

    ' http://www.albahari.com/nutshell/predicatebuilder.html

    <Obsolete("Use same methods in RALVELIX.Data instead."), EditorBrowsable(EditorBrowsableState.Never)> _
    Public Function [True](Of T)() As Expression(Of Func(Of T, Boolean))

        Return RALVELIX.Data.PredicateBuilder.True(Of T)()

    End Function

    <Obsolete("Use same methods in RALVELIX.Data instead."), EditorBrowsable(EditorBrowsableState.Never)> _
    Public Function [False](Of T)() As Expression(Of Func(Of T, Boolean))

        Return RALVELIX.Data.PredicateBuilder.False(Of T)()

    End Function

    <Obsolete("Use same methods in RALVELIX.Data instead."), EditorBrowsable(EditorBrowsableState.Never)> _
    Public Function [Or](Of T)(ByVal expr1 As Expression(Of Func(Of T, Boolean)), ByVal expr2 As Expression(Of Func(Of T, Boolean))) As Expression(Of Func(Of T, Boolean))

        ' How the two expressions are combined is decided by RALVELIX.Data.PredicateBuilder; this adds
        ' nothing.
        Return RALVELIX.Data.PredicateBuilder.Or(Of T)(expr1, expr2)

    End Function

End Module
