' Stand-in for the host's business rules (QSRules): the session's database connection and its
' cashier check. It connects to the store database (SQL Server protocol) with the settings of a
' ConnectionInfo and looks the cashier up in the Cashier table.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Namespace QSRules

  ''' <summary>
  ''' Where the session's database is.
  ''' </summary>
  <ProgId("QSRules.ConnectionInfo")> _
  Public Class ConnectionInfo
    Public Property ConnectTimeout As String
    Public Property DataSource As String
    Public Property InitialCatalog As String
    Public Property Password As String
    Public Property Provider As String
    Public Property UserID As String
  End Class

  Public Class Database

    Private _ConnectionString As String

    ''' <summary>
    ''' Connects to the database that connectionInfo names; the connection is tried at once.
    ''' </summary>
    Public Sub OpenConnection(ByVal connectionInfo As Object)
      Dim builder As New SqlConnectionStringBuilder()
      builder.DataSource = connectionInfo.DataSource
      builder.InitialCatalog = connectionInfo.InitialCatalog
      builder.UserID = connectionInfo.UserID
      builder.Password = connectionInfo.Password
      If Not String.IsNullOrEmpty(connectionInfo.ConnectTimeout) Then builder.ConnectTimeout = CInt(connectionInfo.ConnectTimeout)
      Using connection As New SqlConnection(builder.ConnectionString)
        connection.Open()
      End Using
      _ConnectionString = builder.ConnectionString
    End Sub

    Public Sub CloseConnection()
      _ConnectionString = Nothing
    End Sub

    ''' <summary>
    ''' True while the session is connected to its (primary) store database.
    ''' </summary>
    Public ReadOnly Property ConnectionIsPrimary As Boolean
      Get
        Return _ConnectionString IsNot Nothing
      End Get
    End Property

    ''' <summary>
    ''' The cashier with this number and password, or Nothing; Nothing too when not connected.
    ''' </summary>
    Friend Function FindCashier(ByVal number As String, ByVal password As String) As Cashier
      If _ConnectionString Is Nothing Then Return Nothing
      Using connection As New SqlConnection(_ConnectionString)
        connection.Open()
        Using command As New SqlCommand("SELECT ID, Number, Name FROM Cashier WHERE Number = @Number AND Password = @Password", connection)
          command.Parameters.AddWithValue("@Number", If(number, String.Empty))
          command.Parameters.AddWithValue("@Password", If(password, String.Empty))
          Using reader As SqlDataReader = command.ExecuteReader()
            If Not reader.Read() Then Return Nothing
            Return New Cashier With {.ID = reader.GetInt32(0), .Number = reader.GetString(1), .Name = reader.GetString(2)}
          End Using
        End Using
      End Using
    End Function

  End Class

End Namespace
