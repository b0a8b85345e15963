''' <summary>
''' An item tax group: up to ten taxes and whether each shows on the receipt.
''' </summary>
Public Interface IItemTax
    Inherits IHQEntity, ICode, INamed
    ''' <summary>
    ''' Each ShowOnReceipt flag pairs with the tax that has the same two-digit suffix, so
    ''' ShowOnReceipt03 goes with Tax03.
    ''' </summary>
    Property ShowOnReceipt01() As Boolean
    Property ShowOnReceipt02() As Boolean
    Property ShowOnReceipt03() As Boolean
    Property ShowOnReceipt04() As Boolean
    Property ShowOnReceipt05() As Boolean
    Property ShowOnReceipt06() As Boolean
    Property ShowOnReceipt07() As Boolean
    Property ShowOnReceipt08() As Boolean
    Property ShowOnReceipt09() As Boolean
    Property ShowOnReceipt10() As Boolean
    ''' <summary>
    ''' The ten taxes are separate properties rather than a collection, so code that handles all of
    ''' them must read Tax01 through Tax10 one by one.
    ''' </summary>
    Property Tax01() As ITax
    Property Tax02() As ITax
    Property Tax03() As ITax
    Property Tax04() As ITax
    Property Tax05() As ITax
    Property Tax06() As ITax
    Property Tax07() As ITax
    Property Tax08() As ITax
    Property Tax09() As ITax
    Property Tax10() As ITax
    Property TaxComputation() As TaxComputationType
End Interface
