''' <summary>
''' An object with a shipping address: customers, suppliers, stores and ship-to addresses.
''' AddressUtility builds the address text from these members.
''' </summary>
Public Interface IShippable

    Property Address1() As String
    Property Address2() As String
    Property City() As String
    Property CompanyName() As String
    Property Country() As String
    Property FaxNumber() As String
    ReadOnly Property Name() As String
    Property PhoneNumber() As String
    Property State() As RALVELIX.Data.State
    Property ZipCode() As String

    Function GetShippingAddress() As String
    Function GetShippingAddress(ByVal type As AddressType) As String

End Interface
