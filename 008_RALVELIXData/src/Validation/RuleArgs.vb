Namespace Validation

''' <summary>
''' Names the property a rule checks. The rule method sets Description and, if it wishes,
''' Severity when the rule is broken.
''' </summary>
<Serializable(), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
Public Class RuleArgs

    Private m_Description As String
    Private m_FriendlyName As String
    Private m_PropertyName As String
    Private m_Severity As RuleSeverity = RuleSeverity.Error

    Public Sub New(ByVal propertyName As String)
        m_PropertyName = propertyName
    End Sub

    Public Sub New(ByVal propertyName As String, ByVal friendlyName As String)
        Me.New(propertyName)
        m_FriendlyName = friendlyName
    End Sub

    Public Property Description() As String
        Get
            Return m_Description
        End Get
        Set(ByVal value As String)
            m_Description = value
        End Set
    End Property

    ''' <summary>
    ''' The name shown in messages; the property name when none was given.
    ''' </summary>
    Public ReadOnly Property FriendlyName() As String
        Get
            If String.IsNullOrEmpty(m_FriendlyName) Then Return m_PropertyName
            Return m_FriendlyName
        End Get
    End Property

    Public ReadOnly Property PropertyName() As String
        Get
            Return m_PropertyName
        End Get
    End Property

    Public Property Severity() As RuleSeverity
        Get
            Return m_Severity
        End Get
        Set(ByVal value As RuleSeverity)
            m_Severity = value
        End Set
    End Property

    Public Overrides Function ToString() As String
        Return m_PropertyName
    End Function

End Class

End Namespace
