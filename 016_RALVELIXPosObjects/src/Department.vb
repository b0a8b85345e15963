Imports RALVELIX.Data
Imports RALVELIX.Data.Validation



<Serializable()> _
Public Class Department
    Inherits RALVELIX.Data.BusinessObjectBase(Of Department)
    Implements IItemGroup
    
    Private m_Code As String = String.Empty
    Private m_HQID As Integer
    Private m_ID As Integer
    Private m_Name As String = String.Empty
    
    Protected Friend Sub New(ByVal hqId As Integer, ByVal id As Integer)
        MyBase.New()
        
        ' HqId and ID have no setters, so these assignments are the only way to set them.
        m_HQID = hqId
        m_ID = id
    End Sub
    
    Public Sub New()
        Me.New(0, 0)

        ' Only this constructor calls MarkNew; the (hqId, id) constructor does not.
        MarkNew()
    End Sub
    
    'No item code validation has yet occured.  In P1, at least, deleted items will appear in
    'the list, so it will be necessary to ensure that active and deleted items do not have
    'the same code simultaneously.
    Protected Overrides Sub AddBusinessRules()
        'Item category code... leave the format up to the user
        ValidationRules.AddRule(AddressOf CommonRules.StringRequired, "Code")
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Code", 17))

        'Item category name... the user should really be able to call it anything, but we
        'will force a real name here
        ValidationRules.AddRule(AddressOf CommonRules.StringRequired, "Name")
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Name", 30))
    End Sub
    
    ''' <summary>
    ''' Departments made with the parameterless constructor report 0.
    ''' </summary>
    Public Overrides Function GetIdValue() As Integer
        Return ID
    End Function
    
    Public Overrides Function ToString() As String
        Return ToString(String.Empty)
    End Function
    
    Public Overloads Function ToString(ByVal format As String) As String
        ' Only "n" in either case selects the name; any other format, including empty or
        ' Nothing, falls through to the code.
        If String.Equals(format, "n", StringComparison.OrdinalIgnoreCase) Then
            Return Name
        End If

        Return Code
    End Function
    
    Public Overridable Property Code() As String Implements IItemGroup.Code
        Get
            Return m_Code
        End Get
        Set
            ' Nothing is stored as an empty string, so Code is never Nothing and a cleared
            ' value fails the StringRequired rule instead of passing it.
            If (value Is Nothing) Then value = String.Empty
            SetProperty(Of String)("Code", m_Code, value)
        End Set
    End Property
    
    Public Overridable ReadOnly Property HqId() As Integer
        Get
            Return m_HQID
        End Get
    End Property
    
    Public Overridable ReadOnly Property ID() As Integer Implements IItemGroup.ID
        Get
            Return m_ID
        End Get
    End Property
    
    Public Overridable Property Name() As String Implements IItemGroup.Name
        Get
            Return m_Name
        End Get
        Set
            ' Nothing becomes an empty string for the same reason as Code, so the
            ' required-name rule catches it.
            If (value Is Nothing) Then value = String.Empty
            SetProperty(Of String)("Name", m_Name, value)
        End Set
    End Property
End Class
