' Tax definition record: a code and description plus the numeric settings of one tax, namely
' eleven bracket amounts, a fixed amount, per-item minimum and maximum, a percentage and three
' behaviour flags. This class only stores and validates these values, and no calculation here
' reads them. Both constructors mark the object as a child through MarkAsChild, so it is meant to
' be held by a parent object in the base framework. Only the public constructor additionally marks
' it new.
Imports RALVELIX.Common
Imports RALVELIX.Data
Imports RALVELIX.Data.Validation

<Serializable()> _
Public Class Tax : Inherits BusinessObjectBase(Of Tax)

#Region "Fields"
    ''' <summary>
    ''' The three Boolean flags and the numeric settings below are plain stored values with no
    ''' rules. Their defaults are False and 0 until they are set.
    ''' </summary>
    Dim m_ApplyOverMinimum As Boolean
    ''' <summary>
    ''' Eleven bracket amounts, Bracket00 through Bracket10, each with its own property. No
    ''' validation or ordering between them is enforced here.
    ''' </summary>
    Dim m_Bracket00 As Decimal
    Dim m_Bracket01 As Decimal
    Dim m_Bracket02 As Decimal
    Dim m_Bracket03 As Decimal
    Dim m_Bracket04 As Decimal
    Dim m_Bracket05 As Decimal
    Dim m_Bracket06 As Decimal
    Dim m_Bracket07 As Decimal
    Dim m_Bracket08 As Decimal
    Dim m_Bracket09 As Decimal
    Dim m_Bracket10 As Decimal
    Dim m_Code As String = String.Empty
    Dim m_Description As String = String.Empty
    Dim m_FixedAmount As Decimal
    Dim m_HQID As Integer
    Dim m_ID As Integer
    Dim m_IncludePreviousTax As Boolean
    Dim m_ItemMaximum As Decimal
    Dim m_ItemMinimum As Decimal
    ''' <summary>
    ''' Percentage is a Single, unlike the Decimal amounts, so it is held in binary floating point.
    ''' </summary>
    Dim m_Percentage As Single
    Dim m_UsePartialDollar As Boolean
#End Region

#Region "Constructors"
    ''' <summary>
    ''' MarkAsChild runs inside this constructor, so every Tax, whichever constructor built it, ends
    ''' up as a child object.
    ''' </summary>
    Protected Friend Sub New(ByVal hqId As Integer, _
                             ByVal id As Integer)
        m_HQID = hqId
        m_ID = id
        MyClass.MarkAsChild()
    End Sub

    ''' <summary>
    ''' The public path chains to the Friend constructor with HQ and ID 0, then calls MarkNew. The
    ''' order is child marking first, then new marking.
    ''' </summary>
    Public Sub New()
        MyClass.New(0, 0)
        MyBase.MarkNew()
    End Sub
#End Region

#Region "Instance Methods"
    ''' <summary>
    ''' Code and Description are each both required and length-capped. Example: an empty Description
    ''' fails the required rule, and a 26-character Description fails the 25-character cap. These
    ''' rules use RuleArgs objects rather than bare property-name strings.
    ''' </summary>
    Protected Overrides Sub AddBusinessRules()
        ValidationRules.AddRule(AddressOf CommonRules.StringRequired, _
                                New RuleArgs("Code"))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, _
                                New MaxLengthRuleArgs("Code", 17))
        ValidationRules.AddRule(AddressOf CommonRules.StringRequired, _
                                New RuleArgs("Description"))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, _
                                New MaxLengthRuleArgs("Description", 25))
    End Sub

    ''' <summary>
    ''' Hands the base class the stored Id as the identity value. It is 0 for a Tax created with the
    ''' public constructor.
    ''' </summary>
    Public Overrides Function GetIdValue() As Integer
        Return Id
    End Function

    ''' <summary>
    ''' Displays a Tax by its Description, which can be empty until that required field is filled
    ''' in.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Description
    End Function
#End Region

#Region "Instance Properties"
    Public Overridable Property ApplyOverMinimum() As Boolean
        Get
            Return m_ApplyOverMinimum
        End Get
        Set(ByVal value As Boolean)
            SetProperty(Of Boolean)("ApplyOverMinimum", m_ApplyOverMinimum, value)
        End Set
    End Property

    Public Overridable Property Bracket00() As Decimal
        Get
            Return m_Bracket00
        End Get
        Set(ByVal value As Decimal)
            SetProperty(Of Decimal)("Bracket00", m_Bracket00, value)
        End Set
    End Property

    Public Overridable Property Bracket01() As Decimal
        Get
            Return m_Bracket01
        End Get
        Set(ByVal value As Decimal)
            SetProperty(Of Decimal)("Bracket01", m_Bracket01, value)
        End Set
    End Property

    Public Overridable Property Bracket02() As Decimal
        Get
            Return m_Bracket02
        End Get
        Set(ByVal value As Decimal)
            SetProperty(Of Decimal)("Bracket02", m_Bracket02, value)
        End Set
    End Property

    Public Overridable Property Bracket03() As Decimal
        Get
            Return m_Bracket03
        End Get
        Set(ByVal value As Decimal)
            SetProperty(Of Decimal)("Bracket03", m_Bracket03, value)
        End Set
    End Property

    Public Overridable Property Bracket04() As Decimal
        Get
            Return m_Bracket04
        End Get
        Set(ByVal value As Decimal)
            SetProperty(Of Decimal)("Bracket04", m_Bracket04, value)
        End Set
    End Property

    Public Overridable Property Bracket05() As Decimal
        Get
            Return m_Bracket05
        End Get
        Set(ByVal value As Decimal)
            SetProperty(Of Decimal)("Bracket05", m_Bracket05, value)
        End Set
    End Property

    Public Overridable Property Bracket06() As Decimal
        Get
            Return m_Bracket06
        End Get
        Set(ByVal value As Decimal)
            SetProperty(Of Decimal)("Bracket06", m_Bracket06, value)
        End Set
    End Property

    Public Overridable Property Bracket07() As Decimal
        Get
            Return m_Bracket07
        End Get
        Set(ByVal value As Decimal)
            SetProperty(Of Decimal)("Bracket07", m_Bracket07, value)
        End Set
    End Property

    Public Overridable Property Bracket08() As Decimal
        Get
            Return m_Bracket08
        End Get
        Set(ByVal value As Decimal)
            SetProperty(Of Decimal)("Bracket08", m_Bracket08, value)
        End Set
    End Property

    Public Overridable Property Bracket09() As Decimal
        Get
            Return m_Bracket09
        End Get
        Set(ByVal value As Decimal)
            SetProperty(Of Decimal)("Bracket09", m_Bracket09, value)
        End Set
    End Property

    Public Overridable Property Bracket10() As Decimal
        Get
            Return m_Bracket10
        End Get
        Set(ByVal value As Decimal)
            SetProperty(Of Decimal)("Bracket10", m_Bracket10, value)
        End Set
    End Property

    Public Overridable Property Code() As String
        Get
            Return m_Code
        End Get
        Set(ByVal value As String)
            ' Nothing is turned into String.Empty, so a cleared Code reaches the required rule as
            ' an empty string.
            If (value Is Nothing) Then value = String.Empty
            SetProperty(Of String)("Code", m_Code, value)
        End Set
    End Property

    Public Overridable Property Description() As String
        Get
            Return m_Description
        End Get
        Set(ByVal value As String)
            If (value Is Nothing) Then value = String.Empty
            SetProperty(Of String)("Description", m_Description, value)
        End Set
    End Property

    Public Overridable Property FixedAmount() As Decimal
        Get
            Return m_FixedAmount
        End Get
        Set(ByVal value As Decimal)
            SetProperty(Of Decimal)("FixedAmount", m_FixedAmount, value)
        End Set
    End Property

    ''' <summary>
    ''' HqId and Id are read-only. They are set only by the Friend constructor.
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

    Public Overridable Property IncludePreviousTax() As Boolean
        Get
            Return m_IncludePreviousTax
        End Get
        Set(ByVal value As Boolean)
            SetProperty(Of Boolean)("IncludePreviousTax", m_IncludePreviousTax, value)
        End Set
    End Property

    Public Overridable Property ItemMaximum() As Decimal
        Get
            Return m_ItemMaximum
        End Get
        Set(ByVal value As Decimal)
            SetProperty(Of Decimal)("ItemMaximum", m_ItemMaximum, value)
        End Set
    End Property

    Public Overridable Property ItemMinimum() As Decimal
        Get
            Return m_ItemMinimum
        End Get
        Set(ByVal value As Decimal)
            SetProperty(Of Decimal)("ItemMinimum", m_ItemMinimum, value)
        End Set
    End Property

    ''' <summary>
    ''' The value is stored as given, with no range check on the percentage.
    ''' </summary>
    Public Overridable Property Percentage() As Single
        Get
            Return m_Percentage
        End Get
        Set(ByVal value As Single)
            SetProperty(Of Single)("Percentage", m_Percentage, value)
        End Set
    End Property

    Public Overridable Property UsePartialDollar() As Boolean
        Get
            Return m_UsePartialDollar
        End Get
        Set(ByVal value As Boolean)
            SetProperty(Of Boolean)("UsePartialDollar", m_UsePartialDollar, value)
        End Set
    End Property
#End Region

End Class
