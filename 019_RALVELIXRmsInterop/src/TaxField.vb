''' <summary>
''' Fields a tax rule can key on, implicitly numbered from None at 0 to CustomText5 at 13.
''' </summary>
Public Enum TaxField
    None
    State
    Country
    ZipCode
    City
    ShipToState
    ShipToCountry
    ShipToZipCode
    ShipToCity
    CustomText1
    CustomText2
    CustomText3
    CustomText4
    CustomText5
End Enum
