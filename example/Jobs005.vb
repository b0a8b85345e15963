Imports Microsoft.Rms.AddInViews.Infrastructure
Imports Microsoft.Rms.AddInViews.ServiceModel
Imports Microsoft.Rms.AddInViews.UIExtension
Imports RALVELIX.Pos.Entities
Imports RALVELIX.Pos2009Interop

Partial Public Class Jobs

    ''' <summary>
    ''' The POS 2009 host runs an add-in built on Pos2009AddInBase: it hands the add-in its
    ''' application, asks for each provider, and runs the add-in's task, Tools button and Settings
    ''' item; the task reads the POS 2009 departments through the host's connection.
    ''' </summary>
    Public Shared Sub Job_Pos2009AddIn()
        ' One line is appended per step, and the whole report is written to the console and shown
        ' in a message box at the end.
        Dim report As New Text.StringBuilder()
        Dim addIn As New ExampleAddIn()
        ' The job plays the host here: the add-in gets an application built on the POS 2009
        ' connection string before any provider is asked for.
        addIn.SetPosApplication(New Pos2009Host.PosApplication(Pos2009ConnectionString()))
        Dim statusBar As New Pos2009Host.StatusBar()
        ' The status bar is filled before the task runs, so the text the task sets can be read
        ' back from the panel afterwards.
        addIn.QueryInterface(Of IStatusBarPanelProvider)().PopulateStatusBar(statusBar)

        Dim tasks As IExposedTasks = addIn.QueryInterface(Of IExposedTasks)()
        For Each task As IExposedTask In tasks.Tasks
            report.AppendLine("Task of " & tasks.DisplayName & ": " & task.Name)
            ' The task gets an empty configuration string; ExampleAddIn's lambda discards its
            ' argument and just calls CountDepartments.
            task.Execute(String.Empty)
        Next
        ' Single() throws unless the provider put exactly one panel on the status bar.
        report.AppendLine("Status bar: " & statusBar.Panels.Single().Text)
        For Each button As IFunctionMenuButton In addIn.QueryInterface(Of IFunctionMenuProvider)().ToolsMenuButtons
            report.AppendLine("Tools button: " & button.Text)
            button.Click()
        Next
        For Each menuItem As IManagerViewMenuItem In addIn.QueryInterface(Of IManagerViewMenuProvider)().SettingsMenuItems
            report.AppendLine("Settings item: " & menuItem.Text)
            menuItem.Click()
        Next
        ' The panel is read a second time after the button and menu item handlers ran, so the two
        ' status lines show the text before and after their SetStatusText calls.
        report.AppendLine("Status bar: " & statusBar.Panels.Single().Text)
        Console.WriteLine(report.ToString())
        MessageBox.Show(report.ToString(), "POS 2009 add-in")
    End Sub

    ''' <summary>
    ''' A short POS 2009 add-in; SetPosApplication and QueryInterface are what the host calls.
    ''' </summary>
    Private Class ExampleAddIn
        Inherits Pos2009AddInBase

        Public Sub New()
            ' The task, the Tools button and the Settings item are registered in the constructor,
            ' so they already exist when the host queries the providers.
            AddExposedTask("Count departments", "CountDepartments", Sub(configuration) CountDepartments())
            AddToolsMenuButton("Example button", Sub() SetStatusText("Tools button pressed"))
            AddSettingsMenuItem("Example settings", "ExampleSettings", Nothing, Sub() SetStatusText("Settings item chosen"))
        End Sub

        Protected Overrides ReadOnly Property ApplicationName() As String
            Get
                Return "RALVELIX example add-in"
            End Get
        End Property

        ''' <summary>
        ''' Returning True is what lets the job ask for IStatusBarPanelProvider and expect one
        ''' panel.
        ''' </summary>
        Protected Overrides ReadOnly Property StatusBarPanelEnabled() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Public wrapper that lets the job, acting as host, reach the base class's
        ''' SetPosApplicationInternal.
        ''' </summary>
        Public Sub SetPosApplication(ByVal posApplication As IPosApplication)
            SetPosApplicationInternal(posApplication)
        End Sub

        ''' <summary>
        ''' T must be a class implementing IHostToAddInView; the call goes straight to
        ''' QueryInterfaceInternal.
        ''' </summary>
        Public Function QueryInterface(Of T As {Class, IHostToAddInView})() As T
            Return QueryInterfaceInternal(Of T)()
        End Function

        Private Sub CountDepartments()
            ' The data context is disposed when the Using block ends, right after the count has
            ' been written to the status bar.
            Using data As IPosDataContext = PosGateway.CreatePosDataLayer(CreateConnectionProvider().CreateConnection(), "POS2009", True)
                SetStatusText("POS 2009 departments: " & data.ListEntities(Of IDepartment)().Count())
            End Using
        End Sub
    End Class

End Class
