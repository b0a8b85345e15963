Imports System.ComponentModel
Imports System.IO
Imports RALVELIX.Common
Imports RALVELIX.Data

Partial Public Class Jobs

    ''' <summary>
    ''' The store (primary) connection of this machine, as saved with the Connection Manager; the
    ''' other parts' jobs connect through it.
    ''' </summary>
    Public Shared Function PrimaryConnection() As DatabaseConnection
        Return ConnectionManager.PrimaryConnection
    End Function

    ''' <summary>
    ''' The headquarters connection of this machine, as saved with the Connection Manager.
    ''' </summary>
    Public Shared Function HeadquartersConnection() As DatabaseConnection
        Return ConnectionManager.HeadquartersConnection
    End Function

    ''' <summary>
    ''' Edits the saved connections; OK validates and saves them, and a new run reads them back.
    ''' </summary>
    Public Shared Sub Job_ConnectionManager()
        Dim result As DialogResult = ConnectionManager.ShowConnectionManager(Nothing, DatabaseConnectionTypes.All)
        RalvelixMessageBox.Show(result.ToString() & vbCrLf & "Primary: " & PrimaryConnection().GenerateConnectionString() & vbCrLf &
                                "Headquarters: " & HeadquartersConnection().GenerateConnectionString() & vbCrLf &
                                "Saved in " & ConnectionManager.ConnectionsFilePath, "Connection Manager")
    End Sub

    ''' <summary>
    ''' Asks a question and tells which button was pressed.
    ''' </summary>
    Public Shared Sub Job_MessageBox()
        Dim answer As DialogResult = RalvelixMessageBox.Show("Save the changes to the store?", "Message box",
                                                             MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        RalvelixMessageBox.Show("You pressed " & answer.ToString() & ".", "Message box", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Logs a caught exception and shows the end of the application's log file.
    ''' </summary>
    Public Shared Sub Job_TraceLog()
        Try
            Throw New InvalidOperationException("The example failed on purpose.")
        Catch ex As InvalidOperationException
            TraceHelper.LogException(ex, RalvelixLogLevel.Warning)
        End Try
        Dim logFile As String = RalvelixApplicationInfo.ExecutingApplicationInfo.LogFileLocation
        Dim lines As String() = File.ReadAllLines(logFile)
        RalvelixMessageBox.Show(logFile & vbCrLf & String.Join(vbCrLf, lines.Skip(Math.Max(0, lines.Length - 3))), "Trace log")
    End Sub

    ''' <summary>
    ''' Logs an unhandled exception, which also sends an error report to the Portal service.
    ''' </summary>
    Public Shared Sub Job_ErrorSubmission()
        TraceHelper.LogUnhandledException(New ApplicationException("Error report sent by the example."))
        RalvelixMessageBox.Show("The error report is being sent to the Portal service; a failure is written to " &
                                RalvelixApplicationInfo.ExecutingApplicationInfo.LogFileLocation & ".", "Error submission")
    End Sub

    ''' <summary>
    ''' Writes a file under the application data folder and reads it back.
    ''' </summary>
    Public Shared Sub Job_ApplicationDataDirectory()
        Dim application As RalvelixApplicationInfo = RalvelixApplicationInfo.ExecutingApplicationInfo
        Using stream As FileStream = RalvelixApplicationDataDirectory.OpenApplicationFile(application, "example.txt", FileMode.Create, FileAccess.Write, FileShare.None)
            Using writer As New StreamWriter(stream)
                writer.Write("Written at " & DateTime.Now.ToString())
            End Using
        End Using
        Using stream As FileStream = RalvelixApplicationDataDirectory.OpenApplicationFile(application, "example.txt", FileMode.Open, FileAccess.Read, FileShare.Read)
            Using reader As New StreamReader(stream)
                RalvelixMessageBox.Show(Path.Combine(application.CommonFilesLocation, "example.txt") & vbCrLf & reader.ReadToEnd(), "Application data directory")
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Shows states in a grid through a binding list view that hides Canadian provinces by a
    ''' string filter and sorts by name.
    ''' </summary>
    Public Shared Sub Job_BindingListView()
        Dim view As New RalvelixBindingListView(Of StateRow)
        For Each text As String In {"New York", "QC", "tx", "Ontario", "District Of Columbia", "Atlantis"}
            Dim state As State = If(State.IsValidStateString(text), State.Parse(text, True), New State(text))
            view.Add(New StateRow With {.Text = text, .Code = state.ToShortStateString(), .Name = state.ToLongStateString(),
                                        .Country = If(state.StateCode = StateCode.Unknown, "?", If(state.StateCode >= StateCode.AB, "Canada", "United States"))})
        Next
        view.Filter = "([Country]<>'Canada')"
        view.ApplySort("Name", ListSortDirection.Ascending)
        Using form As New Form With {.Text = "Binding list view: " & view.Filter, .Width = 520, .Height = 300}
            form.Controls.Add(New DataGridView With {.Dock = DockStyle.Fill, .DataSource = view, .ReadOnly = True})
            form.ShowDialog()
        End Using
    End Sub

    ''' <summary>One row of the binding list view job.</summary>
    Public Class StateRow
        Public Property Text As String
        Public Property Code As String
        Public Property Name As String
        Public Property Country As String
    End Class

End Class
