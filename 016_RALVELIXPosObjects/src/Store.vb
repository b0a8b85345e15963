#Region " Imports "

Imports System.ComponentModel
Imports System.Diagnostics.CodeAnalysis
Imports RALVELIX.Common
Imports RALVELIX.Common.Extensions
Imports RALVELIX.Data
Imports RALVELIX.Data.Caching
Imports RALVELIX.Data.Validation

#End Region

<Serializable()> _
Public Class Store : Inherits BusinessObjectBase(Of Store) : Implements IShippable

#Region " Members "

Private m_AccountName As String = String.Empty
Private m_Address1 As String = String.Empty
Private m_Address2 As String = String.Empty
Private m_City As String = String.Empty
Private m_Country As String = String.Empty
Private m_FaxNumber As String = String.Empty
Private m_ID As Integer 'USE THIS FOR THE STORE ID
Private m_LastUpdated As DateTime
Private m_Name As String = String.Empty
Private m_ParentStoreID As Integer
Private m_Password As String = String.Empty
Private m_PhoneNumber As String = String.Empty
Private m_Region As String = String.Empty
Private m_RetryCount As Integer
Private m_RetryDelay As Integer
Private m_ScheduleHourMask1 As Integer
Private m_ScheduleHourMask2 As Integer
Private m_ScheduleHourMask3 As Integer
Private m_ScheduleHourMask4 As Integer
Private m_ScheduleHourMask5 As Integer
Private m_ScheduleHourMask6 As Integer
Private m_ScheduleHourMask7 As Integer
Private m_ScheduleMinute As Integer
Private m_State As State
Private m_StoreCode As String = String.Empty
Private m_ZipCode As String = String.Empty

#End Region

#Region " Constructors "

''' <summary>
''' Constructor for an existing store; it does not mark the object new.
''' </summary>
Protected Friend Sub New(ByVal id As Integer, ByVal lastUpdated As DateTime)
  ' The constructor writes the fields directly instead of going through SetProperty, so loading an
  ' existing store's id and timestamp never passes through the property setters. These two fields
  ' have no setter anywhere in the class.
  m_ID = id
  m_LastUpdated = lastUpdated
End Sub

''' <summary>
''' A new store has Id 0 and LastUpdated of DateTime.MinValue, and is marked new.
''' </summary>
Protected Friend Sub New()
  ' Chaining first and calling MarkNew afterwards keeps the marking step separate from the loading
  ' constructor. Id 0 is what GetIdValue reports for every new instance until one is built with a
  ' real id.
  Me.New(0, DateTime.MinValue)
  MarkNew()
End Sub

#End Region

#Region " Business Properties and Methods "

''' <summary>
''' Rules follow the names passed to SetProperty; CompanyName is limited to 50 characters.
''' RetryCount and RetryDelay must be zero or more. The schedule masks, ScheduleMinute and
''' ParentStoreId have no rules, and Country has no setter check here.
''' </summary>
Protected Overrides Sub AddBusinessRules()
  ' Each rule is keyed by the exact string passed to SetProperty in the matching setter. Renaming
  ' a property without changing its string here leaves the rule checking a name that no setter
  ' reports.
  ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("AccountName", 50))
  ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Address1", 50))
  ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Address2", 50))
  ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("City", 50))
  ' Country gets the shortest text limit in the class, 20 characters against 50 for City, so a
  ' 21-character country fails validation.
  ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Country", 20))
  ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("FaxNumber", 30))
  ' The rule is named for the property CompanyName, not for its field m_Name, because the setter
  ' passes "CompanyName" to SetProperty.
  ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("CompanyName", 50))
  ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Password", 50))
  ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("PhoneNumber", 30))
  ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Region", 50))
  ' MinValue with 0 allows 0 itself. For example, RetryCount = 0 passes, while RetryCount = -1 is
  ' stored and then fails this rule.
  ValidationRules.AddRule(AddressOf CommonRules.MinValue(Of Integer), New ValueRuleArgs(Of Integer)("RetryCount", 0))
  ValidationRules.AddRule(AddressOf CommonRules.MinValue(Of Integer), New ValueRuleArgs(Of Integer)("RetryDelay", 0))
  ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("StoreCode", 30))
  ' With a limit of 15, a 15-character zip code passes and a 16-character one fails.
  ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("ZipCode", 15))
End Sub

''' <summary>
''' The identity reported to the base class is Id, which is 0 for a new store.
''' </summary>
Public Overrides Function GetIdValue() As Integer
  ' Every new store reports 0 here, so two unsaved stores share the same identity value.
  Return Id
End Function

<SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate", Justification:="Method is appropriate.")> _
Public Function GetShippingAddress() As String Implements IShippable.GetShippingAddress
  ' The parameterless overload delegates with AddressType.Standard, so both IShippable overloads
  ' end in the same AddressUtility call.
  Return GetShippingAddress(AddressType.Standard)
End Function

<SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate", Justification:="Method is appropriate.")> _
Public Function GetShippingAddress(ByVal type As AddressType) As String Implements IShippable.GetShippingAddress
  ' Passing Me hands the utility this object as an IShippable. Anything it reads through
  ' IShippable.Name gets the empty string from IName, never CompanyName.
  Return AddressUtility.GenerateShippingAddress(Me, type)
End Function

Public Overridable Property AccountName() As String
  Get
    Return m_AccountName
  End Get
  Set(ByVal value As String)
    ' Turning Nothing into an empty string before SetProperty means the field and any rule only
    ' ever see a string instance.
    If value Is Nothing Then value = String.Empty
    SetProperty("AccountName", m_AccountName, value)
  End Set
End Property

<CLSCompliant(False)> _
Public Overridable Property Address1() As String Implements IShippable.Address1
  Get
    Return m_Address1
  End Get
  Set(ByVal value As String)
    ' Nothing is stored as an empty string, so the getter never returns Nothing. The same holds
    ' for every string setter in this class.
    If value Is Nothing Then value = String.Empty
    SetProperty("Address1", m_Address1, value)
  End Set
End Property

<CLSCompliant(False)> _
Public Overridable Property Address2() As String Implements IShippable.Address2
  Get
    Return m_Address2
  End Get
  Set(ByVal value As String)
    If value Is Nothing Then value = String.Empty
    SetProperty("Address2", m_Address2, value)
  End Set
End Property

<CLSCompliant(False)> _
Public Overridable Property City() As String Implements IShippable.City
  Get
    Return m_City
  End Get
  Set(ByVal value As String)
    If value Is Nothing Then value = String.Empty
    SetProperty("City", m_City, value)
  End Set
End Property

<CLSCompliant(False)> _
Public Overridable Property Country() As String Implements IShippable.Country
  Get
    Return m_Country
  End Get
  Set(ByVal value As String)
    If value Is Nothing Then value = String.Empty
    SetProperty("Country", m_Country, value)
  End Set
End Property

<CLSCompliant(False)> _
Public Overridable Property FaxNumber() As String Implements IShippable.FaxNumber
  Get
    Return m_FaxNumber
  End Get
  Set(ByVal value As String)
    If value Is Nothing Then value = String.Empty
    SetProperty("FaxNumber", m_FaxNumber, value)
  End Set
End Property

''' <summary>
''' There is no setter, so the value can change only by constructing a different instance.
''' </summary>
Public Overridable ReadOnly Property Id() As Integer
  Get
    Return m_ID
  End Get
End Property

''' <summary>
''' Always returns an empty string, so IShippable consumers get no name for a store. The store name
''' is exposed as CompanyName.
''' </summary>
Private ReadOnly Property IName() As String Implements IShippable.Name
  Get
    Return String.Empty
  End Get
End Property

''' <summary>
''' LastUpdated is read-only and fixed by the constructor. A new store holds DateTime.MinValue here.
''' </summary>
Public Overridable ReadOnly Property LastUpdated() As DateTime
  Get
    Return m_LastUpdated
  End Get
End Property

''' <summary>
''' Backed by m_Name.
''' </summary>
Public Overridable Property CompanyName() As String Implements IShippable.CompanyName
  Get
    Return m_Name
  End Get
  Set(ByVal value As String)
    If value Is Nothing Then value = String.Empty
    ' The value lands in m_Name under the name "CompanyName", which is the name the 50-character
    ' rule checks.
    SetProperty("CompanyName", m_Name, value)
  End Set
End Property

Public Overridable Property ParentStoreId() As Integer
  Get
    Return m_ParentStoreID
  End Get
  Set(ByVal value As Integer)
    ' Like the other Integer setters, this one has no Nothing check. The value starts at 0 and has
    ' no rule.
    SetProperty("ParentStoreId", m_ParentStoreID, value)
  End Set
End Property

''' <summary>
''' Limited to 50 characters by validation only; a longer value is still stored.
''' </summary>
Public Overridable Property Password() As String
  Get
    Return m_Password
  End Get
  Set(ByVal value As String)
    If value Is Nothing Then value = String.Empty
    ' The value is kept in the field exactly as given, after the Nothing check, and the getter
    ' returns it unchanged.
    SetProperty("Password", m_Password, value)
  End Set
End Property

<CLSCompliant(False)> _
Public Overridable Property PhoneNumber() As String Implements IShippable.PhoneNumber
  Get
    Return m_PhoneNumber
  End Get
  Set(ByVal value As String)
    If value Is Nothing Then value = String.Empty
    SetProperty("PhoneNumber", m_PhoneNumber, value)
  End Set
End Property

''' <summary>
''' Region is checked against a 50-character limit but does not implement an IShippable member,
''' unlike City, State and ZipCode.
''' </summary>
Public Overridable Property Region() As String
  Get
    Return m_Region
  End Get
  Set(ByVal value As String)
    If value Is Nothing Then value = String.Empty
    SetProperty("Region", m_Region, value)
  End Set
End Property

''' <summary>
''' A negative value is stored. The MinValue rule marks the object invalid instead of throwing. The
''' same holds for RetryDelay.
''' </summary>
Public Overridable Property RetryCount() As Integer
  Get
    Return m_RetryCount
  End Get
  Set(ByVal value As Integer)
    ' RetryCount = -3 is stored, and the getter then returns -3 until a valid value is set.
    SetProperty("RetryCount", m_RetryCount, value)
  End Set
End Property

Public Overridable Property RetryDelay() As Integer
  Get
    Return m_RetryDelay
  End Get
  Set(ByVal value As Integer)
    ' RetryDelay follows the same path as RetryCount, including its own MinValue rule of 0.
    SetProperty("RetryDelay", m_RetryDelay, value)
  End Set
End Property

''' <summary>
''' The seven hour masks accept any Integer; no validation rule checks them.
''' </summary>
Public Overridable Property ScheduleHourMask1() As Integer
  Get
    Return m_ScheduleHourMask1
  End Get
  Set(ByVal value As Integer)
    ' Each mask is a separate field with its own SetProperty name, "ScheduleHourMask1" through
    ' "ScheduleHourMask7". The masks are not combined anywhere in this class.
    SetProperty("ScheduleHourMask1", m_ScheduleHourMask1, value)
  End Set
End Property

Public Overridable Property ScheduleHourMask2() As Integer
  Get
    Return m_ScheduleHourMask2
  End Get
  Set(ByVal value As Integer)
    ' This mask and the others after it follow the same unchecked pattern as ScheduleHourMask1.
    SetProperty("ScheduleHourMask2", m_ScheduleHourMask2, value)
  End Set
End Property

Public Overridable Property ScheduleHourMask3() As Integer
  Get
    Return m_ScheduleHourMask3
  End Get
  Set(ByVal value As Integer)
    SetProperty("ScheduleHourMask3", m_ScheduleHourMask3, value)
  End Set
End Property

Public Overridable Property ScheduleHourMask4() As Integer
  Get
    Return m_ScheduleHourMask4
  End Get
  Set(ByVal value As Integer)
    SetProperty("ScheduleHourMask4", m_ScheduleHourMask4, value)
  End Set
End Property

Public Overridable Property ScheduleHourMask5() As Integer
  Get
    Return m_ScheduleHourMask5
  End Get
  Set(ByVal value As Integer)
    SetProperty("ScheduleHourMask5", m_ScheduleHourMask5, value)
  End Set
End Property

Public Overridable Property ScheduleHourMask6() As Integer
  Get
    Return m_ScheduleHourMask6
  End Get
  Set(ByVal value As Integer)
    SetProperty("ScheduleHourMask6", m_ScheduleHourMask6, value)
  End Set
End Property

Public Overridable Property ScheduleHourMask7() As Integer
  Get
    Return m_ScheduleHourMask7
  End Get
  Set(ByVal value As Integer)
    SetProperty("ScheduleHourMask7", m_ScheduleHourMask7, value)
  End Set
End Property

''' <summary>
''' No range rule applies, so values outside 0 to 59 are accepted.
''' </summary>
Public Overridable Property ScheduleMinute() As Integer
  Get
    Return m_ScheduleMinute
  End Get
  Set(ByVal value As Integer)
    ' Every Integer value is stored as given. For example, 75 or -1 is kept and reported
    ' unchanged.
    SetProperty("ScheduleMinute", m_ScheduleMinute, value)
  End Set
End Property

<CLSCompliant(False)> _
Public Overridable Property State() As State Implements IShippable.State
  Get
    ' m_State has no initializer, so a store that never had State set returns the default value of
    ' State.
    Return m_State
  End Get
  Set(ByVal value As State)
    ' Unlike the string setters, this setter does not replace Nothing before calling SetProperty,
    ' and no validation rule covers State.
    SetProperty("State", m_State, value)
  End Set
End Property

Public Overridable Property StoreCode() As String
  Get
    Return m_StoreCode
  End Get
  Set(ByVal value As String)
    If value Is Nothing Then value = String.Empty
    ' StoreCode is limited to 30 characters and is not part of IShippable, so it never reaches
    ' GetShippingAddress through the interface.
    SetProperty("StoreCode", m_StoreCode, value)
  End Set
End Property

<CLSCompliant(False)> _
Public Overridable Property ZipCode() As String Implements IShippable.ZipCode
  Get
    Return m_ZipCode
  End Get
  Set(ByVal value As String)
    If value Is Nothing Then value = String.Empty
    ' ZipCode has the tightest limit of all the fields, 15 characters, and is one of the values
    ' this class exposes to IShippable.
    SetProperty("ZipCode", m_ZipCode, value)
  End Set
End Property

#End Region

End Class
