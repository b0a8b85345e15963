''' <summary>
''' The store configuration row: store address, defaults and the packed option bits.
''' </summary>
Public Interface IConfiguration
    Inherits IEntity
    Property AccountingCompany() As String
    Property AccountingFileName() As String
    ''' <summary>
    ''' The AccountingInterface enum defines only None, which is 0 and therefore also the value of
    ''' an unset field.
    ''' </summary>
    Property AccountingInterface() As AccountingInterface
    Property AccountMonthlyClosingDay() As Short
    Property BackorderExpirationDays() As Short
    Property BillPostingAccount() As String
    Property CostUpdateMethod() As CostUpdateMethod
    ''' <summary>
    ''' DefaultAccount, DefaultItemTax and DefaultTender hold entity references rather than ids, so
    ''' setting one needs an IAccountType, IItemTax or ITender instance.
    ''' </summary>
    Property DefaultAccount() As IAccountType
    Property DefaultItemTax() As IItemTax
    Property DefaultTender() As ITender
    ''' <summary>
    ''' HQCreationDate and LastBackupMessage are nullable, so Nothing means no date and readers must
    ''' test HasValue.
    ''' </summary>
    Property HQCreationDate() As Date?
    Property LastBackupMessage() As Date?
    ReadOnly Property LastUpdated() As Date
    ''' <summary>
    ''' LayawayDeposit is Single and WorkOrderDeposit is Double, not Decimal, so their values are
    ''' binary floating point and should be compared with a tolerance.
    ''' </summary>
    Property LayawayDeposit() As Single
    Property LayawayExpirationDays() As Short
    Property NextAutoAccountNumber() As Integer
    ''' <summary>
    ''' Options1 to Options4 have no setter, so code holding only an IConfiguration can read these
    ''' flags but not change them.
    ''' </summary>
    ReadOnly Property Options1() As Integer
    ReadOnly Property Options2() As Integer
    ReadOnly Property Options3() As Integer
    ReadOnly Property Options4() As Integer
    Property PriceCalculationRule() As PriceCalculationRule
    Property QuoteExpirationDays() As Short
    Property SerialNumber() As String
    Property StoreAddress1() As String
    Property StoreAddress2() As String
    Property StoreCity() As String
    Property StoreCountry() As String
    Property StoreEmail() As String
    Property StoreFax() As String
    Property StoreId() As Integer
    Property StoreName() As String
    Property StorePhone() As String
    Property StoreState() As String
    Property StoreZip() As String
    Property TaxBasis() As TaxScheduleBasis
    Property TaxField() As CustomerTaxField
    Property TaxSystem() As TaxSystem
    Property VatDetailId() As String
    Property VatRegistrationNumber() As String
    ''' <summary>
    ''' VoucherExpirationDays is Integer, while the other expiration-day fields are Short.
    ''' </summary>
    Property VoucherExpirationDays() As Integer
    Property WorkOrderDeposit() As Double
    Property WorkOrderDueDays() As Short
End Interface
