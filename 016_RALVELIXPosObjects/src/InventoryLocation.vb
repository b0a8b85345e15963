''' <summary>
''' Inventory location codes: Main 0, Offline 1, Unknown 2.
''' </summary>
Public Enum InventoryLocation
    Main = 0
    Offline = 1
    Unknown = 2
End Enum
