''' <summary>
''' Holds one currency record as an editable business object: a code, a description, an optional
''' exchange rate and a locale. Setters pass their values through the base class's SetProperty, and
''' Code and Description turn Nothing into an empty string first. AddBusinessRules registers the
''' required, length and minimum checks. A currency starts with the LocaleCode.EnglishUnitedStates
''' locale and no exchange rate.
''' </summary>
<Serializable()> _
Public Class Currency
    Inherits Data.BusinessObjectBase(Of Currency)

#Region " Constructors "

    Protected Friend Sub New(ByVal hqId As Int32, ByVal id As Int32)
        MyBase.New()
        m_HQID = hqId
        m_ID = id
    End Sub

    ''' <summary>
    ''' Creates an unsaved currency with HQ id and id 0, flagged new through the base class.
    ''' </summary>
    Public Sub New()
        Me.New(0, 0)
        Me.MarkNew()
    End Sub

#End Region

#Region " Member Variables "

    Private m_Code As String = String.Empty
    Private m_Description As String = String.Empty
    ''' <summary>
    ''' Nullable, so a currency can exist without a rate; the value stays Nothing until it is set.
    ''' </summary>
    Private m_ExchangeRate As Double?
    Private m_HQID As Int32
    Private m_ID As Int32
    ''' <summary>
    ''' Applies to currencies built by either constructor until Locale is set.
    ''' </summary>
    Private m_Locale As LocaleCode = LocaleCode.EnglishUnitedStates

#End Region

#Region " Public Interface "

#Region " Business Rules "

    ''' <summary>
    ''' Code allows at most 17 characters and Description at most 25, both are required, and
    ''' ExchangeRate may not be below 0.
    ''' </summary>
    Protected Overrides Sub AddBusinessRules()
        ValidationRules.AddRule(AddressOf Data.Validation.CommonRules.StringRequired, "Code")
        ValidationRules.AddRule(AddressOf Data.Validation.CommonRules.StringMaxLength, New Data.Validation.MaxLengthRuleArgs("Code", 17))
        ValidationRules.AddRule(AddressOf Data.Validation.CommonRules.StringRequired, "Description")
        ValidationRules.AddRule(AddressOf Data.Validation.CommonRules.StringMaxLength, New Data.Validation.MaxLengthRuleArgs("Description", 25))
        ValidationRules.AddRule(AddressOf Data.Validation.CommonRules.MinValue(Of Double), New Data.Validation.ValueRuleArgs(Of Double)("ExchangeRate", 0))
    End Sub

#End Region

#End Region

#Region " Business Methods "

    Public Overrides Function GetIdValue() As Integer
        Return Id
    End Function

    ''' <summary>
    ''' Returns Description, which is empty rather than Nothing because of its initializer and its
    ''' setter.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Description
    End Function

    Public Overridable Property Code() As String
        Get
            Return m_Code
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then value = String.Empty
            SetProperty("Code", m_Code, value)
        End Set
    End Property

    Public Overridable Property Description() As String
        Get
            Return m_Description
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then value = String.Empty
            SetProperty("Description", m_Description, value)
        End Set
    End Property

    Public Overridable Property ExchangeRate() As Double?
        Get
            Return m_ExchangeRate
        End Get
        Set(ByVal value As Double?)
            SetProperty("ExchangeRate", m_ExchangeRate, value)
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

    Public Overridable Property Locale() As LocaleCode
        Get
            Return m_Locale
        End Get
        Set(ByVal value As LocaleCode)
            SetProperty("Locale", m_Locale, value)
        End Set
    End Property

#End Region

End Class
