Imports RALVELIX.Common

''' <summary>Plain SQL against the store database, for setting up and checking a test's rows.</summary>
Partial Friend NotInheritable Class StoreDatabase

    ''' <summary>
    ''' Returns an open connection; the caller must dispose it.
    ''' </summary>
    Public Shared Function Connect() As IDbConnection
        Dim connection As IDbConnection = ConnectionManager.PrimaryConnection.CreateDbConnection()
        connection.Open()
        Return connection
    End Function

    Public Shared Function Execute(ByVal sql As String, ParamArray values() As Object) As Object
        Using connection As IDbConnection = Connect(), command As IDbCommand = connection.CreateCommand()
            command.CommandText = sql
            For index As Integer = 0 To values.Length - 1
                Dim parameter As IDbDataParameter = command.CreateParameter()
                parameter.ParameterName = "@p" & index
                parameter.Value = If(values(index), DBNull.Value)
                command.Parameters.Add(parameter)
            Next
            Return command.ExecuteScalar()
        End Using
    End Function

End Class
