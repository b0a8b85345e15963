Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("RALVELIX.AssemblyBindingRedirection.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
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
        '''  Looks up a localized string similar to AssemblyName must be a valid array of strings..
        '''</summary>
        Friend ReadOnly Property AssemblyNameMustBeAValidArrayOfStrings() As String
            Get
                Return ResourceManager.GetString("AssemblyNameMustBeAValidArrayOfStrings", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The version number has a section that could not be parsed as a Int32..
        '''</summary>
        Friend ReadOnly Property VersionNumberHasAnUnparsableSection() As String
            Get
                Return ResourceManager.GetString("VersionNumberHasAnUnparsableSection", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The value is not a valid version number..
        '''</summary>
        Friend ReadOnly Property VersionNumberIsNotAValidVersion() As String
            Get
                Return ResourceManager.GetString("VersionNumberIsNotAValidVersion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Version number must be in the format of '#.#.#.#'..
        '''</summary>
        Friend ReadOnly Property VersionNumberMustBeInFormat() As String
            Get
                Return ResourceManager.GetString("VersionNumberMustBeInFormat", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
