''' <summary>
''' Status categories spaced in steps of 100 from Success at 0, with Development set far apart at
''' 9900.
''' </summary>
Public Enum StatusCategory
    Success = 0
    ServerFailure = 100
    NotFound = 200
    Validation = 300
    InvalidOperation = 400
    InsufficientPrivileges = 500
    FileIOError = 600
    HardwareFailure = 700
    General = 800
    Warning = 900
    Development = 9900
End Enum
