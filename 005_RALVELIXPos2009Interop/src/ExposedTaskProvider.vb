Imports Microsoft.Rms.AddInViews.ServiceModel

''' <summary>
''' The tasks an add-in exposes to the host, under the add-in's display name and token.
''' </summary>
Public Class ExposedTaskProvider
    Implements IExposedTasks

    ''' <summary>
    ''' The display name and token are fixed at construction and describe the whole provider; each
    ''' task carries its own token besides.
    ''' </summary>
    Private ReadOnly _DisplayName As String
    Private ReadOnly _IdentificationToken As String
    ''' <summary>
    ''' Tasks keep the order in which they were added; nothing here stops the same task or token
    ''' from being added twice.
    ''' </summary>
    Private ReadOnly _Tasks As New List(Of IExposedTask)

    Public Sub New(ByVal displayName As String, ByVal identificationToken As String)
        _DisplayName = displayName
        _IdentificationToken = identificationToken
    End Sub

    ''' <summary>
    ''' Wraps the add-in's delegates in a private ExposedTask, registers it through the other
    ''' overload and returns it so the caller can keep a reference.
    ''' </summary>
    Public Function AddExposedTask(ByVal taskName As String, ByVal identificationToken As String, ByVal taskDelegate As Action(Of String), ByVal taskDescription As String, ByVal isConfigurable As Boolean, ByVal configurationDelegate As Func(Of String, IntPtr, String)) As IExposedTask
        Dim task As New ExposedTask(taskName, identificationToken, taskDelegate, taskDescription, isConfigurable, configurationDelegate)
        AddExposedTask(task)
        Return task
    End Function

    ''' <summary>
    ''' Accepts any IExposedTask, so an add-in can register its own implementation beside the
    ''' wrapped delegates.
    ''' </summary>
    Public Sub AddExposedTask(ByVal task As IExposedTask)
        _Tasks.Add(task)
    End Sub

    Public ReadOnly Property DisplayName() As String Implements IExposedTasks.DisplayName
        Get
            Return _DisplayName
        End Get
    End Property

    Public ReadOnly Property IdentificationToken() As String Implements IExposedTasks.IdentificationToken
        Get
            Return _IdentificationToken
        End Get
    End Property

    Public ReadOnly Property Tasks() As IList(Of IExposedTask) Implements IExposedTasks.Tasks
        Get
            ' Returns a read-only view over the live list: the host can't add or remove tasks
            ' through it, yet tasks added later still show up in it.
            Return _Tasks.AsReadOnly()
        End Get
    End Property

    ''' <summary>
    ''' A task whose run and configuration are the add-in's delegates.
    ''' </summary>
    Private Class ExposedTask
        Implements IExposedTask

        Private ReadOnly _Name As String
        Private ReadOnly _IdentificationToken As String
        ''' <summary>
        ''' The run delegate takes the configuration string that the host passes to Execute.
        ''' </summary>
        Private ReadOnly _TaskDelegate As Action(Of String)
        Private ReadOnly _Description As String
        Private ReadOnly _IsConfigurable As Boolean
        ''' <summary>
        ''' The configuration delegate gets the current configuration and the host's parent window
        ''' handle and returns the new configuration string.
        ''' </summary>
        Private ReadOnly _ConfigurationDelegate As Func(Of String, IntPtr, String)

        Public Sub New(ByVal name As String, ByVal identificationToken As String, ByVal taskDelegate As Action(Of String), ByVal description As String, ByVal isConfigurable As Boolean, ByVal configurationDelegate As Func(Of String, IntPtr, String))
            _Name = name
            _IdentificationToken = identificationToken
            _TaskDelegate = taskDelegate
            _Description = description
            _IsConfigurable = isConfigurable
            _ConfigurationDelegate = configurationDelegate
        End Sub

        Public ReadOnly Property Name() As String Implements IExposedTask.Name
            Get
                Return _Name
            End Get
        End Property

        Public ReadOnly Property IdentificationToken() As String Implements IExposedTask.IdentificationToken
            Get
                Return _IdentificationToken
            End Get
        End Property

        Public ReadOnly Property Description() As String Implements IExposedTask.Description
            Get
                Return _Description
            End Get
        End Property

        Public ReadOnly Property IsConfigurable() As Boolean Implements IExposedTask.IsConfigurable
            Get
                Return _IsConfigurable
            End Get
        End Property

        ''' <summary>
        ''' Runs the add-in's delegate on the caller's thread with the configuration as given;
        ''' whatever it throws reaches the host.
        ''' </summary>
        Public Sub Execute(ByVal configuration As String) Implements IExposedTask.Execute
            _TaskDelegate(configuration)
        End Sub

        ''' <summary>
        ''' A task without a configuration delegate keeps the configuration it has.
        ''' </summary>
        Public Function Configure(ByVal configuration As String, ByVal parentWindow As IntPtr) As String Implements IExposedTask.Configure
            If _ConfigurationDelegate Is Nothing Then Return configuration
            ' The delegate's return value, Nothing included, goes back to the host as is.
            Return _ConfigurationDelegate(configuration, parentWindow)
        End Function
    End Class
End Class
