''' <summary>
''' Whether tax is determined by the item (0) or by the customer (1).
''' </summary>
Public Enum TaxBasis
    Item = 0
    Customer = 1
End Enum
