' Reads and writes SalesRep rows by giving EditableBusinessObjectDataLayerBase the SQL text,
' column mappings and record mapper for the SalesRep table. Reps are found by their Number text
' through GetSalesRepId. GetSingle(number) turns a 0 result into Nothing before loading the rep by
' id. LastUpdated is read into the object but never written from it; updates stamp it with the
' database's GETDATE().
Imports RALVELIX.PosObjects.DataAccess
Imports RALVELIX.Data

Namespace DataAccess
Public Class SalesRepDataLayer
    Inherits EditableBusinessObjectDataLayerBase(Of SalesRep)

    ''' <summary>
    ''' Shared mapping cache, filled on the first call and used by every instance.
    ''' </summary>
    Private Shared m_DataMappings As RALVELIX.Data.DataMappingCollection

#Region " Construction "

    Public Sub New(ByVal connection As Common.DatabaseConnection)
        MyClass.New(connection, True)
    End Sub

    Public Sub New(ByVal connection As Common.DatabaseConnection, ByVal disposeOfConnection As Boolean)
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
            mappings.Add("EmailAddress", "[SalesRep].[EmailAddress]", FilterType.Text)
            mappings.Add("FixedRate", "[SalesRep].[FixedRate]", FilterType.Number)
            mappings.Add("HqId", "[SalesRep].[HQID]", FilterType.Number, True)
            mappings.Add("Id", "[SalesRep].[ID]", FilterType.Number, True)
            mappings.Add("LastUpdated", "[SalesRep].[LastUpdated]", FilterType.DateTime, True)
            mappings.Add("Name", "[SalesRep].[Name]", FilterType.Text)
            mappings.Add("Number", "[SalesRep].[Number]", FilterType.Text)
            mappings.Add("PercentOfProfit", "[SalesRep].[PercentOfProfit]", FilterType.Number)
            mappings.Add("PercentOfSale", "[SalesRep].[PercentOfSale]", FilterType.Number)
            mappings.Add("StoreId", "[SalesRep].[StoreID]", FilterType.Number)
            ' The PhoneNumber key maps to the [Telephone] column, and the insert and update
            ' parameters use @PhoneNumber to match the key.
            mappings.Add("PhoneNumber", "[SalesRep].[Telephone]", FilterType.Text)
            m_DataMappings = mappings.GetReadOnlyCopy()
        End If
        Return m_DataMappings
    End Function

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Looks up the ID by the rep's Number column and returns 0 when no row matches. A connection
    ''' that was already open is left open afterwards.
    ''' </summary>
    Public Overridable Function GetSalesRepId(ByVal salesRepNumber As String) As Integer
        Dim wasOpen As Boolean = ConnectionOpen
        If Not wasOpen Then Connection.Open()
        Try
            Using command As IDbCommand = Connection.CreateCommand
                command.CommandText = "SELECT [ID] FROM [SalesRep] WHERE [Number] = @Number"
                If Not ConnectionType = ConnectionType.OleDb Then command.CommandText = ReplaceSqlServerVariables(command.CommandText)
                AddParameter(command, salesRepNumber, "@Number")
                ' Register transaction
                command.Transaction = Transaction
                ' If several reps share a number, only one row is read, and the query does not
                ' order them.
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

    Public Overridable Overloads Function GetSingle(ByVal salesRepNumber As String) As SalesRep
        ' A null number is looked up as an empty string.
        If salesRepNumber Is Nothing Then salesRepNumber = String.Empty
        Dim id As Integer = GetSalesRepId(salesRepNumber)
        ' An id of 0 means not found, so Nothing is returned without loading.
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
            Return "DELETE FROM [SalesRep] WHERE [ID] = @ID"
        End Get
    End Property

    Protected Overrides Function Map(ByVal record As System.Data.IDataRecord) As SalesRep
        ' HQID, ID, LastUpdated and StoreID are passed to the constructor. The other columns are
        ' set as properties with explicit conversions: FixedRate to Decimal, the two percentages
        ' to Double, and the text columns to String.
        Dim rep As New SalesRep(CInt(record("HQID")), CInt(record("ID")), CDate(record("LastUpdated")), CInt(record("StoreID")))
        rep.EmailAddress = CStr(record("EmailAddress"))
        rep.FixedRate = CDec(record("FixedRate"))
        rep.Name = CStr(record("Name"))
        rep.Number = CStr(record("Number"))
        rep.PercentOfProfit = CDbl(record("PercentOfProfit"))
        rep.PercentOfSale = CDbl(record("PercentOfSale"))
        rep.PhoneNumber = CStr(record("Telephone"))
        Return rep
    End Function

    Protected Overrides ReadOnly Property InsertCommand() As String
        Get
            ' HQID, ID and LastUpdated are not inserted. StoreID is written here even though Map
            ' passes it in through the constructor.
            Return "INSERT INTO [SalesRep] ([EmailAddress], [FixedRate], [Name], [Number], [PercentOfProfit], [PercentOfSale], [StoreID], [Telephone]) VALUES (@EmailAddress, @FixedRate, @Name, @Number, @PercentOfProfit, @PercentOfSale, @StoreID, @PhoneNumber)"
        End Get
    End Property

    Protected Overrides ReadOnly Property SelectCommand() As String
        Get
            Return "SELECT [SalesRep].[EmailAddress], [SalesRep].[FixedRate], [SalesRep].[HQID], [SalesRep].[ID], [SalesRep].[LastUpdated], [SalesRep].[Name], [SalesRep].[Number], [SalesRep].[PercentOfProfit], [SalesRep].[PercentOfSale], [SalesRep].[StoreID], [SalesRep].[Telephone] FROM [SalesRep]"
        End Get
    End Property

    Protected Overrides ReadOnly Property UpdatedCommand() As String
        Get
            ' LastUpdated is set by GETDATE() on the database side on every update, so the
            ' object's value is not sent, and only a fresh read shows the new time.
            Return "UPDATE [SalesRep] SET [EmailAddress] = @EmailAddress, [FixedRate] = @FixedRate, [LastUpdated] = GETDATE(), [Name] = @Name, [Number] = @Number, [PercentOfProfit] = @PercentOfProfit, [PercentOfSale] = @PercentOfSale, [StoreID] = @StoreID, [Telephone] = @PhoneNumber WHERE [ID] = @ID"
        End Get
    End Property

#End Region

End Class
End Namespace
