''' <summary>
''' Represents a category within a department as an editable business object that joins a group
''' hierarchy through IChildItemGroup. The department id doubles as the parent link: Parent reads
''' it, SetParent writes it through the DepartmentId setter, and Level is fixed at 1. Code and Name
''' are the required text fields checked by AddBusinessRules, and ToString returns one or the other
''' depending on the format.
''' </summary>
<Serializable()> _
Public Class Category
    Inherits Data.BusinessObjectBase(Of Category)
    Implements IChildItemGroup

#Region " Constructors "

    ''' <summary>
    ''' Assigns departmentId straight to the field, so the clamp in the DepartmentId setter does not
    ''' apply to values passed here.
    ''' </summary>
    Protected Friend Sub New(ByVal hqId As Int32, ByVal id As Int32, ByVal departmentId As Int32)
        MyBase.New()
        m_DepartmentID = departmentId
        m_HQID = hqId
        m_ID = id
        m_Name = String.Empty
    End Sub

    ''' <summary>
    ''' A new category has HQ id and id 0 and is flagged new through the base class.
    ''' </summary>
    Public Sub New(ByVal departmentId As Int32)
        Me.New(0, 0, departmentId)
        Me.MarkNew()
    End Sub

#End Region

#Region " Member Variables "

    Private m_Code As String = String.Empty
    Private m_DepartmentID As Int32
    Private m_HQID As Int32
    Private m_ID As Int32
    Private m_Name As String

#End Region

#Region " Public Interface "

#Region " Custom Interface "

    Protected Overrides Sub AddBusinessRules()
        ValidationRules.AddRule(AddressOf Data.Validation.CommonRules.StringRequired, "Code")
        ValidationRules.AddRule(AddressOf Data.Validation.CommonRules.StringMaxLength, New Data.Validation.MaxLengthRuleArgs("Code", 17))
        ValidationRules.AddRule(AddressOf Data.Validation.CommonRules.StringRequired, "Name")
        ValidationRules.AddRule(AddressOf Data.Validation.CommonRules.StringMaxLength, New Data.Validation.MaxLengthRuleArgs("Name", 30))
    End Sub

#End Region

#End Region

#Region " Business Methods "

    Public Overrides Function GetIdValue() As Integer
        Return ID
    End Function

    ''' <summary>
    ''' Goes through the DepartmentId property, so a negative parent is stored as 0 and the change
    ''' passes through SetProperty.
    ''' </summary>
    Private Sub SetParent(ByVal parent As Integer) Implements IChildItemGroup.SetParent
        DepartmentId = parent
    End Sub

    Public Overrides Function ToString() As String
        Return ToString("")
    End Function

    ''' <summary>
    ''' Only "n" or "N" selects Name. Any other format returns Code, including Nothing and the empty
    ''' string used by ToString(). For example, ToString("N") gives the name and ToString("x") gives
    ''' the code.
    ''' </summary>
    Public Overloads Function ToString(ByVal format As String) As String
        If [String].Equals(format, "n", StringComparison.OrdinalIgnoreCase) Then
            Return Name
        End If
        Return Code
    End Function

    Public Overridable Property Code() As String Implements IItemGroup.Code
        Get
            Return m_Code
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then value = String.Empty
            SetProperty("Code", m_Code, value)
        End Set
    End Property

    Public Overridable Property DepartmentId() As Int32
        Get
            Return m_DepartmentID
        End Get
        Set(ByVal value As Int32)
            ' Negative ids are stored as 0.
            If value < 0 Then value = 0
            SetProperty("DepartmentId", m_DepartmentID, value)
        End Set
    End Property

    Public Overridable ReadOnly Property HqId() As Int32
        Get
            Return m_HQID
        End Get
    End Property

    Public Overridable ReadOnly Property ID() As Int32 Implements IItemGroup.ID
        Get
            Return m_ID
        End Get
    End Property

    ''' <summary>
    ''' Always 1 for a category, whatever its department.
    ''' </summary>
    Private ReadOnly Property Level() As Integer Implements IChildItemGroup.Level
        Get
            Return 1
        End Get
    End Property

    Private ReadOnly Property Parent() As Integer Implements IChildItemGroup.Parent
        Get
            Return DepartmentId
        End Get
    End Property


    Public Overridable Property Name() As String Implements IItemGroup.Name
        Get
            Return m_Name
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then value = String.Empty
            SetProperty("Name", m_Name, value)
        End Set
    End Property


#End Region

End Class
