Imports RALVELIX.Common
Imports System.Text.RegularExpressions

''' <summary>
''' Serves as the base class for all DALs expressed in RalveLix. Implements common code needed for DAL services.
''' </summary>
Public MustInherit Class SqlDataLayerBase
    Inherits DisposableBase

#Region " Public Constants "

    ''' <summary>
    ''' The match pattern to identify SQL Server variables in queries.
    ''' </summary>
    Public Const SqlVariableMatchPattern As String = "@\w+(?<s> )|@\w+(?<s>\))|@\w+(?<s>,)|@\w+$"
    ''' <summary>
    ''' The replacement pattern to replace named variables instead of positional variables.
    ''' </summary>
    Public Const SqlVariableReplacementPattern As String = "?${s}"

#End Region

#Region " Protected Constants "

    Protected Shared ReadOnly SqlServerVariableReplacer As New Regex( _
        SqlVariableMatchPattern, _
        RegexOptions.Singleline Or RegexOptions.IgnoreCase _
        )

#End Region

#Region " Private Members "

    Private ReadOnly _Connection As IDbConnection
    Private ReadOnly _ConnectionType As ConnectionType
    ''' <summary>
    ''' Guards the shared transaction tables below.
    ''' </summary>
    Private Shared ReadOnly _TransactionLock As New Object()
    ''' <summary>
    ''' Shared across every instance in the process, keyed by connection. Nested BeginTransaction calls
    ''' from any data layer on the same connection join the one transaction opened on that connection.
    ''' </summary>
    Private Shared ReadOnly _Transactions As New Dictionary(Of IDbConnection, IDbTransaction)
    ''' <summary>
    ''' Nesting depth per connection. BeginTransaction adds one, and CommitTransaction removes one and
    ''' commits only on reaching zero.
    ''' </summary>
    Private Shared ReadOnly _TransactionLevels As New Dictionary(Of IDbConnection, Int32)

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Creates a new instance of <see cref="SqlDataLayerBase">SqlDataLayerBase</see>.
    ''' </summary>
    ''' <param name="connection">The connection for the current database.</param>
    ''' <param name="disposeOfConnection">Whether or not the class is responsible for disposal of the connection.</param>
    Protected Sub New(ByVal connection As IDbConnection, ByVal disposeOfConnection As Boolean)
        MyBase.New()

        If connection Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("connection", GetType(IDbConnection))

        Me._Connection = connection
        ' Without this flag, the caller keeps ownership of the connection and must dispose of it.
        If disposeOfConnection Then
            Me.AddDisposableItem(connection)   ' Dispose of our connection when we dispose of ourself.
        End If

        ' Compares exact runtime types. Subclasses and wrapper connections become Other, and
        ' AddParameter then sends them unnamed, positional parameters.
        Select Case connection.GetType()
            Case GetType(SqlClient.SqlConnection)
                Me._ConnectionType = Data.ConnectionType.SqlConnection

            Case GetType(OleDb.OleDbConnection)
                Me._ConnectionType = Data.ConnectionType.OleDbConnection

            Case GetType(Odbc.OdbcConnection)
                Me._ConnectionType = Data.ConnectionType.OdbcConnection

            Case Else
                Me._ConnectionType = Data.ConnectionType.Other

        End Select
    End Sub

#End Region

#Region " Protected Methods "

    ''' <summary>
    ''' Adds a given parameter, using the default name.
    ''' </summary>
    ''' <param name="command">The command instance to add.</param>
    ''' <param name="value">The value of the parameter.</param>
    Protected Sub AddParameter(ByVal command As IDbCommand, ByVal value As Object)
        Me.AddParameter(command, value, String.Empty)

    End Sub

    ''' <summary>
    ''' Adds a given parameter with a provided name.
    ''' </summary>
    ''' <param name="command">The command instance to add.</param>
    ''' <param name="value">The value of the parameter.</param>
    ''' <param name="name">The name of the parameter.</param>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1822:MarkMembersAsStatic", _
        Justification:="Desing choice.")> _
    Protected Overridable Sub AddParameter(ByVal command As IDbCommand, ByVal value As Object, ByVal name As String)
        Me.AddParameter(command, value, name, Nothing)

    End Sub

    ''' <summary>
    ''' Adds a given parameter with a provided name.
    ''' </summary>
    ''' <param name="command">The command instance to add.</param>
    ''' <param name="value">The value of the parameter.</param>
    ''' <param name="name">The name of the parameter.</param>
    ''' <param name="parameterType">The type of parameter.</param>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1822:MarkMembersAsStatic", _
        Justification:="Desing choice.")> _
    Protected Overridable Sub AddParameter(ByVal command As IDbCommand, ByVal value As Object, ByVal name As String, ByVal parameterType As DbType?)
        If (command Is Nothing) Then ExceptionHelper.ThrowNullObjectArgumentNullException("command", GetType(IDbCommand))

        If (Me.ConnectionType <> Data.ConnectionType.SqlConnection) Then
            ' All other native providers (OLE, ODBC) use positional parameters,
            '   even when parameters are named.
            name = String.Empty
        End If

        ' DbType is set only when one is given; otherwise the provider infers it from Value. Value
        ' is stored as passed, and Nothing is not converted to DBNull here.
        Dim Parameter As IDbDataParameter = command.CreateParameter()
        If parameterType.HasValue Then
            Parameter.DbType = parameterType.Value
        End If
        Parameter.ParameterName = name
        Parameter.Value = value
        command.Parameters.Add(Parameter)

    End Sub

    ''' <summary>
    ''' Starts a database transaction.
    ''' </summary>
    Protected Sub BeginTransaction()
        Me.BeginTransaction(IsolationLevel.ReadCommitted)

    End Sub

    ''' <summary>
    ''' Starts a database transaction.
    ''' </summary>
    ''' <param name="isolationLevel">Specifies the <see cref="IsolationLevel">transaction isolation level</see> for this transaction.</param>
    Protected Sub BeginTransaction(ByVal isolationLevel As IsolationLevel)
        ' Only the outermost call opens a transaction. Inner calls only raise the level, and their
        ' isolationLevel is ignored. A transaction left behind by a failed save is over once its
        ' connection has closed (Connection is then Nothing), so a new one is begun.
        SyncLock _TransactionLock
            Dim Current As IDbTransaction = Nothing
            If _Transactions.TryGetValue(Me.Connection, Current) AndAlso Current.Connection Is Nothing Then _Transactions.Remove(Me.Connection) : _TransactionLevels.Remove(Me.Connection)
            If Not _Transactions.ContainsKey(Me.Connection) Then _Transactions(Me.Connection) = Me.Connection.BeginTransaction(isolationLevel)
            Dim Level As Int32
            _TransactionLevels.TryGetValue(Me.Connection, Level)
            _TransactionLevels(Me.Connection) = Level + 1
        End SyncLock

    End Sub

    ''' <summary>
    ''' Clears the current transaction information.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1822:MarkMembersAsStatic", _
        Justification:="Done to provide easy access to down-stream clients.")> _
    Protected Sub ClearTransaction()
        ' Disposes only after every begun level has been committed. While levels remain, or when
        ' there is no transaction, it does nothing.
        SyncLock _TransactionLock
            Dim Level As Int32
            _TransactionLevels.TryGetValue(Me.Connection, Level)
            Dim Current As IDbTransaction = Nothing
            If Level > 0 OrElse Not _Transactions.TryGetValue(Me.Connection, Current) OrElse Current Is Nothing Then Exit Sub

            Current.Dispose()
            _Transactions.Remove(Me.Connection)
            _TransactionLevels.Remove(Me.Connection)
        End SyncLock

    End Sub

    ''' <summary>
    ''' Commits the current transaction.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1822:MarkMembersAsStatic", _
        Justification:="Done to provide easy access to down-stream clients.")> _
    Protected Sub CommitTransaction()
        ' For example, two Begin calls give level 2. The first Commit drops it to 1 and commits
        ' nothing; the second drops it to 0 and commits. Extra commits are clamped at zero. The
        ' transaction stays set until ClearTransaction.
        SyncLock _TransactionLock
            Dim Level As Int32
            _TransactionLevels.TryGetValue(Me.Connection, Level)
            Level -= 1
            Dim Current As IDbTransaction = Nothing
            If Level < 0 Then
                _TransactionLevels(Me.Connection) = 0
            Else
                _TransactionLevels(Me.Connection) = Level
                If Level = 0 AndAlso _Transactions.TryGetValue(Me.Connection, Current) AndAlso Current IsNot Nothing Then
                    Current.Commit()
                End If
            End If
        End SyncLock

    End Sub

    ''' <summary>
    ''' Finds the next available ID.
    ''' </summary>
    ''' <param name="tableName">The table name.</param>
    ''' <returns>The next available Id.</returns>
    Public Function FindNextId(ByVal tableName As String) As Int32
        ' Remembers whether the connection was already open, so the Finally block closes it only
        ' if this method opened it.
        Dim Connected As Boolean = Me.ConnectionOpen

        If Not Connected Then Me.Connection.Open()
        Try
            Dim NewId As Int32
            Using Command As IDbCommand = Me.Connection.CreateCommand()
                ' IDENT_CURRENT is specific to SQL Server. Quotes are doubled because the table
                ' name is embedded in a string literal. The command joins the shared transaction
                ' so it can run on a connection that has one pending.
                Command.CommandText = "SELECT ID = IDENT_CURRENT('" & If(tableName, String.Empty).Replace("'", "''") & "')"
                Command.Transaction = Me.Transaction
                Using Reader As IDataReader = Command.ExecuteReader(CommandBehavior.SingleRow)
                    ' When no row is read, NewId stays 0, and the method returns 1.
                    If Reader.Read() Then NewId = CInt(Reader("ID"))
                End Using
            End Using

            ' IDENT_CURRENT reports 1 both for an empty table seeded at 1 and for a table whose
            ' only issued ID is 1. The row count tells these apart: an empty table gives 1,
            ' otherwise 2. Any other value N gives N + 1.
            If (NewId = 1) Then
                Dim RowCount As Int32
                Using Command As IDbCommand = Me.Connection.CreateCommand()
                    ' Closing brackets are doubled so the whole name stays one bracketed
                    ' identifier.
                    Command.CommandText = "SELECT COUNT(*) AS [Count] FROM [" & If(tableName, String.Empty).Replace("]", "]]") & "]"
                    Command.Transaction = Me.Transaction
                    Using Reader As IDataReader = Command.ExecuteReader(CommandBehavior.SingleRow)
                        If Reader.Read() Then RowCount = CInt(Reader("Count"))
                    End Using
                End Using

                If RowCount > 0 Then NewId += 1
            Else
                NewId += 1
            End If

            Return NewId
        Finally
            If Not Connected Then
                Me.Connection.Close()
            End If
        End Try

    End Function

    ''' <summary>
    ''' Replaces the SQL Server variables in the given string variable.
    ''' </summary>
    ''' <param name="input">The string to search for variables.</param>
    ''' <returns>A string without variables; positional variables used instead.</returns>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1822:MarkMembersAsStatic", _
        Justification:="Desing choice.")> _
    Protected Overridable Function ReplaceSqlServerVariables(ByVal input As String) As String
        ' Turns @name variables into ? for providers that bind by position. Parameters must then
        ' be added in the order the variables appear in the text.
        Return SqlServerVariableReplacer.Replace(input, SqlVariableReplacementPattern)
    End Function

#End Region

#Region " Protected Properties "

    ''' <summary>
    ''' The command type.
    ''' </summary>
    Protected Overridable ReadOnly Property CommandType() As CommandType
        Get
            Return System.Data.CommandType.Text
        End Get
    End Property

    ''' <summary>
    ''' The connection for the current database.
    ''' </summary>
    Protected ReadOnly Property Connection() As IDbConnection
        Get
            Return Me._Connection
        End Get
    End Property

    ''' <summary>
    ''' Whether the connection is opened for application use.
    ''' </summary>
    Protected ReadOnly Property ConnectionOpen() As Boolean
        Get
            ' Tests for exact equality, so a combined state such as Open plus Fetching reads as
            ' not open.
            Return (Me.Connection.State = ConnectionState.Open)
        End Get
    End Property

    ''' <summary>
    ''' The connection type, for type-specific logic.
    ''' </summary>
    Protected ReadOnly Property ConnectionType() As ConnectionType
        Get
            Return Me._ConnectionType
        End Get
    End Property

    ''' <summary>
    ''' The current <see cref="IDbTransaction"/> object.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1822:MarkMembersAsStatic", _
        Justification:="Done to provide easy access to down-stream clients.")> _
    Protected ReadOnly Property Transaction() As IDbTransaction
        Get
            ' Nothing when no transaction has been begun, or after ClearTransaction has run.
            SyncLock _TransactionLock
                Dim Current As IDbTransaction = Nothing
                _Transactions.TryGetValue(Me.Connection, Current)
                Return Current
            End SyncLock
        End Get
    End Property

#End Region

End Class
