''' <summary>
''' The filter types that indicate the datatype used for filtering.
''' </summary>
Public Enum FilterType

    ''' <summary>
    ''' A string filter, where data items are pre-assembled.
    ''' </summary>
    [String]

    ''' <summary>
    ''' An object returned by the GetFilterableValues procedure.
    ''' </summary>
    Group

    ''' <summary>
    ''' A programmatic boolean value.
    ''' </summary>
    [Boolean]

    ''' <summary>
    ''' A filter based on a passed date value.
    ''' </summary>
    [Date]

    ''' <summary>
    ''' A numeric filter type.
    ''' </summary>
    [Numeric]

    ' Names the data layers give these same kinds.
    Bool = [Boolean]
    BooleanEquals = [Boolean]
    YesNo = [Boolean]
    DateTime = [Date]
    DateTimeEquals = [Date]
    Time = [Date]
    Between = [Date]
    [Decimal] = [Numeric]
    [Integer] = [Numeric]
    Int32 = [Numeric]
    Int32Equals = [Numeric]
    Number = [Numeric]
    Id = [Numeric]
    Exact = [Numeric]
    [Equals] = [Numeric]
    NotEqual = [Numeric]
    Common = [String]
    [Default] = [String]
    Text = [String]
    StringContains = [String]

End Enum
