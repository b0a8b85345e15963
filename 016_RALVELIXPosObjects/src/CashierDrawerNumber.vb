''' <summary>
''' Drawer selection where None is 0 and DrawerOne and DrawerTwo equal their drawer numbers 1 and 2.
''' </summary>
Public Enum CashierDrawerNumber
    None = 0
    DrawerOne = 1
    DrawerTwo = 2
End Enum
