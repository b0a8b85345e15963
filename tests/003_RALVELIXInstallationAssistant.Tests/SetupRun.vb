Imports System.Collections
Imports System.Configuration.Install
Imports System.IO
Imports System.Windows.Forms

''' <summary>
''' Runs an installer phase the way the setup package does: a context holding name=value
''' parameters, with the log sent to the console and captured here. A prompt the installer shows
''' is answered with the given button.
''' </summary>
Public NotInheritable Class SetupRun

    Public Property Log As String = String.Empty
    Public Property PromptAnswered As Boolean
    ''' <summary>What the phase threw, or Nothing.</summary>
    Public Property [Error] As Exception

    Public Shared Function Install(ByVal installer As Installer, ByVal answer As String, ByVal ParamArray parameters As String()) As SetupRun
        Return Run(installer, Sub(i) i.Install(New Hashtable()), answer, parameters)
    End Function

    Public Shared Function Run(ByVal installer As Installer, ByVal phase As Action(Of Installer), ByVal answer As String, ByVal parameters As String()) As SetupRun
        Dim result As New SetupRun()
        ' Mono's InstallContext lower-cases the values it parses from a command line, so the
        ' parameters go straight into the context's dictionary, as given.
        installer.Context = New InstallContext(Nothing, {"LogToConsole=true"})
        For Each parameter As String In parameters
            Dim separator As Integer = parameter.IndexOf("="c)
            installer.Context.Parameters(parameter.Substring(0, separator)) = parameter.Substring(separator + 1)
        Next
        Dim writer As New StringWriter()
        Dim console As TextWriter = System.Console.Out
        Dim timer As New Timer() With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       Dim button As Button = FindButton(form, answer)
                                       If button IsNot Nothing Then
                                           result.PromptAnswered = True
                                           button.PerformClick()
                                       End If
                                   Next
                               End Sub
        timer.Start()
        System.Console.SetOut(writer)
        Try
            phase(installer)
        Catch ex As Exception
            result.Error = ex
        Finally
            System.Console.SetOut(console)
            timer.Stop()
            timer.Dispose()
            result.Log = writer.ToString()
        End Try
        Return result
    End Function

    Private Shared Function FindButton(ByVal parent As Control, ByVal text As String) As Button
        For Each child As Control In parent.Controls
            If TypeOf child Is Button AndAlso child.Text.Replace("&", "") = text Then Return DirectCast(child, Button)
            Dim found As Button = FindButton(child, text)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

End Class
