Imports RALVELIX.Common 
Imports RALVELIX.Data 
Imports System.Data

Namespace DataAccess

    ''' <summary>
    ''' Read-only data layer for batches. It builds mappings and reads rows through SelectCommand
    ''' and Map, but it refuses writes: the three write hooks throw NotSupportedException, and the
    ''' Insert, Update and Delete command strings are empty.
    ''' </summary>
    Public Class BatchDataLayer
        Inherits EditableBusinessObjectDataLayerBase(Of Batch)

#Region " Private Data "

        ''' <summary>
        ''' Shared by every instance and filled lazily by GenerateDataMappings; it stays Nothing
        ''' until the first call.
        ''' </summary>
        Private Shared m_DataMappings As DataMappingCollection

#End Region

#Region " Constructors "

        ''' <summary>
        ''' Defaults disposeOfConnection to True and chains through the overload below.
        ''' </summary>
        Public Sub New(ByVal connection As DatabaseConnection)
            Me.New(connection, True)
        End Sub

        Public Sub New(ByVal connection As DatabaseConnection, ByVal disposeOfConnection As Boolean)
            ' Converts the DatabaseConnection with CreateDbConnection and forwards it to the
            ' IDbConnection overload.
            Me.New(connection.CreateDbConnection, disposeOfConnection)
        End Sub

        Public Sub New(ByVal connection As System.Data.IDbConnection)
            Me.New(connection, True)
        End Sub

        ''' <summary>
        ''' Every constructor ends here, handing the connection and the disposal flag to the base
        ''' constructor.
        ''' </summary>
        Public Sub New(ByVal connection As System.Data.IDbConnection, ByVal disposeOfConnection As Boolean)
            MyBase.New(connection, disposeOfConnection)
        End Sub

        ''' <summary>
        ''' Builds the mappings once, caches a read-only copy in m_DataMappings and returns that
        ''' same copy on later calls.
        ''' </summary>
        Public Overloads Shared Function GenerateDataMappings() As RALVELIX.Data.DataMappingCollection
            'Return the existing data mappings if found.
            If m_DataMappings IsNot Nothing Then
                Return m_DataMappings
            End If
            'DataMappings are generated dynamically rather than with the shared constructor
            '	to save performance on servers that need to load generate many data layers but 
            '	only use a few of them. 
            Dim Results As New Data.DataMappingCollection("BatchNumber")
            ' The collection is keyed on BatchNumber rather than an Id column. Every entry is
            ' passed True as the fourth argument; in the other layers that flag appears only on
            ' columns that no INSERT or UPDATE binds, and this layer binds none.
            Results.Add("AbortedTransCount", "Batch.AbortedTransCount", Data.FilterType.Decimal, True)
            Results.Add("BatchNumber", "Batch.BatchNumber", Data.FilterType.Decimal, True)
            Results.Add("CashBackSurcharge", "Batch.CashBackSurcharge", Data.FilterType.Decimal, True)
            ' ClosingTime, OpeningTime and LastUpdated are the only date filters; all other
            ' columns, counts and Status included, filter as Decimal.
            Results.Add("ClosingTime", "Batch.ClosingTime", Data.FilterType.Date, True)
            Results.Add("ClosingTotal", "Batch.ClosingTotal", Data.FilterType.Decimal, True)
            Results.Add("Commission", "Batch.Commission", Data.FilterType.Decimal, True)
            Results.Add("CostOfGoods", "Batch.CostOfGoods", Data.FilterType.Decimal, True)
            Results.Add("CustomerCount", "Batch.CustomerCount", Data.FilterType.Decimal, True)
            Results.Add("CustomerDepositMade", "Batch.CustomerDepositMade", Data.FilterType.Decimal, True)
            Results.Add("CustomerDepositRedeemed", "Batch.CustomerDepositRedeemed", Data.FilterType.Decimal, True)
            Results.Add("DebitSurcharge", "Batch.DebitSurcharge", Data.FilterType.Decimal, True)
            Results.Add("Discounts", "Batch.Discounts", Data.FilterType.Decimal, True)
            Results.Add("Dropped", "Batch.Dropped", Data.FilterType.Decimal, True)
            ' LastUpdated is a date like the two time columns, but Map reads it without a DBNull
            ' check, so it must never be NULL.
            Results.Add("LastUpdated", "Batch.LastUpdated", Data.FilterType.Date, True)
            Results.Add("LayawayClosed", "Batch.LayawayClosed", Data.FilterType.Decimal, True)
            Results.Add("LayawayPaid", "Batch.LayawayPaid", Data.FilterType.Decimal, True)
            Results.Add("NoSalesCount", "Batch.NoSalesCount", Data.FilterType.Decimal, True)
            Results.Add("OpeningTime", "Batch.OpeningTime", Data.FilterType.Date, True)
            Results.Add("OpeningTotal", "Batch.OpeningTotal", Data.FilterType.Decimal, True)
            Results.Add("PaidOnAccount", "Batch.PaidOnAccount", Data.FilterType.Decimal, True)
            Results.Add("PaidOut", "Batch.PaidOut", Data.FilterType.Decimal, True)
            Results.Add("PaidToAccount", "Batch.PaidToAccount", Data.FilterType.Decimal, True)
            Results.Add("RegisterId", "Batch.RegisterID", Data.FilterType.Decimal, True)
            Results.Add("Returns", "Batch.Returns", Data.FilterType.Decimal, True)
            Results.Add("Sales", "Batch.Sales", Data.FilterType.Decimal, True)
            Results.Add("SalesPlusTax", "Batch.SalesPlusTax", Data.FilterType.Decimal, True)
            Results.Add("Shipping", "Batch.Shipping", Data.FilterType.Decimal, True)
            Results.Add("Status", "Batch.Status", Data.FilterType.Decimal, True)
            Results.Add("StoreId", "Batch.StoreID", Data.FilterType.Decimal, True)
            Results.Add("Tax", "Batch.Tax", Data.FilterType.Decimal, True)
            Results.Add("TenderRoundingError", "Batch.TenderRoundingError", Data.FilterType.Decimal, True)
            Results.Add("TotalChange", "Batch.TotalChange", Data.FilterType.Decimal, True)
            Results.Add("TotalTendered", "Batch.TotalTendered", Data.FilterType.Decimal, True)

            'Cache the results and make them read only.
            m_DataMappings = Results.GetReadOnlyCopy
            Return m_DataMappings
        End Function

#End Region

#Region " Mapper "

        ''' <summary>
        ''' Maps the specified record to a batch object.
        ''' </summary>
        ''' <param name="record">The record to map.</param>
        ''' <remarks></remarks>
        Protected Overrides Function Map(ByVal record As System.Data.IDataRecord) As Batch
            ' A missing record is rejected through ExceptionHelper before any column is read.
            If record Is Nothing Then
                ExceptionHelper.ThrowNullObjectArgumentNullException("record", GetType(System.Data.IDataReader))
            End If
            'Get the Date Information
            Dim ClosingTime As Date? = Nothing
            ' Only these two times may be NULL: a DBNull in ClosingTime or OpeningTime leaves the
            ' nullable Date as Nothing. Every other column is cast directly and must hold a value.
            Dim OpeningTime As Date? = Nothing
            ' The raw value is held in Temporary so it can be tested for DBNull before the cast,
            ' since CType of DBNull.Value to Date throws.
            Dim Temporary As Object = record("ClosingTime")
            If Not IsDBNull(Temporary) Then ClosingTime = CType(Temporary, Date)
            Temporary = record("OpeningTime")
            If Not IsDBNull(Temporary) Then OpeningTime = CType(Temporary, Date)

            'now, create the results.
            Dim Result As Batch
            ' The arguments are positional and follow the SelectCommand column order. They must
            ' line up with the Batch constructor's parameters, and swapping two Decimal arguments
            ' would still compile but store amounts in the wrong fields. Status becomes the
            ' BatchStatus enum, and the counts and IDs become Integer.
            Result = New Batch(
            CType(record("AbortedTransCount"), Integer),
            CType(record("BatchNumber"), Integer), _
           CType(record("CashBackSurcharge"), Decimal),
				ClosingTime,
            CType(record("ClosingTotal"), Decimal), _
           CType(record("Commission"), Decimal), _
           CType(record("CostOfGoods"), Decimal), _
           CType(record("CustomerCount"), Integer), _
            CType(record("CustomerDepositMade"), Decimal), _
           CType(record("CustomerDepositRedeemed"), Decimal), _
           CType(record("DebitSurcharge"), Decimal), _
            CType(record("Discounts"), Decimal), _
            CType(record("Dropped"), Decimal), _
            CType(record("LastUpdated"), Date), _
            CType(record("LayawayClosed"), Decimal), _
            CType(record("LayawayPaid"), Decimal), _
            CType(record("NoSalesCount"), Integer), _
           OpeningTime,
            CType(record("OpeningTotal"), Decimal), _
            CType(record("PaidOnAccount"), Decimal), _
            CType(record("PaidOut"), Decimal), _
           CType(record("PaidToAccount"), Decimal), _
            CType(record("RegisterId"), Integer), _
            CType(record("Returns"), Decimal), _
            CType(record("Sales"), Decimal), _
            CType(record("SalesPlusTax"), Decimal), _
            CType(record("Shipping"), Decimal), _
            CType(record("Status"), BatchStatus), _
            CType(record("StoreId"), Integer), _
            CType(record("Tax"), Decimal), _
            CType(record("TenderRoundingError"), Decimal), _
            CType(record("TotalChange"), Decimal), _
            CType(record("TotalTendered"), Decimal))
            ' The Batch is fully set up by its constructor; no property is assigned afterwards,
            ' unlike the other layers' Map methods.
            Return Result
        End Function

#End Region

#Region " Update Support "

        ''' <summary>
        ''' Batches should never be modified.
        ''' </summary>
        ''' <param name="item"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Overrides Function OnDeleteBusinessObject(ByVal item As Batch) As Batch
            ' Any delete that reaches this hook fails here with the ReadonlyDataLayerError
            ' resource message, and no item is returned.
            Throw New NotSupportedException(My.Resources.ReadonlyDataLayerError)
        End Function

        ''' <summary>
        ''' Batches should never be modified.
        ''' </summary>
        ''' <param name="item"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Overrides Function OnInsertBusinessObject(ByVal item As Batch) As Batch
            ' Inserts are rejected the same way, so no Batch row is written through this hook.
            Throw New NotSupportedException(My.Resources.ReadonlyDataLayerError)
        End Function

        ''' <summary>
        ''' Batches should never be modified.
        ''' </summary>
        ''' <param name="items"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Overrides Function OnUpdateBusinessObject(ByVal items As Batch) As Batch
            ' Updates are rejected with the same NotSupportedException and resource message.
            Throw New NotSupportedException(My.Resources.ReadonlyDataLayerError)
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
                ' Returns the shared cached mappings and builds them on first access.
                Return GenerateDataMappings()
            End Get
        End Property

        ''' <summary>
        ''' Batches cannot be deleted directly.
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Protected Overrides ReadOnly Property DeleteCommand() As String
            Get
                Return String.Empty
            End Get
        End Property

        ''' <summary>
        ''' Batches cannot be inserted directly.
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Protected Overrides ReadOnly Property InsertCommand() As String
            Get
                Return String.Empty
            End Get
        End Property

        Protected Overrides ReadOnly Property SelectCommand() As String
            Get
                ' The columns appear in the same order as the arguments in Map's constructor call,
                ' plus Register.Number aliased as RegisterNumber. The LEFT JOIN keeps a batch
                ' whose RegisterID matches no Register row; RegisterNumber is then NULL.
                Return "SELECT [Batch].[AbortedTransCount], [Batch].[BatchNumber], [Batch].[CashBackSurcharge], [Batch].[ClosingTime], [Batch].[ClosingTotal], [Batch].[Commission], [Batch].[CostOfGoods], [Batch].[CustomerCount], [Batch].[CustomerDepositMade], [Batch].[CustomerDepositRedeemed], [Batch].[DebitSurcharge], [Batch].[Discounts], [Batch].[Dropped], [Batch].[LastUpdated], [Batch].[LayawayClosed], [Batch].[LayawayPaid], [Batch].[NoSalesCount], [Batch].[OpeningTime], [Batch].[OpeningTotal], [Batch].[PaidOnAccount], [Batch].[PaidOut], [Batch].[PaidToAccount], [Batch].[RegisterID], [Batch].[Returns], [Batch].[Sales], [Batch].[SalesPlusTax], [Batch].[Shipping], [Batch].[Status], [Batch].[StoreID], [Batch].[Tax], [Batch].[TenderRoundingError], [Batch].[TotalChange], [Batch].[TotalTendered], [Register].[Number] AS [RegisterNumber] FROM [Batch]" & _
                   " LEFT JOIN [Register] ON [Batch].[RegisterID] = [Register].[ID]"
            End Get
        End Property

        ''' <summary>
        ''' Batches cannot be updated directly.
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Protected Overrides ReadOnly Property UpdatedCommand() As String
            Get
                Return String.Empty
            End Get
        End Property

#End Region


    End Class


End Namespace
