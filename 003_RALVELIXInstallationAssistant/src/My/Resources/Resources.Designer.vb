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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("RALVELIX.InstallationAssistant.Resources", GetType(Resources).Assembly)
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
        '''  Looks up a localized string similar to Cannot load the assembly {1}: {0}
        '''</summary>
        Friend ReadOnly Property AssemblyLoadErrorMessage() As String
            Get
                Return ResourceManager.GetString("AssemblyLoadErrorMessage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The file cannot be opened.
        '''</summary>
        Friend ReadOnly Property CannotOpenFileErrorMessage() As String
            Get
                Return ResourceManager.GetString("CannotOpenFileErrorMessage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The destination file already exists.
        '''</summary>
        Friend ReadOnly Property DestinationFileExistsMessage() As String
            Get
                Return ResourceManager.GetString("DestinationFileExistsMessage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Cannot start the program {1}: {0}
        '''</summary>
        Friend ReadOnly Property ExecuteProgramErrorMessage() As String
            Get
                Return ResourceManager.GetString("ExecuteProgramErrorMessage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Executing:
        '''</summary>
        Friend ReadOnly Property ExecutingLabel() As String
            Get
                Return ResourceManager.GetString("ExecutingLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Cannot copy the file {1} to {2}: {0}
        '''</summary>
        Friend ReadOnly Property FileCopyErrorMessage() As String
            Get
                Return ResourceManager.GetString("FileCopyErrorMessage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The file was not found.
        '''</summary>
        Friend ReadOnly Property FileNotFoundErrorMesssage() As String
            Get
                Return ResourceManager.GetString("FileNotFoundErrorMesssage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The path is not valid or names a drive that does not exist.
        '''</summary>
        Friend ReadOnly Property IllegalPathMessage() As String
            Get
                Return ResourceManager.GetString("IllegalPathMessage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Installation Error
        '''</summary>
        Friend ReadOnly Property InstallationErrorPromptTitle() As String
            Get
                Return ResourceManager.GetString("InstallationErrorPromptTitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The file is not a valid assembly.
        '''</summary>
        Friend ReadOnly Property InvalidAssemblyErrorMessage() As String
            Get
                Return ResourceManager.GetString("InvalidAssemblyErrorMessage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The path contains invalid characters or names a reserved device.
        '''</summary>
        Friend ReadOnly Property InvalidCharactersInPathMessage() As String
            Get
                Return ResourceManager.GetString("InvalidCharactersInPathMessage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Loading {0}
        '''</summary>
        Friend ReadOnly Property LoadingFileMessage() As String
            Get
                Return ResourceManager.GetString("LoadingFileMessage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The path is too long.
        '''</summary>
        Friend ReadOnly Property PathTooLongMessage() As String
            Get
                Return ResourceManager.GetString("PathTooLongMessage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Permission was denied.
        '''</summary>
        Friend ReadOnly Property PermissionDeniedErrorMessage() As String
            Get
                Return ResourceManager.GetString("PermissionDeniedErrorMessage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The destination folder cannot be created.
        '''</summary>
        Friend ReadOnly Property ReadOnlyPathErrorMessage() As String
            Get
                Return ResourceManager.GetString("ReadOnlyPathErrorMessage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Cannot rebuild the add-in pipeline cache in {0}: {1}
        '''</summary>
        Friend ReadOnly Property RebuildPosPipelineCacheErrorMessage() As String
            Get
                Return ResourceManager.GetString("RebuildPosPipelineCacheErrorMessage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Cannot register the assembly {0}: {1}
        '''</summary>
        Friend ReadOnly Property RegisterAssemblyErrorMessage() As String
            Get
                Return ResourceManager.GetString("RegisterAssemblyErrorMessage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Registering {0}
        '''</summary>
        Friend ReadOnly Property RegisteringAssemblyMessage() As String
            Get
                Return ResourceManager.GetString("RegisteringAssemblyMessage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The assembly was registered.
        '''</summary>
        Friend ReadOnly Property SuccessfullyRegisteredMessage() As String
            Get
                Return ResourceManager.GetString("SuccessfullyRegisteredMessage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The assembly was unregistered.
        '''</summary>
        Friend ReadOnly Property SuccessfullyUnregisteredMessage() As String
            Get
                Return ResourceManager.GetString("SuccessfullyUnregisteredMessage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to An unknown error occurred.
        '''</summary>
        Friend ReadOnly Property UnknownErrorMessage() As String
            Get
                Return ResourceManager.GetString("UnknownErrorMessage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Cannot unregister the assembly {0}: {1}
        '''</summary>
        Friend ReadOnly Property UnregisterAssemblyErrorMessage() As String
            Get
                Return ResourceManager.GetString("UnregisterAssemblyErrorMessage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Unregistering {0}
        '''</summary>
        Friend ReadOnly Property UnregisteringAssemblyMessage() As String
            Get
                Return ResourceManager.GetString("UnregisteringAssemblyMessage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Granting modify rights on the RALVELIX application data folder to {0}
        '''</summary>
        Friend ReadOnly Property ValidatingSecurityIdentifierMessage() As String
            Get
                Return ResourceManager.GetString("ValidatingSecurityIdentifierMessage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Would you like to continue the installation?
        '''</summary>
        Friend ReadOnly Property WouldYouLikeToContinuePrompt() As String
            Get
                Return ResourceManager.GetString("WouldYouLikeToContinuePrompt", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
