Imports Pos2009Host
Imports RALVELIX.Pos.Entities

''' <summary>
''' A POS 2009 add-in built on Pos2009AddInBase, run by the host stand-in (stubs/AddInViews) as the
''' host runs it: SetPosApplicationInternal, then QueryInterfaceInternal for each provider.
''' </summary>
Public Class AddInHostTests

    ''' <summary>
    ''' Both database tests need a SQL Server reachable on this local port that holds the pos2009
    ''' database.
    ''' </summary>
    Private Const Pos2009ConnectionString As String = "Data Source=127.0.0.1,14330;Initial Catalog=pos2009;User ID=sa;Password=ralvelix"

    ''' <summary>
    ''' A small add-in: one task, one Tools button, one Settings item, a status-bar panel when
    ''' asked for, and a read of the POS 2009 departments through the host's connection.
    ''' </summary>
    Private Class TestAddIn
        Inherits Pos2009AddInBase

        ''' <summary>
        ''' Records each action as it runs, so one assertion checks both that the actions ran and
        ''' the order they ran in.
        ''' </summary>
        Public ReadOnly Ran As New List(Of String)
        ''' <summary>
        ''' Fixed at construction; it decides whether the status-bar provider is handed out.
        ''' </summary>
        Private ReadOnly _StatusBar As Boolean

        Public Sub New(ByVal statusBar As Boolean)
            _StatusBar = statusBar
        End Sub

        Protected Overrides ReadOnly Property ApplicationName() As String
            Get
                Return "TestAddIn"
            End Get
        End Property

        Protected Overrides ReadOnly Property StatusBarPanelEnabled() As Boolean
            Get
                Return _StatusBar
            End Get
        End Property

        ''' <summary>
        ''' Registers one item of each provider kind; the first test calls it before
        ''' SetPosApplication, as a host would load the add-in.
        ''' </summary>
        Public Sub Build()
            ' The task's action receives the configuration text passed to Execute, so
            ' Execute("nightly") records "task nightly".
            AddExposedTask("Count departments", "count", Sub(configuration) Ran.Add("task " & configuration))
            AddButton()
            AddSettingsMenuItem("Settings item", "settings", Nothing, Sub() Ran.Add("menu"))
        End Sub

        Public Sub AddButton()
            AddToolsMenuButton("Tools button", Sub() Ran.Add("button"))
        End Sub

        ''' <summary>
        ''' These wrappers expose protected base members so the tests can play the host's part.
        ''' </summary>
        Public Sub SetPosApplication(ByVal posApplication As Microsoft.Rms.AddInViews.Infrastructure.IPosApplication)
            SetPosApplicationInternal(posApplication)
        End Sub

        Public Function QueryInterface(Of T As {Class, Microsoft.Rms.AddInViews.Infrastructure.IHostToAddInView})() As T
            Return QueryInterfaceInternal(Of T)()
        End Function

        Public Sub ShowStatus(ByVal text As String)
            SetStatusText(text)
        End Sub

        Public Function DepartmentCodes() As List(Of String)
            ' The connection comes from the host's application through CreateConnectionProvider;
            ' the data layer is disposed when the read ends.
            Using data As IPosDataContext = PosGateway.CreatePosDataLayer(CreateConnectionProvider().CreateConnection(), "POS2009", True)
                Return data.ListEntities(Of IDepartment)().Select(Function(d) d.Code).ToList()
            End Using
        End Function
    End Class

    <Fact>
    Public Sub ProvidersReachTheHostAndTheirActionsRun()
        Dim addIn As New TestAddIn(True)
        addIn.Build()
        addIn.SetPosApplication(New PosApplication(Pos2009ConnectionString))

        ' DisplayName comes from ApplicationName, and Single fails unless Build registered exactly
        ' one task.
        Dim tasks As IExposedTasks = addIn.QueryInterface(Of IExposedTasks)()
        Assert.Equal("TestAddIn", tasks.DisplayName)
        tasks.Tasks.Single().Execute("nightly")
        addIn.QueryInterface(Of IFunctionMenuProvider)().ToolsMenuButtons.Single().Click()
        addIn.QueryInterface(Of IManagerViewMenuProvider)().SettingsMenuItems.Single().Click()
        ' The order matches the three calls above, proving each provider returns the action
        ' registered for it.
        Assert.Equal({"task nightly", "button", "menu"}, addIn.Ran)

        Dim statusBar As New StatusBar()
        addIn.QueryInterface(Of IStatusBarPanelProvider)().PopulateStatusBar(statusBar)
        ' The panel starts empty; the later SetStatusText changes the same panel already placed in
        ' the bar.
        Assert.Equal(String.Empty, statusBar.Panels.Single().Text)
        addIn.ShowStatus("Ready")
        Assert.Equal("Ready", statusBar.Panels.Single().Text)
    End Sub

    <Fact>
    Public Sub HostConnectionReadsThePos2009DatabaseThroughTheGateway()
        Dim addIn As New TestAddIn(False)
        addIn.SetPosApplication(New PosApplication(Pos2009ConnectionString))
        ' Drops the first eight digits of the tick count and prefixes "H", e.g. ticks
        ' 638000000012345678 give "H0012345678", a code unlikely to collide with an existing
        ' department.
        Dim code As String = "H" & DateTime.Now.Ticks.ToString().Substring(8)
        Using connection As New SqlClient.SqlConnection(Pos2009ConnectionString)
            connection.Open()
            ' The row is written directly with SqlClient, so only the read goes through the
            ' add-in's gateway.
            Using command As New SqlClient.SqlCommand("INSERT INTO Department (Name, code) VALUES (@code, @code)", connection)
                command.Parameters.AddWithValue("@code", code)
                command.ExecuteNonQuery()
            End Using
            Try
                Assert.Contains(code, addIn.DepartmentCodes())
            Finally
                Using command As New SqlClient.SqlCommand("DELETE FROM Department WHERE code = @code", connection)
                    command.Parameters.AddWithValue("@code", code)
                    command.ExecuteNonQuery()
                End Using
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub UnusedProvidersAndADisabledStatusBarAreNotHandedOut()
        ' Without Build or SetPosApplication, only the Tools button is registered.
        Dim addIn As New TestAddIn(False)
        addIn.AddButton()
        ' Setting status text before any panel exists is accepted without error.
        addIn.ShowStatus("Ignored")
        Assert.Null(addIn.QueryInterface(Of IExposedTasks)())
        Assert.Null(addIn.QueryInterface(Of IManagerViewMenuProvider)())
        ' The status-bar provider is withheld because StatusBarPanelEnabled is False, even after
        ' ShowStatus was called.
        Assert.Null(addIn.QueryInterface(Of IStatusBarPanelProvider)())
        Assert.NotNull(addIn.QueryInterface(Of IFunctionMenuProvider)())
    End Sub

End Class
