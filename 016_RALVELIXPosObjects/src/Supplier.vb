' Supplier record that holds a vendor's contact, address, tax and custom data and exposes it
' through properties whose setters all pass through the base class's SetProperty. Length and
' required checks are declared once in AddBusinessRules, keyed by the property-name strings that
' the setters also pass to SetProperty. The address-related properties also implement IShippable,
' so AddressUtility can build a shipping address from a Supplier as it would from any other
' shippable object. The identity and timestamp values are fixed at construction: the Friend
' constructor supplies them for an existing record, and the public constructor zeroes them and
' marks the object as new.
Imports System.Diagnostics.CodeAnalysis
Imports RALVELIX.Common
Imports RALVELIX.Data
Imports RALVELIX.Data.Validation

''' <summary>
''' Represents a supplier of inventory.
''' </summary>
''' <remarks></remarks>
<Serializable()> _
Public Class Supplier : Inherits BusinessObjectBase(Of Supplier) : Implements IShippable

#Region "Fields"
    ''' <summary>
    ''' Every string field starts as String.Empty, and every string setter turns Nothing into
    ''' String.Empty before storing. Between them, the string getters here never hand back Nothing,
    ''' and the length rules always see a real string.
    ''' </summary>
    Dim m_AccountNumber As String = String.Empty
    Dim m_Address1 As String = String.Empty
    Dim m_Address2 As String = String.Empty
    Dim m_City As String = String.Empty
    Dim m_Code As String = String.Empty
    Dim m_ContactName As String = String.Empty
    Dim m_Country As String = String.Empty
    ''' <summary>
    ''' Currency key, set by the constructor and later only through the CurrencyId setter. It is 0
    ''' for a supplier built with the public constructor.
    ''' </summary>
    Dim m_CurrencyID As Integer
    ''' <summary>
    ''' The custom dates are nullable, so "no date" is stored as Nothing rather than as a sentinel
    ''' DateTime value.
    ''' </summary>
    Dim m_CustomDate1 As Nullable(Of DateTime)
    Dim m_CustomDate2 As Nullable(Of DateTime)
    Dim m_CustomDate3 As Nullable(Of DateTime)
    Dim m_CustomDate4 As Nullable(Of DateTime)
    Dim m_CustomDate5 As Nullable(Of DateTime)
    ''' <summary>
    ''' The custom numbers have no nullable form, so an unset value and an explicit 0 look the same.
    ''' </summary>
    Dim m_CustomNumber1 As Double
    Dim m_CustomNumber2 As Double
    Dim m_CustomNumber3 As Double
    Dim m_CustomNumber4 As Double
    Dim m_CustomNumber5 As Double
    Dim m_CustomText1 As String = String.Empty
    Dim m_CustomText2 As String = String.Empty
    Dim m_CustomText3 As String = String.Empty
    Dim m_CustomText4 As String = String.Empty
    Dim m_CustomText5 As String = String.Empty
    Dim m_EmailAddress As String = String.Empty
    Dim m_FaxNumber As String = String.Empty
    ''' <summary>
    ''' HQID and ID have no setters. They change only through the Friend constructor.
    ''' </summary>
    Dim m_HQID As Integer
    Dim m_ID As Integer
    ''' <summary>
    ''' LastUpdated is read-only to callers. It holds whatever time the constructor received.
    ''' </summary>
    Dim m_LastUpdated As DateTime
    Dim m_Name As String = String.Empty
    Dim m_Notes As String = String.Empty
    Dim m_PhoneNumber As String = String.Empty
    Dim m_State As State
    Dim m_TaxNumber As String = String.Empty
    Dim m_Terms As String = String.Empty
    Dim m_WebpageAddress As String = String.Empty
    Dim m_ZipCode As String = String.Empty
#End Region

#Region "Constructors"
    ''' <summary>
    ''' Used by Friend code to rebuild a supplier that already has keys and a timestamp. It does not
    ''' call MarkNew, so the object keeps whatever new/old state the base class gives it by default.
    ''' </summary>
    Protected Friend Sub New(ByVal currencyId As Integer, _
                             ByVal hqId As Integer, _
                             ByVal id As Integer, _
                             ByVal lastUpdated As DateTime)
        MyBase.New()
        m_CurrencyID = currencyId
        m_HQID = hqId
        m_ID = id
        m_LastUpdated = lastUpdated
    End Sub

    ''' <summary>
    ''' Builds a supplier that has no stored identity yet. Currency, HQ and ID are all 0, and
    ''' LastUpdated is the current local time. MarkNew runs after MyClass.New, so the new flag is
    ''' set only on this path and only once the fields are filled.
    ''' </summary>
    Public Sub New()
        MyClass.New(0, 0, 0, DateTime.Now)
        MyBase.MarkNew()
    End Sub
#End Region

#Region "Instance Methods"
    ''' <summary>
    ''' Registers validation for the text fields. Most string properties get a maximum length, and
    ''' Code and SupplierName must also be non-empty. Example: a 21-character AccountNumber breaks
    ''' the 20-character limit, while an empty one passes because it has only a length rule.
    ''' </summary>
    Protected Overrides Sub AddBusinessRules()
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, _
                                New MaxLengthRuleArgs("AccountNumber", 20))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, _
                                New MaxLengthRuleArgs("Address1", 30))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, _
                                New MaxLengthRuleArgs("Address2", 30))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, _
                                New MaxLengthRuleArgs("City", 30))
        ' Code carries both a required rule and a 17-character cap. An empty Code fails the first
        ' rule, and an 18-character Code fails the second.
        ValidationRules.AddRule(AddressOf CommonRules.StringRequired, "Code")
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, _
                                New MaxLengthRuleArgs("Code", 17))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, _
                                New MaxLengthRuleArgs("ContactName", 30))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, _
                                New MaxLengthRuleArgs("Country", 20))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, _
                                New MaxLengthRuleArgs("CustomText1", 30))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, _
                                New MaxLengthRuleArgs("CustomText2", 30))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, _
                                New MaxLengthRuleArgs("CustomText3", 30))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, _
                                New MaxLengthRuleArgs("CustomText4", 30))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, _
                                New MaxLengthRuleArgs("CustomText5", 30))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, _
                                New MaxLengthRuleArgs("EmailAddress", 255))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, _
                                New MaxLengthRuleArgs("FaxNumber", 30))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, _
                                New MaxLengthRuleArgs("Name", 30))
        ' Notes gets a very high cap, so in practice it is not limited like the 30-character
        ' fields.
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, _
                                New MaxLengthRuleArgs("Notes", 1073741823))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, _
                                New MaxLengthRuleArgs("PhoneNumber", 30))
        ' SupplierName is required as well as capped at 30. This rule is keyed to "SupplierName",
        ' the same name the SupplierName setter sends to SetProperty.
        ValidationRules.AddRule(AddressOf CommonRules.StringRequired, "SupplierName")
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, _
                                New MaxLengthRuleArgs("SupplierName", 30))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, _
                                New MaxLengthRuleArgs("TaxNumber", 20))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, _
                                New MaxLengthRuleArgs("Terms", 50))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, _
                                New MaxLengthRuleArgs("WebPageAddress", 255))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, _
                                New MaxLengthRuleArgs("ZipCode", 20))
    End Sub

    ''' <summary>
    ''' Gives the base class the database Id as this object's identity value. For any supplier built
    ''' with the public constructor, that value is 0.
    ''' </summary>
    Public Overrides Function GetIdValue() As Integer
        Return Id
    End Function

    ''' <summary>
    ''' Shortcut for the standard address layout. It forwards to the typed overload with
    ''' AddressType.Standard.
    ''' </summary>
    <SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate", _
        Justification:="Method is appropriate.")> _
    Public Function GetShippingAddress() As String Implements IShippable.GetShippingAddress
        Return GetShippingAddress(AddressType.Standard)
    End Function

    ''' <summary>
    ''' The formatting itself happens in AddressUtility. Passing Me gives it this object's
    ''' IShippable view, in which CompanyName is always empty and Name is SupplierName.
    ''' </summary>
    <SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate", _
        Justification:="Method is appropriate.")> _
    Public Function GetShippingAddress(ByVal type As AddressType) As String Implements IShippable.GetShippingAddress
        Return AddressUtility.GenerateShippingAddress(Me, type)
    End Function

    ''' <summary>
    ''' The display text is the account number, not the supplier name. A supplier without an account
    ''' number therefore shows as an empty string.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return AccountNumber
    End Function
#End Region

#Region "Instance Properties"
    Public Overridable Property AccountNumber() As String
        Get
            Return m_AccountNumber
        End Get
        Set(ByVal value As String)
            ' The Nothing-to-empty conversion happens before SetProperty, so the base class only
            ' ever compares and stores non-null strings. The same pattern repeats in each string
            ' setter below.
            If (value Is Nothing) Then value = String.Empty
            SetProperty(Of String)("AccountNumber", m_AccountNumber, value)
        End Set
    End Property

    Public Overridable Property Address1() As String Implements IShippable.Address1
        Get
            Return m_Address1
        End Get
        Set(ByVal value As String)
            If (value Is Nothing) Then value = String.Empty
            SetProperty(Of String)("Address1", m_Address1, value)
        End Set
    End Property

    Public Overridable Property Address2() As String Implements IShippable.Address2
        Get
            Return m_Address2
        End Get
        Set(ByVal value As String)
            If (value Is Nothing) Then value = String.Empty
            SetProperty(Of String)("Address2", m_Address2, value)
        End Set
    End Property

    Public Overridable Property City() As String Implements IShippable.City
        Get
            Return m_City
        End Get
        Set(ByVal value As String)
            If (value Is Nothing) Then value = String.Empty
            SetProperty(Of String)("City", m_City, value)
        End Set
    End Property

    Public Overridable Property Code() As String
        Get
            Return m_Code
        End Get
        Set(ByVal value As String)
            If (value Is Nothing) Then value = String.Empty
            SetProperty(Of String)("Code", m_Code, value)
        End Set
    End Property

    Public Overridable Property ContactName() As String
        Get
            Return m_ContactName
        End Get
        Set(ByVal value As String)
            If (value Is Nothing) Then value = String.Empty
            SetProperty(Of String)("ContactName", m_ContactName, value)
        End Set
    End Property

    Public Overridable Property Country() As String Implements IShippable.Country
        Get
            Return m_Country
        End Get
        Set(ByVal value As String)
            If (value Is Nothing) Then value = String.Empty
            SetProperty(Of String)("Country", m_Country, value)
        End Set
    End Property

    ''' <summary>
    ''' The setter passes "CurrencyId" as the property name even though the field is m_CurrencyID.
    ''' The string given to SetProperty is the setter's own, not derived from the field.
    ''' </summary>
    Public Overridable Property CurrencyId() As Integer
        Get
            Return m_CurrencyID
        End Get
        Set(ByVal value As Integer)
            SetProperty(Of Integer)("CurrencyId", m_CurrencyID, value)
        End Set
    End Property

    ''' <summary>
    ''' Assigning Nothing clears the date. SetProperty receives the nullable value unchanged.
    ''' </summary>
    Public Overridable Property CustomDate1() As Nullable(Of DateTime)
        Get
            Return m_CustomDate1
        End Get
        Set(ByVal value As Nullable(Of DateTime))
            SetProperty(Of Nullable(Of DateTime))("CustomDate1", m_CustomDate1, value)
        End Set
    End Property

    Public Overridable Property CustomDate2() As Nullable(Of DateTime)
        Get
            Return m_CustomDate2
        End Get
        Set(ByVal value As Nullable(Of DateTime))
            SetProperty(Of Nullable(Of DateTime))("CustomDate2", m_CustomDate2, value)
        End Set
    End Property

    Public Overridable Property CustomDate3() As Nullable(Of DateTime)
        Get
            Return m_CustomDate3
        End Get
        Set(ByVal value As Nullable(Of DateTime))
            SetProperty(Of Nullable(Of DateTime))("CustomDate3", m_CustomDate3, value)
        End Set
    End Property

    Public Overridable Property CustomDate4() As Nullable(Of DateTime)
        Get
            Return m_CustomDate4
        End Get
        Set(ByVal value As Nullable(Of DateTime))
            SetProperty(Of Nullable(Of DateTime))("CustomDate4", m_CustomDate4, value)
        End Set
    End Property

    Public Overridable Property CustomDate5() As Nullable(Of DateTime)
        Get
            Return m_CustomDate5
        End Get
        Set(ByVal value As Nullable(Of DateTime))
            SetProperty(Of Nullable(Of DateTime))("CustomDate5", m_CustomDate5, value)
        End Set
    End Property

    Public Overridable Property CustomNumber1() As Double
        Get
            Return m_CustomNumber1
        End Get
        Set(ByVal value As Double)
            SetProperty(Of Double)("CustomNumber1", m_CustomNumber1, value)
        End Set
    End Property

    Public Overridable Property CustomNumber2() As Double
        Get
            Return m_CustomNumber2
        End Get
        Set(ByVal value As Double)
            SetProperty(Of Double)("CustomNumber2", m_CustomNumber2, value)
        End Set
    End Property

    Public Overridable Property CustomNumber3() As Double
        Get
            Return m_CustomNumber3
        End Get
        Set(ByVal value As Double)
            SetProperty(Of Double)("CustomNumber3", m_CustomNumber3, value)
        End Set
    End Property

    Public Overridable Property CustomNumber4() As Double
        Get
            Return m_CustomNumber4
        End Get
        Set(ByVal value As Double)
            SetProperty(Of Double)("CustomNumber4", m_CustomNumber4, value)
        End Set
    End Property

    Public Overridable Property CustomNumber5() As Double
        Get
            Return m_CustomNumber5
        End Get
        Set(ByVal value As Double)
            SetProperty(Of Double)("CustomNumber5", m_CustomNumber5, value)
        End Set
    End Property

    Public Overridable Property CustomText1() As String
        Get
            Return m_CustomText1
        End Get
        Set(ByVal value As String)
            If (value Is Nothing) Then value = String.Empty
            SetProperty(Of String)("CustomText1", m_CustomText1, value)
        End Set
    End Property

    Public Overridable Property CustomText2() As String
        Get
            Return m_CustomText2
        End Get
        Set(ByVal value As String)
            If (value Is Nothing) Then value = String.Empty
            SetProperty(Of String)("CustomText2", m_CustomText2, value)
        End Set
    End Property

    Public Overridable Property CustomText3() As String
        Get
            Return m_CustomText3
        End Get
        Set(ByVal value As String)
            If (value Is Nothing) Then value = String.Empty
            SetProperty(Of String)("CustomText3", m_CustomText3, value)
        End Set
    End Property

    Public Overridable Property CustomText4() As String
        Get
            Return m_CustomText4
        End Get
        Set(ByVal value As String)
            If (value Is Nothing) Then value = String.Empty
            SetProperty(Of String)("CustomText4", m_CustomText4, value)
        End Set
    End Property

    Public Overridable Property CustomText5() As String
        Get
            Return m_CustomText5
        End Get
        Set(ByVal value As String)
            If (value Is Nothing) Then value = String.Empty
            SetProperty(Of String)("CustomText5", m_CustomText5, value)
        End Set
    End Property

    Public Overridable Property EmailAddress() As String
        Get
            Return m_EmailAddress
        End Get
        Set(ByVal value As String)
            If (value Is Nothing) Then value = String.Empty
            SetProperty(Of String)("EmailAddress", m_EmailAddress, value)
        End Set
    End Property

    Public Overridable Property FaxNumber() As String Implements IShippable.FaxNumber
        Get
            Return m_FaxNumber
        End Get
        Set(ByVal value As String)
            If (value Is Nothing) Then value = String.Empty
            SetProperty(Of String)("FaxNumber", m_FaxNumber, value)
        End Set
    End Property

    ''' <summary>
    ''' Exposed as Overridable but read-only, so a derived class can change how it is read but not
    ''' give callers a way to write it.
    ''' </summary>
    Public Overridable ReadOnly Property HqId() As Integer
        Get
            Return m_HQID
        End Get
    End Property

    Public Overridable ReadOnly Property Id() As Integer
        Get
            Return m_ID
        End Get
    End Property

    Public Overridable ReadOnly Property LastUpdated() As DateTime
        Get
            Return m_LastUpdated
        End Get
    End Property

    ''' <summary>
    ''' Satisfies the CompanyName member of IShippable. A supplier has no separate company name, so
    ''' reads always return String.Empty and assignments are discarded.
    ''' </summary>
    Private Property IShippable_CompanyName() As String Implements IShippable.CompanyName
        Get
            Return String.Empty
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Maps the interface's Name to SupplierName, so address formatting through IShippable uses the
    ''' supplier's name.
    ''' </summary>
    Private ReadOnly Property IShippable_Name() As String Implements IShippable.Name
        Get
            Return SupplierName
        End Get
    End Property

    Public Overridable Property Notes() As String
        Get
            Return m_Notes
        End Get
        Set(ByVal value As String)
            If (value Is Nothing) Then value = String.Empty
            SetProperty(Of String)("Notes", m_Notes, value)
        End Set
    End Property

    Public Overridable Property PhoneNumber() As String Implements IShippable.PhoneNumber
        Get
            Return m_PhoneNumber
        End Get
        Set(ByVal value As String)
            If (value Is Nothing) Then value = String.Empty
            SetProperty(Of String)("PhoneNumber", m_PhoneNumber, value)
        End Set
    End Property

    ''' <summary>
    ''' The setter names the type as Data.State to make clear that the generic argument is the State
    ''' type from RALVELIX.Data, not this property.
    ''' </summary>
    Public Overridable Property State() As State Implements IShippable.State
        Get
            Return m_State
        End Get
        Set(ByVal value As State)
            SetProperty(Of Data.State)("State", m_State, value)
        End Set
    End Property

    ''' <summary>
    ''' The backing field is m_Name, but the property, the SetProperty name and the required rule
    ''' all use "SupplierName".
    ''' </summary>
    Public Overridable Property SupplierName() As String
        Get
            Return m_Name
        End Get
        Set(ByVal value As String)
            If (value Is Nothing) Then value = String.Empty
            SetProperty(Of String)("SupplierName", m_Name, value)
        End Set
    End Property

    Public Overridable Property TaxNumber() As String
        Get
            Return m_TaxNumber
        End Get
        Set(ByVal value As String)
            If (value Is Nothing) Then value = String.Empty
            SetProperty(Of String)("TaxNumber", m_TaxNumber, value)
        End Set
    End Property

    Public Overridable Property Terms() As String
        Get
            Return m_Terms
        End Get
        Set(ByVal value As String)
            If (value Is Nothing) Then value = String.Empty
            SetProperty(Of String)("Terms", m_Terms, value)
        End Set
    End Property

    Public Overridable Property WebpageAddress() As String
        Get
            Return m_WebpageAddress
        End Get
        Set(ByVal value As String)
            If (value Is Nothing) Then value = String.Empty
            SetProperty(Of String)("WebpageAddress", m_WebpageAddress, value)
        End Set
    End Property

    ''' <summary>
    ''' ZipCode is one of the IShippable members that AddressUtility can read when it builds a
    ''' shipping address from this supplier.
    ''' </summary>
    Public Overridable Property ZipCode() As String Implements IShippable.ZipCode
        Get
            Return m_ZipCode
        End Get
        Set(ByVal value As String)
            If (value Is Nothing) Then value = String.Empty
            SetProperty(Of String)("ZipCode", m_ZipCode, value)
        End Set
    End Property
#End Region

End Class
