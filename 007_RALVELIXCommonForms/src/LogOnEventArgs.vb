Imports System.Diagnostics.CodeAnalysis

''' <summary>
''' Contains additional data of <see cref="BaseLoginForm.LogOn" /> event.
''' </summary>
Public Class LogOnEventArgs

    Inherits System.ComponentModel.CancelEventArgs

#Region "Fields"

    Private m_ErrorMessage As String

    Private m_Password As String

    Private m_Username As String

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Initializes a new instance of the <see cref="LogOnEventArgs" /> class
    ''' with the specified username and password.
    ''' </summary>
    ''' <param name="userName"></param>
    ''' <param name="password"></param>
    Public Sub New(userName As String, password As String)
        ' A null or empty user name is rejected. An empty password is allowed.
        If String.IsNullOrEmpty(userName) Then _
           ExceptionHelper.ThrowCannotBeNullOrEmptyStringArgumentException("userName")

        ' A null password is stored as an empty string, so Password never returns Nothing.
        If password Is Nothing Then
            password = String.Empty
        End If

        ' ErrorMessage starts empty, and its setter also maps Nothing to empty, so it is never
        ' null.
        m_ErrorMessage = String.Empty
        m_Password = password
        m_Username = userName
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Gets or sets the message indicating the reason of the login failure.
    ''' </summary>
    Public Property ErrorMessage As String
        Get
            Return m_ErrorMessage
        End Get
        Set(value As String)
            If value Is Nothing Then
                value = String.Empty
            End If

            m_ErrorMessage = value
        End Set
    End Property

    ''' <summary>
    ''' Gets the password entered in the <see cref="BaseLoginForm.LogOn"> event.
    ''' </see>
    ''' </summary>
    Public ReadOnly Property Password As String
        Get
            Return m_Password
        End Get
    End Property

    ''' <summary>
    ''' Gets the username entered in the <see cref="BaseLoginForm.LogOn"> event.
    ''' </see>
    ''' </summary>
    Public ReadOnly Property UserName As String
        Get
            Return m_Username
        End Get
    End Property

#End Region

End Class
