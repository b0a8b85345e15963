Imports RALVELIX.Data 
Imports RALVELIX.Common
Imports System.Data

Namespace DataAccess

    ''' <summary>
    ''' Provides methods for persisting and retrieving account types.
    ''' </summary>
    Public Class AccountTypeDataLayer
        Inherits EditableBusinessObjectDataLayerBase(Of AccountType)


#Region " Private Data "

        ''' <summary>
        ''' Shared by every instance and filled on the first call to GenerateDataMappings; it stays
        ''' Nothing until then.
        ''' </summary>
        Private Shared m_DataMappings As DataMappingCollection

#End Region


#Region " Constructors & Generators "

        ''' <summary>
        ''' Passes True for disposeOfConnection and chains through the DatabaseConnection overload
        ''' below.
        ''' </summary>
        Public Sub New(ByVal connection As DatabaseConnection)
            Me.New(connection, True)
        End Sub

        Public Sub New(ByVal connection As DatabaseConnection, ByVal disposeOfConnection As Boolean)
            ' Turns the DatabaseConnection into an IDbConnection with CreateDbConnection and
            ' forwards it with the caller's flag, so every constructor ends in the base
            ' constructor.
            Me.New(connection.CreateDbConnection, disposeOfConnection)
        End Sub

        Public Sub New(ByVal connection As System.Data.IDbConnection)
            Me.New(connection, True)
        End Sub

        Public Sub New(ByVal connection As System.Data.IDbConnection, ByVal disposeOfConnection As Boolean)
            MyBase.New(connection, disposeOfConnection)
        End Sub

        ''' <summary>
        ''' Builds the name-to-column mappings once, stores a read-only copy in m_DataMappings and
        ''' hands back that same copy on every later call; the DataMappings property reads through
        ''' here.
        ''' </summary>
        Public Overloads Shared Function GenerateDataMappings() As RALVELIX.Data.DataMappingCollection
            'Return the existing data mappings if found.
            If m_DataMappings IsNot Nothing Then
                Return m_DataMappings
            End If
            'DataMappings are generated dynamically rather than with the shared constructor
            '	to save performance on servers that need to load generate many data layers but 
            '	only use a few of them. 
            Dim Results As New Data.DataMappingCollection("Id")
            Results.Add("AnnualInterestRate", "AccountType.AnnualInterestRate", Data.FilterType.Decimal)
            Results.Add("ApplyFinanceChargesOnFinanceCharges", "AccountType.ApplyFinanceChargesOnFinanceCharges", Data.FilterType.Boolean)
            Results.Add("Code", "AccountType.Code", Data.FilterType.String)
            ' DateDueType is filtered as a Decimal, while Map turns the same column into the
            ' DateDueType enum.
            Results.Add("DateDueType", "AccountType.DateDueType", Data.FilterType.Decimal)
            Results.Add("Description", "AccountType.Description", Data.FilterType.String)
            Results.Add("GracePeriod", "AccountType.GracePeriod", Data.FilterType.Decimal)
            ' HqId and Id are the only entries passed True as the fourth argument, and they are
            ' also the only mapped columns missing from both the INSERT column list and the UPDATE
            ' SET list.
            Results.Add("HqId", "AccountType.HQID", Data.FilterType.Decimal, True)
            Results.Add("Id", "AccountType.ID", Data.FilterType.Decimal, True)
            Results.Add("MinimumFinanceCharge", "[AccountType].[MinimumFinanceCharge]", Data.FilterType.Decimal)
            Results.Add("MinimumPayment", "AccountType.MinimumPayment", Data.FilterType.Decimal)


            'Cache the results and make them read only.
            m_DataMappings = Results.GetReadOnlyCopy
            Return m_DataMappings
        End Function

#End Region

#Region " Public Methods "

        ''' <summary>
        ''' Returns the ID of the row whose Code matches exactly, or 0 when no row matches, because
        ''' the function then ends without a Return and an Integer result defaults to 0.
        ''' </summary>
        Public Overridable Function GetAccountTypeId(ByVal code As String) As Integer
            ' Records whether the caller already had the connection open, so the Finally block
            ' closes it only if this method opened it; an open connection, for example one
            ' carrying a transaction, stays open.
            Dim WasOpen As Boolean = ConnectionOpen
            If Not WasOpen Then Connection.Open()

            Try
                Using command As IDbCommand = Connection.CreateCommand
                    command.CommandText = "SELECT [ID] FROM [AccountType] WHERE [Code] = @Code"
                    If ConnectionType <> ConnectionType.Oledb Then command.CommandText = ReplaceSqlServerVariables(command.CommandText)
                    AddParameter(command, code, "@Code")
                    ' Enlists the command in the layer's current transaction, so the lookup runs
                    ' in the same transaction as any pending work on this connection.
                    command.Transaction = Transaction
                    ' SingleRow reads at most one row, so if several account types share a code,
                    ' only the first row returned is used.
                    Using reader As IDataReader = command.ExecuteReader(CommandBehavior.SingleRow)
                        If reader.Read Then Return (CType(reader("ID"), Integer))
                    End Using
                End Using
            Finally
                ' Runs even after the early Return inside the Using blocks, so the connection is
                ' closed on both the found path and the not-found path.
                If Not WasOpen Then Connection.Close()
            End Try

        End Function

        ''' <summary>
        ''' Resolves a code in two steps: the ID lookup, then the Integer overload of GetSingle.
        ''' </summary>
        Public Overridable Overloads Function GetSingle(ByVal code As String) As AccountType
            ' A Nothing code is replaced by an empty string, so the @Code parameter always carries
            ' a value.
            If code Is Nothing Then code = String.Empty
            Dim Id As Integer = GetAccountTypeId(code)
            ' Comparing an Integer to Nothing tests for 0. With code "X" and no matching row,
            ' GetAccountTypeId returns 0 and this returns Nothing without a second query.
            If Id = Nothing Then Return Nothing
            Return GetSingle(Id)
        End Function

#End Region

#Region " Mapper "

        ''' <summary>
        ''' Maps the specified record to the specified businessObject.
        ''' </summary>
        ''' <param name="record">The record to map.</param>
        ''' <remarks></remarks>
        Protected Overrides Function Map(ByVal record As System.Data.IDataRecord) As AccountType

            ' HQID and ID go to the constructor and the other columns are set as properties. Every
            ' value is cast directly, so each column read here must be non-NULL and named as in
            ' SelectCommand.
            Dim Result As New AccountType(CType(record("HQID"), Integer), CType(record("ID"), Integer))
            ' The rate is read as a Double, although its mapping filters it as a Decimal.
            Result.AnnualInterestRate = CType(record("AnnualInterestRate"), Double)
            Result.ApplyFinanceChargesOnFinanceCharges = CType(record("ApplyFinanceChargesOnFinanceCharges"), Boolean)
            Result.Code = CType(record("Code"), String)
            Result.DateDueType = CType(record("DateDueType"), RALVELIX.PosObjects.DateDueType)
            Result.Description = CType(record("Description"), String)
            Result.GracePeriod = CType(record("GracePeriod"), Integer)
            Result.MinimumFinanceCharge = CType(record("MinimumFinanceCharge"), Decimal)
            Result.MinimumPayment = CType(record("MinimumPayment"), Decimal)
            Return Result

        End Function

#End Region

#Region " Statement Properties "

        ''' <summary>
        ''' Gets the datamappings for this DataLayer.  
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Overrides ReadOnly Property DataMappings() As RALVELIX.Data.DataMappingCollection
            Get
                ' Returns the shared cached collection and builds it on first access.
                Return GenerateDataMappings()
            End Get
        End Property


        Protected Overrides ReadOnly Property DeleteCommand() As String
            Get
                Return "DELETE FROM AccountType WHERE [ID] = @ID"
            End Get
        End Property

        Protected Overrides ReadOnly Property InsertCommand() As String
            Get
                ' ID and HQID are left out of the column list, so new rows get whatever the table
                ' defines for those two columns.
                Return "INSERT INTO [AccountType] ([AnnualInterestRate], [ApplyFinanceChargesOnFinanceCharges], [Code], [DateDueType], [Description], [GracePeriod], [MinimumFinanceCharge], [MinimumPayment]) VALUES (@AnnualInterestRate, @ApplyFinanceChargesOnFinanceCharges, @Code, @DateDueType, @Description, @GracePeriod, @MinimumFinanceCharge, @MinimumPayment)"
            End Get
        End Property

        Protected Overrides ReadOnly Property SelectCommand() As String
            Get
                ' Lists exactly the columns Map reads and has no WHERE clause of its own.
                Return "SELECT [AccountType].[AnnualInterestRate], [AccountType].[ApplyFinanceChargesOnFinanceCharges], [AccountType].[Code], [AccountType].[DateDueType], [AccountType].[Description], [AccountType].[GracePeriod], [AccountType].[HQID], [AccountType].[ID], [AccountType].[MinimumFinanceCharge], [AccountType].[MinimumPayment] FROM [AccountType]"
            End Get
        End Property

        Protected Overrides ReadOnly Property UpdatedCommand() As String
            Get
                ' HQID is not in the SET list, so an update never changes it; @ID in the WHERE
                ' clause selects the row.
                Return "UPDATE [AccountType] SET [AnnualInterestRate] = @AnnualInterestRate, [ApplyFinanceChargesOnFinanceCharges] = @ApplyFinanceChargesOnFinanceCharges, [Code] = @Code, [DateDueType] = @DateDueType, [Description] = @Description, [GracePeriod] = @GracePeriod, [MinimumFinanceCharge] = @MinimumFinanceCharge, [MinimumPayment] = @MinimumPayment WHERE [ID] = @ID"
            End Get
        End Property

#End Region

    End Class

End Namespace
