''' <summary>
''' A cashier of the store, who is also the IIdentity of a POS logon.
''' </summary>
Public Interface ICashier
    Inherits IEntity, IIdentity
    Property CashDrawerNumber() As Short
    Property EmailAddress() As String
    Property FailedLogOnAttempts() As Integer
    Property FloorLimit() As Decimal
    ReadOnly Property HQId() As Integer
    ReadOnly Property LastUpdated() As Date
    Property MaxOverShortAmount() As Decimal
    Property MaxOverShortPercent() As Double
    Shadows Property Name() As String
    Property Number() As String
    Property OverShortLimitType() As OverShortLimitType
    ReadOnly Property Password() As String
    Property PhoneNumber() As String
    Property ReturnLimit() As Decimal
    Property SecurityLevel() As Short
    ReadOnly Property StoreId() As Integer
End Interface
