Imports System.Data.Common

Namespace RALVELIX.Common
    ''' <summary>
    ''' The store's name, phone number and database server version, read from the store database.
    ''' </summary>
    Public Class RmsInfo

        ''' <summary>
        ''' Set only by ReadRmsInfo right after construction, so values never change once an
        ''' instance is returned.
        ''' </summary>
        Private _ContactNumber As String
        Private _StoreName As String
        Private _Version As String

        ''' <summary>
        ''' Private, so instances come only from GetPrimaryConnectionRmsInfo.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Reads the store information through <see cref="ConnectionManager.PrimaryConnection" />;
        ''' Nothing when that connection is not defined, the database cannot be read or the store
        ''' has no configuration row.
        ''' </summary>
        Public Shared Function GetPrimaryConnectionRmsInfo() As RmsInfo
            Dim connection As DatabaseConnection = ConnectionManager.PrimaryConnection
            ' Both checks happen before any database access, so an unset connection costs nothing
            ' and is not logged.
            If connection Is Nothing OrElse Not connection.IsDefined Then Return Nothing

            Try
                Return ReadRmsInfo(connection)
            Catch ex As DbException
                TraceHelper.LogException(ex, RalvelixLogLevel.Warning)
                Return Nothing
            End Try
        End Function

        Private Shared Function ReadRmsInfo(ByVal connection As DatabaseConnection) As RmsInfo
            ' The nested Using blocks close reader, command and connection on every return,
            ' including the early Nothing when the table is empty.
            Using db As IDbConnection = connection.CreateDbConnection()
                db.Open()
                Using command As IDbCommand = db.CreateCommand()
                    ' Only the first row is read, even if Configuration holds several.
                    command.CommandText = "SELECT StoreName, StorePhone FROM Configuration"
                    Using reader As IDataReader = command.ExecuteReader()
                        If Not reader.Read() Then Return Nothing
                        Dim info As New RmsInfo()
                        ' NULL columns become empty strings, so StoreName and ContactNumber are
                        ' never Nothing in a returned instance.
                        info._StoreName = If(reader.IsDBNull(0), String.Empty, reader.GetString(0))
                        info._ContactNumber = If(reader.IsDBNull(1), String.Empty, reader.GetString(1))
                        ' ServerVersion exists only on DbConnection; if the provider's connection
                        ' is not one, Version stays Nothing.
                        Dim dbConnection As DbConnection = TryCast(db, DbConnection)
                        ' Read while the connection is still open, which ServerVersion requires.
                        If dbConnection IsNot Nothing Then info._Version = dbConnection.ServerVersion
                        Return info
                    End Using
                End Using
            End Using
        End Function

        Public ReadOnly Property ContactNumber() As String
            Get
                Return _ContactNumber
            End Get
        End Property

        Public ReadOnly Property StoreName() As String
            Get
                Return _StoreName
            End Get
        End Property

        Public ReadOnly Property Version() As String
            Get
                Return _Version
            End Get
        End Property

    End Class
End Namespace
