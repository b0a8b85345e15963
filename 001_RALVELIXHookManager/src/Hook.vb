Option Strict On
Option Explicit On
Option Infer Off

''' <summary>
''' One of the host's hook slots. The slot's number is fixed; the other fields are what
''' RmsHookManager reads from and writes to the slot's registry key.
''' </summary>
Public Class Hook

    Private ReadOnly _HookNumber As String

    Public Sub New(ByVal hookNumber As String)
        _HookNumber = hookNumber
        Clear()
    End Sub

    Public Property Caption As String

    ''' <summary>
    ''' The ProgID or object name the host creates for this hook; stored as ObjectName.
    ''' </summary>
    Public Property Command As String

    Public Property Description As String

    Public Property HookType As HookType

    Public Property ParameterType As ParameterType

    Public ReadOnly Property HookNumber As String
        Get
            Return _HookNumber
        End Get
    End Property

    ''' <summary>
    ''' A slot is in use while it holds a command.
    ''' </summary>
    Public ReadOnly Property InUse As Boolean
        Get
            Return Not String.IsNullOrEmpty(Command)
        End Get
    End Property

    ''' <summary>
    ''' Empties the slot; its hook number stays.
    ''' </summary>
    Public Sub Clear()
        Caption = String.Empty
        Command = String.Empty
        Description = String.Empty
        HookType = HookType.Disabled
        ParameterType = ParameterType.Default
    End Sub

    ''' <summary>
    ''' Lets a hook be tested as a condition: True when there is a hook and it is in use.
    ''' </summary>
    Public Shared Operator IsTrue(ByVal value As Hook) As Boolean
        Return value IsNot Nothing AndAlso value.InUse
    End Operator

    Public Shared Operator IsFalse(ByVal value As Hook) As Boolean
        Return value Is Nothing OrElse Not value.InUse
    End Operator

End Class
