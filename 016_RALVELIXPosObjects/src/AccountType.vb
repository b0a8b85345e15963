''' <summary>
''' Holds one account type's editable settings (interest rate, finance-charge options, grace period,
''' minimum charge and payment, due-date type) as a serializable business object built on the shared
''' base class. Every setter goes through the base class's SetProperty with the property's name as a
''' string, and AddBusinessRules attaches range and length checks keyed by those same strings, so
''' renaming a property means updating its string in both places. The public constructor creates an
''' object with zero ids and marks it new, while the protected one lets assembly code or subclasses
''' supply known ids without that mark. ToString returns Code or Description depending on the
''' format.
''' </summary>
<Serializable()> _
Public Class AccountType
    Inherits RALVELIX.Data.BusinessObjectBase(Of AccountType)

#Region " Fields "

    Private m_AnnualInterestRate As Double
    Private m_ApplyFinanceChargesOnFinanceCharges As Boolean
    Private m_Code As String
    Private m_DateDueType As DateDueType
    Private m_Description As String
    Private m_GracePeriod As Integer
    Private m_HQID As Integer
    Private m_ID As Integer
    Private m_MinimumFinanceCharge As Decimal
    Private m_MinimumPayment As Decimal

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Starts both strings as String.Empty rather than Nothing, so the required-string rules and
    ''' ToString never see a null. HqId and Id have no setters and can only be set here.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1704:IdentifiersShouldBeSpelledCorrectly", MessageId:="0#hqid", Justification:="Design choice.")> _
    Protected Friend Sub New(ByVal hqid As Integer, ByVal id As Integer)
        m_Code = String.Empty
        m_Description = String.Empty
        m_HQID = hqid
        m_ID = id
    End Sub

    ''' <summary>
    ''' Passes zero for both ids, then calls the base class's MarkNew, which the protected
    ''' constructor does not call.
    ''' </summary>
    Public Sub New()
        MyClass.New(0, 0)
        MarkNew()
    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' Each rule names its property by string, and the base class checks it against the matching
    ''' SetProperty name. Interest rate is bounded by 0 and 1000. Code must be non-empty and at most
    ''' 17 characters, and Description non-empty and at most 50. Grace period, minimum finance
    ''' charge and minimum payment may not go below zero.
    ''' </summary>
    Protected Overrides Sub AddBusinessRules()
        ValidationRules.AddRule(AddressOf RALVELIX.Data.Validation.CommonRules.MinValue(Of Double), New RALVELIX.Data.Validation.ValueRuleArgs(Of Double)("AnnualInterestRate", 0))
        ValidationRules.AddRule(AddressOf RALVELIX.Data.Validation.CommonRules.MaxValue(Of Double), New RALVELIX.Data.Validation.ValueRuleArgs(Of Double)("AnnualInterestRate", 1000))
        ValidationRules.AddRule(AddressOf RALVELIX.Data.Validation.CommonRules.StringRequired, "Code")
        ValidationRules.AddRule(AddressOf RALVELIX.Data.Validation.CommonRules.StringMaxLength, New RALVELIX.Data.Validation.MaxLengthRuleArgs("Code", 17))
        ValidationRules.AddRule(AddressOf RALVELIX.Data.Validation.CommonRules.StringRequired, "Description")
        ValidationRules.AddRule(AddressOf RALVELIX.Data.Validation.CommonRules.StringMaxLength, New RALVELIX.Data.Validation.MaxLengthRuleArgs("Description", 50))
        ValidationRules.AddRule(AddressOf RALVELIX.Data.Validation.CommonRules.MinValue(Of Integer), New RALVELIX.Data.Validation.ValueRuleArgs(Of Integer)("GracePeriod", 0))
        ValidationRules.AddRule(AddressOf RALVELIX.Data.Validation.CommonRules.MinValue(Of Decimal), New RALVELIX.Data.Validation.ValueRuleArgs(Of Decimal)("MinimumFinanceCharge", Decimal.Zero))
        ValidationRules.AddRule(AddressOf RALVELIX.Data.Validation.CommonRules.MinValue(Of Decimal), New RALVELIX.Data.Validation.ValueRuleArgs(Of Decimal)("MinimumPayment", Decimal.Zero))
    End Sub

    ''' <summary>
    ''' An object built with the public constructor reports 0 here, because that constructor passes
    ''' id 0.
    ''' </summary>
    Public Overrides Function GetIdValue() As Integer
        Return Id
    End Function

    Public Overrides Function ToString() As String
        Return ToString(String.Empty)
    End Function

    ''' <summary>
    ''' Only "d", in either case, returns Description; every other format returns Code, including
    ''' Nothing and "", because String.Equals with a null argument is False. For example,
    ''' ToString("D") gives the description and ToString("x") gives the code.
    ''' </summary>
    Public Overloads Function ToString(ByVal format As String) As String
        If String.Equals(format, "d", System.StringComparison.OrdinalIgnoreCase) Then
            Return Description
        Else
            Return Code
        End If
    End Function

#End Region

#Region " Properties "

    Public Overridable Property AnnualInterestRate() As Double
        Get
            Return m_AnnualInterestRate
        End Get
        Set(ByVal value As Double)
            SetProperty("AnnualInterestRate", m_AnnualInterestRate, value)
        End Set
    End Property

    Public Overridable Property ApplyFinanceChargesOnFinanceCharges() As Boolean
        Get
            Return m_ApplyFinanceChargesOnFinanceCharges
        End Get
        Set(ByVal value As Boolean)
            SetProperty("ApplyFinanceChargesOnFinanceCharges", _
                    m_ApplyFinanceChargesOnFinanceCharges, value)
        End Set
    End Property

    Public Overridable Property Code() As String
        Get
            Return m_Code
        End Get
        Set(ByVal value As String)
            ' Nothing is stored as an empty string, so a cleared code fails StringRequired instead
            ' of leaving a null for ToString to return.
            If value Is Nothing Then
                value = String.Empty
            End If
            SetProperty("Code", m_Code, value)
        End Set
    End Property

    Public Overridable Property DateDueType() As DateDueType
        Get
            Return m_DateDueType
        End Get
        Set(ByVal value As DateDueType)
            SetProperty("DateDueType", m_DateDueType, value)
        End Set
    End Property

    Public Overridable Property Description() As String
        Get
            Return m_Description
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then
                value = String.Empty
            End If
            SetProperty("Description", m_Description, value)
        End Set
    End Property

    Public Overridable Property GracePeriod() As Integer
        Get
            Return m_GracePeriod
        End Get
        Set(ByVal value As Integer)
            SetProperty("GracePeriod", m_GracePeriod, value)
        End Set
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

    Public Overridable Property MinimumFinanceCharge() As Decimal
        Get
            Return m_MinimumFinanceCharge
        End Get
        Set(ByVal value As Decimal)
            SetProperty("MinimumFinanceCharge", m_MinimumFinanceCharge, value)
        End Set
    End Property

    Public Overridable Property MinimumPayment() As Decimal
        Get
            Return m_MinimumPayment
        End Get
        Set(ByVal value As Decimal)
            SetProperty("MinimumPayment", m_MinimumPayment, value)
        End Set
    End Property

#End Region

End Class
