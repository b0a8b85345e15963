''' <summary>
''' Customer property pages numbered implicitly from BillingInformation (0) through
''' AdditionalInformation (5) in order.
''' </summary>
Public Enum CustomerPropertiesFormPage
    BillingInformation = 0
    ShippingInformation
    CustomerOptions
    PurchaseHistory
    AccountingInformation
    AdditionalInformation
End Enum
