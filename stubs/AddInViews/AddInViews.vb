' Stand-in for the POS 2009 host's add-in views (Microsoft.Rms.AddInViews): the interfaces through
' which the host and an add-in talk. Only the members that the add-in base (005) and the host's part
' of the example call.

Namespace Microsoft.Rms.AddInViews.Infrastructure

    ''' <summary>
    ''' The host application as an add-in sees it: it hands out the host's services.
    ''' </summary>
    Public Interface IPosApplication
        ''' <summary>
        ''' The host's service of type T, or Nothing when the host has none.
        ''' </summary>
        Function QueryInterface(Of T As Class)() As T
    End Interface

    ''' <summary>
    ''' What an add-in hands to the host when the host asks it for one of its providers.
    ''' </summary>
    Public Interface IHostToAddInView
    End Interface

End Namespace

Namespace Microsoft.Rms.AddInViews.Database

    ''' <summary>
    ''' The host's service that gives an add-in a connection to the POS database.
    ''' </summary>
    Public Interface ISqlConnectionProvider
        ''' <summary>
        ''' A new, closed connection to the POS database.
        ''' </summary>
        Function CreateConnection() As SqlClient.SqlConnection
    End Interface

End Namespace

Namespace Microsoft.Rms.AddInViews.ServiceModel

    ''' <summary>
    ''' The tasks an add-in exposes for the host to run (e.g. from its scheduler).
    ''' </summary>
    Public Interface IExposedTasks
        Inherits Infrastructure.IHostToAddInView
        ReadOnly Property DisplayName() As String
        ReadOnly Property IdentificationToken() As String
        ReadOnly Property Tasks() As IList(Of IExposedTask)
    End Interface

    Public Interface IExposedTask
        ReadOnly Property Name() As String
        ReadOnly Property IdentificationToken() As String
        ReadOnly Property Description() As String
        ReadOnly Property IsConfigurable() As Boolean
        ''' <summary>
        ''' Runs the task with the configuration the host keeps for it.
        ''' </summary>
        Sub Execute(ByVal configuration As String)
        ''' <summary>
        ''' Lets the user configure the task in a window owned by parentWindow; returns the new
        ''' configuration.
        ''' </summary>
        Function Configure(ByVal configuration As String, ByVal parentWindow As IntPtr) As String
    End Interface

End Namespace

Namespace Microsoft.Rms.AddInViews.UIExtension

    ''' <summary>
    ''' The buttons an add-in adds to the Tools menu of the POS view.
    ''' </summary>
    Public Interface IFunctionMenuProvider
        Inherits Infrastructure.IHostToAddInView
        ReadOnly Property ToolsMenuButtons() As IList(Of IFunctionMenuButton)
    End Interface

    Public Interface IFunctionMenuButton
        ReadOnly Property Text() As String
        ReadOnly Property Visible() As Boolean
        ''' <summary>
        ''' The host calls this when the button is pressed.
        ''' </summary>
        Sub Click()
    End Interface

    ''' <summary>
    ''' The items an add-in adds to the Settings menu of the Manager view.
    ''' </summary>
    Public Interface IManagerViewMenuProvider
        Inherits Infrastructure.IHostToAddInView
        ReadOnly Property SettingsMenuItems() As IList(Of IManagerViewMenuItem)
    End Interface

    Public Interface IManagerViewMenuItem
        ReadOnly Property Text() As String
        ReadOnly Property MenuKey() As String
        ReadOnly Property Submenus() As IEnumerable(Of IManagerViewMenuItem)
        ''' <summary>
        ''' The host calls this when the item is chosen.
        ''' </summary>
        Sub Click()
    End Interface

    ''' <summary>
    ''' An add-in's panel on the host's status bar: the host hands in its panel factory.
    ''' </summary>
    Public Interface IStatusBarPanelProvider
        Inherits Infrastructure.IHostToAddInView
        Sub PopulateStatusBar(ByVal panelFactory As IStatusBarPanelFactory)
    End Interface

    Public Interface IStatusBarPanelFactory
        ''' <summary>
        ''' Adds a panel to the host's status bar; image is an icon's bytes, or Nothing.
        ''' </summary>
        Function CreateStatusBarPanel(ByVal text As String, ByVal image As Byte(), ByVal visible As Boolean) As IStatusBarPanel
    End Interface

    Public Interface IStatusBarPanel
        Property Text() As String
        Property Image() As Byte()
        Property IsVisible() As Boolean
    End Interface

End Namespace
