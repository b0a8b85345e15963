''' <summary>
''' Implicit values after None 0: customer text 1-5, number 6-10, date 11-15, item sub-descriptions
''' 16-18, supplier text 19-23, number 24-28, date 29-33.
''' </summary>
Public Enum CustomCaptionStyle
    ''' <summary>
    ''' Being 0, None is what a new field or array element of this type holds until it is assigned.
    ''' Each later member is the one before plus one, so inserting or moving a member renumbers
    ''' every member after it.
    ''' </summary>
    None = 0
    CustomerCustomText1
    CustomerCustomText2
    CustomerCustomText3
    CustomerCustomText4
    CustomerCustomText5
    CustomerCustomNumber1
    CustomerCustomNumber2
    CustomerCustomNumber3
    CustomerCustomNumber4
    CustomerCustomNumber5
    CustomerCustomDate1
    CustomerCustomDate2
    CustomerCustomDate3
    CustomerCustomDate4
    CustomerCustomDate5
    ItemSubDescription1
    ItemSubDescription2
    ItemSubDescription3
    SupplierCustomText1
    SupplierCustomText2
    SupplierCustomText3
    SupplierCustomText4
    SupplierCustomText5
    SupplierCustomNumber1
    ''' <summary>
    ''' Counting on from SupplierCustomNumber1 at 24, this member is 25, and SupplierCustomNumber3
    ''' is 24 + 2 = 26.
    ''' </summary>
    SupplierCustomNumber2
    SupplierCustomNumber3
    SupplierCustomNumber4
    SupplierCustomNumber5
    SupplierCustomDate1
    SupplierCustomDate2
    SupplierCustomDate3
    SupplierCustomDate4
    SupplierCustomDate5
End Enum
