''' <summary>
''' Period a limit applies over, from Day at 0 up to Year at 3.
''' </summary>
Public Enum LimitTimeframe
    Day = 0
    Week = 1
    Month = 2
    Year = 3
End Enum
