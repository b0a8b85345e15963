Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("RALVELIX.HookManager.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The hook command cannot be empty.
        '''</summary>
        Friend ReadOnly Property CommandCannotBeEmptyMessage() As String
            Get
                Return ResourceManager.GetString("CommandCannotBeEmptyMessage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The destination hook number cannot be empty.
        '''</summary>
        Friend ReadOnly Property DestinationHookNumberCannotBeEmtpyMessage() As String
            Get
                Return ResourceManager.GetString("DestinationHookNumberCannotBeEmtpyMessage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The destination hook number must be three digits long.
        '''</summary>
        Friend ReadOnly Property InvalidDestinationHookLengthMessage() As String
            Get
                Return ResourceManager.GetString("InvalidDestinationHookLengthMessage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to There is no hook number {0}.
        '''</summary>
        Friend ReadOnly Property InvalidHookTypeMessage() As String
            Get
                Return ResourceManager.GetString("InvalidHookTypeMessage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The source hook number must be three digits long.
        '''</summary>
        Friend ReadOnly Property InvalidSourceHookLengthMessage() As String
            Get
                Return ResourceManager.GetString("InvalidSourceHookLengthMessage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to There is no free hook slot left for the command.
        '''</summary>
        Friend ReadOnly Property NoOpenHooksMessage() As String
            Get
                Return ResourceManager.GetString("NoOpenHooksMessage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The source hook number cannot be empty.
        '''</summary>
        Friend ReadOnly Property SourceHookNumberCannotBeEmptyMessage() As String
            Get
                Return ResourceManager.GetString("SourceHookNumberCannotBeEmptyMessage", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
