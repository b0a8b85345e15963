''' <summary>
''' Explicit values keep the numbers stable if the members are reordered.
''' </summary>
Public Enum RalvelixTextBoxStyle
    [Standard] = 0
    Currency = 1
    Percentage = 2
    Numeric = 3
End Enum
