''' <summary>
''' Tax system in use: unknown 0, exclusive 1, or value-added 2.
''' </summary>
Public Enum TaxSystem
    Unknown = 0
    Exclusive = 1
    ValueAddedTax = 2
End Enum
