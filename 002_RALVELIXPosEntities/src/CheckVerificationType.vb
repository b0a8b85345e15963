''' <summary>
''' Integer codes 0–2 for no check verification, closed verification or open verification.
''' </summary>
Public Enum CheckVerificationType
    None = 0
    [Closed] = 1
    [Open] = 2
End Enum
