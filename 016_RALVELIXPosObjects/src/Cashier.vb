''' <summary>
''' Holds one cashier record for a store as an editable business object and also acts as the
''' security principal for that cashier. Every property setter routes its value through the base
''' class's SetProperty, and AddBusinessRules registers required, length and range checks keyed by
''' the public property names. For IPrincipal and IIdentity the object returns itself as its
''' identity, uses Name as the identity name, and decides role membership from the Privileges flags.
''' IsAuthenticated stays False until MarkAsAuthenicated is called. Copy turns the current state
''' into a fresh record, and GetReadOnlyCopy turns it into an immutable snapshot.
''' </summary>
<Serializable()> _
Public Class Cashier
    Inherits Data.BusinessObjectBase(Of Cashier)
    Implements System.Security.Principal.IPrincipal
    Implements System.Security.Principal.IIdentity
    Implements Data.ICopyable

#Region " Constructors "

    ''' <summary>
    ''' Builds the cashier from stored key values. hqId, id and lastUpdated are assigned only here
    ''' and in Copy, because their properties are read-only. The string fields start empty rather
    ''' than Nothing, so Name, Number, Password and PhoneNumber return an empty string before any
    ''' setter runs.
    ''' </summary>
    Protected Friend Sub New(ByVal hqId As Int32, ByVal id As Int32, ByVal lastUpdated As Date, ByVal storeId As Integer)
        MyBase.New()
        m_HQID = hqId
        m_ID = id
        m_LastUpdated = lastUpdated
        m_Name = String.Empty
        m_Number = String.Empty
        m_Password = String.Empty
        m_StoreID = storeId
        m_Telephone = String.Empty
    End Sub

    ''' <summary>
    ''' Creates an unsaved cashier for the given store. Its HQ id and id are 0, and LastUpdated is
    ''' the default Date value, since Nothing converts to that for a Date. MarkNew runs after the
    ''' shared constructor and flags the object as new through the base class.
    ''' </summary>
    Public Sub New(ByVal storeId As Integer)
        Me.New(0, 0, Nothing, storeId)
        Me.MarkNew()
    End Sub

#End Region

#Region " Member Variables "

    Private m_CashDrawerNumber As CashierDrawerNumber
    ''' <summary>
    ''' Initialized at declaration rather than in the constructor, so EmailAddress is empty, not
    ''' Nothing, on both construction paths.
    ''' </summary>
    Private m_EmailAddress As String = String.Empty
    Private m_FailedLogonAttempts As Int32
    Private m_FloorLimit As Decimal
    Private m_HQID As Int32
    Private m_ID As Int32
    Private m_IsAuthenticated As Boolean
    Private m_LastUpdated As Date
    Private m_MaxOverShortAmount As Decimal
    Private m_MaxOverShortPercent As Double
    Private m_Name As String
    Private m_Number As String
    Private m_OverShortLimitType As OverShortLimitType
    Private m_Password As String
    ''' <summary>
    ''' Bit flags of UserRights; IsInRole tests each requested role against these bits.
    ''' </summary>
    Private m_Privileges As UserRights
    Private m_ReturnLimit As Decimal
    Private m_StoreID As Int32
    Private m_SecurityLevel As Integer
    Private m_Telephone As String

#End Region

#Region " Public Interface "

#Region " Business Rules "

    ''' <summary>
    ''' Registers the checks the base class applies to this object. Each rule is keyed by the public
    ''' property name, which is why the telephone checks name PhoneNumber and not the m_Telephone
    ''' field. SecurityLevel is held between 0 and 30 inclusive, FailedLogonAttempts may not go
    ''' below 0, and Number allows at most 9 characters.
    ''' </summary>
    Protected Overrides Sub AddBusinessRules()
        ValidationRules.AddRule(AddressOf Data.Validation.CommonRules.StringRequired, "EmailAddress")
        ValidationRules.AddRule(AddressOf Data.Validation.CommonRules.StringMaxLength, New Data.Validation.MaxLengthRuleArgs("EmailAddress", 255))
        ValidationRules.AddRule(AddressOf Data.Validation.CommonRules.MinValue(Of Int32), New Data.Validation.ValueRuleArgs(Of Int32)("FailedLogonAttempts", 0))
        ValidationRules.AddRule(AddressOf Data.Validation.CommonRules.StringRequired, "Name")
        ValidationRules.AddRule(AddressOf Data.Validation.CommonRules.StringMaxLength, New Data.Validation.MaxLengthRuleArgs("Name", 50))
        ValidationRules.AddRule(AddressOf Data.Validation.CommonRules.StringRequired, "Number")
        ValidationRules.AddRule(AddressOf Data.Validation.CommonRules.StringMaxLength, New Data.Validation.MaxLengthRuleArgs("Number", 9))
        ValidationRules.AddRule(AddressOf Data.Validation.CommonRules.StringRequired, "PhoneNumber")
        ValidationRules.AddRule(AddressOf Data.Validation.CommonRules.StringMaxLength, New Data.Validation.MaxLengthRuleArgs("PhoneNumber", 30))
        ValidationRules.AddRule(AddressOf Data.Validation.CommonRules.MinValue(Of Integer), New Data.Validation.ValueRuleArgs(Of Integer)("SecurityLevel", 0))
        ValidationRules.AddRule(AddressOf Data.Validation.CommonRules.MaxValue(Of Integer), New Data.Validation.ValueRuleArgs(Of Integer)("SecurityLevel", 30))
    End Sub

#End Region

    ''' <summary>
    ''' Produces a duplicate that can be stored as a separate record. After Clone, the HQ id and id
    ''' are reset to 0 and LastUpdated is stamped with the current local time. Every other field is
    ''' left as Clone produced it, including StoreId.
    ''' </summary>
    Public Function Copy() As Object Implements Data.ICopyable.Copy
        Dim newCashier As Cashier = Me.Clone
        newCashier.m_HQID = 0
        newCashier.m_ID = 0
        newCashier.m_LastUpdated = Now
        Return newCashier
    End Function

    ''' <summary>
    ''' The base class identifies the object by this value, so every cashier built with the public
    ''' constructor reports 0 until stored keys are supplied.
    ''' </summary>
    Public Overrides Function GetIdValue() As Integer
        Return ID
    End Function

    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate", Justification:="Design choice.")> _
    Public Overridable Function GetReadOnlyCopy() As RALVELIX.PosObjects.ReadOnly.ReadOnlyCashier
        ' Arguments are positional and must stay in the order of the ReadOnlyCashier constructor
        ' parameters, with StoreId and then PhoneNumber at the end. Password is not among the
        ' values passed, so the snapshot carries no password.
        Return New RALVELIX.PosObjects.ReadOnly.ReadOnlyCashier(CashDrawerNumber, EmailAddress, FailedLogonAttempts, FloorLimit, HqId, Id, LastUpdated, MaxOverShortAmount, MaxOverShortPercent, Name, Number, OverShortLimitType, Privileges, ReturnLimit, SecurityLevel, StoreId, PhoneNumber)
    End Function

    ''' <summary>
    ''' Private, so it is reached only through an IPrincipal reference. Enum.IsDefined compares the
    ''' role with member names case-sensitively. A name in another casing, or two names joined by a
    ''' comma, therefore returns False.
    ''' </summary>
    Private Function IsInRole(ByVal role As String) As Boolean Implements System.Security.Principal.IPrincipal.IsInRole

        ' The role is the name of a UserRights member; the cashier holds it when Privileges has its bits.
        If Not [Enum].IsDefined(GetType(UserRights), role) Then Return False
        Dim rights As UserRights = DirectCast([Enum].Parse(GetType(UserRights), role), UserRights)
        ' Requires every bit of the role. If the role's value is 4 and Privileges is 6, then 6 And
        ' 4 gives 4 and the result is True. With Privileges 2, 2 And 4 gives 0 and the result is
        ' False. A member whose value is 0 always matches.
        Return (Privileges And rights) = rights

    End Function

    ''' <summary>
    ''' The only place in this class that sets m_IsAuthenticated. Protected Friend limits callers to
    ''' this assembly and derived classes, and nothing here sets the flag back to False.
    ''' </summary>
    Protected Friend Sub MarkAsAuthenicated()

        m_IsAuthenticated = True

    End Sub

    ''' <summary>
    ''' Returns Name, so any list or display that calls ToString shows the cashier's name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Name
    End Function

    Public Overridable Property CashDrawerNumber() As CashierDrawerNumber
        Get
            Return m_CashDrawerNumber
        End Get
        Set(ByVal value As CashierDrawerNumber)
            SetProperty("CashDrawerNumber", m_CashDrawerNumber, value)
        End Set
    End Property

    Public Overridable Property EmailAddress() As String
        Get
            Return m_EmailAddress
        End Get
        Set(ByVal value As String)
            ' The name string passed to SetProperty must match the property name, because
            ' AddBusinessRules keys the EmailAddress required and 255-character checks by it.
            SetProperty("EmailAddress", m_EmailAddress, value)
        End Set
    End Property

    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1702:CompoundWordsShouldBeCasedCorrectly", MessageId:="Logon", Justification:="Design choice.")> _
    Public Overridable Property FailedLogonAttempts() As Int32
        Get
            Return m_FailedLogonAttempts
        End Get
        Set(ByVal value As Int32)
            ' Checked against the minimum of 0 registered in AddBusinessRules.
            SetProperty("FailedLogonAttempts", m_FailedLogonAttempts, value)
        End Set
    End Property

    Public Overridable Property FloorLimit() As Decimal
        Get
            Return m_FloorLimit
        End Get
        Set(ByVal value As Decimal)
            SetProperty("FloorLimit", m_FloorLimit, value)
        End Set
    End Property

    Public Overridable ReadOnly Property HqId() As Int32
        Get
            Return m_HQID
        End Get
    End Property

    Public Overridable ReadOnly Property Id() As Int32
        Get
            Return m_ID
        End Get
    End Property

    ''' <summary>
    ''' Returns an empty string whether or not the cashier is authenticated.
    ''' </summary>
    Private ReadOnly Property AuthenticationType() As String Implements System.Security.Principal.IIdentity.AuthenticationType
        Get
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Serves both as a public property and as the IIdentity member, and is False until
    ''' MarkAsAuthenicated runs.
    ''' </summary>
    Public ReadOnly Property IsAuthenticated() As Boolean Implements System.Security.Principal.IIdentity.IsAuthenticated
        Get
            Return m_IsAuthenticated
        End Get
    End Property

    ''' <summary>
    ''' The cashier is its own identity, so Identity.Name and Identity.IsAuthenticated read this
    ''' object's Name and authentication flag.
    ''' </summary>
    Private ReadOnly Property Identity() As System.Security.Principal.IIdentity Implements System.Security.Principal.IPrincipal.Identity
        Get
            Return Me
        End Get
    End Property

    Private ReadOnly Property IdentityName() As String Implements System.Security.Principal.IIdentity.Name
        Get
            Return Name
        End Get
    End Property

    Public Overridable ReadOnly Property LastUpdated() As Date
        Get
            Return m_LastUpdated
        End Get
    End Property

    Public Overridable Property MaxOverShortAmount() As Decimal
        Get
            Return m_MaxOverShortAmount
        End Get
        Set(ByVal value As Decimal)
            SetProperty("MaxOverShortAmount", m_MaxOverShortAmount, value)
        End Set
    End Property

    Public Overridable Property MaxOverShortPercent() As Double
        Get
            Return m_MaxOverShortPercent
        End Get
        Set(ByVal value As Double)
            SetProperty("MaxOverShortPercent", m_MaxOverShortPercent, value)
        End Set
    End Property

    Public Overridable Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal value As String)
            SetProperty("Name", m_Name, value)
        End Set
    End Property

    Public Overridable Property Number() As String
        Get
            Return m_Number
        End Get
        Set(ByVal value As String)
            SetProperty("Number", m_Number, value)
        End Set
    End Property

    Public Overridable Property OverShortLimitType() As OverShortLimitType
        Get
            Return m_OverShortLimitType
        End Get
        Set(ByVal value As OverShortLimitType)
            SetProperty("OverShortLimitType", m_OverShortLimitType, value)
        End Set
    End Property

    Public Overridable Property Password() As String
        Get
            Return m_Password
        End Get
        Set(ByVal value As String)
            ' Nothing becomes an empty string before it is stored, so Password never returns
            ' Nothing. The other string setters in this class do no such conversion.
            If value Is Nothing Then value = String.Empty
            SetProperty("Password", m_Password, value)
        End Set
    End Property

    ''' <summary>
    ''' Backed by m_Telephone, while the rules and the read-only snapshot use the name PhoneNumber.
    ''' </summary>
    Public Overridable Property PhoneNumber() As String
        Get
            Return m_Telephone
        End Get
        Set(ByVal value As String)
            SetProperty("PhoneNumber", m_Telephone, value)
        End Set
    End Property

    Public Overridable Property Privileges() As UserRights
        Get
            Return m_Privileges
        End Get
        Set(ByVal value As UserRights)
            ' Replaces the whole flag set. IsInRole reads Privileges on every call, so a change
            ' applies to the next role check.
            SetProperty("Privileges", m_Privileges, value)
        End Set
    End Property

    Public Overridable Property ReturnLimit() As Decimal
        Get
            Return m_ReturnLimit
        End Get
        Set(ByVal value As Decimal)
            SetProperty("ReturnLimit", m_ReturnLimit, value)
        End Set
    End Property

    ''' <summary>
    ''' Set only by the constructors, and Copy does not reset it, so a copied cashier stays with the
    ''' same store.
    ''' </summary>
    Public Overridable ReadOnly Property StoreId() As Int32
        Get
            Return m_StoreID
        End Get
    End Property

    Public Overridable Property SecurityLevel() As Integer
        Get
            Return m_SecurityLevel
        End Get
        Set(ByVal value As Integer)
            SetProperty("SecurityLevel", m_SecurityLevel, value)
        End Set
    End Property

#End Region

End Class
