' Reads and writes ReasonCode rows by giving EditableBusinessObjectDataLayerBase the SQL text,
' column mappings and record mapper for the ReasonCode table. GetSingle(code) looks up the ID by
' Code through GetReasonCodeId. It returns Nothing when that lookup gives 0, and otherwise loads
' the record by id. Map turns NULL start and end dates into empty Nullable values.
Imports RALVELIX.PosObjects.DataAccess
Imports RALVELIX.Data

Namespace DataAccess
Public Class ReasonCodeDataLayer
    Inherits EditableBusinessObjectDataLayerBase(Of ReasonCode)

    ''' <summary>
    ''' Shared mapping cache, filled on the first GenerateDataMappings call and reused by every
    ''' instance.
    ''' </summary>
    Private Shared m_DataMappings As RALVELIX.Data.DataMappingCollection

#Region " Construction "

    Public Sub New(ByVal connection As Common.DatabaseConnection)
        MyClass.New(connection, True)
    End Sub

    Public Sub New(ByVal connection As Common.DatabaseConnection, ByVal disposeOfConnection As Boolean)
        ' Converts the DatabaseConnection with CreateDbConnection. The single-argument overloads
        ' pass True for disposeOfConnection.
        MyClass.New(connection.CreateDbConnection, disposeOfConnection)
    End Sub

    Public Sub New(ByVal connection As IDbConnection)
        MyClass.New(connection, True)
    End Sub

    Public Sub New(ByVal connection As IDbConnection, ByVal disposeOfConnection As Boolean)
        MyBase.New(connection, disposeOfConnection)
    End Sub

#End Region

#Region " Public Shared Methods "

    Public Shared Function GenerateDataMappings() As RALVELIX.Data.DataMappingCollection
        If m_DataMappings Is Nothing Then
            Dim mappings As New RALVELIX.Data.DataMappingCollection("Id")
            mappings.Add("Code", "[ReasonCode].[Code]", FilterType.Text)
            mappings.Add("Description", "[ReasonCode].[Description]", FilterType.Text)
            mappings.Add("EndDate", "[ReasonCode].[EndDate]", FilterType.DateTime)
            mappings.Add("HqId", "[ReasonCode].[HQID]", FilterType.Number, True)
            mappings.Add("Id", "[ReasonCode].[ID]", FilterType.Number, True)
            mappings.Add("StartDate", "[ReasonCode].[StartDate]", FilterType.DateTime)
            mappings.Add("Type", "[ReasonCode].[Type]", FilterType.Number)
            m_DataMappings = mappings.GetReadOnlyCopy()
        End If
        Return m_DataMappings
    End Function

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Returns the ID of a row whose Code equals the argument, or 0 (Nothing as Integer) when none
    ''' does. It opens the connection only if it was closed, and closes it again only in that case.
    ''' </summary>
    Public Overridable Function GetReasonCodeId(ByVal code As String) As Integer
        Dim wasOpen As Boolean = ConnectionOpen
        If Not wasOpen Then Connection.Open()
        Try
            Using command As IDbCommand = Connection.CreateCommand
                command.CommandText = "SELECT [ID] FROM [ReasonCode] WHERE [Code] = @Code"
                If Not ConnectionType = ConnectionType.OleDb Then command.CommandText = ReplaceSqlServerVariables(command.CommandText)
                AddParameter(command, code, "@Code")
                ' Register transaction
                command.Transaction = Transaction
                ' Nothing here forces codes to be unique. With duplicates, SingleRow reads just
                ' one row, and there is no ORDER BY to choose which.
                Using reader As IDataReader = command.ExecuteReader(CommandBehavior.SingleRow)
                    If reader.Read Then
                        Return CInt(reader("ID"))
                    Else
                        Return Nothing
                    End If
                End Using
            End Using
        Finally
            If Not wasOpen Then Connection.Close()
        End Try
    End Function

    Public Overridable Overloads Function GetSingle(ByVal code As String) As ReasonCode
        ' A null code is looked up as an empty string.
        If code Is Nothing Then code = String.Empty
        Dim id As Integer = GetReasonCodeId(code)
        ' An id of 0 means no match, so no second query is made.
        If id = 0 Then Return Nothing
        Return GetSingle(id)
    End Function

#End Region

#Region " Public Overrides "

    Public Overrides ReadOnly Property DataMappings() As RALVELIX.Data.DataMappingCollection
        Get
            Return GenerateDataMappings()
        End Get
    End Property

#End Region

#Region " Protected Overrides "

    Protected Overrides ReadOnly Property DeleteCommand() As String
        Get
            Return "DELETE FROM [ReasonCode] WHERE [ID] = @ID"
        End Get
    End Property

    ''' <summary>
    ''' Each date is read into a Nullable(Of Date) first, so a NULL column becomes an empty value
    ''' instead of reaching CDate. Example: with StartDate set and EndDate NULL, item.StartDate has
    ''' a value and item.EndDate has none.
    ''' </summary>
    Protected Overrides Function Map(ByVal record As System.Data.IDataRecord) As ReasonCode
        Dim endDate As System.Nullable(Of Date)
        Dim startDate As System.Nullable(Of Date)
        Dim oDate As Object = record("EndDate")
        If Not IsDBNull(oDate) Then
            endDate = CDate(oDate)
        End If
        oDate = record("StartDate")
        If Not IsDBNull(oDate) Then
            startDate = CDate(oDate)
        End If
        Dim item As New ReasonCode(record("HQID"), record("ID"))
        item.Code = record("Code")
        item.Description = record("Description")
        item.EndDate = endDate
        item.StartDate = startDate
        item.Type = record("Type")
        Return item
    End Function

    Protected Overrides ReadOnly Property InsertCommand() As String
        Get
            ' Insert leaves out HQID and ID, and the update statement below uses ID only in its
            ' WHERE clause.
            Return "INSERT INTO [ReasonCode] ([Code], [Description], [EndDate], [StartDate], [Type]) VALUES (@Code, @Description, @EndDate, @StartDate, @Type)"
        End Get
    End Property

    Protected Overrides ReadOnly Property SelectCommand() As String
        Get
            Return "SELECT [ReasonCode].[Code], [ReasonCode].[Description], [ReasonCode].[EndDate], [ReasonCode].[HQID], [ReasonCode].[ID], [ReasonCode].[StartDate], [ReasonCode].[Type] FROM [ReasonCode]"
        End Get
    End Property

    Protected Overrides ReadOnly Property UpdatedCommand() As String
        Get
            Return "UPDATE [ReasonCode] SET [Code] = @Code, [Description] = @Description, [EndDate] = @EndDate, [StartDate] = @StartDate, [Type] = @Type WHERE [ID] = @ID"
        End Get
    End Property

#End Region

End Class
End Namespace
