''' <summary>
''' Values are powers of two, so styles can be combined with Or. None is zero.
''' </summary>
<Flags()>
Public Enum RalvelixTextBoxErrorStyles
    [None] = 0
    MessageBox = 1
    Tooltip = 2
    BackColor = 4
End Enum
