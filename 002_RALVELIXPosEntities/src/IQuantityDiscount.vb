''' <summary>
''' A quantity discount with up to four quantity and price levels.
''' </summary>
Public Interface IQuantityDiscount
    Inherits IEntity
    Property Description() As String
    Property DiscountOddItems() As Boolean
    ReadOnly Property HQId() As Integer
    ''' <summary>
    ''' Prices pair with quantities by digit, so level 2 uses Quantity2 with Price2, Price2A,
    ''' Price2B and Price2C. The letters match the PriceA to PriceC fields of IItem.
    ''' </summary>
    Property Price1() As Decimal
    Property Price1A() As Decimal
    Property Price1B() As Decimal
    Property Price1C() As Decimal
    Property Price2() As Decimal
    Property Price2A() As Decimal
    Property Price2B() As Decimal
    Property Price2C() As Decimal
    Property Price3() As Decimal
    Property Price3A() As Decimal
    Property Price3B() As Decimal
    Property Price3C() As Decimal
    Property Price4() As Decimal
    Property Price4A() As Decimal
    Property Price4B() As Decimal
    Property Price4C() As Decimal
    ''' <summary>
    ''' Quantity1 to Quantity4 are Double, while the prices are Decimal.
    ''' </summary>
    Property Quantity1() As Double
    Property Quantity2() As Double
    Property Quantity3() As Double
    Property Quantity4() As Double
    ''' <summary>
    ''' Type is bracketed because it is a Visual Basic keyword.
    ''' </summary>
    Property [Type]() As QuantityDiscountType
End Interface
