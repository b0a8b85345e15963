' Gives add-ins a base class whose providers for exposed tasks, Tools buttons in the POS function
' menu, Settings items in the manager view menu and a status bar panel are each created on first
' use. Derived classes add items through the protected helpers, and each helper's overloads fill
' in defaults before reaching the concrete provider. QueryInterfaceInternal returns the provider
' matching a requested view interface. The POS application is cached by SetPosApplicationInternal
' and must be set before CreateConnectionProvider is called. StatusBarPanelProvider keeps text,
' image and visibility locally and forwards each change to the host panel once PopulateStatusBar
' has created it.
Imports Microsoft.Rms.AddInViews.Database
Imports Microsoft.Rms.AddInViews.Infrastructure
Imports Microsoft.Rms.AddInViews.ServiceModel
Imports Microsoft.Rms.AddInViews.UIExtension
Imports System.Drawing

Public Enum ManagerViewMenuKey
    File = 0
    Edit = 1
    View = 2
    Inventory = 3
    People = 4
    Reports = 5
    Tools = 6
    Transactions = 7
    Settings = 8
    Help = 9
End Enum
''' <summary>
''' A derived class must supply ApplicationName, which is the default for both the exposed-task
''' display name and its identification token.
''' </summary>
Public MustInherit Class Pos2009AddInBase

    ''' <summary>
    ''' Stays Nothing until SetPosApplicationInternal runs, so anything reading CachedPosApplication
    ''' earlier gets Nothing.
    ''' </summary>
    Private _CachedPosApplication As IPosApplication
    ''' <summary>
    ''' These four fields stay Nothing until their property is first read, and
    ''' QueryInterfaceInternal relies on that to tell which providers the add-in has used.
    ''' </summary>
    Private _ExposedTaskProvider As ExposedTaskProvider
    Private _ManagerViewMenuProvider As ManagerViewMenuProvider
    Private _PosViewFunctionMenuProvider As FunctionMenuProvider
    Private _StatusBarPanelProvider As StatusBarPanelProvider

    ''' <summary>
    ''' In the derived class, return a distinct application
    ''' name that is (for now) invariant with localization .
    ''' </summary>
    Protected MustOverride ReadOnly Property ApplicationName() As String

    ''' <summary>
    ''' Uses an empty description and goes on to the non-configurable overload.
    ''' </summary>
    Protected Function AddExposedTask(ByVal taskName As String, ByVal identificationToken As String, ByVal taskDelegate As Action(Of String)) As IExposedTask
        Return AddExposedTask(taskName, identificationToken, taskDelegate, String.Empty)
    End Function
    ''' <summary>
    ''' The task cannot be configured, so the configuration delegate passed on is Nothing.
    ''' </summary>
    Protected Function AddExposedTask(ByVal taskName As String, ByVal identificationToken As String, ByVal taskDelegate As Action(Of String), ByVal taskDescription As String) As IExposedTask
        Const SupportsConfiguration As Boolean = False
        Dim NoConfigurationDelegate As Func(Of String, IntPtr, String) = Nothing
        Return AddExposedTask(taskName, identificationToken, taskDelegate, taskDescription, SupportsConfiguration, NoConfigurationDelegate)
    End Function
    Protected Function AddExposedTask(ByVal taskName As String, ByVal identificationToken As String, ByVal taskDelegate As Action(Of String), ByVal taskDescription As String, ByVal isConfigurable As Boolean, ByVal configurationDelegate As Func(Of String, IntPtr, String)) As IExposedTask
        ' If this is the first use, reading ExposedTaskProvider creates the provider with the
        ' display name and token in effect at that moment. Later changes to those overridable
        ' values do not reach the provider.
        Return CType(ExposedTaskProvider, ExposedTaskProvider).AddExposedTask(taskName, identificationToken, taskDelegate, taskDescription, isConfigurable, configurationDelegate)
    End Function
    Protected Sub AddExposedTask(ByVal task As IExposedTask)
        CType(ExposedTaskProvider, ExposedTaskProvider).AddExposedTask(task)
    End Sub
    ''' <summary>
    ''' Buttons added through this overload are visible.
    ''' </summary>
    Protected Function AddToolsMenuButton(ByVal text As String, ByVal onClick As Action) As IFunctionMenuButton
        Const IsElementVisible As Boolean = True
        Return AddToolsMenuButton(text, onClick, IsElementVisible)
    End Function
    Protected Function AddToolsMenuButton(ByVal text As String, ByVal onClick As Action, ByVal visible As Boolean) As IFunctionMenuButton
        Return CType(PosViewFunctionMenuProvider, FunctionMenuProvider).AddToolsMenuButton(text, onClick, visible)
    End Function
    Protected Sub AddToolsMenuButton(ByVal button As IFunctionMenuButton)
        CType(PosViewFunctionMenuProvider, FunctionMenuProvider).AddToolsMenuButton(button)
    End Sub
    ''' <summary>
    ''' The Settings overloads fill any missing image, click action or submenus with Nothing and end
    ''' at the five-argument form.
    ''' </summary>
    Protected Function AddSettingsMenuItem(ByVal text As String, ByVal menuKey As String) As IManagerViewMenuItem
        Dim NoImage As Image = Nothing
        Return AddSettingsMenuItem(text, menuKey, NoImage)
    End Function
    Protected Function AddSettingsMenuItem(ByVal text As String, ByVal menuKey As String, ByVal image As Image) As IManagerViewMenuItem
        Dim NoOnClick As Action = Nothing
        Dim NoSubmenus As IEnumerable(Of IManagerViewMenuItem) = Nothing
        Return AddSettingsMenuItem(text, menuKey, image, NoOnClick, NoSubmenus)
    End Function
    Protected Function AddSettingsMenuItem(ByVal text As String, ByVal menuKey As String, ByVal image As Image, ByVal onClick As Action) As IManagerViewMenuItem
        Dim NoSubmenus As IEnumerable(Of IManagerViewMenuItem) = Nothing
        Return AddSettingsMenuItem(text, menuKey, image, onClick, NoSubmenus)
    End Function
    Protected Function AddSettingsMenuItem(ByVal text As String, ByVal menuKey As String, ByVal image As Image, ByVal submenus As IEnumerable(Of IManagerViewMenuItem)) As IManagerViewMenuItem
        Dim NoOnClick As Action = Nothing
        Return AddSettingsMenuItem(text, menuKey, image, NoOnClick, submenus)
    End Function
    Protected Function AddSettingsMenuItem(ByVal text As String, ByVal menuKey As String, ByVal image As Image, ByVal onClick As Action, ByVal submenus As IEnumerable(Of IManagerViewMenuItem)) As IManagerViewMenuItem
        Return CType(ManagerViewMenuProvider, ManagerViewMenuProvider).AddSettingsMenuItem(text, menuKey, image, onClick, submenus)
    End Function
    Protected Sub AddSettingsMenuItem(ByVal menuItem As IManagerViewMenuItem)
        CType(ManagerViewMenuProvider, ManagerViewMenuProvider).AddSettingsMenuItem(menuItem)
    End Sub

    Protected Function CreateConnectionProvider() As ISqlConnectionProvider
        ' Calls a method on the cached application, so it fails with a NullReferenceException if
        ' SetPosApplicationInternal has not run yet.
        Return CachedPosApplication.QueryInterface(Of ISqlConnectionProvider)()
    End Function
    ''' <summary>
    ''' For example, asking for IExposedTasks before any AddExposedTask call gives Nothing, and
    ''' asking after one gives the same provider that holds that task. Any type not listed here
    ''' gives Nothing unless an override handles it.
    ''' </summary>
    Protected Overridable Function QueryInterfaceInternal(Of T As {Class, IHostToAddInView})() As T
        ' Fields are tested rather than the lazy properties, so a query creates no menu or task
        ' provider; a kind the add-in never used gives Nothing. The status bar's provider is handed
        ' out, made if need be, whenever the add-in takes part in the status bar.
        If GetType(T).Equals(GetType(IExposedTasks)) AndAlso _ExposedTaskProvider IsNot Nothing Then
            Return CType(ExposedTaskProvider, T)
        ElseIf GetType(T).Equals(GetType(IFunctionMenuProvider)) AndAlso _PosViewFunctionMenuProvider IsNot Nothing Then
            Return CType(PosViewFunctionMenuProvider, T)
        ElseIf GetType(T).Equals(GetType(IManagerViewMenuProvider)) AndAlso _ManagerViewMenuProvider IsNot Nothing Then
            Return CType(CObj(_ManagerViewMenuProvider), T)
        ElseIf GetType(T).Equals(GetType(IStatusBarPanelProvider)) AndAlso StatusBarPanelEnabled Then
            Return CType(CObj(StatusBarPanelProvider), T)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' An override that does not call this base method leaves CachedPosApplication as Nothing.
    ''' </summary>
    Protected Overridable Sub SetPosApplicationInternal(ByVal posApplication As IPosApplication)
        _CachedPosApplication = posApplication
    End Sub

    Protected Sub SetStatusText(ByVal text As String)
        ' No-op if not required
        If Not StatusBarPanelEnabled Then
            Exit Sub
        End If
        ' If the panel does not exist yet, only the stored text changes, and PopulateStatusBar
        ' picks it up later.
        CType(StatusBarPanelProvider, StatusBarPanelProvider).Text = text
    End Sub

    Protected ReadOnly Property CachedPosApplication() As IPosApplication
        Get
            Return _CachedPosApplication
        End Get
    End Property
    ''' <summary>
    ''' Both defaults are read only once, when the exposed-task provider is first created.
    ''' </summary>
    Protected Overridable ReadOnly Property ExposedTaskDisplayName() As String
        Get
            Return ApplicationName
        End Get
    End Property
    Protected Overridable ReadOnly Property ExposedTaskIdentificationToken() As String
        Get
            Return ApplicationName
        End Get
    End Property

    Protected ReadOnly Property ExposedTaskProvider() As IExposedTasks
        Get
            If _ExposedTaskProvider Is Nothing Then
                _ExposedTaskProvider = New ExposedTaskProvider(ExposedTaskDisplayName, ExposedTaskIdentificationToken)
            End If
            Return _ExposedTaskProvider
        End Get
    End Property
    Protected ReadOnly Property ManagerViewMenuProvider() As IManagerViewMenuProvider
        Get
            If _ManagerViewMenuProvider Is Nothing Then
                _ManagerViewMenuProvider = New ManagerViewMenuProvider
            End If
            Return _ManagerViewMenuProvider
        End Get
    End Property
    Protected ReadOnly Property PosViewFunctionMenuProvider() As IFunctionMenuProvider
        Get
            If _PosViewFunctionMenuProvider Is Nothing Then
                _PosViewFunctionMenuProvider = New FunctionMenuProvider
            End If
            Return _PosViewFunctionMenuProvider
        End Get
    End Property

    ''' <summary>
    ''' Defaults to False, so SetStatusText does nothing and the status bar provider is never handed
    ''' out unless a derived class overrides this.
    ''' </summary>
    Protected Overridable ReadOnly Property StatusBarPanelEnabled() As Boolean
        Get
            Return False
        End Get
    End Property
    Protected ReadOnly Property StatusBarPanelProvider() As IStatusBarPanelProvider
        Get
            If _StatusBarPanelProvider Is Nothing Then
                _StatusBarPanelProvider = New StatusBarPanelProvider
            End If
            Return _StatusBarPanelProvider
        End Get
    End Property
End Class

''' <summary>
''' Holds the status bar panel's text, image and visibility. Before the host supplies a panel these
''' are only stored, and after that each setter also writes through to the panel.
''' </summary>
Public Class StatusBarPanelProvider
    Implements IStatusBarPanelProvider

    Private _Image As Image
    ''' <summary>
    ''' Nothing until PopulateStatusBar runs. The setters check it to decide whether to forward
    ''' changes.
    ''' </summary>
    Private _Panel As IStatusBarPanel
    Private _Text As String
    Private _Visible As Boolean

    ''' <summary>
    ''' Starts with empty text, no image and the panel visible.
    ''' </summary>
    Public Sub New()
        _Text = String.Empty
        _Visible = True
    End Sub

    ''' <summary>
    ''' Returns Nothing when there is no image. Otherwise the image is saved into memory in icon
    ''' format and returned as bytes, because the panel factory and the panel take images as byte
    ''' arrays.
    ''' </summary>
    Private Shared Function ConvertImageToBytes(ByVal image As Image) As Byte()
        If image Is Nothing Then
            Return Nothing
        End If

        Dim statusBarImageBuffer As Byte()
        Using stream As New IO.MemoryStream
            image.Save(stream, Imaging.ImageFormat.Icon)
            statusBarImageBuffer = stream.ToArray
        End Using
        Return statusBarImageBuffer
    End Function

    Private Sub PopulateStatusBar(ByVal panelFactory As IStatusBarPanelFactory) Implements IStatusBarPanelProvider.PopulateStatusBar
        ' The panel is created from the values stored at this moment. If this runs again, _Panel
        ' is replaced and later setters update only the newest panel.
        _Panel = panelFactory.CreateStatusBarPanel(Text, ConvertImageToBytes(Image), Visible)
    End Sub

    Public Property Image() As Image
        Get
            Return _Image
        End Get
        Set(ByVal value As Image)
            ' The panel is updated before the field. With no panel yet, the new image waits in
            ' _Image until PopulateStatusBar runs.
            If _Panel IsNot Nothing Then
                _Panel.Image = ConvertImageToBytes(value)
            End If
            _Image = value
        End Set
    End Property
    Public Property Text() As String
        Get
            Return _Text
        End Get
        Set(ByVal value As String)
            ' Works like Image, except the text is passed on unchanged.
            If _Panel IsNot Nothing Then
                _Panel.Text = value
            End If
            _Text = value
        End Set
    End Property
    Public Property Visible() As Boolean
        Get
            Return _Visible
        End Get
        Set(ByVal value As Boolean)
            ' Works like Image, except visibility maps to the panel's IsVisible.
            If _Panel IsNot Nothing Then
                _Panel.IsVisible = value
            End If
            _Visible = value
        End Set
    End Property
End Class
