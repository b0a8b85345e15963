' Holds one customer ship-to address as an editable business object that also acts as an
' IShippable for building shipping address text. Every string setter turns Nothing into an empty
' string and passes the change to SetProperty under a rule key, so AddBusinessRules can check
' length limits against those same keys. Identity comes from Id when both sides have a nonzero Id,
' and otherwise from a field-by-field comparison. The = and <> operators and both instance Equals
' overloads all route into the shared Equals, and both constructors are Protected Friend.
#Region " Imports "

Imports System.ComponentModel
Imports System.Diagnostics.CodeAnalysis
Imports RALVELIX.Common
Imports RALVELIX.Data
Imports RALVELIX.Data.Validation

#End Region
<Serializable()> _
Public Class ShipToAddress : Inherits BusinessObjectBase(Of ShipToAddress) : Implements IShippable

#Region " Member "

''' <summary>
''' String fields start as String.Empty and the setters never store Nothing, so the field-wise
''' Equals can call Equals on each string without a null check.
''' </summary>
Private m_Address As String = String.Empty
Private m_Address2 As String = String.Empty
Private m_City As String = String.Empty
Private m_Company As String = String.Empty
Private m_Country As String = String.Empty
Private m_CustomerID As Integer
Private m_EmailAddress As String = String.Empty
Private m_FaxNumber As String = String.Empty
Private m_HQID As Integer
Private m_ID As Integer
Private m_LastUpdated As DateTime
Private m_Name As String = String.Empty
Private m_PhoneNumber As String = String.Empty
Private m_State As State
Private m_StoreID As Integer
Private m_ZipCode As String = String.Empty

#End Region

#Region " Constructors "

''' <summary>
''' Assigns the key and timestamp fields directly instead of going through SetProperty, and does not
''' call MarkNew; the three-argument constructor chains here and then marks the object new.
''' </summary>
Protected Friend Sub New(ByVal customerId As Integer, ByVal hqId As Integer, ByVal id As Integer, ByVal lastUpdated As DateTime, ByVal storeId As Integer)
  m_CustomerID = customerId
  m_HQID = hqId
  m_ID = id
  m_LastUpdated = lastUpdated
  m_StoreID = storeId
End Sub


''' <summary>
''' Used for addresses created in memory: hqId is fixed at 0 and LastUpdated at the local current
''' time, while ShipToAddressCollection supplies a negative temporary id from FindNextAutoId.
''' </summary>
Protected Friend Sub New(ByVal customerId As Integer, ByVal id As Integer, ByVal storeId As Integer)
  Me.New(customerId, 0, id, DateTime.Now, storeId)
  ' MarkNew runs only after the chained constructor has filled every field.
  MarkNew()
End Sub

#End Region

#Region " Business Properties and Methods "

''' <summary>
''' Rules are keyed by the names passed to SetProperty.
''' These limits only mark the object invalid. Country is the one field whose setter also throws.
''' </summary>
Protected Overrides Sub AddBusinessRules()
  ' The key is Address1, matching the property and its SetProperty call, not the m_Address field
  ' name.
  ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Address1", 50))
  ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Address2", 50))
  ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("City", 50))
  ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("CompanyName", 50))
  ' The rule uses the same 20-character limit that the Country setter enforces.
  ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Country", 20))
  ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("EmailAddress", 255))
  ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("FaxNumber", 30))
  ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Name", 50))
  ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("PhoneNumber", 30))
  ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("ZipCode", 15))
End Sub

Public Overrides Function Equals(ByVal obj As Object) As Boolean
  If obj Is Nothing Then
    Return False
  End If
  ' A non-ShipToAddress argument, such as a string, gives False rather than an exception.
  Dim address = TryCast(obj, ShipToAddress)
  If address Is Nothing Then
    Return False
  End If
  Return Equals(address)
End Function

Public Overloads Function Equals(ByVal address As ShipToAddress) As Boolean
  Return Equals(Me, address)
End Function

''' <summary>
''' Case by case: both Nothing gives True; exactly one Nothing falls out of the If to Return False;
''' only two live objects jump to CompareValues.
''' </summary>
Public Overloads Shared Function Equals(ByVal a As ShipToAddress, ByVal b As ShipToAddress) As Boolean
  If a Is Nothing AndAlso b Is Nothing Then
    Return True
  ElseIf a Is Nothing AndAlso b IsNot Nothing Then
  ElseIf a IsNot Nothing AndAlso b Is Nothing Then
  Else
    'When both values are not null or nothing continue.
    GoTo CompareValues
  End If
  Return False
CompareValues:

  Dim result As Boolean
  'If both values are not zero or null the compare IDs.
  If (a.Id <> 0 AndAlso b.Id <> 0) Then
    Return (a.Id = b.Id)
  End If

  ' String.Equals here is ordinal and case-sensitive, so "Main St" and "main st" differ, and the
  ' first mismatch ends the comparison.
  result = a.Address1.Equals(b.Address1)
  If Not result Then Return False

  result = a.Address2.Equals(b.Address2)
  If Not result Then Return False

  result = a.City.Equals(b.City)
  If Not result Then Return False

  result = a.CompanyName.Equals(b.CompanyName)
  If Not result Then Return False

  result = a.EmailAddress.Equals(b.EmailAddress)
  If Not result Then Return False

  result = a.FaxNumber.Equals(b.FaxNumber)
  If Not result Then Return False

  result = a.Name.Equals(b.Name)
  If Not result Then Return False

  result = a.PhoneNumber.Equals(b.PhoneNumber)
  If Not result Then Return False

  result = a.State.Equals(b.State)
  If Not result Then Return False

  result = a.ZipCode.Equals(b.ZipCode)
  If Not result Then Return False

  Return True
End Function

''' <summary>
''' Reports Id to the base class as this object's identity value.
''' </summary>
Public Overrides Function GetIdValue() As Integer
  Return Id
End Function

<SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate", Justification:="Method is appropriate.")> _
Public Function GetShippingAddress() As String Implements IShippable.GetShippingAddress
  ' The parameterless form defaults to AddressType.Standard.
  Return GetShippingAddress(AddressType.Standard)
End Function

<SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate", Justification:="Method is appropriate.")> _
Public Function GetShippingAddress(ByVal type As AddressType) As String Implements IShippable.GetShippingAddress
  ' Formatting is left to AddressUtility, which receives this object and the requested type.
  Return AddressUtility.GenerateShippingAddress(Me, type)
End Function

<SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate", Justification:="Method is appropriate.")> _
Protected Friend Sub SetCustomerId(ByVal customerId As Integer)
  ' The CustomerId key has no rule in AddBusinessRules; ShipToAddressCollection calls this
  ' whenever an item is inserted or replaced, so the item follows its owning customer.
  SetProperty("CustomerId", m_CustomerID, customerId)
End Sub

#Region " Overrides "

Public Overrides Function ToString() As String
  ' Shows Name, which is an empty string rather than Nothing when no name was ever set.
  Return Name
End Function

#End Region

#Region " Operators "

''' <summary>
''' Both operators use the shared Equals, so comparing two Nothing references gives True instead of
''' throwing.
''' </summary>
Public Shared Operator =(ByVal a As ShipToAddress, ByVal b As ShipToAddress) As Boolean
  Return Equals(a, b)
End Operator

Public Shared Operator <>(ByVal a As ShipToAddress, ByVal b As ShipToAddress) As Boolean
  Return Not Equals(a, b)
End Operator

#End Region

#End Region

#Region " Interface Implementations "

Public Overridable Property Address1() As String Implements IShippable.Address1
  Get
    Return m_Address
  End Get
  Set(ByVal value As String)
    ' Nothing is stored as an empty string here and in the other string setters.
    If value Is Nothing Then value = String.Empty
    SetProperty("Address1", m_Address, value)
  End Set
End Property

Public Overridable Property Address2() As String Implements IShippable.Address2
  Get
    Return m_Address2
  End Get
  Set(ByVal value As String)
    If value Is Nothing Then value = String.Empty
    SetProperty("Address2", m_Address2, value)
  End Set
End Property

Public Overridable Property City() As String Implements IShippable.City
  Get
    Return m_City
  End Get
  Set(ByVal value As String)
    If value Is Nothing Then value = String.Empty
    SetProperty("City", m_City, value)
  End Set
End Property

Public Overridable Property CompanyName() As String Implements IShippable.CompanyName
  Get
    Return m_Company
  End Get
  Set(ByVal value As String)
    If value Is Nothing Then value = String.Empty
    SetProperty("CompanyName", m_Company, value)
  End Set
End Property

Public Overridable Property Country() As String Implements IShippable.Country
  Get
    Return m_Country
  End Get
  Set(ByVal value As String)
    If value Is Nothing Then value = String.Empty
    ' The length check runs before SetProperty, so a rejected value leaves m_Country unchanged.
    If value.Length > 20 Then ExceptionHelper.ThrowStringMustBeXCharactersOrLessArgumentException("value", 20)
    SetProperty("Country", m_Country, value)
  End Set
End Property

''' <summary>
''' Callers can only read it; it changes only through SetCustomerId.
''' </summary>
Public Overridable ReadOnly Property CustomerId() As Integer
  Get
    Return m_CustomerID
  End Get
End Property

Public Overridable Property EmailAddress() As String
  Get
    Return m_EmailAddress
  End Get
  Set(ByVal value As String)
    If value Is Nothing Then value = String.Empty
    SetProperty("EmailAddress", m_EmailAddress, value)
  End Set
End Property

Public Overridable Property FaxNumber() As String Implements IShippable.FaxNumber
  Get
    Return m_FaxNumber
  End Get
  Set(ByVal value As String)
    If value Is Nothing Then value = String.Empty
    SetProperty("FaxNumber", m_FaxNumber, value)
  End Set
End Property

Public Overridable ReadOnly Property HqId() As Integer
  Get
    Return m_HQID
  End Get
End Property

''' <summary>
''' Id has no setter, so the value given to the constructor stays fixed and Equals can rely on it.
''' </summary>
Public Overridable ReadOnly Property Id() As Integer
  Get
    Return m_ID
  End Get
End Property

''' <summary>
''' Private explicit implementation of IShippable.Name that just reads Name, so the interface sees a
''' read-only view while the class keeps a settable Name.
''' </summary>
<SuppressMessage("Microsoft.Naming", "CA1725:ParameterNamesShouldMatchBaseDeclaration", MessageId:="0#", Justification:="False positive wwhen implementing interfaces.")> _
Private ReadOnly Property IName() As String Implements IShippable.Name
  Get
    Return Name
  End Get
End Property

Public Overridable ReadOnly Property LastUpdated() As DateTime
  Get
    Return m_LastUpdated
  End Get
End Property

Public Overridable Property Name() As String
  Get
    Return m_Name
  End Get
  Set(ByVal value As String)
    If value Is Nothing Then value = String.Empty
    SetProperty("Name", m_Name, value)
  End Set
End Property

Public Overridable Property PhoneNumber() As String Implements IShippable.PhoneNumber
  Get
    Return m_PhoneNumber
  End Get
  Set(ByVal value As String)
    If value Is Nothing Then value = String.Empty
    SetProperty("PhoneNumber", m_PhoneNumber, value)
  End Set
End Property

Public Overridable Property State() As State Implements IShippable.State
  Get
    Return m_State
  End Get
  Set(ByVal value As State)
    ' Unlike the string setters, the value is handed to SetProperty as given, with no normalizing.
    SetProperty("State", m_State, value)
  End Set
End Property

Public Overridable ReadOnly Property StoreId() As Integer
  Get
    Return m_StoreID
  End Get
End Property

Public Overridable Property ZipCode() As String Implements IShippable.ZipCode
  Get
    Return m_ZipCode
  End Get
  Set(ByVal value As String)
    If value Is Nothing Then value = String.Empty
    SetProperty("ZipCode", m_ZipCode, value)
  End Set
End Property

#End Region
End Class
