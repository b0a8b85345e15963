' Holds a tax definition: a code, a description, a computation option and ten fixed TaxOrderItem
' slots. The hqId/id constructor sets the IDs, empties the strings and builds each slot as
' TaxOrderItem(0, False). The public constructor chains to it with zeros and then calls MarkNew.
' Only Code and Description are validated; the computation option and the slots carry no rules.
Imports RALVELIX.Data
Imports RALVELIX.Data.Validation
Imports RALVELIX.Common

''' <summary>
''' Represents a TaxDefinitions objects.
''' </summary>
<Serializable()> _
Public Class ItemTax
    Inherits BusinessObjectBase(Of ItemTax)

#Region " Private Fields "
    Private m_Code As String
    Private m_Description As String
    Private m_HQID As Integer
    Private m_ID As Integer
    ''' <summary>
    ''' Backs TaxComputation and starts at the enum's zero value, because neither constructor sets
    ''' it.
    ''' </summary>
    Private m_Options As TaxComputationType
    ''' <summary>
    ''' The ten slots are separate fields, each exposed by its own read-only property, not through
    ''' an array or an index.
    ''' </summary>
    Private m_TaxOrder01, m_TaxOrder02, m_TaxOrder03, m_TaxOrder04, m_TaxOrder05 As TaxOrderItem
    Private m_TaxOrder06, m_TaxOrder07, m_TaxOrder08, m_TaxOrder09, m_TaxOrder10 As TaxOrderItem
#End Region

#Region " Constructors "
    Protected Friend Sub New(ByVal hqId As Integer, ByVal id As Integer)
        m_Code = String.Empty
        m_Description = String.Empty
        m_HQID = hqId
        m_ID = id

        ' Every slot is created here with the same arguments, so the slot properties never return
        ' Nothing.
        m_TaxOrder01 = New TaxOrderItem(0, False)
        m_TaxOrder02 = New TaxOrderItem(0, False)
        m_TaxOrder03 = New TaxOrderItem(0, False)
        m_TaxOrder04 = New TaxOrderItem(0, False)
        m_TaxOrder05 = New TaxOrderItem(0, False)
        m_TaxOrder06 = New TaxOrderItem(0, False)
        m_TaxOrder07 = New TaxOrderItem(0, False)
        m_TaxOrder08 = New TaxOrderItem(0, False)
        m_TaxOrder09 = New TaxOrderItem(0, False)
        m_TaxOrder10 = New TaxOrderItem(0, False)
    End Sub

    Public Sub New()
        MyClass.New(0, 0)
        MarkNew()

    End Sub

#End Region

#Region " Base Method Overrides "
    Protected Overrides Sub AddBusinessRules()
        ' Code is required and capped at 17 characters; Description is required and capped at 20.
        ValidationRules.AddRule(AddressOf CommonRules.StringRequired, New RuleArgs("Code"))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Code", 17))
        ValidationRules.AddRule(AddressOf CommonRules.StringRequired, New RuleArgs("Description"))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Description", 20))

    End Sub

    Public Overrides Function GetIdValue() As Integer
        Return ID
    End Function
    Public Overrides Function ToString() As String
        ' Returns the code, which is empty for a new, unfilled definition.
        Return Code
    End Function
#End Region

#Region " Public Properties "
    ''' <summary>
    ''' The properties are Overridable, so a derived class can replace any getter or setter.
    ''' </summary>
    Public Overridable Property Code() As String
        Get
            Return m_Code
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then value = String.Empty
            SetProperty(Of String)("Code", m_Code, value)
        End Set
    End Property

    Public Overridable Property Description() As String
        Get
            Return m_Description
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then value = String.Empty
            SetProperty(Of String)("Description", m_Description, value)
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

    Public Overridable Property TaxComputation() As TaxComputationType
        Get
            Return m_Options
        End Get
        Set(ByVal value As TaxComputationType)
            ' The rule and change name is "TaxComputation", even though the backing field is
            ' m_Options.
            SetProperty(Of TaxComputationType)("TaxComputation", m_Options, value)
        End Set
    End Property

    ''' <summary>
    ''' The slot properties have no setters, so callers cannot replace the objects created in the
    ''' constructor.
    ''' </summary>
    Public Overridable ReadOnly Property TaxOrder01() As TaxOrderItem
        Get
            Return m_TaxOrder01
        End Get
    End Property

    Public Overridable ReadOnly Property TaxOrder02() As TaxOrderItem
        Get
            Return m_TaxOrder02
        End Get
    End Property

    Public Overridable ReadOnly Property TaxOrder03() As TaxOrderItem
        Get
            Return m_TaxOrder03
        End Get
    End Property

    Public Overridable ReadOnly Property TaxOrder04() As TaxOrderItem
        Get
            Return m_TaxOrder04
        End Get
    End Property

    Public Overridable ReadOnly Property TaxOrder05() As TaxOrderItem
        Get
            Return m_TaxOrder05
        End Get
    End Property

    Public Overridable ReadOnly Property TaxOrder06() As TaxOrderItem
        Get
            Return m_TaxOrder06
        End Get
    End Property

    Public Overridable ReadOnly Property TaxOrder07() As TaxOrderItem
        Get
            Return m_TaxOrder07
        End Get
    End Property

    Public Overridable ReadOnly Property TaxOrder08() As TaxOrderItem
        Get
            Return m_TaxOrder08
        End Get
    End Property

    Public Overridable ReadOnly Property TaxOrder09() As TaxOrderItem
        Get
            Return m_TaxOrder09
        End Get
    End Property

    Public Overridable ReadOnly Property TaxOrder10() As TaxOrderItem
        Get
            Return m_TaxOrder10
        End Get
    End Property
#End Region
End Class
