''' <summary>
''' Represents the operator to use when searching the database.
''' </summary>
Public Enum OperatorType

    ''' <summary>
    ''' =
    ''' </summary>
    Equal

    ''' <summary>
    ''' <![CDATA[ <> ]]>
    ''' </summary>
    NotEqual

    ''' <summary>
    ''' <![CDATA[ > ]]>
    ''' </summary>
    GreaterThan

    ''' <summary>
    ''' <![CDATA[ < ]]>
    ''' </summary>
    LessThan

    ''' <summary>
    ''' <![CDATA[ >= ]]>
    ''' </summary>
    GreaterThanOrEqualTo

    ''' <summary>
    ''' <![CDATA[ <= ]]>
    ''' </summary>
    LessThanOrEqualTo

    ''' <summary>
    ''' Wild card search
    ''' </summary>
    Contains

    ''' <summary>
    ''' Numeric or date range search
    ''' </summary>
    Between

    ''' <summary>
    ''' Wild card search starting with value
    ''' </summary>
    StartsWith

    ''' <summary>
    ''' Wild card search ending with value
    ''' </summary>
    EndsWith

End Enum
