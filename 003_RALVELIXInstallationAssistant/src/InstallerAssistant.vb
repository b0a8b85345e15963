Imports System.Security.AccessControl
Imports System.AddIn.Hosting
Imports System.Security.Principal


''' <summary>
''' Installer run by the setup package for each phase. Each call performs at most one operation,
''' chosen from the context parameters in this order: Application, HelpFile, RegisterAssembly,
''' UnregisterAssembly, CopyFrom with CopyTo, RebuildPipelineCache, ValidateSecurity. Later
''' operations are ignored once an earlier one is present.
''' </summary>
<System.ComponentModel.RunInstaller(True)> Public NotInheritable Class InstallerAssistant


    Inherits System.Configuration.Install.Installer

    ' Application Data directory matches the location of the base class used
    ' by IsolatedStorage to store configuration files, resolving to something
    ' like:
    '   C:\Documents and Settings\All Users\Application Data\RALVELIX
    Private Shared ReadOnly ApplicationDataPath As String = _
        System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "RALVELIX")

    ' Shared RALVELIX folder path inside of the Application Data directory, which
    ' resolves to something like:
    '   C:\Documents and Settings\All Users\Application Data\RALVELIX\Common
    Private Shared ReadOnly RalvelixCommonFolderPath As String = _
        System.IO.Path.Combine(ApplicationDataPath, "Common")

    ''' <summary>
    ''' Common Event Log source string.
    ''' </summary>
    Private Const ApplicationEventLogSource As String = "Application"

    ''' <summary>
    ''' Application parameter name for installer compiler (.rvt) file.
    ''' </summary>
    Private Const ApplicationParameter As String = "Application"

    ''' <summary>
    ''' CopyFrom parameter name for installer compiler (.rvt) file.
    ''' </summary>
    Private Const CopyFromParameter As String = "CopyFrom"

    ''' <summary>
    ''' CopyTo parameter name for installer compiler (.rvt) file.
    ''' </summary>
    Private Const CopyToParameter As String = "CopyTo"

    ''' <summary>
    ''' HelpFile parameter name for installer compiler (.rvt) file.
    ''' </summary>
    Private Const HelpFileParameter As String = "HelpFile"

    ''' <summary>
    ''' Program used to display help files.
    ''' </summary>
    Private Const HelpProgramName As String = "hh.exe"

    ''' <summary>
    ''' Overwrite parameter name for installer compiler (.rvt) file.
    ''' </summary>
    Private Const OverwriteParameter As String = "Overwrite"

    ''' <summary>
    ''' Regular expression used to test paths for quotes.
    ''' </summary>
    Private Const QuoteStringPattern As String = "^[^" & ControlChars.Quote & "].*[^" & ControlChars.Quote & "]$"

    ''' <summary>
    ''' RebuildPipelineCache parameter name for installer compiler (.rvt) file.
    ''' </summary>
    Private Const RebuildPipelineCacheParameter As String = "RebuildPipelineCache"

    ''' <summary>
    ''' Replacement string used when quoting paths.
    ''' </summary>
    Private Const ReplacementPattern As String = ControlChars.Quote & "$&" & ControlChars.Quote

    ''' <summary>
    ''' RegisterAssembly parameter name for installer compiler (.rvt) file.
    ''' </summary>
    Private Const RegisterAssemblyParameter As String = "RegisterAssembly"

    ''' <summary>
    ''' Reference to RALVELIX Common folder for copy and register operations.
    ''' </summary>
    ''' <remarks>This directory is automatically created by the setup package. 
    ''' Be sure that the setup package's AppDataFolder setting matches the evaluation
    ''' of the RalvelixCommonFolderPath.</remarks>
    Public Const RalvelixCommonFolderPattern As String = "<RalvelixCommonPath>"

    ''' <summary>
    ''' UnregisterAssembly parameter name for installer compiler (.rvt) file.
    ''' </summary>
    Private Const UnregisterAssemblyParameter As String = "UnregisterAssembly"

    ''' <summary>
    ''' ValidateSecurity parameter name for installer compiler (.rvt) file.
    ''' </summary>
    Private Const ValidateSecurityParameter As String = "ValidateSecurity"

    ' Hidden replacement mechanism for quote replacement.
    Private Shared ReadOnly _Replacer As New System.Text.RegularExpressions.Regex( _
        pattern:=QuoteStringPattern, _
        options:=System.Text.RegularExpressions.RegexOptions.Singleline Or _
            System.Text.RegularExpressions.RegexOptions.IgnoreCase Or _
            System.Text.RegularExpressions.RegexOptions.Compiled)

#Region " Component Designer generated code "

    ''' <summary>
    ''' The setup host creates this class through RunInstaller(True), so a public parameterless
    ''' constructor must remain.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

    End Sub

    'Installer overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso Not components Is Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Component Designer
    ' It can be modified using the Component Designer.  Do not modify it
    ' using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
    End Sub

#End Region

#Region " Public Methods and Properties "

    ''' <summary>
    ''' Performs the custom commit phase of the installation. This IDictionary should contain 
    ''' the state of the computer after the Install method executed.
    ''' </summary>
    ''' <param name="savedState">A dictionary that contains the state of the computer after the 
    ''' Install method executed. This method is meant to persist the saved state.</param>
    ''' <exception cref="System.Configuration.Install.InstallException">An exception occurred 
    ''' while committing the changes designated by this Installer to take effect.</exception>
    Public Overrides Sub Commit(ByVal savedState As IDictionary)
        ' The base Commit runs first. If it throws, ProcessCommands never runs for this phase.
        MyBase.Commit(savedState)

        ' ProcessCommands reads the same parameters in every phase. Whatever operation the
        ' parameters select runs in Install, Commit, Rollback and Uninstall alike, so the setup
        ' package chooses the work per phase by what it passes.
        ProcessCommands()

    End Sub

    ''' <summary>
    ''' Performs the custom Install phase of the installation.
    ''' </summary>
    ''' <param name="stateSaver">A dictionary containing the writable state of the computer.</param>
    ''' <exception cref="System.Configuration.Install.InstallException">An exception occurred 
    ''' while installing this Installer class.</exception>
    Public Overrides Sub Install(ByVal stateSaver As IDictionary)
        ' The base Install runs nested installers and the install events before this class's
        ' operation. This class writes nothing into stateSaver, so Rollback and Uninstall get no
        ' record of what was done.
        MyBase.Install(stateSaver)

        ProcessCommands()

    End Sub

    ''' <summary>
    ''' Undoes the changes made during the Install phase.
    ''' </summary>
    ''' <param name="savedState">A dictionary that contains the state of the computer after the 
    ''' Install method executed. A dictionary with the same name was passed to the Install, 
    ''' Commit, and Uninstall methods.</param>
    ''' <exception cref="System.Configuration.Install.InstallException">An exception occurred 
    ''' while rolling back the installation.</exception>
    Public Overrides Sub Rollback(ByVal savedState As IDictionary)
        MyBase.Rollback(savedState)

        ProcessCommands()

    End Sub

    ''' <summary>
    ''' Performs the custom Uninstall phase of the installation.
    ''' </summary>
    ''' <param name="savedState">A dictionary that contains the state of the computer after the 
    ''' Install method executed. A dictionary with the same name was passed to the Install, 
    ''' Commit, and Rollback methods.</param>
    ''' <exception cref="System.Configuration.Install.InstallException">An exception occurred 
    ''' while uninstalling this Installer class.</exception>
    Public Overrides Sub Uninstall(ByVal savedState As System.Collections.IDictionary)
        MyBase.Uninstall(savedState)

        ProcessCommands()

    End Sub

#End Region

#Region " .rvt Installer Performance Subroutines "

#Region " CopyFile(): Copy a file from one location to another. "

    Private Sub CopyFile(ByVal fromPath As String, _
                         ByVal toPath As String, _
                         ByVal overwrite As Boolean)

        ' 1. Fail directly if paths are empty or null.
        If String.IsNullOrEmpty(fromPath) Then Return
        ' Empty CopyFrom or CopyTo also returns without logging.
        If String.IsNullOrEmpty(toPath) Then Return

        ' 2. Copy file to new location or log error.
        Try

            ' 2.a Attempt to load file.
            Dim fileInfo As New System.IO.FileInfo(fromPath)
            ' A missing source file is not treated as an error. The copy is skipped and nothing is
            ' logged.
            If fileInfo Is Nothing OrElse Not fileInfo.Exists Then Return

            ' 2.b Resolve common path token to the shared application data folder.
            toPath = System.Text.RegularExpressions.Regex.Replace( _
                        input:=toPath, _
                        pattern:=RalvelixCommonFolderPattern, _
                        replacement:=RalvelixCommonFolderPath, _
                        options:=System.Text.RegularExpressions.RegexOptions.Singleline)

            ' 2.c Ensure destination directory exists before copying file.
            Dim directoryName As String = System.IO.Path.GetDirectoryName(toPath)
            ' After the token step, <RalvelixCommonPath>\Data\a.xml resolves to
            ' ...\RALVELIX\Common\Data\a.xml, and ...\RALVELIX\Common\Data is created if missing. A bare
            ' file name gives an empty directory and a root path gives Nothing. CreateDirectory
            ' then throws an ArgumentException, which is reported by the outer catch as invalid
            ' characters.
            Dim directoryExists As Boolean = System.IO.Directory.Exists(directoryName)
            If Not directoryExists Then
                ' Only IOException is handled here. Access-denied or argument failures from
                ' CreateDirectory fall through to the outer catches and get their own messages.
                Try
                    ' 2.c.1 Create directory if it doesn't exist.
                    System.IO.Directory.CreateDirectory(directoryName)
                Catch ex As System.IO.IOException
                    ' Handle a destination directory that cannot be created.
                    Dim exceptionMessage As String = _
                        String.Format( _
                            My.Application.Culture, _
                            My.Resources.FileCopyErrorMessage, _
                            My.Resources.ReadOnlyPathErrorMessage, _
                            fromPath, _
                            toPath)
                    HandleException(exceptionMessage, ex, EventLogEntryType.Error)
                    Return
                End Try
            End If

            ' 2.d Copy file to new location.
            fileInfo.CopyTo(destFileName:=toPath, overwrite:=overwrite)

        Catch ex As Security.SecurityException
            ' Handle access denied to destination for copy creation.
            Dim exceptionMessage As String = _
                String.Format( _
                    My.Application.Culture, _
                    My.Resources.FileCopyErrorMessage, _
                    My.Resources.PermissionDeniedErrorMessage, _
                    fromPath, _
                    toPath)
            HandleException(exceptionMessage, ex, EventLogEntryType.Error)
        Catch ex As ArgumentException
            ' Handle both reserved device names (such as “com”) and invalid characters in the path.
            Dim exceptionMessage As String = _
                String.Format( _
                    My.Application.Culture, _
                    My.Resources.FileCopyErrorMessage, _
                    My.Resources.InvalidCharactersInPathMessage, _
                    fromPath, _
                    toPath)
            HandleException(exceptionMessage, ex, EventLogEntryType.Error)
        Catch ex As UnauthorizedAccessException
            ' Handle access denied to destination for copy creation.
            Dim exceptionMessage As String = _
                String.Format( _
                    My.Application.Culture, _
                    My.Resources.FileCopyErrorMessage, _
                    My.Resources.PermissionDeniedErrorMessage, _
                    fromPath, _
                    toPath)
            HandleException(exceptionMessage, ex, EventLogEntryType.Error)

        Catch ex As System.IO.PathTooLongException
            ' Handle paths that exceed the system-defined maximum length. For example, on 
            ' Windows-based platforms, paths must be less than 248 characters and file names 
            ' must be less than 260 characters.
            Dim exceptionMessage As String = _
                String.Format( _
                    My.Application.Culture, _
                    My.Resources.FileCopyErrorMessage, _
                    My.Resources.PathTooLongMessage, _
                    fromPath, _
                    toPath)
            HandleException(exceptionMessage, ex, EventLogEntryType.Error)
        Catch ex As NotSupportedException
            ' Handle both reserved device names (such as “com”) and invalid characters in the path.
            Dim exceptionMessage As String = _
                String.Format( _
                    My.Application.Culture, _
                    My.Resources.FileCopyErrorMessage, _
                    My.Resources.InvalidCharactersInPathMessage, _
                    fromPath, _
                    toPath)
            HandleException(exceptionMessage, ex, EventLogEntryType.Error)
        Catch ex As System.IO.DirectoryNotFoundException
            ' Handle bad or otherwise illegal paths that specify a drive that does not exist
            ' or that is not formatted as a path.
            Dim exceptionMessage As String = _
                String.Format( _
                    My.Application.Culture, _
                    My.Resources.FileCopyErrorMessage, _
                    My.Resources.IllegalPathMessage, _
                    fromPath, _
                    toPath)
            HandleException(exceptionMessage, ex, EventLogEntryType.Error)
        Catch ex As System.IO.IOException
            ' Handle extension for when a file already exists where the destination is
            ' being created. This may not be true in the event overwrite is specifically
            ' allowed in the copy file operation.
            Dim exceptionMessage As String = _
                String.Format( _
                    My.Application.Culture, _
                    My.Resources.FileCopyErrorMessage, _
                    My.Resources.DestinationFileExistsMessage, _
                    fromPath, _
                    toPath)
            ' The general IOException is caught last because PathTooLongException and
            ' DirectoryNotFoundException derive from it and must be caught first. It is logged
            ' only as a Warning, so an existing destination with Overwrite false never prompts or
            ' stops the install.
            HandleException(exceptionMessage, ex, EventLogEntryType.Warning)
        End Try

    End Sub

#End Region

#Region " ExecuteProgram(): Start an installer application by executing its process. "

    Private Sub ExecuteProgram(ByVal application As String)
        ' Runs the program with no arguments.
        ExecuteProgram(application, String.Empty)
    End Sub

    Private Sub ExecuteProgram(ByVal application As String, ByVal arguments As String)

        ' 1. Fail directly with application is empty or null.
        If String.IsNullOrEmpty(application) Then Return
        ' Nothing becomes an empty string, so the log check and Process.Start both receive a
        ' string.
        If arguments Is Nothing Then arguments = String.Empty

        ' 1.a Pause briefly before starting the process.
        System.Threading.Thread.Sleep(1000)

        ' 2. Execute process with argument and/or help files and log error if exception is caught.
        Try
            Dim logMessage As New System.Text.StringBuilder
            logMessage.Append(My.Resources.ExecutingLabel)
            logMessage.Append(" "c)
            logMessage.Append(application)
            If Not String.IsNullOrEmpty(arguments) Then
                logMessage.Append(" "c)
                logMessage.Append(arguments)
            End If
            Context.LogMessage(logMessage.ToString())
            ' Process.Start returns without waiting. The installer continues while the program
            ' runs, and its exit code is never checked. A file that cannot be found or opened
            ' surfaces as a Win32Exception.
            Process.Start(application, arguments)
        Catch ex As System.IO.FileNotFoundException
            ' Handle bad or otherwise illegal paths that specify a path that does not exist.
            Dim exceptionMessage As String = _
                String.Format( _
                    My.Application.Culture, _
                    My.Resources.ExecuteProgramErrorMessage, _
                    My.Resources.InvalidCharactersInPathMessage, _
                    application)
            HandleException(exceptionMessage, ex, EventLogEntryType.Error)
        Catch ex As System.ComponentModel.Win32Exception
            ' Handle when file cannot be opened.
            Dim exceptionMessage As String = _
                String.Format( _
                    My.Application.Culture, _
                    My.Resources.ExecuteProgramErrorMessage, _
                    My.Resources.CannotOpenFileErrorMessage, _
                    application)
            HandleException(exceptionMessage, ex, EventLogEntryType.Error)
        Catch ex As System.ObjectDisposedException
            ' Handle when component has already been disposed.
            Dim exceptionMessage As String = _
                String.Format( _
                    My.Application.Culture, _
                    My.Resources.ExecuteProgramErrorMessage, _
                    My.Resources.UnknownErrorMessage, _
                    application)
            HandleException(exceptionMessage, ex, EventLogEntryType.Error)
        End Try

    End Sub

#End Region

#Region " HandleException(): Handle exceptions and log the problem. "

    Private Sub HandleException(ByVal message As String, _
                                ByVal ex As Exception, _
                                ByVal logLevel As System.Diagnostics.EventLogEntryType)

        ' 1. Log the exception based upon the log level.
        If logLevel = EventLogEntryType.Error OrElse logLevel = EventLogEntryType.Warning Then
            ' Only Error and Warning entries are written, to both the installer log and the
            ' Application event log. Any other level is dropped without a trace.
            Dim logMessage As New System.Text.StringBuilder
            logMessage.Append(logLevel.ToString())
            logMessage.Append(" - ")
            logMessage.AppendLine(message)
            logMessage.AppendLine(ex.ToString())
            Dim log As String = logMessage.ToString()
            Context.LogMessage(log)
            EventLog.WriteEntry(ApplicationEventLogSource, log, logLevel)
        End If

        ' 2. Throw the exception if a fatal error is being handled.
        If logLevel = EventLogEntryType.Error Then
            ' Only errors prompt the user. Warnings return here and the phase carries on.
            Dim promptMessage As New System.Text.StringBuilder
            promptMessage.AppendLine(message)
            promptMessage.Append(My.Resources.WouldYouLikeToContinuePrompt)
            Dim userResponse As Microsoft.VisualBasic.MsgBoxResult = _
                MsgBox(Prompt:=promptMessage.ToString(), _
                    Buttons:=MsgBoxStyle.YesNo Or _
                        MsgBoxStyle.Critical Or _
                        MsgBoxStyle.Question Or _
                        MsgBoxStyle.DefaultButton2, _
                    Title:=My.Resources.InstallationErrorPromptTitle)
            If (userResponse <> MsgBoxResult.Yes) Then
                ' The InstallException leaves the phase method and fails that phase. Any answer
                ' other than Yes aborts, including closing the box. DefaultButton2 makes No the
                ' default, so pressing Enter also aborts.
                Throw New System.Configuration.Install.InstallException(message, ex)
            End If
        End If

    End Sub

#End Region

#Region " LoadAssembly(): Load a provided assembly path into to the AppDomain."

    Private Overloads Function LoadAssembly(ByVal assemblyPath As String) As System.Reflection.Assembly

        ' 1. Fail directly if path is empty or null.
        If String.IsNullOrEmpty(assemblyPath) Then Return Nothing

        ' 2. Load assembly or log error.
        Try

            ' Load assembly.
            Context.LogMessage( _
                String.Format(My.Application.Culture, My.Resources.LoadingFileMessage, assemblyPath))
            ' LoadFrom loads the assembly into the installer's own AppDomain, where it stays for
            ' the life of the process. RegistrationServices needs this loaded Assembly object.
            ' Exceptions other than the five caught below leave the phase method uncaught.
            Dim assembly As System.Reflection.Assembly = _
                System.Reflection.Assembly.LoadFrom(assemblyPath)
            Return assembly

        Catch ex As System.IO.FileNotFoundException
            ' Handle missing assembly file.
            Dim exceptionMessage As String = _
                String.Format( _
                    My.Application.Culture, _
                    My.Resources.AssemblyLoadErrorMessage, _
                    My.Resources.FileNotFoundErrorMesssage, _
                    assemblyPath)
            HandleException(exceptionMessage, ex, EventLogEntryType.Error)
            ' Nothing is returned only when the user chose to continue. Otherwise HandleException
            ' has already thrown.
            Return Nothing
        Catch ex As System.IO.FileLoadException
            ' Handle invalid assembly loading.
            Dim exceptionMessage As String = _
                String.Format( _
                    My.Application.Culture, _
                    My.Resources.AssemblyLoadErrorMessage, _
                    My.Resources.InvalidAssemblyErrorMessage, _
                    assemblyPath)
            HandleException(exceptionMessage, ex, EventLogEntryType.Error)
            Return Nothing
        Catch ex As System.BadImageFormatException
            ' Handle invalid assembly loading.
            Dim exceptionMessage As String = _
                String.Format( _
                    My.Application.Culture, _
                    My.Resources.AssemblyLoadErrorMessage, _
                    My.Resources.InvalidAssemblyErrorMessage, _
                    assemblyPath)
            HandleException(exceptionMessage, ex, EventLogEntryType.Error)
            Return Nothing
        Catch ex As Security.SecurityException
            ' Handle access denied to the assembly.
            Dim exceptionMessage As String = _
                String.Format( _
                    My.Application.Culture, _
                    My.Resources.AssemblyLoadErrorMessage, _
                    My.Resources.PermissionDeniedErrorMessage, _
                    assemblyPath)
            HandleException(exceptionMessage, ex, EventLogEntryType.Error)
            Return Nothing
        Catch ex As System.IO.PathTooLongException
            ' Handle paths that exceed the system-defined maximum length.
            Dim exceptionMessage As String = _
                String.Format( _
                    My.Application.Culture, _
                    My.Resources.AssemblyLoadErrorMessage, _
                    My.Resources.PathTooLongMessage, _
                    assemblyPath)
            HandleException(exceptionMessage, ex, EventLogEntryType.Error)
            Return Nothing
        End Try

    End Function

#End Region

#Region " ProcessCommands(): Iterate through all parameters and execute proper operations."
    <Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA1806:DoNotIgnoreMethodResults", MessageId:="System.Boolean.TryParse(System.String,System.Boolean@)", Justification:="Default value is desired if parsing fails.")> _
    Private Sub ProcessCommands()

        ' 1. Read the parameters passed by the .rvt installer.
        Dim application As String = Context.Parameters.Item(ApplicationParameter)
        ' EscapePath wraps a value in double quotes unless it already starts or ends with one, so
        ' only HelpFile, which is passed as a command-line argument, arrives quoted, for example
        ' C:\a b\x.chm becomes "C:\a b\x.chm". Application, RegisterAssembly and
        ' UnregisterAssembly are file names for Process.Start and Assembly.LoadFrom, and like
        ' CopyFrom, CopyTo and RebuildPipelineCache they are read exactly as given.
        Dim registerAssemblyPath As String = Context.Parameters.Item(RegisterAssemblyParameter)
        Dim unregisterAssemblyPath As String = Context.Parameters.Item(UnregisterAssemblyParameter)
        Dim copyFrom As String = Context.Parameters.Item(CopyFromParameter)
        Dim copyTo As String = Context.Parameters.Item(CopyToParameter)
        Dim rebuildPath As String = Context.Parameters.Item(RebuildPipelineCacheParameter)
        Dim overwrite As Boolean
        ' Boolean.TryParse leaves False when the parameter is missing or is not True/False text.
        ' Values such as 1 or yes therefore turn overwriting off. ValidateSecurity below behaves
        ' the same way.
        Boolean.TryParse(Context.Parameters(OverwriteParameter), overwrite)
        ' The help file goes to hh.exe as its single argument, and the quotes keep a path with
        ' spaces together.
        Dim helpFile As String = EscapePath(Context.Parameters.Item(HelpFileParameter))
        Dim validateSecurity As Boolean
        Boolean.TryParse(Context.Parameters.Item(ValidateSecurityParameter), validateSecurity)

        ' 2. Execute application or parameter.
        If Not String.IsNullOrEmpty(application) Then
            ' Execute arbitrary application.
            ExecuteProgram(application)
        ElseIf Not String.IsNullOrEmpty(helpFile) Then
            ' Display help regarding the current configuration of the application.
            ExecuteProgram(HelpProgramName, helpFile)
        ElseIf Not String.IsNullOrEmpty(registerAssemblyPath) Then
            ' Register assembly with Windows.
            RegisterAssembly(registerAssemblyPath)
        ElseIf Not String.IsNullOrEmpty(unregisterAssemblyPath) Then
            ' Unregister assembly with Windows.
            UnregisterAssembly(unregisterAssemblyPath)
        ElseIf Not String.IsNullOrEmpty(copyFrom) AndAlso Not String.IsNullOrEmpty(copyTo) Then
            ' Execute file copy operation.
            CopyFile(copyFrom, copyTo, overwrite)
        ElseIf Not String.IsNullOrEmpty(rebuildPath) Then
            ' Rebuild AddInStore directory.
            RebuildPipelineCache(rebuildPath)
        ElseIf validateSecurity Then
            ' Validate .NET Directory Security on appropriate directories.
            ValidateDirectorySecurity()
        End If

    End Sub
#End Region

#Region " RebuildPipelineCache(): Reconstruct the AddInStore directory. "

    ''' <summary>
    ''' Reconstruct the AddInStore directory data by invoking 
    ''' System.AddIn.Hosting.AddInStore.Rebuild() for the provided
    ''' pipeline root path.
    ''' </summary>
    ''' <param name="cachePath">The pipeline root folder path.</param>
    Private Sub RebuildPipelineCache(ByVal cachePath As String)
        Try
            ' The pipeline root is passed exactly as given, without quoting. The warnings array
            ' returned by Rebuild is discarded. Only the two caught exception types are reported,
            ' and anything else leaves the phase method.
            AddInStore.Rebuild(cachePath)
        Catch ex As AddInSegmentDirectoryNotFoundException
            ' Handle AddInSegmentDirectoryNotFoundException.
            Dim exceptionMessage As String = _
                String.Format( _
                    My.Application.Culture, _
                    My.Resources.RebuildPosPipelineCacheErrorMessage, _
                    cachePath, _
                    ex.ToString())
            HandleException(exceptionMessage, ex, EventLogEntryType.Error)

        Catch ex As InvalidPipelineStoreException
            ' Handle InvalidPipelineStoreException.
            Dim exceptionMessage As String = _
                String.Format( _
                    My.Application.Culture, _
                    My.Resources.RebuildPosPipelineCacheErrorMessage, _
                    cachePath, _
                    ex.ToString())
            HandleException(exceptionMessage, ex, EventLogEntryType.Error)
        End Try
    End Sub

#End Region

#Region " Register and UnregisterAssembly: RegistrationServices. "

    Private Sub RegisterAssembly(ByVal assemblyPath As String)

        ' 1. Attempt to load the assembly from the provided path.
        Dim assembly As System.Reflection.Assembly = Nothing
        assembly = LoadAssembly(assemblyPath)
        ' Nothing means an empty path, or a failed load the user chose to continue past.
        ' Registration is then skipped.
        If assembly Is Nothing Then Return

        ' 2. Register assembly or log error.
        Try

            ' 2.a Boot-strap RegistrationServices instance.
            Context.LogMessage(String.Format(My.Application.Culture, My.Resources.RegisteringAssemblyMessage, IO.Path.GetFileName(assemblyPath)))
            ' SetCodeBase records the assembly's file location in the registry, so COM can load it
            ' from its path without the global assembly cache. The Boolean result of
            ' RegisterAssembly is not checked.
            Dim registrationServices As New System.Runtime.InteropServices.RegistrationServices

            ' 2.b Register assembly.
            registrationServices.RegisterAssembly(assembly, Runtime.InteropServices.AssemblyRegistrationFlags.SetCodeBase)
            Context.LogMessage(My.Resources.SuccessfullyRegisteredMessage)

        Catch ex As InvalidOperationException
            ' Handle InvalidOperationException.
            Dim exceptionMessage As String = _
                String.Format( _
                    My.Application.Culture, _
                    My.Resources.RegisterAssemblyErrorMessage, _
                    assemblyPath, _
                    ex.ToString())
            HandleException(exceptionMessage, ex, EventLogEntryType.Error)

        Catch ex As Reflection.TargetInvocationException
            ' Handle TargetInvocationException.
            Dim exceptionMessage As String = _
                String.Format( _
                    My.Application.Culture, _
                    My.Resources.RegisterAssemblyErrorMessage, _
                    assemblyPath, _
                    ex.ToString())
            HandleException(exceptionMessage, ex, EventLogEntryType.Error)

            ' Examine the InnerException for the real cause of the 
            ' TargetInvocationException.
        End Try

    End Sub

    Private Sub UnregisterAssembly(ByVal assemblyPath As String)

        ' 1. Attempt to load the assembly from the provided path.
        Dim assembly As System.Reflection.Assembly = Nothing
        assembly = LoadAssembly(assemblyPath)
        ' Same rule as registration: nothing to unregister when the load returned Nothing.
        If assembly Is Nothing Then Return

        ' 2. Unregister assembly or log error.
        Try

            ' 2.a Boot-strap RegistrationServices instance.
            Context.LogMessage(String.Format(My.Application.Culture, My.Resources.UnregisteringAssemblyMessage, IO.Path.GetFileName(assemblyPath)))
            ' The Boolean result of UnregisterAssembly is not checked. Only
            ' InvalidOperationException and TargetInvocationException are reported, and other
            ' failures leave the phase method.
            Dim registrationServices As New System.Runtime.InteropServices.RegistrationServices

            ' 2.b Unregister assembly.
            registrationServices.UnregisterAssembly(assembly)
            Context.LogMessage(My.Resources.SuccessfullyUnregisteredMessage)

        Catch ex As InvalidOperationException
            ' Handle InvalidOperationException.
            Dim exceptionMessage As String = _
                String.Format( _
                    My.Application.Culture, _
                    My.Resources.UnregisterAssemblyErrorMessage, _
                    assemblyPath, _
                    ex.ToString())
            HandleException(exceptionMessage, ex, EventLogEntryType.Error)

        Catch ex As Reflection.TargetInvocationException
            ' Handle TargetInvocationException.
            Dim exceptionMessage As String = _
                String.Format( _
                    My.Application.Culture, _
                    My.Resources.UnregisterAssemblyErrorMessage, _
                    assemblyPath, _
                    ex.ToString())
            HandleException(exceptionMessage, ex, EventLogEntryType.Error)

            ' Examine the InnerException for the real cause of the 
            ' TargetInvocationException.
        End Try

    End Sub

#End Region

#Region " ValidateDirectorySecurity(): Set directory security permissions. "

    Private Sub ValidateDirectorySecurity()
        ' The rule is applied to ApplicationDataPath, the RALVELIX folder, not to
        ' RalvelixCommonFolderPath. ContainerInherit and ObjectInherit carry it down to Common and
        ' every file below it. Every failure here is logged as a Warning, so this step never
        ' prompts and never stops the install.
        Try
            ' Status: DesignComplete

            ' NOTE: This operation should be invoked only under the context of an
            ' Administrator (elevated permission). Do not use this call as normal user
            ' or the security modifications will not be created.

            ' Prepare a BuiltinUsersSid based identifier for all users.
            ' NOTE: The SID enumeration value ensures the proper group is resolved
            '       regardless of the system language, so do not use a string based
            '       account name here.
            Dim userSecurityIdentifier As System.Security.Principal.SecurityIdentifier = _
                New System.Security.Principal.SecurityIdentifier _
                        (System.Security.Principal.WellKnownSidType.BuiltinUsersSid, Nothing)
            Context.LogMessage( _
                String.Format(My.Application.Culture, My.Resources.ValidatingSecurityIdentifierMessage, userSecurityIdentifier))

            ' Build validating access rule for write access to RALVELIX Common Application Data.
            ' Base Rights:
            '   ChangePermissions
            '   CreateDirectories
            '   CreateFiles
            '   Delete
            '   DeleteSubdirectoriesAndFiles
            '   ExecuteFile
            '   FullControl
            '   ListDirectory
            '   Modify
            '   Read
            '   ReadAndExecute
            '   ReadData
            '   ReadExtendedAttributes
            '   ReadPermissions
            '   Synchronize
            '   TakeOwnership
            '   Traverse
            '   Write
            '   WriteAttributes
            '   WriteData
            '   WriteExtendedAttributes
            Dim accessRule As New System.Security.AccessControl.FileSystemAccessRule _
                                (userSecurityIdentifier, Security.AccessControl.FileSystemRights.Modify, _
                                 InheritanceFlags.ContainerInherit Or InheritanceFlags.ObjectInherit, PropagationFlags.None, _
                                 System.Security.AccessControl.AccessControlType.Allow)

            ' Attempt to load the ApplicationDataPath RALVELIX directory containing RALVELIX Items.
            Dim dirInfo As New IO.DirectoryInfo(ApplicationDataPath)

            ' Obtain Access Control List for the ApplicationDataPath, creating it if it does
            ' not exist (usually a workstation may not have it until the first RALVELIX is deployed).
            ' NOTE: This directory is automatically created by the setup package. Be sure
            ' that the setup package's AppDataFolder setting matches the evaluation of the
            ' ApplicationDataPath and does not have a different folder setting (i.e.
            ' do not modify the AppDataFolder in the setup).
            Dim dirSecure As System.Security.AccessControl.DirectorySecurity = Nothing
            If dirInfo.Exists Then
                ' Only the Access section, the DACL, is read and later written back. Owner and
                ' audit settings are left as they are.
                dirSecure = dirInfo.GetAccessControl(AccessControlSections.Access)
                If dirSecure Is Nothing Then
                    ' Falls back to the parent folder's DACL when none was returned for the folder
                    ' itself.
                    dirSecure = New Security.AccessControl.DirectorySecurity _
                                        (dirInfo.Parent.FullName, AccessControlSections.Access)
                End If
            Else
                ' For a missing folder, the rules are taken from the parent before the folder
                ' exists. They are applied after the Create below.
                dirSecure = New Security.AccessControl.DirectorySecurity _
                                        (dirInfo.Parent.FullName, AccessControlSections.Access)
                ' Create must run before SetAccessControl, which needs an existing directory.
                dirInfo.Create()
            End If

            ' Remove any permissions previously applied to the users group.
            ' NOTE: RemoveAccessRuleAll ignores the rights of the rule, so 0 is passed
            ' to remove every allow rule for the identity before the new rule is added.
            dirSecure.RemoveAccessRuleAll _
                (New System.Security.AccessControl.FileSystemAccessRule _
                            (userSecurityIdentifier, 0, System.Security.AccessControl.AccessControlType.Allow))

            ' Grant the users group modify access.
            dirSecure.AddAccessRule(accessRule)

            ' Apply ACL.
            dirInfo.SetAccessControl(dirSecure)
        Catch ex As IO.IOException
            HandleException("Cannot open RALVELIX Application Data directory.", ex, EventLogEntryType.Warning)
        Catch ex As PlatformNotSupportedException
            HandleException(ex.Message, ex, EventLogEntryType.Warning)
        Catch ex As Security.AccessControl.PrivilegeNotHeldException
            ' PrivilegeNotHeldException derives from UnauthorizedAccessException, and all of these
            ' derive from SystemException. These catches must keep this order, with
            ' SystemException last to take whatever is left.
            HandleException(ex.Message, ex, EventLogEntryType.Warning)
        Catch ex As UnauthorizedAccessException
            HandleException(ex.Message, ex, EventLogEntryType.Warning)
        Catch ex As SystemException
            HandleException(ex.Message, ex, EventLogEntryType.Warning)
        End Try
    End Sub

#End Region

#End Region

#Region " Shared Utility Routines "

    ''' <summary>
    ''' Ensure that the path is always quoted.
    ''' </summary>
    ''' <param name="path">The path to evaluate for quoting.</param>
    ''' <returns>A consistently quoted path.</returns>
    Private Shared Function EscapePath(ByVal path As String) As String

        ' Status: DesignComplete

        ' Return if empty.
        If String.IsNullOrEmpty(path) Then Return String.Empty

        ' Return quoted path.
        Return _Replacer.Replace(path, ReplacementPattern)
    End Function

#End Region
End Class
