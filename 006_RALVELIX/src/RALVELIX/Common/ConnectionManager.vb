Imports System.Collections.ObjectModel
Imports System.IO
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary

Namespace RALVELIX.Common
    ''' <summary>
    ''' Keeps this machine's database connections: the primary (store), headquarters and offline
    ''' connections and the named custom ones. They are saved, with their sensitive values
    ''' encrypted, in the RALVELIX common application data folder; until then each fixed
    ''' connection comes from the settings (DatabaseServer, DatabasePort, ...).
    ''' </summary>
    Public NotInheritable Class ConnectionManager

        ''' <summary>
        ''' File name only; ConnectionsFilePath joins it with the common application data folder,
        ''' and Save and ReadConnections open it by this name.
        ''' </summary>
        Private Const ConnectionsFileName As String = "DatabaseConnections.dat"

        ''' <summary>
        ''' Guards Reload and Save; SyncLock is re-entrant, so Save can call EnsureLoaded, and
        ''' EnsureLoaded can call Reload, while already holding it.
        ''' </summary>
        Private Shared ReadOnly SyncRoot As New Object()
        Private Shared _PrimaryConnection As DatabaseConnection
        Private Shared _HeadquartersConnection As DatabaseConnection
        Private Shared _OfflineConnection As DatabaseConnection
        ''' <summary>
        ''' Also the loaded flag: EnsureLoaded treats Nothing as not yet read from the file.
        ''' </summary>
        Private Shared _CustomConnections As CustomConnectionCollection

        Private Sub New()
        End Sub

        ''' <summary>
        ''' The first read of any of these properties loads the file; each returns the shared
        ''' instance, so edits are seen everywhere at once and last until Save writes them or Reload
        ''' replaces them.
        ''' </summary>
        Public Shared ReadOnly Property PrimaryConnection() As DatabaseConnection
            Get
                EnsureLoaded()
                Return _PrimaryConnection
            End Get
        End Property

        Public Shared ReadOnly Property HeadquartersConnection() As DatabaseConnection
            Get
                EnsureLoaded()
                Return _HeadquartersConnection
            End Get
        End Property

        Public Shared ReadOnly Property OfflineConnection() As DatabaseConnection
            Get
                EnsureLoaded()
                Return _OfflineConnection
            End Get
        End Property

        Public Shared ReadOnly Property CustomConnections() As Collection(Of DatabaseConnection)
            Get
                EnsureLoaded()
                Return _CustomConnections
            End Get
        End Property

        ''' <summary>
        ''' The full path of the file that holds the saved connections.
        ''' </summary>
        Public Shared ReadOnly Property ConnectionsFilePath() As String
            Get
                Return Path.Combine(RalvelixApplicationDataDirectory.CommonPath, ConnectionsFileName)
            End Get
        End Property

        ''' <summary>
        ''' Shows the Connection Manager dialog with the given connections; OK validates and
        ''' saves them, Cancel drops the changes.
        ''' </summary>
        Public Shared Function ShowConnectionManager(ByVal owner As IWin32Window, ByVal visibleConnections As DatabaseConnectionTypes) As DialogResult
            Using form As New Forms.ConnectionManagerForm()
                ' Each tab is hidden when its flag is missing from visibleConnections; for example
                ' Primary Or Custom hides the headquarters and offline tabs.
                form.HidePrimaryConnection = (visibleConnections And DatabaseConnectionTypes.Primary) = 0
                form.HideHeadquartersConnection = (visibleConnections And DatabaseConnectionTypes.Headquarters) = 0
                form.HideOfflineConnection = (visibleConnections And DatabaseConnectionTypes.Offline) = 0
                form.HideCustomConnections = (visibleConnections And DatabaseConnectionTypes.Custom) = 0
                ' Mono's tab control leaves the page that becomes selected when the form removes the
                ' hidden tabs invisible; showing it again is harmless elsewhere.
                AddHandler form.Shown, Sub() If form.tcMain.SelectedTab IsNot Nothing Then form.tcMain.SelectedTab.Show()
                Dim result As DialogResult = form.ShowDialog(owner)
                ' Anything but OK reloads from the file, throwing away edits the dialog made to
                ' the shared connection objects.
                If result <> DialogResult.OK Then Reload()
                Return result
            End Using
        End Function

        ''' <summary>
        ''' Drops unsaved changes and reads the saved connections again.
        ''' </summary>
        Public Shared Sub Reload()
            SyncLock SyncRoot
                ' Reload builds new objects instead of resetting the old ones, so references
                ' callers held before now point to detached connections.
                Dim saved As List(Of DatabaseConnection) = ReadConnections()
                _PrimaryConnection = FindOrCreate(saved, ConnectionType.RmsPrimary)
                _HeadquartersConnection = FindOrCreate(saved, ConnectionType.Headquarters)
                _OfflineConnection = FindOrCreate(saved, ConnectionType.Offline)
                ' Custom connections go through CustomConnectionCollection in file order, so a
                ' file with two custom names equal apart from case makes Reload throw
                ' ArgumentException.
                _CustomConnections = New CustomConnectionCollection()
                For Each connection As DatabaseConnection In saved
                    If connection.ConnectionType = ConnectionType.Custom Then _CustomConnections.Add(connection)
                Next
            End SyncLock
        End Sub

        ''' <summary>
        ''' Saves all connections.
        ''' </summary>
        Public Shared Sub Save()
            SyncLock SyncRoot
                EnsureLoaded()
                ' Fixed connections first, then customs in their list order; reading back doesn't
                ' depend on this order because FindOrCreate matches by ConnectionType.
                Dim all As New List(Of DatabaseConnection)
                all.Add(_PrimaryConnection)
                all.Add(_HeadquartersConnection)
                all.Add(_OfflineConnection)
                all.AddRange(_CustomConnections)
                ' FileMode.Create truncates an existing file, so the list written here replaces
                ' everything saved before.
                Using stream As FileStream = RalvelixApplicationDataDirectory.OpenCommonFile(ConnectionsFileName, FileMode.Create, FileAccess.Write, FileShare.None)
                    If stream Is Nothing Then
                        ' A Nothing stream means the file couldn't be opened; an IOException
                        ' naming the full path is raised instead of losing the save silently.
                        Throw New IOException(String.Format(My.Application.Culture, My.Resources.CannotOpenFileException, ConnectionsFilePath))
                    End If
                    Dim formatter As New BinaryFormatter()
                    formatter.Serialize(stream, all)
                End Using
            End SyncLock
        End Sub

        Private Shared Sub EnsureLoaded()
            ' Checked once without the lock so reads after loading don't wait, and again inside it
            ' so a thread that waited doesn't read the file a second time.
            If _CustomConnections Is Nothing Then
                SyncLock SyncRoot
                    If _CustomConnections Is Nothing Then Reload()
                End SyncLock
            End If
        End Sub

        Private Shared Function ReadConnections() As List(Of DatabaseConnection)
            ' No file yet gives an empty list, so FindOrCreate builds every fixed connection from
            ' the settings and there are no custom ones.
            If Not File.Exists(ConnectionsFilePath) Then Return New List(Of DatabaseConnection)
            Try
                Using stream As FileStream = RalvelixApplicationDataDirectory.OpenCommonFile(ConnectionsFileName, FileMode.Open, FileAccess.Read, FileShare.Read)
                    If stream Is Nothing Then Return New List(Of DatabaseConnection)
                    Dim formatter As New BinaryFormatter()
                    ' A file whose content isn't a List(Of DatabaseConnection) raises
                    ' InvalidCastException, which isn't caught here.
                    Return DirectCast(formatter.Deserialize(stream), List(Of DatabaseConnection))
                End Using
            Catch ex As SerializationException
                ' A file that cannot be read back (another machine's keys, a damaged file) leaves
                ' the default connections in place.
                TraceHelper.LogException(ex, RalvelixLogLevel.Warning)
            Catch ex As Security.Cryptography.CryptographicException
                ' Decryption failures are logged as warnings and treated like a missing file.
                TraceHelper.LogException(ex, RalvelixLogLevel.Warning)
            End Try
            Return New List(Of DatabaseConnection)
        End Function

        Private Shared Function FindOrCreate(ByVal saved As List(Of DatabaseConnection), ByVal type As ConnectionType) As DatabaseConnection
            For Each connection As DatabaseConnection In saved
                ' The first saved connection of the requested type wins; any later ones of that
                ' type are ignored.
                If connection.ConnectionType = type Then Return connection
            Next
            Dim created As New DatabaseConnection(type)
            Dim settings As IInternalDatabaseConnection = created
            Select Case type
                Case ConnectionType.RmsPrimary
                    settings.DatabaseName = My.Settings.PrimaryDatabaseName
                Case ConnectionType.Headquarters
                    settings.DatabaseName = My.Settings.HeadquartersDatabaseName
                Case Else
                    ' No offline database is set up by default.
                    Return created
            End Select
            ' Primary and headquarters defaults share one server, port and credentials and differ
            ' only in database name.
            settings.Server = My.Settings.DatabaseServer
            settings.PortNumber = My.Settings.DatabasePort
            settings.UserName = My.Settings.DatabaseUserName
            settings.Password = My.Settings.DatabasePassword
            Return created
        End Function

        ''' <summary>
        ''' The custom connections; each connection is held once, and names are unique.
        ''' </summary>
        Private NotInheritable Class CustomConnectionCollection
            Inherits Collection(Of DatabaseConnection)

            Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As DatabaseConnection)
                If item Is Nothing Then
                    ' Add and Insert both come through InsertItem, so these checks apply to each
                    ' way of adding.
                    ExceptionHelper.ThrowNullObjectArgumentNullException("item", GetType(DatabaseConnection))
                End If
                ' An item that Contains already reports is skipped without error, keeping each
                ' connection in the list once.
                If Me.Contains(item) Then Return
                For Each connection As DatabaseConnection In Me
                    ' Names compare ignoring case, so Store and STORE clash and throw
                    ' ArgumentException.
                    If String.Equals(connection.ConnectionName, item.ConnectionName, StringComparison.OrdinalIgnoreCase) Then
                        Throw New ArgumentException(String.Format(My.Application.Culture, My.Resources.DuplicateConnectionMessage, item.ConnectionName), "item")
                    End If
                Next
                MyBase.InsertItem(index, item)
            End Sub

        End Class

    End Class
End Namespace
