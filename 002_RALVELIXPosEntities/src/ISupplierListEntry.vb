''' <summary>
''' The terms under which one supplier supplies one item.
''' </summary>
Public Interface ISupplierListEntry
    Inherits IEntity
    Property Cost() As Decimal
    Property Item() As IItem
    Property MasterPackQuantity() As Integer
    Property MinimumOrder() As Double
    Property ReorderNumber() As String
    Property Supplier() As ISupplier
    Property TaxRate() As Double
End Interface
