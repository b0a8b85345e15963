''' <summary>
''' Two modes, Short and Long, given the explicit values zero and one.
''' </summary>
Public Enum StateDisplayMode
    [Short] = 0
    [Long] = 1
End Enum
