''' <summary>
''' Explicit values keep the numbers stable if the members are reordered.
''' </summary>
''' <remarks>
''' The members after Numeric are the names that the item, customer and serial-number forms use
''' for these styles; each has the value of the style it formats as.
''' </remarks>
Public Enum RalvelixTextBoxStyle
    [Standard] = 0
    Currency = 1
    Percentage = 2
    Numeric = 3
    CurrencyNegative = Currency
    CurrencyPlaceHolder = Currency
    DecimalBox = Currency
    SignedCurrency = Currency
    UnsignedCurrency = Currency
    Percent = Percentage
    [Integer] = Numeric
    IntegerBox = Numeric
    NonNegativeNumber = Numeric
    Number = Numeric
    PlainNumber = Numeric
    Quantity = Numeric
    UnsignedNumber = Numeric
End Enum
