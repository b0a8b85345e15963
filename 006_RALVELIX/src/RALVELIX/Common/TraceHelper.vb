Imports System.IO

Namespace RALVELIX.Common
    ''' <summary>
    ''' Writes exceptions and messages to the executing application's log file (see
    ''' <see cref="RalvelixApplicationInfo.LogFileLocation" />) and to the trace listeners.
    ''' </summary>
    Public NotInheritable Class TraceHelper

        ''' <summary>
        ''' Serializes open-write-close of the log file among threads of this process.
        ''' </summary>
        Private Shared ReadOnly SyncRoot As New Object()

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Defaults to the Error level.
        ''' </summary>
        Public Shared Sub LogException(ByVal exception As Exception)
            LogException(exception, RalvelixLogLevel.Error)
        End Sub

        Public Shared Sub LogException(ByVal exception As Exception, ByVal level As RalvelixLogLevel)
            ' A missing exception is handed to ExceptionHelper before ToString could be called on
            ' it.
            If exception Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("exception", GetType(Exception))
            End If
            WriteEntry(exception.ToString(), level)
        End Sub

        Public Shared Sub LogInformation(ByVal message As String)
            WriteEntry(message, RalvelixLogLevel.Information)
        End Sub

        ''' <summary>
        ''' Logs an exception that the program could not handle and sends an error report for it.
        ''' </summary>
        Public Shared Sub LogUnhandledException(ByVal exception As Exception)
            ' The entry goes to the log before ErrorSubmission sees the exception.
            LogException(exception, RalvelixLogLevel.Error)
            ErrorSubmission.LogUnhandledException(exception)
        End Sub

        Private Shared Sub WriteEntry(ByVal message As String, ByVal level As RalvelixLogLevel)
            ' One text is formatted in the application culture from time, level and message, and
            ' the same text goes to both the trace listeners and the file.
            Dim entry As String = String.Format(My.Application.Culture, My.Resources.RalvelixApplicationLogEntryText, DateTime.Now, level, message)
            ' Information, and any level not listed, goes to TraceInformation.
            Select Case level
                Case RalvelixLogLevel.Error
                    Trace.TraceError(entry)
                Case RalvelixLogLevel.Warning
                    Trace.TraceWarning(entry)
                Case Else
                    Trace.TraceInformation(entry)
            End Select

            ' Trace output is written outside the lock; only the file part is serialized.
            SyncLock SyncRoot
                Using stream As FileStream = RalvelixApplicationDataDirectory.OpenLogFile(RalvelixApplicationInfo.ExecutingApplicationInfo)
                    ' When no log file can be opened the entry reaches only the trace listeners;
                    ' Return here still releases the lock and disposes the Using.
                    If stream Is Nothing Then Return
                    ' Disposing the writer flushes the line and closes the stream before the lock
                    ' is released.
                    Using writer As New StreamWriter(stream)
                        writer.WriteLine(entry)
                    End Using
                End Using
            End SyncLock
        End Sub

    End Class
End Namespace
