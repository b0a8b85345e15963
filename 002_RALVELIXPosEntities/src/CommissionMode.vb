''' <summary>
''' Codes 0–2 selecting no commission, commission by sales representative, or commission by
''' schedule.
''' </summary>
Public Enum CommissionMode
    NoCommission = 0
    BySaleRepresentative = 1
    BySchedule = 2
End Enum
