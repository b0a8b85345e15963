' Represents one reason code as an editable business object with a code, a description, a type and
' optional start and end dates. Setters pass through SetProperty under their property names, which
' AddBusinessRules uses to require Code and Description and to cap their lengths. Copy builds a
' duplicate that is treated as a new record, and the ToString overloads choose between Code and
' Description for display.
Imports RALVELIX.Data
Imports RALVELIX.Data.Validation

<Serializable()> _
Public Class ReasonCode
    Inherits BusinessObjectBase(Of ReasonCode)
    Implements ICopyable

#Region " Constructors "

    Protected Friend Sub New(ByVal hqId As Integer, ByVal id As Integer)
        m_HQId = hqId
        m_Id = id
    End Sub

    Public Sub New()
        Me.New(0, 0)
        Me.MarkNew()
    End Sub

#End Region

#Region " Business Methods "

    ''' <summary>
    ''' Clones through the base class, then clears the copy's Id and marks it both new and modified,
    ''' so saving it creates a separate record instead of addressing the original's. HqId and every
    ''' other value carry over unchanged.
    ''' </summary>
    Public Function Copy() As Object Implements ICopyable.Copy
        Dim result As ReasonCode = Me.Clone()
        result.m_Id = 0
        result.MarkNew()
        result.MarkAsModified()
        Return result
    End Function

    Public Overloads Overrides Function GetIdValue() As Integer
        Return Id
    End Function

    Public Overrides Function ToString() As String
        Return Me.ToString(String.Empty)
    End Function

    ''' <summary>
    ''' Only "d" or "D" selects Description; any other format, including an empty string or Nothing,
    ''' returns Code. For example, ToString("D") gives the description and ToString("x") gives the
    ''' code.
    ''' </summary>
    Public Overloads Function ToString(ByVal format As String) As String
        If String.Equals(format, "d", StringComparison.OrdinalIgnoreCase) Then
            Return Me.Description
        End If
        Return Me.Code
    End Function

    ''' <summary>
    ''' Code is required and capped at 25 characters; Description is required and capped at 50.
    ''' </summary>
    Protected Overrides Sub AddBusinessRules()
        ValidationRules.AddRule(AddressOf CommonRules.StringRequired, "Code")
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, _
                                New MaxLengthRuleArgs("Code", 25))

        ValidationRules.AddRule(AddressOf CommonRules.StringRequired, "Description")
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, _
                                New MaxLengthRuleArgs("Description", 50))
    End Sub

#End Region

#Region " Properties "

    Private m_Code As String = String.Empty

    Public Overridable Property Code() As String
        Get
            Return m_Code
        End Get
        Set(ByVal value As String)
            ' Nothing becomes an empty string, so Code is never Nothing and the required rule
            ' reports it as missing.
            If (value Is Nothing) Then value = String.Empty
            SetProperty(Of String)("Code", m_Code, value)
        End Set
    End Property

    Private m_Description As String = String.Empty

    Public Overridable Property Description() As String
        Get
            Return m_Description
        End Get
        Set(ByVal value As String)
            If (value Is Nothing) Then value = String.Empty
            SetProperty(Of String)("Description", m_Description, value)
        End Set
    End Property

    ''' <summary>
    ''' Either date may be Nothing, and no rule here requires them or relates them to each other.
    ''' </summary>
    Private m_EndDate As Nullable(Of DateTime)

    Public Overridable Property EndDate() As Nullable(Of DateTime)
        Get
            Return m_EndDate
        End Get
        Set(ByVal value As Nullable(Of DateTime))
            SetProperty(Of Nullable(Of DateTime))("EndDate", m_EndDate, value)
        End Set
    End Property

    Private m_HQId As Integer

    Public Overridable ReadOnly Property HqId() As Integer
        Get
            Return m_HQId
        End Get
    End Property

    Private m_Id As Integer

    Public Overridable ReadOnly Property Id() As Integer
        Get
            Return m_Id
        End Get
    End Property

    Private m_StartDate As Nullable(Of DateTime)

    Public Overridable Property StartDate() As Nullable(Of DateTime)
        Get
            Return m_StartDate
        End Get
        Set(ByVal value As Nullable(Of DateTime))
            SetProperty(Of Nullable(Of DateTime))("StartDate", m_StartDate, value)
        End Set
    End Property

    Private m_Type As ReasonCodeType

    Public Overridable Property Type() As ReasonCodeType
        Get
            Return m_Type
        End Get
        Set(ByVal value As ReasonCodeType)
            SetProperty(Of ReasonCodeType)("Type", m_Type, value)
        End Set
    End Property

    ''' <summary>
    ''' Computed from Type on each read. The "G" format gives the enum member's name, or its number
    ''' if the value has no name, and that text is handed to DataUtilities.ExpandText. Since it has
    ''' no setter, it never passes through SetProperty.
    ''' </summary>
    Public ReadOnly Property TypeString() As String
        Get
            Return DataUtilities.ExpandText(Me.Type.ToString("G"))
        End Get
    End Property

#End Region

End Class
