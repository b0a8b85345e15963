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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("RALVELIX.CylaRia.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property ActivationSystemTimeError() As String
            Get
                Return ResourceManager.GetString("ActivationSystemTimeError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ActivationWizardMessageBoxTitle() As String
            Get
                Return ResourceManager.GetString("ActivationWizardMessageBoxTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ActivationWizardTitle() As String
            Get
                Return ResourceManager.GetString("ActivationWizardTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CannotOpenFileException() As String
            Get
                Return ResourceManager.GetString("CannotOpenFileException", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ChooseActivationMethodText() As String
            Get
                Return ResourceManager.GetString("ChooseActivationMethodText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CloseButtonText() As String
            Get
                Return ResourceManager.GetString("CloseButtonText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ExitActivationWizardConfirmation() As String
            Get
                Return ResourceManager.GetString("ExitActivationWizardConfirmation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InternetActivationText() As String
            Get
                Return ResourceManager.GetString("InternetActivationText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvaldLicenseKeyWarning() As String
            Get
                Return ResourceManager.GetString("InvaldLicenseKeyWarning", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidActivationCodeForProductWarning() As String
            Get
                Return ResourceManager.GetString("InvalidActivationCodeForProductWarning", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidActivationCodeMessage() As String
            Get
                Return ResourceManager.GetString("InvalidActivationCodeMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidApplicationMessage() As String
            Get
                Return ResourceManager.GetString("InvalidApplicationMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidLicenseKeyForProductWarning() As String
            Get
                Return ResourceManager.GetString("InvalidLicenseKeyForProductWarning", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidLicenseKeyMessage() As String
            Get
                Return ResourceManager.GetString("InvalidLicenseKeyMessage", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property logo_pngsmall() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("logo_pngsmall", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MissingApplicationName() As String
            Get
                Return ResourceManager.GetString("MissingApplicationName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MissingOneOrMoreCodesMessage() As String
            Get
                Return ResourceManager.GetString("MissingOneOrMoreCodesMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NextButtonText() As String
            Get
                Return ResourceManager.GetString("NextButtonText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NoConnectionMessage() As String
            Get
                Return ResourceManager.GetString("NoConnectionMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PhoneActivationText() As String
            Get
                Return ResourceManager.GetString("PhoneActivationText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PreparingActivationRequestText() As String
            Get
                Return ResourceManager.GetString("PreparingActivationRequestText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ProgramNotActivatedMessage() As String
            Get
                Return ResourceManager.GetString("ProgramNotActivatedMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RegistrationIDMismatchMessage() As String
            Get
                Return ResourceManager.GetString("RegistrationIDMismatchMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResponseReceivedText() As String
            Get
                Return ResourceManager.GetString("ResponseReceivedText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RALVELIXActivationPublicKey() As String
            Get
                Return ResourceManager.GetString("RALVELIXActivationPublicKey", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubmittingActivationRequestText() As String
            Get
                Return ResourceManager.GetString("SubmittingActivationRequestText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SuccessfulActivationMessage() As String
            Get
                Return ResourceManager.GetString("SuccessfulActivationMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ThankYou() As String
            Get
                Return ResourceManager.GetString("ThankYou", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UnexpectedActivationResponseMessage() As String
            Get
                Return ResourceManager.GetString("UnexpectedActivationResponseMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UserCancelledActivationMessage() As String
            Get
                Return ResourceManager.GetString("UserCancelledActivationMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WmiErrorMessage() As String
            Get
                Return ResourceManager.GetString("WmiErrorMessage", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
