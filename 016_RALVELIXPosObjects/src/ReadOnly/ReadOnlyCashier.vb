Namespace [ReadOnly]

    ''' <summary>
    ''' Immutable cashier record that also serves as its own identity and principal:
    ''' IPrincipal.Identity returns Me, IIdentity.Name returns Name, and IsInRole tests the
    ''' Privileges flags. Every value comes from the public constructor. The only state that changes
    ''' afterwards is the authenticated flag, which starts False and becomes True only through
    ''' MarkAsAuthenicated, callable from the same assembly or from subclasses. Because the class is
    ''' Serializable, that flag travels with a serialized copy.
    ''' </summary>
    <Serializable()> _
    Public Class ReadOnlyCashier
        Inherits RALVELIX.Data.ReadOnlyBusinessObjectBase(Of ReadOnlyCashier)
        Implements System.Security.Principal.IIdentity, System.Security.Principal.IPrincipal

#Region " Fields "

        Private m_CashDrawerNumber As CashierDrawerNumber
        Private m_EmailAddress As String
        Private m_FailedLogonAttempts As Integer
        Private m_FloorLimit As Decimal
        Private m_HQID As Integer
        Private m_ID As Integer
        ''' <summary>
        ''' Left False by the constructor, and no constructor parameter sets it, so a new instance
        ''' reports IsAuthenticated = False until MarkAsAuthenicated runs.
        ''' </summary>
        Private m_IsAuthenticated As Boolean
        Private m_LastUpdated As DateTime
        Private m_MaxOverShortAmount As Decimal
        Private m_MaxOverShortPercent As Double
        Private m_Name As String
        Private m_Number As String
        Private m_OverShortLimitType As OverShortLimitType
        Private m_Privileges As UserRights
        Private m_ReturnLimit As Decimal
        Private m_SecurityLevel As Integer
        Private m_StoreID As Integer
        Private m_Telephone As String

#End Region

#Region " Constructors "

        ''' <summary>
        ''' Arguments are stored unchecked, in the alphabetical order of their fields. priviliges
        ''' goes to m_Privileges and phoneNumber goes to m_Telephone, read back as Privileges and
        ''' PhoneNumber. Strings may be passed as Nothing; if name is Nothing, both ToString and
        ''' IIdentity.Name return Nothing.
        ''' </summary>
        Public Sub New(ByVal cashDrawerNumber As CashierDrawerNumber, _
                       ByVal emailAddress As String, _
                       ByVal failedLogonAttempts As Integer, _
                       ByVal floorLimit As Decimal, _
                       ByVal hqId As Integer, _
                       ByVal id As Integer, _
                       ByVal lastUpdated As DateTime, _
                       ByVal maxOverShortAmount As Decimal, _
                       ByVal maxOverShortPercent As Double, _
                       ByVal name As String, _
                       ByVal number As String, _
                       ByVal overShortLimitType As OverShortLimitType, _
                       ByVal priviliges As UserRights, _
                       ByVal returnLimit As Decimal, _
                       ByVal securityLevel As Integer, _
                       ByVal storeID As Integer, _
                       ByVal phoneNumber As String)
            m_CashDrawerNumber = cashDrawerNumber
            m_EmailAddress = emailAddress
            m_FailedLogonAttempts = failedLogonAttempts
            m_FloorLimit = floorLimit
            m_HQID = hqId
            m_ID = id
            m_LastUpdated = lastUpdated
            m_MaxOverShortAmount = maxOverShortAmount
            m_MaxOverShortPercent = maxOverShortPercent
            m_Name = name
            m_Number = number
            m_OverShortLimitType = overShortLimitType
            m_Privileges = priviliges
            m_ReturnLimit = returnLimit
            m_SecurityLevel = securityLevel
            m_StoreID = storeID
            m_Telephone = phoneNumber
        End Sub

#End Region

#Region " Methods "

        Public Overrides Function GetIdValue() As Integer
            Return Id
        End Function

        ''' <summary>
        ''' For non-null text, the role must match a name defined in UserRights exactly, including
        ''' case; anything else, including a comma-separated list of names, returns False before
        ''' Enum.Parse runs. The named right counts only when all of its bits are present in
        ''' Privileges. For a right of value 6 with privileges of 4, 4 And 6 is 4, not 6, so the
        ''' result is False. A name whose value is 0 would always match.
        ''' </summary>
        Private Function System_Security_Principal_IPrincipal_IsInRole(ByVal role As String) As Boolean Implements System.Security.Principal.IPrincipal.IsInRole
            If Not [Enum].IsDefined(GetType(UserRights), role) Then Return False
            Dim rights As UserRights = DirectCast([Enum].Parse(GetType(UserRights), role), UserRights)
            Return (Privileges And rights) = rights
        End Function

        ''' <summary>
        ''' Sets the flag; nothing in the class resets it, so the cashier stays authenticated for
        ''' the life of this instance.
        ''' </summary>
        Protected Friend Sub MarkAsAuthenicated()
            m_IsAuthenticated = True
        End Sub

        Public Overrides Function ToString() As String
            Return Name
        End Function

#End Region

#Region " Properties "

        Public Overridable ReadOnly Property CashDrawerNumber() As CashierDrawerNumber
            Get
                Return m_CashDrawerNumber
            End Get
        End Property

        Public Overridable ReadOnly Property EmailAddress() As String
            Get
                Return m_EmailAddress
            End Get
        End Property

        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1702:CompoundWordsShouldBeCasedCorrectly", MessageId:="Logon", Justification:="Design choice.")> _
        Public Overridable ReadOnly Property FailedLogonAttempts() As Integer
            Get
                Return m_FailedLogonAttempts
            End Get
        End Property

        Public Overridable ReadOnly Property FloorLimit() As Decimal
            Get
                Return m_FloorLimit
            End Get
        End Property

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

        ''' <summary>
        ''' Always an empty string; no authentication scheme is recorded on this object.
        ''' </summary>
        Private ReadOnly Property System_Security_Principal_IIdentity_AuthenicationType() As String Implements System.Security.Principal.IIdentity.AuthenticationType
            Get
                Return String.Empty
            End Get
        End Property

        Private ReadOnly Property System_Security_Principal_IIdentity_Name() As String Implements System.Security.Principal.IIdentity.Name
            Get
                Return Name
            End Get
        End Property

        ''' <summary>
        ''' Returns this same object, so Identity.Name, Identity.IsAuthenticated and the principal's
        ''' own members all read the same fields.
        ''' </summary>
        Private ReadOnly Property System_Security_Principal_IPrincipal_Identity() As System.Security.Principal.IIdentity Implements System.Security.Principal.IPrincipal.Identity
            Get
                Return Me
            End Get
        End Property

        ''' <summary>
        ''' Public as well as implementing IIdentity, unlike the other interface members, which are
        ''' private and reachable only through an IIdentity or IPrincipal reference.
        ''' </summary>
        Public ReadOnly Property IsAuthenticated() As Boolean Implements System.Security.Principal.IIdentity.IsAuthenticated
            Get
                Return m_IsAuthenticated
            End Get
        End Property

        Public Overridable ReadOnly Property LastUpdated() As DateTime
            Get
                Return m_LastUpdated
            End Get
        End Property

        Public Overridable ReadOnly Property MaxOverShortAmount() As Decimal
            Get
                Return m_MaxOverShortAmount
            End Get
        End Property

        ''' <summary>
        ''' The class only stores this percentage, the Decimal MaxOverShortAmount and the
        ''' OverShortLimitType; it does not choose between the two limits.
        ''' </summary>
        Public Overridable ReadOnly Property MaxOverShortPercent() As Double
            Get
                Return m_MaxOverShortPercent
            End Get
        End Property

        Public Overridable ReadOnly Property Name() As String
            Get
                Return m_Name
            End Get
        End Property

        Public Overridable ReadOnly Property Number() As String
            Get
                Return m_Number
            End Get
        End Property

        Public Overridable ReadOnly Property OverShortLimitType() As OverShortLimitType
            Get
                Return m_OverShortLimitType
            End Get
        End Property

        Public Overridable ReadOnly Property PhoneNumber() As String
            Get
                Return m_Telephone
            End Get
        End Property

        ''' <summary>
        ''' Combined with And in IsInRole. The value is stored as passed, so any combination of
        ''' UserRights bits is kept.
        ''' </summary>
        Public Overridable ReadOnly Property Privileges() As UserRights
            Get
                Return m_Privileges
            End Get
        End Property

        Public Overridable ReadOnly Property ReturnLimit() As Decimal
            Get
                Return m_ReturnLimit
            End Get
        End Property

        Public Overridable ReadOnly Property StoreId() As Integer
            Get
                Return m_StoreID
            End Get
        End Property

        Public Overridable ReadOnly Property SecurityLevel() As Integer
            Get
                Return m_SecurityLevel
            End Get
        End Property

#End Region

    End Class

End Namespace
