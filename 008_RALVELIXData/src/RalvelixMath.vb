''' <summary>
''' Represents commonly encountered mathematical methods that are not provided by the .NET framework.
''' </summary>
Public NotInheritable Class RalvelixMath

#Region " Private Constructors "

    ''' <summary>
    ''' Clamped constructor to ensure no instances are created.
    ''' </summary>
    Private Sub New()
        ' Nothing to implement
    End Sub

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Calculates a cost price from a given price and profit margin.
    ''' </summary>
    ''' <param name="price">The total desired cost of the merchandise.</param>
    ''' <param name="profitMargin">The profit margin in a whole-number format (i.e. use "15" not ".15").</param>
    ''' <returns>The cost of the item (or total cost given a quantity).</returns>
    Public Shared Function CalculateCostFromProfitMarginAndPrice( _
                                ByVal price As Decimal, _
                                ByVal profitMargin As Double _
                            ) As Decimal

        ' Margin is a share of the price, so cost = price × (1 − margin/100). For example, price
        ' 200 and margin 15 give 200 − 30 = 170. The calculation runs in Double, so results can
        ' carry binary rounding.
        Return CDec(CDbl(price) - (profitMargin / 100.0R * CDbl(price)))

    End Function

    ''' <summary>
    ''' Calculates a sales price from a given cost and profit margin.
    ''' </summary>
    ''' <param name="cost">The total desired cost of the merchandise.</param>
    ''' <param name="profitMargin">The profit margin in a whole-number format (i.e. use "15" not ".15").</param>
    ''' <returns>The price of the item (or total price given a quantity).</returns>
    Public Shared Function CalculatePriceFromProfitMargin( _
                                ByVal cost As Decimal, _
                                ByVal profitMargin As Double _
                            ) As Decimal

        ' If profit margin is 100%, then we have to force cost to zero, or all is lost
        If (profitMargin = 100.0R) AndAlso (cost <> 0@) Then
            ' Only exactly 100 is rejected. A margin of 99.999 passes and gives a very large
            ' price.
            Throw New ArgumentException(My.Resources.InvalidProfitMarginMessage, "profitMargin")
        End If
        ' Inverse of the cost formula: price = cost / (1 − margin/100). For example, cost 170 and
        ' margin 15 give 200. Margins above 100 give a negative price: cost 100 and margin 150
        ' give −200.
        If cost = 0@ Then Return 0@
        Return CDec(CDbl(cost) / (1.0R - (profitMargin / 100.0R)))

    End Function

    ''' <summary>
    ''' Computes the profit margin percent given a cost and projected or final sale price.
    ''' </summary>
    ''' <param name="cost">The unit cost of the item.</param>
    ''' <param name="price">The projected or final sale price for a single unit of the desired commodity.</param>
    ''' <returns>The profit margin percent</returns>
    Public Shared Function CalculateProfitMargin( _
                                ByVal cost As Decimal, _
                                ByVal price As Decimal _
                            ) As Double?
        ' Nothing signals that no margin exists for a zero price.
        If price = 0@ Then Return Nothing

        ' Returns 100 directly. The formula below would also give 100 for a zero cost.
        If (cost = 0@) AndAlso (price <> 0@) Then Return 100.0R 'infinite amount

        ' This is margin on price, not markup on cost. For example, cost 170 and price 200 give 30
        ' / 200 × 100 = 15. Computed in Decimal, then converted to Double.
        Return CDbl((price - cost) / price * 100@)

    End Function

    ''' <summary>
    ''' Rounds down a given number of a predetermined amount of decimal places.
    ''' </summary>
    ''' <param name="d">The value to round.</param>
    ''' <param name="places">The the desired minimum number of decimal places.</param>
    ''' <returns>A rounded value.</returns>
    ''' <remarks>This function is used to properly return monetary values of suitable value for calculations.</remarks>
    Public Shared Function RoundDown(ByVal d As Decimal, ByVal places As Int32) As Decimal
        ' Shifts the kept digits left of the point, floors, and shifts back. For example, 2.345
        ' with 2 places goes 234.5 → 234 → 2.34. Floor moves toward negative infinity, so −2.345
        ' gives −2.35. Negative places round to tens, hundreds and so on.
        Dim power As Double = 10.0R ^ places

        d = CDec(CDbl(d) * power)
        d = Math.Floor(d)
        Return CDec(CDbl(d) / power)

    End Function

    ''' <summary>
    ''' Rounds down a given number of a predetermined amount of decimal places.
    ''' </summary>
    ''' <param name="d">The value to round.</param>
    ''' <param name="places">The the desired minimum number of decimal places.</param>
    ''' <returns>A rounded value.</returns>
    ''' <remarks>This function is used to properly return monetary values of suitable value for calculations.</remarks>
    Public Shared Function RoundDown(ByVal d As Double, ByVal places As Int32) As Double
        ' Same steps as the Decimal overload, without the conversions.
        Dim power As Double = 10.0R ^ places
        Dim result As Double

        If places >= 0 AndAlso places <= 15 AndAlso Math.Round(d, places) = d Then Return d
        result = (d * power)
        result = Math.Floor(result)
        Return (result / power)

    End Function

    ''' <summary>
    ''' Rounds up a given number of a predetermined amount of decimal places.
    ''' </summary>
    ''' <param name="d">The value to round.</param>
    ''' <param name="places">The the desired minimum number of decimal places.</param>
    ''' <returns>A rounded value.</returns>
    ''' <remarks>This function is used to properly return monetary values of suitable value for calculations.</remarks>
    Public Shared Function RoundUp(ByVal d As Decimal, ByVal places As Int32) As Decimal
        ' Same shifting as RoundDown, but with Ceiling. For example, 2.341 with 2 places gives
        ' 2.35, and −2.345 gives −2.34.
        Dim power As Double = 10.0R ^ places

        d = CDec(CDbl(d) * power)
        d = Math.Ceiling(d)
        Return CDec(CDbl(d) / power)

    End Function

    ''' <summary>
    ''' Rounds up a given number of a predetermined amount of decimal places.
    ''' </summary>
    ''' <param name="d">The value to round.</param>
    ''' <param name="places">The the desired minimum number of decimal places.</param>
    ''' <returns>A rounded value.</returns>
    ''' <remarks>This function is used to properly return monetary values of suitable value for calculations.</remarks>
    Public Shared Function RoundUp(ByVal d As Double, ByVal places As Int32) As Double
        Dim power As Double = 10.0R ^ places
        Dim result As Double

        If places >= 0 AndAlso places <= 15 AndAlso Math.Round(d, places) = d Then Return d
        result = (d * power)
        result = Math.Ceiling(result)
        Return (result / power)

    End Function

#End Region

End Class
