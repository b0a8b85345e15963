Imports System.Reflection

Namespace RALVELIX.Common
    ''' <summary>
    ''' Name, code, version and data locations of a RALVELIX application; the executing one is
    ''' the program (entry assembly) that started this process.
    ''' </summary>
    Public Class RalvelixApplicationInfo

        Private ReadOnly _Name As String
        Private ReadOnly _ApplicationCode As String
        Private ReadOnly _Version As Version

        Public Sub New(ByVal name As String, ByVal applicationCode As String, ByVal version As Version)
            _Name = name
            _ApplicationCode = applicationCode
            _Version = version
        End Sub

        ''' <summary>
        ''' Describes the program that started this process: its title (or assembly name), its
        ''' assembly name as the application code, and its version. Nothing when there is no
        ''' such program, as in a designer.
        ''' </summary>
        Public Shared ReadOnly Property ExecutingApplicationInfo() As RalvelixApplicationInfo
            Get
                Dim entry As Assembly = Assembly.GetEntryAssembly()
                If entry Is Nothing Then Return Nothing
                Dim assemblyName As AssemblyName = entry.GetName()
                Dim title As AssemblyTitleAttribute = DirectCast(Attribute.GetCustomAttribute(entry, GetType(AssemblyTitleAttribute)), AssemblyTitleAttribute)
                Dim name As String = assemblyName.Name
                If title IsNot Nothing AndAlso Not String.IsNullOrEmpty(title.Title) Then name = title.Title
                Return New RalvelixApplicationInfo(name, assemblyName.Name, assemblyName.Version)
            End Get
        End Property

        Public ReadOnly Property Name() As String
            Get
                Return _Name
            End Get
        End Property

        Public ReadOnly Property ApplicationCode() As String
            Get
                Return _ApplicationCode
            End Get
        End Property

        Public ReadOnly Property Version() As Version
            Get
                Return _Version
            End Get
        End Property

        ''' <summary>
        ''' The folder of this application's files under the RALVELIX application data folder.
        ''' </summary>
        Public ReadOnly Property CommonFilesLocation() As String
            Get
                If String.IsNullOrEmpty(Me.Name) Then
                    ExceptionHelper.ThrowInvalidOperationException(My.Resources.GetLocationInvalidOperationExceptionMessage)
                End If
                Return IO.Path.Combine(RalvelixApplicationDataDirectory.Path, Me.Name)
            End Get
        End Property

        ''' <summary>
        ''' The log file that <see cref="TraceHelper" /> writes for this application.
        ''' </summary>
        Public ReadOnly Property LogFileLocation() As String
            Get
                Return IO.Path.Combine(Me.CommonFilesLocation, Me.Name & ".log")
            End Get
        End Property

    End Class
End Namespace
