''' <summary>
''' Exception for activation failures that carries a PromptUser flag. ActivationHelper sets it to
''' True for a registration mismatch, a wrong license key, an invalid activation code, a WMI load
''' failure, an aborted wizard or any other wrapped error. It sets it to False for a cancelled or
''' ignored wizard, or when the program is not activated and activation was not requested.
''' Constructors without the flag leave it False.
''' </summary>
<Serializable()> Public NotInheritable Class ActivationException
    Inherits Exception

    Private m_PromptUser As Boolean

    Public Sub New(ByVal message As String, ByVal innerException As Exception, ByVal promptUser As Boolean)
        MyBase.New(message, innerException)
        m_PromptUser = promptUser
    End Sub

    Public Sub New(ByVal message As String, ByVal innerException As Exception)
        Me.New(message, innerException, False)
    End Sub

    Public Sub New(ByVal message As String, ByVal promptUser As Boolean)
        MyBase.New(message)
        m_PromptUser = promptUser
    End Sub

    Public Sub New(ByVal message As String)
        Me.New(message, False)
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub

    Private Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub

    <System.Security.Permissions.SecurityPermission(System.Security.Permissions.SecurityAction.Demand, SerializationFormatter:=True), _
    System.Security.Permissions.SecurityPermission(System.Security.Permissions.SecurityAction.LinkDemand, Flags:=System.Security.Permissions.SecurityPermissionFlag.SerializationFormatter)> _
    Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.GetObjectData(info, context)
    End Sub

    Public ReadOnly Property PromptUser() As Boolean
        Get
            Return m_PromptUser
        End Get
    End Property
End Class 'ActivationException
