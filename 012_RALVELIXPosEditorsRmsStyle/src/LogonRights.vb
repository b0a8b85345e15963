''' <summary>
''' Rights demanded at log-on; Any, the zero value, adds no check.
''' </summary>
Public Enum LogonRights
    Any
    Manager
    Administrator
    ManagerOrAdministrator
End Enum
