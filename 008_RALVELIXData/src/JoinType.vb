''' <summary>
''' The join type used in a SQL connection (AND or OR).
''' </summary>
Public Enum JoinType

    ''' <summary>
    ''' AND
    ''' </summary>
    [And]

    ''' <summary>
    ''' OR
    ''' </summary>
    [Or]

End Enum
