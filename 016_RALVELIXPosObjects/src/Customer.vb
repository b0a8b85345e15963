Imports RALVELIX.Data
Imports RALVELIX.Data.Validation
Imports RALVELIX.PosObjects.ReadOnly

''' <summary>
''' Represents a customer that has legal authority to purchase inventory and conduct business with a store.
''' </summary>
<Serializable()> Public Class Customer
    Inherits BusinessObjectBase(Of Customer)
    Implements ICopyable
    Implements IShippable

#Region " Custom Business Rules "

    ''' <summary>
    ''' Adds the business rules.
    ''' </summary>
    Protected Overrides Sub AddBusinessRules()
        ' AccountNumber is the only required field. Setters store Nothing as an empty string,
        ' so an account number set to Nothing also fails this rule. Copy empties it, so a
        ' copied customer fails validation until a new number is assigned.
        ValidationRules.AddRule(AddressOf CommonRules.StringRequired, New RuleArgs("AccountNumber"))

        ' Each limit is a maximum character count. The setters never truncate, so a longer
        ' value is still stored and is only reported by these rules.
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("AccountNumber", 20))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Address1", 50))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Address2", 50))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("City", 50))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("CompanyName", 50))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Country", 20))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("CustomText1", 30))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("CustomText2", 30))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("CustomText3", 30))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("CustomText4", 30))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("CustomText5", 30))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("EmailAddress", 255))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("FaxNumber", 30))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("FirstName", 30))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("LastName", 50))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Notes", 1073741823))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("PhoneNumber", 30))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("PictureName", 50))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("TaxNumber", 20))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Title", 20))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("ZipCode", 15))
    End Sub

#End Region

#Region " Constructors "

''' <summary>
''' Only the stored and server-side values are passed in. Every string field starts as
''' String.Empty and never as Nothing. Credit limit, balance, discount, custom fields, flags,
''' PriceLevel and State keep their type defaults until the caller sets them.
''' </summary>
Protected Friend Sub New(ByVal accountOpened As DateTime, ByVal accountTypeId As Integer, ByVal cashierId As Integer, _
    ByVal defaultShippingServiceId As Integer, ByVal hqId As Integer, ByVal id As Integer, ByVal lastClosingBalance As Decimal, _
    ByVal lastClosingDate As Nullable(Of DateTime), ByVal lastStartingDate As Nullable(Of DateTime), ByVal lastUpdated As DateTime, _
    ByVal lastVisit As DateTime, ByVal primaryShipToId As Integer, ByVal salesRepId As Integer, ByVal storeId As Integer, _
    ByVal totalSales As Decimal, ByVal totalSavings As Decimal, ByVal totalVisits As Integer)

        Me.m_AccountOpened = accountOpened
        Me.m_AccountNumber = String.Empty
        Me.m_AccountTypeID = accountTypeId
        Me.m_Address1 = String.Empty
        Me.m_Address2 = String.Empty
        Me.m_CashierID = cashierId
        Me.m_City = String.Empty
        Me.m_Company = String.Empty
        Me.m_Country = String.Empty
        Me.m_CustomText1 = String.Empty
        Me.m_CustomText2 = String.Empty
        Me.m_CustomText3 = String.Empty
        Me.m_CustomText4 = String.Empty
        Me.m_CustomText5 = String.Empty
        Me.m_DefaultShippingServiceID = defaultShippingServiceId
        Me.m_EmailAddress = String.Empty
        Me.m_FaxNumber = String.Empty
        Me.m_FirstName = String.Empty
        Me.m_HQID = hqId
        Me.m_ID = id
        Me.m_LastClosingBalance = lastClosingBalance
        Me.m_LastClosingDate = lastClosingDate
        Me.m_LastName = String.Empty
        Me.m_LastStartingDate = lastStartingDate
        Me.m_LastUpdated = lastUpdated
        Me.m_LastVisit = lastVisit
        Me.m_Notes = String.Empty
        Me.m_PhoneNumber = String.Empty
        Me.m_PictureName = String.Empty
        Me.m_PrimaryShipToID = primaryShipToId
        Me.m_SalesRepID = salesRepId
        ' The collection is created once with this customer as its owner. ShippingAddresses is
        ' read-only, so this instance is never replaced, and Copy clears it instead of
        ' assigning a new one.
        Me.m_ShippingAddresses = New ShipToAddressCollection(Me)
        Me.m_StoreID = storeId
        Me.m_TaxNumber = String.Empty
        Me.m_Title = String.Empty
        Me.m_TotalSales = totalSales
        Me.m_TotalSavings = totalSavings
        Me.m_TotalVisits = totalVisits
        Me.m_ZipCode = String.Empty
    End Sub

''' <summary>
''' Initializes a new customer of the given store, marked as new. Its account opens now.
''' </summary>
Public Sub New(ByVal storeId As Integer)
    Me.New(DateTime.Now, 0, 0, 0, 0, 0, 0D, Nothing, Nothing, DateTime.Now, DateTime.Now, 0, 0, storeId, 0D, 0D, 0)
    MarkNew()
End Sub

#End Region

#Region " ICopyable Methods "

    ''' <summary>
    ''' Creates a copy of the current instance.
    ''' </summary>
    ''' <returns>A copy of the current instance.</returns>
    Public Function Copy() As Object Implements ICopyable.Copy
        ' Clone comes from the base class. The steps below reset identity and history so the
        ' duplicate can be saved as a separate customer.
        Dim duplicate As Customer = Clone()

        ' Fields are assigned directly because several of these properties are read-only, and
        ' this also skips the setters' clamping. Assigning Nothing to a value-type field gives
        ' its default: 0 for numbers, DateTime.MinValue for a DateTime, and no value for a
        ' nullable date.
        duplicate.m_AccountBalance = Nothing
        ' With an empty account number the copy fails the StringRequired rule until a number
        ' is set.
        duplicate.m_AccountNumber = String.Empty
        ' AccountOpened and LastUpdated take the current time, not the source customer's
        ' dates.
        duplicate.m_AccountOpened = DateTime.Now
        ' HqId, Id and StoreId become 0, so GetIdValue returns 0 for the copy.
        duplicate.m_HQID = Nothing
        duplicate.m_ID = Nothing
        duplicate.m_LastClosingBalance = Nothing
        duplicate.m_LastClosingDate = Nothing
        duplicate.m_LastStartingDate = Nothing
        duplicate.m_LastUpdated = DateTime.Now
        ' LastVisit is not nullable, so it becomes DateTime.MinValue rather than empty.
        duplicate.m_LastVisit = Nothing
        ' The primary address ID is reset along with the address list, so the copy does not
        ' refer to an address ID it no longer holds.
        duplicate.m_PrimaryShipToID = Nothing
        ' Shipping addresses are not carried over to the copy.
        duplicate.m_ShippingAddresses.Clear()
        duplicate.m_StoreID = Nothing
        ' Sales, savings and visit totals restart at 0 for the copy.
        duplicate.m_TotalSales = Nothing
        duplicate.m_TotalSavings = Nothing
        duplicate.m_TotalVisits = Nothing

        ' MarkNew runs after all resets so the copy is flagged as a new record. Names, contact
        ' details, custom fields, credit limit, discount, flags, price level, state, account
        ' type, cashier, sales rep and shipping service are kept from the source.
        duplicate.MarkNew()
        Return duplicate
    End Function

#End Region

#Region " Base Override Methods "

    ''' <summary>
    ''' Gets the ID of the class instance.
    ''' </summary>
    ''' <returns>The ID of the class instance.</returns>
    Public Overloads Overrides Function GetIdValue() As Integer
        ' An unsaved copy returns 0 here.
        Return Id
    End Function

#End Region

#Region " Methods "

    ''' <summary>
    ''' Gets a read only version of the object.
    ''' </summary>
    ''' <returns>A read only version of the object.</returns>
    Public Overridable Function GetReadOnlyVersion() As ReadOnlyCustomer
        ' Only six values are passed, read at the time of the call. Later changes to this
        ' customer are not reflected in the returned object.
        Return New ReadOnlyCustomer(AccountNumber, CompanyName, FirstName, Id, LastName, PhoneNumber)
    End Function

     <Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate", Justification:="It is not appropriate to use a proeprty here.")> _
    Function GetShippingAddress() As String Implements IShippable.GetShippingAddress
        ' With no type given, the standard address type is used.
        Return GetShippingAddress(AddressType.Standard)
    End Function

     <Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate", Justification:="It is not appropriate to use a proeprty here.")> _
    Function GetShippingAddress(ByVal type As AddressType) As String Implements IShippable.GetShippingAddress
        ' The whole customer is passed, so the result depends on its current address fields.
        Return AddressUtility.GenerateShippingAddress(Me, type)
    End Function

    Public Overloads Overrides Function ToString() As String
        ' An empty format is not "F", so this returns only the account number.
        Return ToString(String.Empty)
    End Function

    Overloads Function ToString(ByVal format As String) As String
        ' The match ignores case, so "f" also selects the full form. Example: account "A100"
        ' with empty first and last names gives "A100 -  ", a dash followed by two spaces.
        If String.Equals(format, "F", StringComparison.CurrentCultureIgnoreCase) Then
            Return String.Concat(AccountNumber, " - ", FirstName, " ", LastName)
        Else
            ' Any other format, including Nothing, returns the account number alone, because
            ' String.Equals returns False for Nothing.
            Return AccountNumber
        End If
    End Function

#End Region

#Region " Properties "

    ''' <summary>
    ''' Gets or sets the current balance of the customer account.
    ''' </summary>
    Public Overridable Property AccountBalance() As Decimal
        Get
            Return m_AccountBalance
        End Get
        Set(ByVal value As Decimal)
            ' There is no range check here. The balance may be negative or may exceed
            ' CreditLimit.
            SetProperty(Of Decimal)("AccountBalance", m_AccountBalance, value)
        End Set
    End Property
    Private m_AccountBalance As Decimal

    ''' <summary>
    ''' Gets or sets the account number of the customer.
    ''' </summary>
    Public Overridable Property AccountNumber() As String
        Get
            Return m_AccountNumber
        End Get
        Set(ByVal value As String)
            ' Nothing is stored as String.Empty, so this property never returns Nothing. Every
            ' string setter in this class follows the same pattern.
            If Not value Is Nothing Then
                SetProperty(Of String)("AccountNumber", m_AccountNumber, value)
            Else
                SetProperty(Of String)("AccountNumber", m_AccountNumber, String.Empty)
            End If
        End Set
    End Property
    Private m_AccountNumber As String

    ''' <summary>
    ''' Gets the date the account was opened.
    ''' </summary>
    Public Overridable ReadOnly Property AccountOpened() As DateTime
        Get
            Return m_AccountOpened
        End Get
    End Property
    Private m_AccountOpened As DateTime

    ''' <summary>
    ''' Gets or sets the account type for the current customer.
    ''' </summary>
    Public Property AccountTypeId() As Integer
        Get
            Return m_AccountTypeID
        End Get
        Set(ByVal value As Integer)
            ' A negative ID is silently clamped to 0. DefaultShippingServiceId,
            ' PrimaryCashierId, PrimarySalesRepId and StoreId do the same.
            If value < 0 Then value = 0
            SetProperty(Of Integer)("AccountTypeId", m_AccountTypeID, value)
        End Set
    End Property
    Private m_AccountTypeID As Integer

    ''' <summary>
    ''' Gets or sets the address line 1 of the customer address.
    ''' </summary>
    Public Overridable Property Address1() As String Implements IShippable.Address1
        Get
            Return m_Address1
        End Get
        Set(ByVal value As String)
            If Not value Is Nothing Then
                SetProperty(Of String)("Address1", m_Address1, value)
            Else
                SetProperty(Of String)("Address1", m_Address1, String.Empty)
            End If
        End Set
    End Property
    Private m_Address1 As String

    ''' <summary>
    ''' Gets or sets the address line 2 of the customer address.
    ''' </summary>
    Public Overridable Property Address2() As String Implements IShippable.Address2
        Get
            Return m_Address2
        End Get
        Set(ByVal value As String)
            If Not value Is Nothing Then
                SetProperty(Of String)("Address2", m_Address2, value)
            Else
                SetProperty(Of String)("Address2", m_Address2, String.Empty)
            End If
        End Set
    End Property
    Private m_Address2 As String

    ''' <summary>
    ''' Gets or sets a value indicating whether or not finance charges will be assessed against the current account.
    ''' </summary>
    Public Overridable Property AssessFinanceCharges() As Boolean
        Get
            Return m_AssessFinanceCharges
        End Get
        Set(ByVal value As Boolean)
            SetProperty(Of Boolean)("AssessFinanceCharges", m_AssessFinanceCharges, value)
        End Set
    End Property
    Private m_AssessFinanceCharges As Boolean

    ''' <summary>
    ''' Gets the available credit the customer has remaining. If this value is less than 0, then the account
    ''' is currently overdrawn.
    ''' </summary>
    Public Overridable ReadOnly Property AvailableCredit() As Decimal
        Get
            ' This is computed on every read and is not stored. Example: a credit limit of 500
            ' and a balance of 650 give -150, meaning the account is overdrawn.
            Return CreditLimit - AccountBalance
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the city portion of the customer address.
    ''' </summary>
    Public Overridable Property City() As String Implements IShippable.City
        Get
            Return m_City
        End Get
        Set(ByVal value As String)
            If Not value Is Nothing Then
                SetProperty(Of String)("City", m_City, value)
            Else
                SetProperty(Of String)("City", m_City, String.Empty)
            End If
        End Set
    End Property
    Private m_City As String

    ''' <summary>
    ''' Gets or sets the company the customer works for.
    ''' </summary>
    Public Overridable Property CompanyName() As String Implements IShippable.CompanyName
        Get
            Return m_Company
        End Get
        Set(ByVal value As String)
            If Not value Is Nothing Then
                SetProperty(Of String)("CompanyName", m_Company, value)
            Else
                SetProperty(Of String)("CompanyName", m_Company, String.Empty)
            End If
        End Set
    End Property
    Private m_Company As String

    ''' <summary>
    ''' The company under the name that the shared customer columns bind, as ReadOnlyCustomer has it.
    ''' </summary>
    Public Overridable ReadOnly Property Company() As String
        Get
            Return Me.CompanyName
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the country that contains the customers mailing address.
    ''' </summary>
    Public Overridable Property Country() As String Implements IShippable.Country
        Get
            Return m_Country
        End Get
        Set(ByVal value As String)
            If Not value Is Nothing Then
                SetProperty(Of String)("Country", m_Country, value)
            Else
                SetProperty(Of String)("Country", m_Country, String.Empty)
            End If
        End Set
    End Property
    Private m_Country As String

    ''' <summary>
    ''' Gets or sets the maximum amount the customer can borrow against his or her account.
    ''' </summary>
    Public Overridable Property CreditLimit() As Decimal
        Get
            Return m_CreditLimit
        End Get
        Set(ByVal value As Decimal)
            ' Like AccountBalance, the credit limit is not range checked, so it may be
            ' negative.
            SetProperty(Of Decimal)("CreditLimit", m_CreditLimit, value)
        End Set
    End Property
    Private m_CreditLimit As Decimal

    ''' <summary>
    ''' Gets or sets the discount the customer is eligible for.
    ''' </summary>
    Public Overridable Property CurrentDiscount() As Single
        Get
            Return m_CurrentDiscount
        End Get
        Set(ByVal value As Single)
            ' This is a Single with no range check, and its unit is not fixed by this class.
            SetProperty(Of Single)("CurrentDiscount", m_CurrentDiscount, value)
        End Set
    End Property
    Private m_CurrentDiscount As Single

    ''' <summary>
    ''' Gets or sets the first custom date field, as defined by the user.
    ''' </summary>
    Public Overridable Property CustomDate1() As Nullable(Of DateTime)
        Get
            Return m_CustomDate1
        End Get
        Set(ByVal value As Nullable(Of DateTime))
            ' Nothing means the custom date is not set. The custom number fields cannot be
            ' unset and default to 0.
            SetProperty(Of Nullable(Of DateTime))("CustomDate1", m_CustomDate1, value)
        End Set
    End Property
    Private m_CustomDate1 As Nullable(Of DateTime)

    ''' <summary>
    ''' Gets or sets the second custom date field, as defined by the user.
    ''' </summary>
    Public Overridable Property CustomDate2() As Nullable(Of DateTime)
        Get
            Return m_CustomDate2
        End Get
        Set(ByVal value As Nullable(Of DateTime))
            SetProperty(Of Nullable(Of DateTime))("CustomDate2", m_CustomDate2, value)
        End Set
    End Property
    Private m_CustomDate2 As Nullable(Of DateTime)

    ''' <summary>
    ''' Gets or sets the third custom date field, as defined by the user.
    ''' </summary>
    Public Overridable Property CustomDate3() As Nullable(Of DateTime)
        Get
            Return m_CustomDate3
        End Get
        Set(ByVal value As Nullable(Of DateTime))
            SetProperty(Of Nullable(Of DateTime))("CustomDate3", m_CustomDate3, value)
        End Set
    End Property
    Private m_CustomDate3 As Nullable(Of DateTime)

    ''' <summary>
    ''' Gets or sets the fourth custom date field, as defined by the user.
    ''' </summary>
    Public Overridable Property CustomDate4() As Nullable(Of DateTime)
        Get
            Return m_CustomDate4
        End Get
        Set(ByVal value As Nullable(Of DateTime))
            SetProperty(Of Nullable(Of DateTime))("CustomDate4", m_CustomDate4, value)
        End Set
    End Property
    Private m_CustomDate4 As Nullable(Of DateTime)

    ''' <summary>
    ''' Gets or sets the fifth custom date field, as defined by the user.
    ''' </summary>
    Public Overridable Property CustomDate5() As Nullable(Of DateTime)
        Get
            Return m_CustomDate5
        End Get
        Set(ByVal value As Nullable(Of DateTime))
            SetProperty(Of Nullable(Of DateTime))("CustomDate5", m_CustomDate5, value)
        End Set
    End Property
    Private m_CustomDate5 As Nullable(Of DateTime)

    ''' <summary>
    ''' Gets or sets the first custom number field, as defined by the user.
    ''' </summary>
    Public Overridable Property CustomNumber1() As Double
        Get
            Return m_CustomNumber1
        End Get
        Set(ByVal value As Double)
            SetProperty(Of Double)("CustomNumber1", m_CustomNumber1, value)
        End Set
    End Property
    Private m_CustomNumber1 As Double

    ''' <summary>
    ''' Gets or sets the second custom number field, as defined by the user.
    ''' </summary>
    Public Overridable Property CustomNumber2() As Double
        Get
            Return m_CustomNumber2
        End Get
        Set(ByVal value As Double)
            SetProperty(Of Double)("CustomNumber2", m_CustomNumber2, value)
        End Set
    End Property
    Private m_CustomNumber2 As Double

    ''' <summary>
    ''' Gets or sets the third custom number field, as defined by the user.
    ''' </summary>
    Public Overridable Property CustomNumber3() As Double
        Get
            Return m_CustomNumber3
        End Get
        Set(ByVal value As Double)
            SetProperty(Of Double)("CustomNumber3", m_CustomNumber3, value)
        End Set
    End Property
    Private m_CustomNumber3 As Double

    ''' <summary>
    ''' Gets or sets the fourth custom number field, as defined by the user.
    ''' </summary>
    Public Overridable Property CustomNumber4() As Double
        Get
            Return m_CustomNumber4
        End Get
        Set(ByVal value As Double)
            SetProperty(Of Double)("CustomNumber4", m_CustomNumber4, value)
        End Set
    End Property
    Private m_CustomNumber4 As Double

    ''' <summary>
    ''' Gets or sets the fifth custom number field, as defined by the user.
    ''' </summary>
    Public Overridable Property CustomNumber5() As Double
        Get
            Return m_CustomNumber5
        End Get
        Set(ByVal value As Double)
            SetProperty(Of Double)("CustomNumber5", m_CustomNumber5, value)
        End Set
    End Property
    Private m_CustomNumber5 As Double

    ''' <summary>
    ''' Gets or sets the first custom text field, as defined by the user.
    ''' </summary>
    Public Overridable Property CustomText1() As String
        Get
            Return m_CustomText1
        End Get
        Set(ByVal value As String)
            If Not value Is Nothing Then
                SetProperty(Of String)("CustomText1", m_CustomText1, value)
            Else
                SetProperty(Of String)("CustomText1", m_CustomText1, String.Empty)
            End If
        End Set
    End Property
    Private m_CustomText1 As String

    ''' <summary>
    ''' Gets or sets the second custom text field, as defined by the user.
    ''' </summary>
    Public Overridable Property CustomText2() As String
        Get
            Return m_CustomText2
        End Get
        Set(ByVal value As String)
            If Not value Is Nothing Then
                SetProperty(Of String)("CustomText2", m_CustomText2, value)
            Else
                SetProperty(Of String)("CustomText2", m_CustomText2, String.Empty)
            End If
        End Set
    End Property
    Private m_CustomText2 As String

    ''' <summary>
    ''' Gets or sets the third custom text field, as defined by the user.
    ''' </summary>
    Public Overridable Property CustomText3() As String
        Get
            Return m_CustomText3
        End Get
        Set(ByVal value As String)
            If Not value Is Nothing Then
                SetProperty(Of String)("CustomText3", m_CustomText3, value)
            Else
                SetProperty(Of String)("CustomText3", m_CustomText3, String.Empty)
            End If
        End Set
    End Property
    Private m_CustomText3 As String

    ''' <summary>
    ''' Gets or sets the fourth custom text field, as defined by the user.
    ''' </summary>
    Public Overridable Property CustomText4() As String
        Get
            Return m_CustomText4
        End Get
        Set(ByVal value As String)
            If Not value Is Nothing Then
                SetProperty(Of String)("CustomText4", m_CustomText4, value)
            Else
                SetProperty(Of String)("CustomText4", m_CustomText4, String.Empty)
            End If
        End Set
    End Property
    Private m_CustomText4 As String

    ''' <summary>
    ''' Gets or sets the fifth custom text field, as defined by the user.
    ''' </summary>
    Public Overridable Property CustomText5() As String
        Get
            Return m_CustomText5
        End Get
        Set(ByVal value As String)
            If Not value Is Nothing Then
                SetProperty(Of String)("CustomText5", m_CustomText5, value)
            Else
                SetProperty(Of String)("CustomText5", m_CustomText5, String.Empty)
            End If
        End Set
    End Property
    Private m_CustomText5 As String

    ''' <summary>
    ''' Gets or sets the default shipping service to be used for the shipping of goods to the customer.
    ''' </summary>
    Public Property DefaultShippingServiceId() As Integer
        Get
            Return m_DefaultShippingServiceID
        End Get
        Set(ByVal value As Integer)
            ' Negative values are clamped to 0.
            If value < 0 Then value = 0
            SetProperty(Of Integer)("DefaultShippingServiceId", m_DefaultShippingServiceID, value)
        End Set
    End Property
    Private m_DefaultShippingServiceID As Integer

    ''' <summary>
    ''' Gets or sets the email address where the customer can be contacted.
    ''' </summary>
    Public Overridable Property EmailAddress() As String
        Get
            Return m_EmailAddress
        End Get
        Set(ByVal value As String)
            If Not value Is Nothing Then
                SetProperty(Of String)("EmailAddress", m_EmailAddress, value)
            Else
                SetProperty(Of String)("EmailAddress", m_EmailAddress, String.Empty)
            End If
        End Set
    End Property
    Private m_EmailAddress As String

    ''' <summary>
    ''' Gets or sets a value indicating whether or not the customer is also an employee.
    ''' </summary>
    Public Overridable Property Employee() As Boolean
        Get
            Return m_Employee
        End Get
        Set(ByVal value As Boolean)
            SetProperty(Of Boolean)("Employee", m_Employee, value)
        End Set
    End Property
    Private m_Employee As Boolean

    ''' <summary>
    ''' Gets or sets the fax number of the customer.
    ''' </summary>
    Public Overridable Property FaxNumber() As String Implements IShippable.FaxNumber
        Get
            Return m_FaxNumber
        End Get
        Set(ByVal value As String)
            If Not value Is Nothing Then
                SetProperty(Of String)("FaxNumber", m_FaxNumber, value)
            Else
                SetProperty(Of String)("FaxNumber", m_FaxNumber, String.Empty)
            End If
        End Set
    End Property
    Private m_FaxNumber As String

    ''' <summary>
    ''' Gets or sets the first name of the customer.
    ''' </summary>
    Public Overridable Property FirstName() As String
        Get
            Return m_FirstName
        End Get
        Set(ByVal value As String)
            If Not value Is Nothing Then
                SetProperty(Of String)("FirstName", m_FirstName, value)
            Else
                SetProperty(Of String)("FirstName", m_FirstName, String.Empty)
            End If
        End Set
    End Property
    Private m_FirstName As String

    <Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1725:ParameterNamesShouldMatchBaseDeclaration", MessageId:="0#", Justification:="Odd bug from mismatch capitalization in base class.")> _
    Public Overridable Overloads ReadOnly Property Name() As String Implements IShippable.Name
        Get
            ' Both names are always non-null, so this never yields Nothing. Empty names give a
            ' single space, and an empty first name leaves a leading space, for example " X".
            Return FirstName & " " & LastName
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets a value indicating whether or not the customer is for a franchise.
    ''' </summary>
    Public Overridable Property GlobalCustomer() As Boolean
        Get
            Return m_GlobalCustomer
        End Get
        Set(ByVal value As Boolean)
            SetProperty(Of Boolean)("GlobalCustomer", m_GlobalCustomer, value)
        End Set
    End Property
    Private m_GlobalCustomer As Boolean

    ''' <summary>
    ''' Gets the ID of the HQ account that the customer is tied to.
    ''' </summary>
    Public Overridable ReadOnly Property HqId() As Integer
        Get
            Return m_HQID
        End Get
    End Property
    Private m_HQID As Integer

    ''' <summary>
    ''' Gets the unique ID of the class instance.
    ''' </summary>
    Public Overridable ReadOnly Property Id() As Integer
        Get
            Return m_ID
        End Get
    End Property
    Private m_ID As Integer

    ''' <summary>
    ''' Gets a value indicating whether or not the instance is valid.
    ''' </summary>
    Public Overrides ReadOnly Property IsValid() As Boolean
        Get
            ' A customer is invalid if its own rules fail or if any of its shipping addresses
            ' is invalid.
            If Not MyBase.IsValid OrElse Not ShippingAddresses.IsValid Then
                Return False
            End If
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Gets the balance of the customer account when the last successful closing procedure was executed.
    ''' </summary>
    Public Overridable ReadOnly Property LastClosingBalance() As Decimal
        Get
            Return m_LastClosingBalance
        End Get
    End Property
    Private m_LastClosingBalance As Decimal

    ''' <summary>
    ''' Gets the date the customer was last packaged during a successful closing procedure.
    ''' </summary>
    Public Overridable ReadOnly Property LastClosingDate() As Nullable(Of DateTime)
        Get
            Return m_LastClosingDate
        End Get
    End Property
    Private m_LastClosingDate As Nullable(Of DateTime)

    ''' <summary>
    ''' Gets or sets the last name of the customer.
    ''' </summary>
    Public Overridable Property LastName() As String
        Get
            Return m_LastName
        End Get
        Set(ByVal value As String)
            If Not value Is Nothing Then
                SetProperty(Of String)("LastName", m_LastName, value)
            Else
                SetProperty(Of String)("LastName", m_LastName, String.Empty)
            End If
        End Set
    End Property
    Private m_LastName As String

    ''' <summary>
    ''' Gets the effective date of the last successful closing procedure.
    ''' </summary>
    Public Overridable ReadOnly Property LastStartingDate() As Nullable(Of DateTime)
        Get
            Return m_LastStartingDate
        End Get
    End Property
    Private m_LastStartingDate As Nullable(Of DateTime)

    ''' <summary>
    ''' Gets the date the customer details were last updated.
    ''' </summary>
    Public Overridable ReadOnly Property LastUpdated() As DateTime
        Get
            Return m_LastUpdated
        End Get
    End Property
    Private m_LastUpdated As DateTime

    ''' <summary>
    ''' Gets the date when the customer last visited the store to make a purchase.
    ''' </summary>
    Public Overridable ReadOnly Property LastVisit() As DateTime
        Get
            Return m_LastVisit
        End Get
    End Property
    Private m_LastVisit As DateTime

    ''' <summary>
    ''' Gets or sets a value indicating whether or not the customer is currently in good standing to participate in layaways.
    ''' </summary>
    Public Overridable Property LayawayCustomer() As Boolean
        Get
            Return m_LayawayCustomer
        End Get
        Set(ByVal value As Boolean)
            SetProperty(Of Boolean)("LayawayCustomer", m_LayawayCustomer, value)
        End Set
    End Property
    Private m_LayawayCustomer As Boolean

    ''' <summary>
    ''' Gets or sets a value indicating whether or not the customer is limited in the total purchase amount.
    ''' </summary>
    Public Overridable Property LimitPurchase() As Boolean
        Get
            Return m_LimitPurchase
        End Get
        Set(ByVal value As Boolean)
            SetProperty(Of Boolean)("LimitPurchase", m_LimitPurchase, value)
        End Set
    End Property
    Private m_LimitPurchase As Boolean

    ''' <summary>
    ''' Gets a value indicating whether this <see cref="Customer" /> has been modified.
    ''' </summary>
    Public Overrides ReadOnly Property Modified() As Boolean
        Get
            ' Changes to the shipping address collection alone also count as a modification.
            If Not MyBase.Modified AndAlso Not ShippingAddresses.IsDirty Then
                Return False
            End If
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the store managers notes about the customer.
    ''' </summary>
    Public Overridable Property Notes() As String
        Get
            Return m_Notes
        End Get
        Set(ByVal value As String)
            If Not value Is Nothing Then
                SetProperty(Of String)("Notes", m_Notes, value)
            Else
                SetProperty(Of String)("Notes", m_Notes, String.Empty)
            End If
        End Set
    End Property
    Private m_Notes As String

    ''' <summary>
    ''' Gets or sets the phone number of the customer.
    ''' </summary>
    Public Overridable Property PhoneNumber() As String Implements IShippable.PhoneNumber
        Get
            Return m_PhoneNumber
        End Get
        Set(ByVal value As String)
            If Not value Is Nothing Then
                SetProperty(Of String)("PhoneNumber", m_PhoneNumber, value)
            Else
                SetProperty(Of String)("PhoneNumber", m_PhoneNumber, String.Empty)
            End If
        End Set
    End Property
    Private m_PhoneNumber As String

    ''' <summary>
    ''' Gets or sets the name for the customers picture.
    ''' </summary>
    Public Overridable Property PictureName() As String
        Get
            Return m_PictureName
        End Get
        Set(ByVal value As String)
            If Not value Is Nothing Then
                SetProperty(Of String)("PictureName", m_PictureName, value)
            Else
                SetProperty(Of String)("PictureName", m_PictureName, String.Empty)
            End If
        End Set
    End Property
    Private m_PictureName As String

    ''' <summary>
    ''' Gets or sets the price level of the customer.
    ''' </summary>
    Public Overridable Property PriceLevel() As PriceLevel
        Get
            Return m_PriceLevel
        End Get
        Set(ByVal value As PriceLevel)
            SetProperty(Of PriceLevel)("PriceLevel", m_PriceLevel, value)
        End Set
    End Property
    Private m_PriceLevel As PriceLevel

    ''' <summary>
    ''' Gets or sets the primary cashier the customer is assigned to.
    ''' </summary>
    Public Property PrimaryCashierId() As Integer
        Get
            Return m_CashierID
        End Get
        Set(ByVal value As Integer)
            ' Negative values are clamped to 0.
            If value < 0 Then value = 0
            SetProperty(Of Integer)("PrimaryCashierId", m_CashierID, value)
        End Set
    End Property
    Private m_CashierID As Integer

    ''' <summary>
    ''' Gets or sets the primary sales rep the customer is tied to.
    ''' </summary>
    Public Property PrimarySalesRepId() As Integer
        Get
            Return m_SalesRepID
        End Get
        Set(ByVal value As Integer)
            ' Negative values are clamped to 0.
            If value < 0 Then value = 0
            SetProperty(Of Integer)("PrimarySalesRepId", m_SalesRepID, value)
        End Set
    End Property
    Private m_SalesRepID As Integer

    ''' <summary>
    ''' Gets or sets the ID of the primary shipping address.
    ''' </summary>
    Public Overridable Property PrimaryShippingAddressId() As Integer
        Get
            Return m_PrimaryShipToID
        End Get
        Set(ByVal value As Integer)
            ' Unlike the other ID setters, this one has no clamp. The value is also not
            ' checked against the IDs in ShippingAddresses.
            SetProperty(Of Integer)("PrimaryShippingAddressId", m_PrimaryShipToID, value)
        End Set
    End Property
    Private m_PrimaryShipToID As Integer

    ''' <summary>
    ''' Gets the collection of shipping addresses that relate to the customer.
    ''' </summary>
    Public Overridable ReadOnly Property ShippingAddresses() As ShipToAddressCollection
        Get
            Return m_ShippingAddresses
        End Get
    End Property
    Private m_ShippingAddresses As ShipToAddressCollection

    ''' <summary>
    ''' Gets or sets the state part of the customer address.
    ''' </summary>
    Public Overridable Property State() As State Implements IShippable.State
        Get
            Return m_State
        End Get
        Set(ByVal value As State)
            SetProperty(Of State)("State", m_State, value)
        End Set
    End Property
    Private m_State As State

    ''' <summary>
    ''' Gets or sets the store ID of the home store for the customer. 
    ''' </summary>
    Public Overridable Property StoreId() As Integer
        Get
            Return m_StoreID
        End Get
        Set(ByVal value As Integer)
            ' Negative values are clamped to 0. Copy also sets this field to 0 directly.
            If value < 0 Then value = 0
            SetProperty(Of Integer)("StoreId", m_StoreID, value)
        End Set
    End Property
    Private m_StoreID As Integer

    ''' <summary>
    ''' Gets or sets a value indicating whether or not the customer is exempt from taxes.
    ''' </summary>
    Public Overridable Property TaxExempt() As Boolean
        Get
            Return m_TaxExempt
        End Get
        Set(ByVal value As Boolean)
            SetProperty(Of Boolean)("TaxExempt", m_TaxExempt, value)
        End Set
    End Property
    Private m_TaxExempt As Boolean

    ''' <summary>
    ''' Gets or sets the taxable ID of the customer's company.
    ''' </summary>
    Public Overridable Property TaxNumber() As String
        Get
            Return m_TaxNumber
        End Get
        Set(ByVal value As String)
            If Not value Is Nothing Then
                SetProperty(Of String)("TaxNumber", m_TaxNumber, value)
            Else
                SetProperty(Of String)("TaxNumber", m_TaxNumber, String.Empty)
            End If
        End Set
    End Property
    Private m_TaxNumber As String

    ''' <summary>
    ''' Gets or sets the title of the customer.
    ''' </summary>
    Public Overridable Property Title() As String
        Get
            Return m_Title
        End Get
        Set(ByVal value As String)
            If Not value Is Nothing Then
                SetProperty(Of String)("Title", m_Title, value)
            Else
                SetProperty(Of String)("Title", m_Title, String.Empty)
            End If
        End Set
    End Property
    Private m_Title As String

    ''' <summary>
    ''' Gets the gross amount of sales controlled by the customer account.
    ''' </summary>
    Public Overridable ReadOnly Property TotalSales() As Decimal
        Get
            ' The totals have no setters. They come only from the constructor and are reset by
            ' Copy.
            Return m_TotalSales
        End Get
    End Property
    Private m_TotalSales As Decimal

    ''' <summary>
    ''' Gets the total savings the customer has acquired through the use of their discounts.
    ''' </summary>
    Public Overridable ReadOnly Property TotalSavings() As Decimal
        Get
            Return m_TotalSavings
        End Get
    End Property
    Private m_TotalSavings As Decimal

    ''' <summary>
    ''' Gets the total number of times the customer has made purchases.
    ''' </summary>
    Public Overridable ReadOnly Property TotalVisits() As Integer
        Get
            Return m_TotalVisits
        End Get
    End Property
    Private m_TotalVisits As Integer

    ''' <summary>
    ''' Gets or sets the ZIP code for the customer's address.
    ''' </summary>
    Public Overridable Property ZipCode() As String Implements IShippable.ZipCode
        Get
            Return m_ZipCode
        End Get
        Set(ByVal value As String)
            If Not value Is Nothing Then
                SetProperty(Of String)("ZipCode", m_ZipCode, value)
            Else
                SetProperty(Of String)("ZipCode", m_ZipCode, String.Empty)
            End If
        End Set
    End Property
    Private m_ZipCode As String

#End Region

End Class
