' Holds one quantity discount record as an editable business object. It stores a description, a
' discount type, an odd-items flag and four tiers, each pairing a QuantityN value with PriceN and
' three lettered price variants. Every writable property passes its assignment to the base class's
' SetProperty under its own property name. AddBusinessRules attaches the Description checks under
' that same name. The public constructor produces a new object with zero ids, while the Protected
' Friend constructor lets the assembly or derived classes supply the HQ id and record id directly.
Imports RALVELIX.Data
Imports RALVELIX.Data.Validation

<Serializable()> _
Public Class QuantityDiscount
    Inherits BusinessObjectBase(Of QuantityDiscount)

#Region " Constructors "

    ''' <summary>
    ''' Sets only the two ids. Every other field keeps its default: empty Description, zero prices
    ''' and quantities, False flag and the enum's zero value. MarkNew is not called here, so the
    ''' object keeps whatever state the base class gives it.
    ''' </summary>
    Protected Friend Sub New(ByVal hqId As Integer, ByVal id As Integer)
        m_HQID = hqId
        m_ID = id
    End Sub

    ''' <summary>
    ''' Chains to the id constructor with zeros, so a fresh instance has HqId and Id both 0, then
    ''' flags itself as new.
    ''' </summary>
    Public Sub New()
        Me.New(0, 0)
        Me.MarkNew()
    End Sub

#End Region

#Region " Business Methods "

    ''' <summary>
    ''' Supplies Id as the identity value the base class works with; an object built by the public
    ''' constructor reports 0 here.
    ''' </summary>
    Public Overloads Overrides Function GetIdValue() As Integer
        Return Id
    End Function

    ''' <summary>
    ''' Displays the Description, so an object without one shows as an empty string.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Description
    End Function

    ''' <summary>
    ''' Both rules are keyed by "Description", the same name its setter passes to SetProperty. An
    ''' empty value fails StringRequired, and a value of 31 or more characters fails
    ''' StringMaxLength.
    ''' </summary>
    Protected Overrides Sub AddBusinessRules()
        ValidationRules.AddRule(AddressOf CommonRules.StringRequired, New RuleArgs("Description"))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Description", 30))
    End Sub

#End Region

#Region " Offers Console Properties "

    ''' <summary>
    ''' Starts as String.Empty, not Nothing, so the getter never returns Nothing and a new object
    ''' fails the required rule until a description is entered.
    ''' </summary>
    Private m_Description As String = String.Empty

    Public Property Description() As String
        Get
            Return m_Description
        End Get
        Set(ByVal value As String)
            ' Turns Nothing into an empty string, keeping the field non-null so the required rule
            ' sees an empty value rather than a null.
            If (value Is Nothing) Then value = String.Empty
            SetProperty(Of String)("Description", m_Description, value)
        End Set
    End Property

    Private m_DiscountOddItems As Boolean

    Public Property DiscountOddItems() As Boolean
        Get
            Return m_DiscountOddItems
        End Get
        Set(ByVal value As Boolean)
            SetProperty(Of Boolean)("DiscountOddItems", m_DiscountOddItems, value)
        End Set
    End Property

    ''' <summary>
    ''' The backing field is named m_Type while the property and the name given to SetProperty are
    ''' "DiscountType".
    ''' </summary>
    Private m_Type As QuantityDiscountType

    Public Property DiscountType() As QuantityDiscountType
        Get
            Return m_Type
        End Get
        Set(ByVal value As QuantityDiscountType)
            SetProperty(Of QuantityDiscountType)("DiscountType", m_Type, value)
        End Set
    End Property

    ''' <summary>
    ''' HqId and Id have no setters and never pass through SetProperty; they are fixed by whichever
    ''' constructor built the object.
    ''' </summary>
    Public ReadOnly Property HqId() As Integer
        Get
            Return m_HQID
        End Get
    End Property

    Private m_HQID As Integer

    Public ReadOnly Property Id() As Integer
        Get
            Return m_ID
        End Get
    End Property

    Private m_ID As Integer
    ''' <summary>
    ''' Prices are Decimal while the quantities below are Double, so quantities can hold fractional
    ''' amounts and prices keep decimal precision.
    ''' </summary>
    Private m_Price1 As Decimal

    ''' <summary>
    ''' The price properties follow one pattern per tier: PriceN, PriceNA, PriceNB and PriceNC go
    ''' with QuantityN, for N from 1 to 4. None of them has a validation rule, so zero and negative
    ''' values are accepted.
    ''' </summary>
    Public Property Price1() As Decimal
        Get
            Return m_Price1
        End Get
        Set(ByVal value As Decimal)
            SetProperty(Of Decimal)("Price1", m_Price1, value)
        End Set
    End Property

    Private m_Price1A As Decimal

    Public Property Price1A() As Decimal
        Get
            Return m_Price1A
        End Get
        Set(ByVal value As Decimal)
            SetProperty(Of Decimal)("Price1A", m_Price1A, value)
        End Set
    End Property

    Private m_Price1B As Decimal

    Public Property Price1B() As Decimal
        Get
            Return m_Price1B
        End Get
        Set(ByVal value As Decimal)
            SetProperty(Of Decimal)("Price1B", m_Price1B, value)
        End Set
    End Property

    Private m_Price1C As Decimal

    Public Property Price1C() As Decimal
        Get
            Return m_Price1C
        End Get
        Set(ByVal value As Decimal)
            SetProperty(Of Decimal)("Price1C", m_Price1C, value)
        End Set
    End Property

    Private m_Price2 As Decimal

    Public Property Price2() As Decimal
        Get
            Return m_Price2
        End Get
        Set(ByVal value As Decimal)
            SetProperty(Of Decimal)("Price2", m_Price2, value)
        End Set
    End Property

    Private m_Price2A As Decimal

    Public Property Price2A() As Decimal
        Get
            Return m_Price2A
        End Get
        Set(ByVal value As Decimal)
            SetProperty(Of Decimal)("Price2A", m_Price2A, value)
        End Set
    End Property

    Private m_Price2B As Decimal

    Public Property Price2B() As Decimal
        Get
            Return m_Price2B
        End Get
        Set(ByVal value As Decimal)
            SetProperty(Of Decimal)("Price2B", m_Price2B, value)
        End Set
    End Property

    Private m_Price2C As Decimal

    Public Property Price2C() As Decimal
        Get
            Return m_Price2C
        End Get
        Set(ByVal value As Decimal)
            SetProperty(Of Decimal)("Price2C", m_Price2C, value)
        End Set
    End Property

    Private m_Price3 As Decimal

    Public Property Price3() As Decimal
        Get
            Return m_Price3
        End Get
        Set(ByVal value As Decimal)
            SetProperty(Of Decimal)("Price3", m_Price3, value)
        End Set
    End Property

    Private m_Price3A As Decimal

    Public Property Price3A() As Decimal
        Get
            Return m_Price3A
        End Get
        Set(ByVal value As Decimal)
            SetProperty(Of Decimal)("Price3A", m_Price3A, value)
        End Set
    End Property

    Private m_Price3B As Decimal

    Public Property Price3B() As Decimal
        Get
            Return m_Price3B
        End Get
        Set(ByVal value As Decimal)
            SetProperty(Of Decimal)("Price3B", m_Price3B, value)
        End Set
    End Property

    Private m_Price3C As Decimal

    Public Property Price3C() As Decimal
        Get
            Return m_Price3C
        End Get
        Set(ByVal value As Decimal)
            SetProperty(Of Decimal)("Price3C", m_Price3C, value)
        End Set
    End Property

    Private m_Price4 As Decimal

    Public Property Price4() As Decimal
        Get
            Return m_Price4
        End Get
        Set(ByVal value As Decimal)
            SetProperty(Of Decimal)("Price4", m_Price4, value)
        End Set
    End Property

    Private m_Price4A As Decimal

    Public Property Price4A() As Decimal
        Get
            Return m_Price4A
        End Get
        Set(ByVal value As Decimal)
            SetProperty(Of Decimal)("Price4A", m_Price4A, value)
        End Set
    End Property

    Private m_Price4B As Decimal

    Public Property Price4B() As Decimal
        Get
            Return m_Price4B
        End Get
        Set(ByVal value As Decimal)
            SetProperty(Of Decimal)("Price4B", m_Price4B, value)
        End Set
    End Property

    Private m_Price4C As Decimal

    Public Property Price4C() As Decimal
        Get
            Return m_Price4C
        End Get
        Set(ByVal value As Decimal)
            SetProperty(Of Decimal)("Price4C", m_Price4C, value)
        End Set
    End Property

    ''' <summary>
    ''' Quantities default to 0. No rule orders the four quantities or ties them to the prices.
    ''' </summary>
    Private m_Quantity1 As Double

    Public Property Quantity1() As Double
        Get
            Return m_Quantity1
        End Get
        Set(ByVal value As Double)
            SetProperty(Of Double)("Quantity1", m_Quantity1, value)
        End Set
    End Property

    Private m_Quantity2 As Double

    Public Property Quantity2() As Double
        Get
            Return m_Quantity2
        End Get
        Set(ByVal value As Double)
            SetProperty(Of Double)("Quantity2", m_Quantity2, value)
        End Set
    End Property

    Private m_Quantity3 As Double

    Public Property Quantity3() As Double
        Get
            Return m_Quantity3
        End Get
        Set(ByVal value As Double)
            SetProperty(Of Double)("Quantity3", m_Quantity3, value)
        End Set
    End Property

    Private m_Quantity4 As Double

    Public Property Quantity4() As Double
        Get
            Return m_Quantity4
        End Get
        Set(ByVal value As Double)
            SetProperty(Of Double)("Quantity4", m_Quantity4, value)
        End Set
    End Property
    ' End Properties

#End Region


End Class
