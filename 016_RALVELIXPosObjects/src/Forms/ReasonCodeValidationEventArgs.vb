' Lets handlers check a reason code and reject it through the inherited Cancel flag, giving them
' both the reason code object and the code text it started from.
Imports RALVELIX.Common
Imports RALVELIX.Common.ExceptionHelper
Imports System.ComponentModel

Namespace Forms
Public Class ReasonCodeValidationEventArgs
    Inherits CancelEventArgs
#Region "Private Member Declarations"
    Private m_OriginalCode As String
    Private m_ReasonCode As ReasonCode
#End Region

#Region "Constructors"
    Public Sub New(ByVal reasonCode As ReasonCode, ByVal originalCode As String)
        ' A missing reason code throws, but a missing original code is allowed and becomes an
        ' empty string, so OriginalCode never returns Nothing.
        If reasonCode Is Nothing Then
            ThrowNullObjectArgumentNullException("reasonCode", GetType(ReasonCode))
        End If

        If originalCode Is Nothing Then
            originalCode = String.Empty
        End If

        m_OriginalCode = originalCode
        m_ReasonCode = reasonCode
    End Sub
#End Region

#Region "Public Properties"
    Public ReadOnly Property OriginalCode() As String
        Get
            Return m_OriginalCode
        End Get
    End Property

    Public ReadOnly Property ReasonCode() As ReasonCode
        Get
            Return m_ReasonCode
        End Get
    End Property
#End Region

End Class
End Namespace
