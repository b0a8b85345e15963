''' <summary>
''' Names a customer address or custom-text field, or None (0); the other members take implicit
''' values 1 through 13 in declaration order.
''' </summary>
Public Enum CustomerTaxField
    None = 0
    State
    Country
    ZipCode
    City
    ShipToState
    ShipToCountry
    ShipToZipCode
    ShipToCity
    CustomerCustomText1
    CustomerCustomText2
    CustomerCustomText3
    CustomerCustomText4
    CustomerCustomText5
End Enum
