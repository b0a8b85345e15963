' Holds the settings for one SQL Server connection and turns them into a SqlConnection through
' CreateDbConnection, whose string comes from GenerateConnectionString. String settings start
' empty, and port and timeout start at DefaultPort and DefaultTimeout. Each interface-bound setter
' stores its value and then raises PropertyChanged. The class is binary-serializable: database
' name, password, server and username pass through RalvelixCrypt.Encrypt just before serialization
' and through RalvelixCrypt.Decrypt just after deserialization. PropertyChanged subscribers are
' split across two delegate fields, so only handlers that pass the serializable test are written
' out with the object.
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient
Imports System.Diagnostics.CodeAnalysis
Imports System.Runtime.CompilerServices
Imports System.Runtime.Serialization
Imports System.Text.RegularExpressions

Namespace RALVELIX.Common
    <Serializable()> _
    Partial Public Class DatabaseConnection
        Implements IExportableConnection
        Implements IInternalDatabaseConnection
        Implements INotifyPropertyChanged

#Region " ItemManager Methods "

        ''' <summary>
        '''     The name of the connection.
        ''' </summary>
        Private m_ConnectionName As String

        ''' <summary>
        '''     The connection type.
        ''' </summary>
        Private m_ConnectionType As ConnectionType

        ''' <summary>
        '''     The database name.
        ''' </summary>
        Private m_DatabaseName As String
        ''' <summary>
        '''     The database password.
        ''' </summary>
        Private m_DatabasePassword As String
        ''' <summary>
        '''     The database port.
        ''' </summary>
        Private m_DatabasePort As Integer
        ''' <summary>
        '''     The database server.
        ''' </summary>
        Private m_DatabaseServer As String
        ''' <summary>
        '''     The database timeout.
        ''' </summary>
        Private m_DatabaseTimeout As Integer
        ''' <summary>
        '''     The database username.
        ''' </summary>
        Private m_DatabaseUsername As String

        ''' <summary>
        ''' Backs UseIntegratedSecurity. The constructor does not assign it, so it starts False, and
        ''' it is not passed through RalvelixCrypt during serialization.
        ''' </summary>
        Private m_DatabaseUseSSPI As Boolean

        ''' <summary>
        ''' Holds handlers that fail the test in AddHandler. NonSerialized keeps the formatter from
        ''' walking into their target objects, so these subscriptions are Nothing on a deserialized
        ''' copy.
        ''' </summary>
        <NonSerialized()> _
        Private m_NonSerializableHandlers As PropertyChangedEventHandler

        ''' <summary>
        ''' Holds handlers whose method is public and whose declaring type is serializable, or whose
        ''' method is static. This field is serialized with the object, so these subscriptions
        ''' travel with it.
        ''' </summary>
        Private m_SerializableHandlers As PropertyChangedEventHandler

        ''' <summary>
        '''     Occurs when a property value changes.
        ''' </summary>
        Public Custom Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
            AddHandler(ByVal value As PropertyChangedEventHandler)
                ' RemoveHandler repeats this exact test. It depends only on the delegate's method,
                ' so a handler is always looked for in the same list it was added to.
                If value.Method.IsPublic AndAlso _
                  (value.Method.DeclaringType.IsSerializable OrElse value.Method.IsStatic) Then
                    Me.m_SerializableHandlers = DirectCast([Delegate].Combine(Me.m_SerializableHandlers, value), PropertyChangedEventHandler)
                Else
                    Me.m_NonSerializableHandlers = DirectCast([Delegate].Combine(Me.m_NonSerializableHandlers, value), PropertyChangedEventHandler)
                End If
            End AddHandler

            RemoveHandler(ByVal value As PropertyChangedEventHandler)
                If value.Method.IsPublic AndAlso _
                  (value.Method.DeclaringType.IsSerializable OrElse value.Method.IsStatic) Then
                    Me.m_SerializableHandlers = DirectCast([Delegate].Remove(Me.m_SerializableHandlers, value), PropertyChangedEventHandler)
                Else
                    Me.m_NonSerializableHandlers = DirectCast([Delegate].Remove(Me.m_NonSerializableHandlers, value), PropertyChangedEventHandler)
                End If
            End RemoveHandler

            RaiseEvent(ByVal sender As Object, ByVal e As PropertyChangedEventArgs)
                ' Non-serializable subscribers run before serializable ones. An exception from any
                ' handler propagates out and skips every handler after it, including the whole
                ' second list.
                If Me.m_NonSerializableHandlers IsNot Nothing Then
                    Me.m_NonSerializableHandlers.Invoke(sender, e)
                End If
                If Me.m_SerializableHandlers IsNot Nothing Then
                    Me.m_SerializableHandlers.Invoke(sender, e)
                End If
            End RaiseEvent
        End Event

        ''' <summary>
        '''     Creates a new <see cref="DatabaseConnection" /> connection string
        '''     with a specific <see cref="ConnectionType" />.
        ''' </summary>
        ''' <param name="connectionType">The type of the connection.</param>
        Friend Sub New(ByVal connectionType As ConnectionType)

            ' All strings start empty rather than Nothing, so a freshly created instance reports
            ' IsDefined as False.
            Me.m_ConnectionName = String.Empty

            Me.m_ConnectionType = connectionType
            Me.m_DatabaseName = String.Empty
            Me.m_DatabasePassword = String.Empty
            ' Port 1433 and timeout 15 come from the Constants region. m_DatabaseUseSSPI is left
            ' at its default of False.
            Me.m_DatabasePort = DefaultPort
            Me.m_DatabaseServer = String.Empty
            Me.m_DatabaseTimeout = DefaultTimeout
            Me.m_DatabaseUsername = String.Empty

        End Sub

        ''' <summary>
        '''     Generates a <see cref="SqlConnection" /> from the connection string
        '''     properties in the <see cref="DatabaseConnection" /> class.
        ''' </summary>
        ''' <returns>A <see cref="SqlConnection" />.</returns>
        Public Function CreateDbConnection() As IDbConnection
            ' New SqlConnection does not open the connection. The caller owns the returned object
            ' and must dispose it, as TestConnection does with Using.
            Return New SqlConnection(GenerateConnectionString())
        End Function

        ''' <summary>
        '''     Generates a database connection.
        ''' </summary>
        ''' <returns>A <see cref="SqlConnection" />.</returns>
        <SuppressMessage("Microsoft.Design", _
                         "CA1024:UsePropertiesWhereAppropriate", _
                         Justification:="Design choice.")> _
        <EditorBrowsable(EditorBrowsableState.Never)> _
        <Obsolete("Please use the CreateDbConnection method instead.")> _
        Public Function GetSqlConnection() As IDbConnection
            ' Hidden from editors by EditorBrowsable and marked Obsolete; it forwards to
            ' CreateDbConnection with no change.
            Return CreateDbConnection()
        End Function

        ''' <summary>
        '''     Decrypts the stored values after deserialization.
        ''' </summary>
        ''' <param name="context">The streaming context.</param>
        <SuppressMessage("Microsoft.Usage", _
                         "CA1801:ReviewUnusedParameters", _
                         MessageId:="context", _
                         Justification:="Needed to match OnDeserialzed Conditions.")> _
        <OnDeserialized()> _
        Private Overloads Sub OnDeserialized( _
            ByVal context As StreamingContext)

            ' Runs after the formatter has filled the fields. It applies Decrypt to the same four
            ' fields that OnSerializing passed through Encrypt. Port, timeout, the SSPI flag and
            ' the connection name were never transformed, so they get no step here.
            Me.m_DatabaseName = RalvelixCrypt.Decrypt(Me.m_DatabaseName)
            Me.m_DatabasePassword = RalvelixCrypt.Decrypt(Me.m_DatabasePassword)
            Me.m_DatabaseServer = RalvelixCrypt.Decrypt(Me.m_DatabaseServer)
            Me.m_DatabaseUsername = RalvelixCrypt.Decrypt(Me.m_DatabaseUsername)

        End Sub

        <OnSerializing()> _
        <SuppressMessage("Microsoft.Usage", _
                         "CA1801:ReviewUnusedParameters", _
                         MessageId:="context", _
                         Justification:="Needed to match OnSerialzing Conditions.")> _
        Private Overloads Sub OnSerializing( _
                    ByVal context As StreamingContext)

            ' The fields are overwritten in place, so the formatter writes the Encrypt output.
            ' Each call touches only its own field, so their order does not matter.
            Me.m_DatabaseName = RalvelixCrypt.Encrypt(Me.m_DatabaseName)
            Me.m_DatabasePassword = RalvelixCrypt.Encrypt(Me.m_DatabasePassword)
            Me.m_DatabaseServer = RalvelixCrypt.Encrypt(Me.m_DatabaseServer)
            Me.m_DatabaseUsername = RalvelixCrypt.Encrypt(Me.m_DatabaseUsername)

        End Sub

        ''' <summary>
        '''     Parses a timeout value.
        ''' </summary>
        ''' <param name="text">The text to parse.</param>
        ''' <returns>The timeout, or -1 when the text is not a valid timeout.</returns>
        Public Shared Function ParseTimeout(ByVal text As String) As Integer

            ' Null or empty text returns -1, the same sentinel used for every other invalid input.
            If String.IsNullOrEmpty(text) Then
                Return -1
            End If

            Dim success As Boolean
            Dim resultValue As Integer

            ' TryParse uses the current culture and accepts surrounding whitespace and a leading
            ' sign. So " 30 " gives 30, while "-5" parses and is then rejected by the range check
            ' below.
            success = Integer.TryParse(text, resultValue)

            ' The range is 1 to 999999999 inclusive. "0" gives -1, "1" gives 1, "999999999" is
            ' accepted and "1000000000" gives -1. Text beyond the Integer range fails TryParse and
            ' also gives -1.
            If Not success _
              OrElse resultValue < DatabaseConnection.MinTimeout _
              OrElse resultValue > DatabaseConnection.MaxTimeout Then
                Return -1
            Else
                Return resultValue
            End If

        End Function

        ''' <summary>
        ''' The sender is always this instance. Listeners must match the exact strings the setters
        ''' pass, for example "Username" from UserName and "InternalConnectionName" from the name
        ''' setter.
        ''' </summary>
        Private Sub RaisePropertyChangedEvent(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub

        ''' <summary>
        '''     Opens and closes the connection.
        ''' </summary>
        ''' <returns>True when the connection could be opened.</returns>
        Public Function TestConnection() As Boolean Implements IInternalDatabaseConnection.TestConnection

            ' If Open throws, the exception leaves this method after Using has disposed the
            ' connection, so the method never returns False and callers must catch to detect
            ' failure. On success the connection is disposed at once, so nothing stays open.
            Using sql As IDbConnection = Me.CreateDbConnection()
                sql.Open()
            End Using
            Return True

        End Function

#End Region

#Region " Public Interface Properties "

        ''' <summary>
        '''     The name of the connection.
        ''' </summary>
        Public ReadOnly Property ConnectionName() As String _
            Implements IExportableConnection.ConnectionName
            Get
                ' Reads through InternalConnectionName, so fixed connection types report their
                ' resource name instead of m_ConnectionName.
                Return Me.InternalConnectionName
            End Get
        End Property

        ''' <summary>
        '''     The connection type.
        ''' </summary>
        Public ReadOnly Property ConnectionType() As ConnectionType Implements IExportableConnection.ConnectionType
            Get
                Return Me.m_ConnectionType
            End Get
        End Property

        ''' <summary>
        '''     The database name.
        ''' </summary>
        Private Property DatabaseName() As String Implements IInternalDatabaseConnection.DatabaseName
            Get
                Return Me.m_DatabaseName
            End Get
            Set(ByVal value As String)
                ' Every setter stores the value first and raises second, so a handler that reads
                ' the property sees the new value. The event fires even when the new value equals
                ' the old one.
                Me.m_DatabaseName = value
                Me.RaisePropertyChangedEvent("DatabaseName")
            End Set
        End Property

        ''' <summary>
        '''     The connection string.
        ''' </summary>
        Private ReadOnly Property ConnectionString() As String Implements IExportableConnection.ConnectionString
            Get
                ' Calls GenerateConnectionString on every read instead of keeping a string in this
                ' class.
                Return GenerateConnectionString()
            End Get
        End Property

        ''' <summary>
        '''     The connection name.
        ''' </summary>
        ''' <exception cref="NotSupportedException">
        '''     The connection is not the custom connection.
        ''' </exception>
        Private Property InternalConnectionName() As String Implements IInternalDatabaseConnection.ConnectionName
            Get
                ' Headquarters, Offline and RmsPrimary always report their name from resources,
                ' whatever m_ConnectionName holds. Custom and any other type fall through to the
                ' stored field.
                Select Case Me.ConnectionType
                    Case Common.ConnectionType.Headquarters
                        Return My.Resources.HeadquartersConnectionName

                    Case ConnectionType.Offline
                        Return My.Resources.OfflineConnectionName

                    Case ConnectionType.RmsPrimary
                        Return My.Resources.RmsPrimaryConnectionName

                    Case Else
                        Return Me.m_ConnectionName
                End Select
            End Get
            Set(ByVal value As String)
                ' Only Custom connections can be renamed. ThrowNotSupportedException always
                ' throws, so for any other type the assignment and the event below never run.
                If Me.ConnectionType <> Common.ConnectionType.Custom Then
                    ExceptionHelper.ThrowNotSupportedException(My.Resources.NotCustomConnectionNameChangeMessage)
                End If

                Me.m_ConnectionName = value
                Me.RaisePropertyChangedEvent("InternalConnectionName")
            End Set
        End Property

        ''' <summary>
        '''     If the connection is defined.
        ''' </summary>
        Public ReadOnly Property IsDefined() As Boolean
            Get
                ' Defined depends only on a non-empty server. Database, credentials and port are
                ' not checked, so a server with no database name still counts as defined.
                If String.IsNullOrEmpty(Me.Server) Then Return False
                Return True
            End Get
        End Property

        ''' <summary>
        '''     The database password.
        ''' </summary>
        Private Property Password() As String Implements IInternalDatabaseConnection.Password
            Get
                Return Me.m_DatabasePassword
            End Get
            Set(ByVal value As String)
                ' The event carries only the name "Password"; the value itself is not placed in
                ' the event arguments.
                Me.m_DatabasePassword = value
                Me.RaisePropertyChangedEvent("Password")
            End Set
        End Property

        ''' <summary>
        '''     The database port.
        ''' </summary>
        Private Property PortNumber() As Integer Implements IInternalDatabaseConnection.PortNumber
            Get
                Return Me.m_DatabasePort
            End Get
            Set(ByVal value As Integer)
                ' The value is stored as given; this setter does not apply MinPort or MaxPort.
                Me.m_DatabasePort = value
                Me.RaisePropertyChangedEvent("PortNumber")
            End Set
        End Property

        ''' <summary>
        '''     The database server.
        ''' </summary>
        Private Property Server() As String Implements IInternalDatabaseConnection.Server
            Get
                Return Me.m_DatabaseServer
            End Get
            Set(ByVal value As String)
                Me.m_DatabaseServer = value
                Me.RaisePropertyChangedEvent("Server")
            End Set
        End Property

        ''' <summary>
        '''     The database timeout.
        ''' </summary>
        Private Property Timeout() As Integer Implements IInternalDatabaseConnection.Timeout
            Get
                Return Me.m_DatabaseTimeout
            End Get
            Set(ByVal value As Integer)
                ' The value is stored as given. ParseTimeout is the member that applies MinTimeout
                ' and MaxTimeout, and this setter does not call it.
                Me.m_DatabaseTimeout = value
                Me.RaisePropertyChangedEvent("Timeout")
            End Set
        End Property

        ''' <summary>
        '''     The database username.
        ''' </summary>
        Private Property UserName() As String Implements IInternalDatabaseConnection.UserName
            Get
                Return Me.m_DatabaseUsername
            End Get
            Set(ByVal value As String)
                Me.m_DatabaseUsername = value
                Me.RaisePropertyChangedEvent("Username")
            End Set
        End Property

        ''' <summary>
        ''' Private like the other settings, so callers can reach it only through
        ''' IInternalDatabaseConnection.
        ''' </summary>
        Private Property UseIntegratedSecurity() As Boolean Implements IInternalDatabaseConnection.UseIntegratedSecurity
            Get
                Return Me.m_DatabaseUseSSPI
            End Get
            Set(ByVal value As Boolean)
                Me.m_DatabaseUseSSPI = value
                Me.RaisePropertyChangedEvent("UseIntegratedSecurity")
            End Set
        End Property

#End Region

#Region "Constants"

        ''' <summary>
        '''     The default port.
        ''' </summary>
        Public Const DefaultPort As Integer = 1433

        ''' <summary>
        '''     The default timeout.
        ''' </summary>
        Public Const DefaultTimeout As Integer = 15

        ''' <summary>
        '''     The text to represent a local database.
        ''' </summary>
        Friend Const Local As String = "local"

        ''' <summary>
        '''     The text required to set the server to local host.
        ''' </summary>
        Friend Const ValidLocal As String = "(local)"

        ''' <summary>
        '''     The max port number.
        ''' </summary>
        Public Const MaxPort As Integer = 65535

        ''' <summary>
        '''     The max timeout.
        ''' </summary>
        Public Const MaxTimeout As Integer = 999999999

        ''' <summary>
        '''     The min port number.
        ''' </summary>
        Public Const MinPort As Integer = 0

        ''' <summary>
        '''     The min timeout.
        ''' </summary>
        Public Const MinTimeout As Integer = 1

#End Region
    End Class
End Namespace
