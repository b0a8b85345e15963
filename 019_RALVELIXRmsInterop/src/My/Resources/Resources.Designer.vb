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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("RALVELIX.RmsInterop.Resources", GetType(Resources).Assembly)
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
        '''  Looks up a localized string similar to No class is registered under the ProgID '{0}'.
        '''</summary>
        Friend ReadOnly Property ProgIdNotFoundExceptionMessage() As String
            Get
                Return ResourceManager.GetString("ProgIdNotFoundExceptionMessage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to An instance of the class registered under the ProgID '{0}' could not be created.
        '''</summary>
        Friend ReadOnly Property ErrorCreatingInstanceOfProgIdExceptionMessage() As String
            Get
                Return ResourceManager.GetString("ErrorCreatingInstanceOfProgIdExceptionMessage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The text is not valid compressed data.
        '''</summary>
        Friend ReadOnly Property CompressedDataIsInvalidMessage() As String
            Get
                Return ResourceManager.GetString("CompressedDataIsInvalidMessage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The Store Operations business rules (QSRules) are not available to check the cashier.
        '''</summary>
        Friend ReadOnly Property QsRulesNotAvailableMessage() As String
            Get
                Return ResourceManager.GetString("QsRulesNotAvailableMessage", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
