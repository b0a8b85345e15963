Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports RALVELIX.Common

Namespace ComWrapper

  ''' <summary>
  ''' The cashier check that RmsMethods.AuthenticateCashier reaches by ProgID: it opens a session
  ''' of the host's business rules (QSRules) on the primary store database and logs the cashier
  ''' in there.
  ''' </summary>
  <ProgId("RALVELIX.RmsInterop.ComWrapper.QsRulesWrapper")> _
  Public Class QsRulesWrapper

    ''' <summary>
    ''' Both ProgIDs are created late-bound at run time, so the host's rules library only has to be
    ''' registered on the machine that actually makes the call.
    ''' </summary>
    Private Const SessionProgId As String = "QSRules.SessionClass"
    Private Const ConnectionInfoProgId As String = "QSRules.ConnectionInfo"
    ''' <summary>
    ''' The OLE DB provider is always fixed and is never taken from the primary connection string.
    ''' </summary>
    Private Const DefaultProvider As String = "SQLOLEDB.1"

    ''' <summary>
    ''' The order of steps matters: create both host objects, copy the primary database settings
    ''' into the connection info, open the session's database, log in, then close it again.
    ''' </summary>
    Public Function AuthenticateCashier(ByVal username As String, ByVal password As String) As Boolean
      Dim session As Object
      Dim connectionInfo As Object

      Try
        session = CreateObject(SessionProgId)
        connectionInfo = CreateObject(ConnectionInfoProgId)
      Catch ex As Exception
        ' If either object cannot be created, for example because the library is not registered,
        ' the error becomes a ComWrapperException.
        Throw New ComWrapperException(My.Resources.QsRulesNotAvailableMessage, ex)
      End Try

      ' The connection is created only so its connection string can be read. It is never opened
      ' here and is disposed when the block ends.
      Using primary As IDbConnection = ConnectionManager.PrimaryConnection.CreateDbConnection()
        Dim settings As New SqlConnectionStringBuilder(primary.ConnectionString)
        ' The builder parses the string as a SQL Server connection string, and the integer timeout
        ' is passed as text formatted in the application culture.
        connectionInfo.ConnectTimeout = settings.ConnectTimeout.ToString(My.Application.Culture)
        connectionInfo.DataSource = settings.DataSource
        connectionInfo.InitialCatalog = settings.InitialCatalog
        connectionInfo.Password = settings.Password
        connectionInfo.Provider = DefaultProvider
        connectionInfo.UserID = settings.UserID
      End Using

      ' OpenConnection is outside the Try, so a failure to open skips CloseConnection. Once it is
      ' open, the Finally closes it whether LogIn returns or throws.
      session.Database.OpenConnection(connectionInfo)
      Try
        Return session.LogIn(username, password, False)
      Finally
        session.Database.CloseConnection()
      End Try
    End Function

  End Class

End Namespace
