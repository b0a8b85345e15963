Imports System.Data.SqlClient
Imports System.IO
Imports RALVELIX.Common

''' <summary>
''' The store connection as the program builds it (ConnectionManager's default primary connection,
''' a SqlConnection from DatabaseConnection) against the SQL Server stand-in that
''' scripts/start-services runs: plain T-SQL commands with parameters, a transaction, an error.
''' </summary>
<Collection("Machine state")>
Public Class SqlServerStandInTests
    Implements IDisposable

    ''' <summary>
    ''' The user's connections file, kept as raw bytes, or Nothing if there was none; Dispose writes
    ''' it back.
    ''' </summary>
    Private ReadOnly _SavedFile As Byte()

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts with the connections file
    ''' gone and ConnectionManager reloaded to its defaults.
    ''' </summary>
    Public Sub New()
        If File.Exists(ConnectionManager.ConnectionsFilePath) Then
            _SavedFile = File.ReadAllBytes(ConnectionManager.ConnectionsFilePath)
            File.Delete(ConnectionManager.ConnectionsFilePath)
        End If
        ' Reload must follow the delete; otherwise the connections already read from the file
        ' would stay in memory.
        ConnectionManager.Reload()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Only a file that existed is written back, and the second Reload brings its connections
        ' back into memory.
        If _SavedFile IsNot Nothing Then File.WriteAllBytes(ConnectionManager.ConnectionsFilePath, _SavedFile)
        ConnectionManager.Reload()
    End Sub

    Private Shared Function CountCashiers(connection As IDbConnection, transaction As IDbTransaction, number As String) As Integer
        Using command As IDbCommand = connection.CreateCommand()
            ' A command on a connection with a pending transaction must be enlisted in it, or
            ' SqlClient refuses to run it; the caller passes Nothing once the transaction is
            ' rolled back.
            command.Transaction = transaction
            command.CommandText = "SELECT COUNT(*) FROM [dbo].[Cashier] WHERE [Number] = @Number"
            command.Parameters.Add(New SqlParameter("@Number", number))
            Return CInt(command.ExecuteScalar())
        End Using
    End Function

    <Fact>
    Public Sub ParameterisedInsertIsSeenInItsTransactionAndGoneAfterRollback()
        Using connection As IDbConnection = ConnectionManager.PrimaryConnection.CreateDbConnection()
            connection.Open()
            Using transaction As IDbTransaction = connection.BeginTransaction()
                Using command As IDbCommand = connection.CreateCommand()
                    command.Transaction = transaction
                    ' Two statements run in one batch; the INSERT returns no result set, so
                    ' ExecuteScalar gives the first cell of the SELECT, the new row's identity.
                    command.CommandText = "INSERT INTO [dbo].[Cashier] ([Number], [Name], [FloorLimit], [LastUpdated]) VALUES (@Number, @Name, @FloorLimit, GETDATE())" & vbCrLf & vbCrLf & "SELECT CONVERT(Int, SCOPE_IDENTITY())"
                    command.Parameters.Add(New SqlParameter("@Number", "T006"))
                    ' The apostrophe goes in as a parameter value, so it needs no escaping in the
                    ' SQL text.
                    command.Parameters.Add(New SqlParameter("@Name", "Stand-in O'Test"))
                    command.Parameters.Add(New SqlParameter("@FloorLimit", 12.5D))
                    Dim id As Integer = CInt(command.ExecuteScalar())
                    Assert.True(id > 0)
                End Using
                ' The row counts 1 inside its transaction and 0 on the same connection after the
                ' rollback, which shows the insert was undone.
                Assert.Equal(1, CountCashiers(connection, transaction, "T006"))
                transaction.Rollback()
            End Using
            Assert.Equal(0, CountCashiers(connection, Nothing, "T006"))
        End Using
    End Sub

    <Fact>
    Public Sub BadStatementRaisesSqlExceptionAndTheConnectionGoesOn()
        Using connection As IDbConnection = ConnectionManager.PrimaryConnection.CreateDbConnection()
            connection.Open()
            Using command As IDbCommand = connection.CreateCommand()
                command.CommandText = "SELECT [NoSuchColumn] FROM [dbo].[Cashier]"
                Dim fault As SqlException = Assert.Throws(Of SqlException)(Sub() command.ExecuteScalar())
                ' 207 is SQL Server's error number for an invalid column name.
                Assert.Equal(207, fault.Number)
                command.CommandText = "SELECT 1 + 1"
                ' Running a new statement on the same command and connection shows the error did
                ' not close the connection.
                Assert.Equal(2, command.ExecuteScalar())
            End Using
        End Using
    End Sub
End Class
