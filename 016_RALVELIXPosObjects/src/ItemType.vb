''' <summary>
''' Item kinds coded explicitly from Standard (0) through Voucher (9).
''' </summary>
Public Enum ItemType
    Standard = 0
    Serialized = 1
    Matrix = 2
    Kit = 3
    LotMatrix = 4
    Gasoline = 5
    Weighed = 6
    NonInventory = 7
    Assembly = 8
    Voucher = 9

End Enum
