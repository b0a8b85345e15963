''' <summary>
''' Values are powers of two, so styles can be combined with Or. None is zero.
''' </summary>
''' <remarks>
''' The members after BackColor are the names that the item, customer and serial-number forms use
''' for these styles; each has the value of the style it reports with.
''' </remarks>
<Flags()>
Public Enum RalvelixTextBoxErrorStyles
    [None] = 0
    MessageBox = 1
    Tooltip = 2
    BackColor = 4
    [Default] = None
    Never = None
    ErrorCaptionDialog = MessageBox
    AllBackColorChange = BackColor
    Change = BackColor
    ChangeBackColor = BackColor
    Colors = BackColor
    ErrorBackColor = BackColor
End Enum
