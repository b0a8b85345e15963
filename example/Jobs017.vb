Imports RALVELIX.RalvelixCollaborationServices

<Assembly: RalvelixCollaborator()>

Partial Public Class Jobs

    ''' <summary>
    ''' Finds the collaborators of the loaded assemblies, lists them and runs a task of one by name.
    ''' </summary>
    Public Shared Sub Job_Collaboration()
        ' The list is refreshed before it is read, so that it includes the GreeterCollaborator
        ' declared below in this assembly, which the assembly-level RalvelixCollaborator attribute
        ' marks.
        CollaborationManager.RefreshLoadedCollaborators()
        Dim names As String = String.Join(", ", CollaborationManager.LoadedCollaborators.Select(Function(c) c.Name & " (" & String.Join(", ", c.SupportedTasks) & ")"))
        Dim greeter As IRalvelixCollaborator = CollaborationManager.LoadedCollaborators("greeter")
        Dim answer As Object = greeter.InvokeTask("Greet", "store")
        Dim refusal As String
        Try
            ' InitializeCollaborator registers only "Greet". The catch turns the
            ' InvalidOperationException for "Shout" into the refusal text. "(none)" is shown only
            ' if the call returns.
            greeter.InvokeTask("Shout")
            refusal = "(none)"
        Catch ex As InvalidOperationException
            refusal = ex.Message
        End Try
        RALVELIX.Common.RalvelixMessageBox.Show("Collaborators: " & names & vbCrLf & "Greet: " & answer.ToString() & vbCrLf & "Shout: " & refusal, "Collaboration")
    End Sub

    ''' <summary>The example's collaborator: it greets whom it is given.</summary>
    Public Class GreeterCollaborator
        Inherits CollaboratorBase

        Public Overrides ReadOnly Property Name As String
            Get
                Return "Greeter"
            End Get
        End Property

        ''' <summary>
        ''' Each AddTask name becomes part of SupportedTasks, which the job lists next to the
        ''' collaborator's name.
        ''' </summary>
        Protected Overrides Sub InitializeCollaborator()
            AddTask("Greet")
        End Sub

        Protected Overrides Function OnInvokeTask(ByVal taskName As String, ByVal ParamArray parameters() As Object) As Object
            ' The first parameter is the one greeted: Greet with "store" returns "Hello, store!".
            Return "Hello, " & parameters(0).ToString() & "!"
        End Function
    End Class

End Class
