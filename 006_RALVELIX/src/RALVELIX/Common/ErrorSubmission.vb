' Builds an error report from an exception and from the machine, user, application, processor and
' RMS details it can gather, then sends it through the Portal web service. LogUnhandledException
' wraps all of that in a lambda that BeginInvoke runs asynchronously, so the caller returns
' without waiting for the web call. GetExceptionData turns the exception's Data entries into text
' for the report. HandleException passes any failure to TraceHelper and swallows errors from the
' logging itself, so failures during reporting are not rethrown from the lambda.
Imports System.Text
Namespace RALVELIX.Common

#Region " ErrorSubmission Class "

#Region " Class Documentation "
'******************************************************************************
'============================= CLASS DESCRIPTION ==============================
'
'   Name: ErrorSubmission
'Inherits: [None]
'
' Description:
'
' This class contains methods for submitting application errors via the web
' service operation provided by RALVELIX.Services.Portal.
'
'==============================================================================
#End Region

  Friend NotInheritable Class ErrorSubmission

#Region " Construction / Destruction "

    ''' <summary>
    ''' Prevents an instance of this class from being created.
    ''' </summary>
    Private Sub New()
    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' Writes one "key = value" line per entry in exception.Data, in the dictionary's enumeration
    ''' order, so an exception with no Data entries yields an empty string. For example, a single
    ''' entry Id with value 5 gives "Id = 5" followed by a line break.
    ''' </summary>
    Private Shared Function GetExceptionData(ByVal exception As Exception) As String
      Dim data As StringBuilder = New StringBuilder()
      Dim key As String

      For Each key In exception.Data.Keys
        data.Append(key)
        data.Append(" = ")
        data.Append(exception.Data(key))
        data.AppendLine()
      Next

      Return data.ToString()
    End Function

    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1031:DoNotCatchGeneralExceptionTypes", Justification:="Done to prevent any further exception from crashing a program.")>
    Private Shared Sub HandleException(ByVal ex As Exception)
      ' This is called from the lambda's catch blocks, where a further exception would escape the
      ' background work, so the empty Catch absorbs any failure from TraceHelper.
      Try
        TraceHelper.LogException(ex)
      Catch
        'We really can't do much here if logging fails.
      End Try
    End Sub

    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1031:DoNotCatchGeneralExceptionTypes", Justification:="Done to prevent application crash while logging.  This is excepted behavior.")>
    Public Shared Sub LogUnhandledException(ByVal exception As Exception)
      Dim logException = Sub()
                           Try
                             ' A null exception is passed to ExceptionHelper inside this Try, so
                             ' whatever that call throws is caught below and logged instead of
                             ' being sent as a report.
                             If exception Is Nothing Then
                               ExceptionHelper.ThrowNullObjectArgumentNullException("exception", GetType(Exception))
                             Else
                               Dim report As New RALVELIXApplicationServices.ErrorReport
                               With report
                                 .ApplicationFrameworkVersion = RalvelixConfiguration.RalvelixApplicationFrameworkVersion.ToString()
                                 .ComputerName = My.Computer.Name
                                 .ErrorMessage = exception.Message()
                                 .ExceptionData = GetExceptionData(exception)
                                 .ExceptionMessage = exception.Message()
                                 .ExceptionStackTrace = exception.StackTrace()
                                 ' Available memory is converted from bytes to megabytes by
                                 ' dividing twice by 1024 as a Double and then rounding with CInt.
                                 ' For example, 8,589,934,592 bytes gives 8192.
                                 .FreeMemory = CInt(My.Computer.Info().AvailablePhysicalMemory() / 1024 / 1024)
                                 .LoggedInUser = My.User.Name()
                                 .NumberOfProcessors = System.Environment.ProcessorCount
                                 .PhysicalMemory = CInt(My.Computer.Info.TotalPhysicalMemory() / 1024 / 1024)
                                 .RuntimeVersion = System.Environment.Version.ToString()
                                 .ServicePackLevel = System.Environment.OSVersion.ServicePack()
                                 .WindowsVersion = My.Computer.Info.OSFullName()
                               End With
                               ' Application, processor and RMS details are optional: each is
                               ' copied only when its lookup returns an object, and otherwise
                               ' those report fields keep their defaults.
                               Dim tmpApplication As RalvelixApplicationInfo = RalvelixApplicationInfo.ExecutingApplicationInfo
                               If tmpApplication IsNot Nothing Then
                                 With tmpApplication
                                   report.ProgramName = .Name
                                   report.ProgramVersion = .Version.ToString()
                                 End With
                               End If
                               ' Only the entry at index 0 of the processor information is used.
                               Dim tmpProccessor As ProcessorInfo = ProcessorInfo.CurrentProcessorInformation(0)
                               If tmpProccessor IsNot Nothing Then
                                 With tmpProccessor
                                   report.ProcessorSpeed = .ClockSpeed.ToString(My.Application.Culture)
                                   report.ProcessorType = .Type
                                 End With
                               End If
                               Dim tmpRms As RmsInfo = RmsInfo.GetPrimaryConnectionRmsInfo()
                               If tmpRms IsNot Nothing Then
                                 With tmpRms
                                   report.ContactNumber = .ContactNumber
                                   report.RmsVersion = .Version
                                   report.StoreName = .StoreName
                                 End With
                               End If
                               ' The report is sent synchronously within the background delegate,
                               ' so a failed call lands in the Catch blocks below.
                               My.WebServices.Portal.ReportError(report)
                             End If
                           Catch webEx As Net.WebException
                             ' Web errors are logged unless their inner exception is an
                             ' AuthenticationException, in which case the failure is dropped
                             ' without logging.
                             If webEx.InnerException Is Nothing OrElse (Not TypeOf webEx.InnerException Is System.Security.Authentication.AuthenticationException) Then
                               HandleException(webEx)
                             End If
                           Catch ex As Exception
                             HandleException(ex)
                           End Try

                         End Sub
      ''NOTICE: We are executing this as an Async method.
      logException.BeginInvoke(Sub(ar As IAsyncResult) logException.EndInvoke(ar), Nothing)
    End Sub

#End Region

  End Class

#End Region

End Namespace
