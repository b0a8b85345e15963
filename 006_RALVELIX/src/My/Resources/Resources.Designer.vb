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
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Resources", GetType(Resources).Assembly)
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
        
        Friend ReadOnly Property BlankConnectionNameMessage() As String
            Get
                Return ResourceManager.GetString("BlankConnectionNameMessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BlankDatabaseNameMessage() As String
            Get
                Return ResourceManager.GetString("BlankDatabaseNameMessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BlankHQDatabaseNameMessage() As String
            Get
                Return ResourceManager.GetString("BlankHQDatabaseNameMessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BlankHQServerNameMessage() As String
            Get
                Return ResourceManager.GetString("BlankHQServerNameMessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BlankOfflineDatabaseNameMessage() As String
            Get
                Return ResourceManager.GetString("BlankOfflineDatabaseNameMessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BlankOfflineServerNameMessage() As String
            Get
                Return ResourceManager.GetString("BlankOfflineServerNameMessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BlankServerNameMessage() As String
            Get
                Return ResourceManager.GetString("BlankServerNameMessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BlankStoreOpsDatabaseNameMessage() As String
            Get
                Return ResourceManager.GetString("BlankStoreOpsDatabaseNameMessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BlankStoreOpsServerNameMessage() As String
            Get
                Return ResourceManager.GetString("BlankStoreOpsServerNameMessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CannotBeEmptyCollection() As String
            Get
                Return ResourceManager.GetString("CannotBeEmptyCollection", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CannotBeNegativeMessage() As String
            Get
                Return ResourceManager.GetString("CannotBeNegativeMessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CannotBeNullOrEmptyStringMessage() As String
            Get
                Return ResourceManager.GetString("CannotBeNullOrEmptyStringMessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CannotOpenFileException() As String
            Get
                Return ResourceManager.GetString("CannotOpenFileException", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CollectionIndexOutOfRangeException() As String
            Get
                Return ResourceManager.GetString("CollectionIndexOutOfRangeException", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CollectionMustContainXObjects() As String
            Get
                Return ResourceManager.GetString("CollectionMustContainXObjects", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ConfirmConnectionDeletionPrompt() As String
            Get
                Return ResourceManager.GetString("ConfirmConnectionDeletionPrompt", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ConnectionText() As String
            Get
                Return ResourceManager.GetString("ConnectionText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ConnectionTimeout() As String
            Get
                Return ResourceManager.GetString("ConnectionTimeout", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ConnectionTimeoutText() As String
            Get
                Return ResourceManager.GetString("ConnectionTimeoutText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ConnectToDatabaseText() As String
            Get
                Return ResourceManager.GetString("ConnectToDatabaseText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ContactRalvelixSupport() As String
            Get
                Return ResourceManager.GetString("ContactRalvelixSupport", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DatabaseServerText() As String
            Get
                Return ResourceManager.GetString("DatabaseServerText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DatabaseTestSuccessfulMessage() As String
            Get
                Return ResourceManager.GetString("DatabaseTestSuccessfulMessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DuplicateConnectionMessage() As String
            Get
                Return ResourceManager.GetString("DuplicateConnectionMessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DuplicateKeyMessage() As String
            Get
                Return ResourceManager.GetString("DuplicateKeyMessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property EndOfApplication() As String
            Get
                Return ResourceManager.GetString("EndOfApplication", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property EnteringMethodMessage() As String
            Get
                Return ResourceManager.GetString("EnteringMethodMessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorIcon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ErrorIcon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ExceptionText() As String
            Get
                Return ResourceManager.GetString("ExceptionText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ExitingApplicationMessage() As String
            Get
                Return ResourceManager.GetString("ExitingApplicationMessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ExpectingTypeException() As String
            Get
                Return ResourceManager.GetString("ExpectingTypeException", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property GetConnectionCustConnectionArgumentException() As String
            Get
                Return ResourceManager.GetString("GetConnectionCustConnectionArgumentException", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property GetConnectionStringArgumentException() As String
            Get
                Return ResourceManager.GetString("GetConnectionStringArgumentException", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property GetLocationInvalidOperationExceptionMessage() As String
            Get
                Return ResourceManager.GetString("GetLocationInvalidOperationExceptionMessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property HasEncounteredAnError() As String
            Get
                Return ResourceManager.GetString("HasEncounteredAnError", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property HeadquartersConnectionName() As String
            Get
                Return ResourceManager.GetString("HeadquartersConnectionName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InformationIcon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("InformationIcon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property InformationText() As String
            Get
                Return ResourceManager.GetString("InformationText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InputValidation() As String
            Get
                Return ResourceManager.GetString("InputValidation", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InvalidCharacterMessage() As String
            Get
                Return ResourceManager.GetString("InvalidCharacterMessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InvalidLoginMethodMessage() As String
            Get
                Return ResourceManager.GetString("InvalidLoginMethodMessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InvalidValueForTypeMessage() As String
            Get
                Return ResourceManager.GetString("InvalidValueForTypeMessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ItemNotInCollectionMessage() As String
            Get
                Return ResourceManager.GetString("ItemNotInCollectionMessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property LeavingMethodMessage() As String
            Get
                Return ResourceManager.GetString("LeavingMethodMessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MethodEndText() As String
            Get
                Return ResourceManager.GetString("MethodEndText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MethodStartText() As String
            Get
                Return ResourceManager.GetString("MethodStartText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MissingInformation() As String
            Get
                Return ResourceManager.GetString("MissingInformation", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MissingRmsException() As String
            Get
                Return ResourceManager.GetString("MissingRmsException", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MustBeBetweenAandB() As String
            Get
                Return ResourceManager.GetString("MustBeBetweenAandB", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MustBeGreaterThenZeroMessage() As String
            Get
                Return ResourceManager.GetString("MustBeGreaterThenZeroMessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MustBeInterfaceType() As String
            Get
                Return ResourceManager.GetString("MustBeInterfaceType", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MustBeValidArrayOfType() As String
            Get
                Return ResourceManager.GetString("MustBeValidArrayOfType", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MustBeValidGenericInterfaceObject() As String
            Get
                Return ResourceManager.GetString("MustBeValidGenericInterfaceObject", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MustBeValidGenericObject() As String
            Get
                Return ResourceManager.GetString("MustBeValidGenericObject", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MustBeValidInterfaceObject() As String
            Get
                Return ResourceManager.GetString("MustBeValidInterfaceObject", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MustBeValidObjectMessage() As String
            Get
                Return ResourceManager.GetString("MustBeValidObjectMessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property NoConnectionSelectedMessage() As String
            Get
                Return ResourceManager.GetString("NoConnectionSelectedMessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property NotCustomConnectionNameChangeMessage() As String
            Get
                Return ResourceManager.GetString("NotCustomConnectionNameChangeMessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property OfflineConnectionName() As String
            Get
                Return ResourceManager.GetString("OfflineConnectionName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property OtherText() As String
            Get
                Return ResourceManager.GetString("OtherText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PleaseSeeErrorLog() As String
            Get
                Return ResourceManager.GetString("PleaseSeeErrorLog", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PropertyNotValidForType() As String
            Get
                Return ResourceManager.GetString("PropertyNotValidForType", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property QuestionIcon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("QuestionIcon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ReadonlyMessage() As String
            Get
                Return ResourceManager.GetString("ReadonlyMessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ReturnFromMethodMessage() As String
            Get
                Return ResourceManager.GetString("ReturnFromMethodMessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RalvelixApplicationLogEntryText() As String
            Get
                Return ResourceManager.GetString("RalvelixApplicationLogEntryText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RalvelixLoggingErrorPrompt() As String
            Get
                Return ResourceManager.GetString("RalvelixLoggingErrorPrompt", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RalvelixLoggingErrorPromptTitle() As String
            Get
                Return ResourceManager.GetString("RalvelixLoggingErrorPromptTitle", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RmsPrimaryConnectionName() As String
            Get
                Return ResourceManager.GetString("RmsPrimaryConnectionName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SmtpLogHeaderMessage() As String
            Get
                Return ResourceManager.GetString("SmtpLogHeaderMessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property StartingApplicationMessage() As String
            Get
                Return ResourceManager.GetString("StartingApplicationMessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property StartOfApplication() As String
            Get
                Return ResourceManager.GetString("StartOfApplication", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property StateParameterCannotBeConverted() As String
            Get
                Return ResourceManager.GetString("StateParameterCannotBeConverted", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property StringMustBeXCharactersMessage() As String
            Get
                Return ResourceManager.GetString("StringMustBeXCharactersMessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property StringMustBeXCharactersOrLessMessage() As String
            Get
                Return ResourceManager.GetString("StringMustBeXCharactersOrLessMessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SystemError() As String
            Get
                Return ResourceManager.GetString("SystemError", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property TheErrorEncounteredWasLogText() As String
            Get
                Return ResourceManager.GetString("TheErrorEncounteredWasLogText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ValueMustBeXOrGreaterMessage() As String
            Get
                Return ResourceManager.GetString("ValueMustBeXOrGreaterMessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ValueMustBeXOrLessMessage() As String
            Get
                Return ResourceManager.GetString("ValueMustBeXOrLessMessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ValueText() As String
            Get
                Return ResourceManager.GetString("ValueText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property VersionLogText() As String
            Get
                Return ResourceManager.GetString("VersionLogText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property WarningIcon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WarningIcon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
