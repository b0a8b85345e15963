''' <summary>
''' Ways an account's due date is computed, with Unknown explicitly 0.
''' </summary>
Public Enum AccountDueDateType
    Unknown = 0
    CloseOfBillingCyclePlusGracePeriod = 1
    AccountReceivableDatePlusGracePeriod = 2
End Enum
