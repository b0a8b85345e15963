''' <summary>
''' A customer with its account, custom fields and ship-to addresses.
''' </summary>
Public Interface ICustomer
    Inherits IEntity, IAddress
    ''' <summary>
    ''' AccountBalance and CreditLimit can be set. AvailableCredit, declared two lines below, has no
    ''' setter on this interface.
    ''' </summary>
    Property AccountBalance() As Decimal
    Property AccountNumber() As String
    ReadOnly Property AccountOpened() As Date
    Property AccountType() As IAccountType
    Property AssessFinanceCharges() As Boolean
    ReadOnly Property AvailableCredit() As Decimal
    Property CreditLimit() As Decimal
    Property CurrentDiscount() As Single
    ''' <summary>
    ''' CustomDate1 to CustomDate5 are nullable, but CustomNumber1 to CustomNumber5 are plain
    ''' Double, so the number fields cannot tell an empty value from zero.
    ''' </summary>
    Property CustomDate1() As Date?
    Property CustomDate2() As Date?
    Property CustomDate3() As Date?
    Property CustomDate4() As Date?
    Property CustomDate5() As Date?
    Property CustomNumber1() As Double
    Property CustomNumber2() As Double
    Property CustomNumber3() As Double
    Property CustomNumber4() As Double
    Property CustomNumber5() As Double
    Property CustomText1() As String
    Property CustomText2() As String
    Property CustomText3() As String
    Property CustomText4() As String
    Property CustomText5() As String
    Property DefaultShippingService() As IShippingService
    Property EmailAddress() As String
    Property Employee() As Boolean
    Property FirstName() As String
    ''' <summary>
    ''' FullName has no setter, so names are written only through FirstName, LastName and Title.
    ''' </summary>
    ReadOnly Property FullName() As String
    Property GlobalCustomer() As Boolean
    ''' <summary>
    ''' ICustomer carries HQId but does not inherit IHQEntity, so it cannot be passed where an
    ''' IHQEntity is required.
    ''' </summary>
    ReadOnly Property HQId() As Integer
    ReadOnly Property LastClosingBalance() As Decimal
    ''' <summary>
    ''' LastClosingDate and LastStartingDate are nullable, but LastClosingBalance is not, so the
    ''' balance has a value even when no closing date is set.
    ''' </summary>
    ReadOnly Property LastClosingDate() As Date?
    Property LastName() As String
    ReadOnly Property LastStartingDate() As Date?
    ReadOnly Property LastUpdated() As Date
    ReadOnly Property LastVisit() As Date
    Property LayawayCustomer() As Boolean
    Property LimitPurchase() As Boolean
    Property Notes() As String
    Property PictureName() As String
    Property PriceLevel() As PriceLevel
    Property PrimaryCashier() As ICashier
    Property PrimarySalesRep() As ISalesRep
    ''' <summary>
    ''' PrimaryShipTo is a single IShipTo reference held separately from the ShipToAddresses
    ''' collection.
    ''' </summary>
    Property PrimaryShipTo() As IShipTo
    ''' <summary>
    ''' The collection cannot be replaced through this property, but ICollection still allows Add
    ''' and Remove on it.
    ''' </summary>
    ReadOnly Property ShipToAddresses() As ICollection(Of IShipTo)
    Property StoreId() As Integer
    Property TaxExempt() As Boolean
    Property TaxNumber() As String
    Property Title() As String
    ''' <summary>
    ''' TotalSales, TotalSavings, TotalVisits and LastVisit are read-only here, so callers cannot
    ''' write sales statistics through this interface.
    ''' </summary>
    ReadOnly Property TotalSales() As Decimal
    ReadOnly Property TotalSavings() As Decimal
    ReadOnly Property TotalVisits() As Integer
End Interface
