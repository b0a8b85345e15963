''' <summary>
''' Accounting program that the store exports to.
''' </summary>
Public Enum AccountingInterface
    None = 0
End Enum
