' Holds a titled message with an age limit, validated as a required title of up to 30 characters
' and an optional message of up to 255. The hqId/id constructor sets the IDs, empties both strings
' and calls MarkAsChild. The public constructor chains to it with zeros and then calls MarkNew, so
' a new message goes through both calls.
Imports RALVELIX.Data
Imports RALVELIX.Data.Validation
Imports RALVELIX.Common

''' <summary>
''' Represents an item message entity.
''' </summary>
<Serializable()> _
Public Class ItemMessage
    Inherits BusinessObjectBase(Of ItemMessage)

#Region " Private Fields "
    ''' <summary>
    ''' Int16 limits the value to -32768 through 32767; no rule narrows that range further.
    ''' </summary>
    Private m_AgeLimit As Int16
    Private m_HQID As Integer
    Private m_ID As Integer
    Private m_Message As String
    Private m_Title As String
#End Region

#Region " Constructors "
    ''' <summary>
    ''' Initializes an ItemMessage object.
    ''' </summary>
    Protected Friend Sub New(ByVal hqId As Integer, ByVal id As Integer)
        m_HQID = hqId
        m_ID = id
        m_Message = String.Empty
        m_Title = String.Empty

        ' Every instance runs this line, because the public constructor chains here too.
        MarkAsChild()
    End Sub

    ''' <summary>
    ''' Initializes a new ItemMessage that is marked as new.
    ''' </summary>
    Public Sub New()
        MyClass.New(0, 0)
        MarkNew()
    End Sub
#End Region

#Region " Base Method Overrides "
    Protected Overrides Sub AddBusinessRules()
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Message", 255))
        ValidationRules.AddRule(AddressOf CommonRules.StringRequired, New RuleArgs("Title"))
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Title", 30))
    End Sub


    Public Overrides Function GetIdValue() As Integer
        Return ID
    End Function
    Public Overrides Function ToString() As String
        ' Returns the title, which is empty until one is set.
        Return Title
    End Function
#End Region

#Region " Public Properties "
    Public Property AgeLimit() As Int16
        Get
            Return m_AgeLimit
        End Get
        Set(ByVal value As Int16)
            SetProperty(Of Int16)("AgeLimit", m_AgeLimit, value)
        End Set
    End Property

    Public ReadOnly Property HqId() As Integer
        Get
            Return m_HQID
        End Get
    End Property

    Public ReadOnly Property Id() As Integer
        Get
            Return m_ID
        End Get
    End Property

    Public Property Message() As String
        Get
            Return m_Message
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then value = String.Empty
            SetProperty(Of String)("Message", m_Message, value)
        End Set
    End Property

    Public Property Title() As String
        Get
            Return m_Title
        End Get
        Set(ByVal value As String)
            ' Empty is stored for Nothing, so the StringRequired rule on Title flags a missing
            ' title.
            If value Is Nothing Then value = String.Empty
            SetProperty(Of String)("Title", m_Title, value)
        End Set
    End Property
#End Region
End Class
