Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  Een sterk getypte resourceklasse voor het zoeken van gelokaliseerde tekenreeksen, enz.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Retourneert de in de cache opgeslagen ResourceManager-instantie die door deze klasse wordt gebruikt.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("RALVELIX.Pos.Editors.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overschrijft de CurrentUICulture-eigenschap van de huidige thread voor alle
        '''  resourcetoewijzingen die deze sterk getypte resourceklasse gebruiken.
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
        '''  Zoekt een vertaalde tekenreeks die Cancel lijkt.
        '''</summary>
        Friend ReadOnly Property CancelButtonLabel() As String
            Get
                Return ResourceManager.GetString("CancelButtonLabel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Zoekt een vertaalde tekenreeks die Close lijkt.
        '''</summary>
        Friend ReadOnly Property CloseButtonLabel() As String
            Get
                Return ResourceManager.GetString("CloseButtonLabel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Zoekt een vertaalde tekenreeks die Delete {0} entries? lijkt.
        '''</summary>
        Friend ReadOnly Property DeleteEntriesPrompt() As String
            Get
                Return ResourceManager.GetString("DeleteEntriesPrompt", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Zoekt een vertaalde tekenreeks die The GridEditorBase used has disallowed editing, deleting and adding entries. lijkt.
        '''</summary>
        Friend ReadOnly Property EditOperationsNotAvailableException() As String
            Get
                Return ResourceManager.GetString("EditOperationsNotAvailableException", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Zoekt een vertaalde tekenreeks die Updating the grid… lijkt.
        '''</summary>
        Friend ReadOnly Property LoadingTitle1() As String
            Get
                Return ResourceManager.GetString("LoadingTitle1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Zoekt een vertaalde tekenreeks die Still updating the grid… lijkt.
        '''</summary>
        Friend ReadOnly Property LoadingTitle2() As String
            Get
                Return ResourceManager.GetString("LoadingTitle2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Zoekt een vertaalde tekenreeks die Please be patient, because the grid is still being updated … lijkt.
        '''</summary>
        Friend ReadOnly Property LoadingTitle3() As String
            Get
                Return ResourceManager.GetString("LoadingTitle3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Zoekt een vertaalde tekenreeks die If you are using a low budget PC, this might take a few seconds.
        '''Please be patient… lijkt.
        '''</summary>
        Friend ReadOnly Property LoadingTitle4() As String
            Get
                Return ResourceManager.GetString("LoadingTitle4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Zoekt een vertaalde tekenreeks die Number of entries: {0} lijkt.
        '''</summary>
        Friend ReadOnly Property NumberOfEntriesLabel() As String
            Get
                Return ResourceManager.GetString("NumberOfEntriesLabel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Zoekt een vertaalde tekenreeks die Ok lijkt.
        '''</summary>
        Friend ReadOnly Property OkButtonLabel() As String
            Get
                Return ResourceManager.GetString("OkButtonLabel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Zoekt een vertaalde tekenreeks die Do you really wish to delete this entry? lijkt.
        '''</summary>
        Friend ReadOnly Property SingleEntryLabel() As String
            Get
                Return ResourceManager.GetString("SingleEntryLabel", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
