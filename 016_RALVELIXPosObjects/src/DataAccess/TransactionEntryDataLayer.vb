' Reads and writes rows of the TransactionEntry table as TransactionEntry objects.
' TransactionDataLayer uses this class as a child layer to save a transaction's entries and to
' load them by TransactionNumber. Every constructor ends in the base constructor with a provider
' connection and an ownership flag. Map fills the object from each row read by SelectCommand. The
' column mappings are built once and shared as a read-only copy.
Imports System.ComponentModel
Imports RALVELIX.Data


Namespace DataAccess

    Public Class TransactionEntryDataLayer
        Inherits EditableBusinessObjectDataLayerBase(Of TransactionEntry)

#Region " Public Methods "
        ''' <summary>
        ''' Passes True, so by default this layer owns and disposes of the connection;
        ''' TransactionDataLayer instead passes False.
        ''' </summary>
        Public Sub New(ByVal connection As RALVELIX.Common.DatabaseConnection)
            Me.New(connection, True)
        End Sub

        Public Sub New(ByVal connection As RALVELIX.Common.DatabaseConnection, ByVal disposeOfConnection As Boolean)
            Me.New(connection.CreateDbConnection, disposeOfConnection)
        End Sub

        Public Sub New(ByVal connection As System.Data.IDbConnection)
            Me.New(connection, True)
        End Sub

        Public Sub New(ByVal connection As System.Data.IDbConnection, ByVal disposeOfConnection As Boolean)
            MyBase.New(connection, disposeOfConnection)
        End Sub
#End Region

#Region " Private Methods "
        ''' <summary>
        ''' Eleven values are passed by position, so their order must match the TransactionEntry
        ''' constructor's parameter order exactly. Every conversion here throws if its column is
        ''' NULL.
        ''' </summary>
        Protected Overrides Function Map(ByVal record As System.Data.IDataRecord) As TransactionEntry
            Dim item As New TransactionEntry( _
                CDec(record.Item("Cost")), _
                CInt(record.Item("DiscountReasonCodeID")), _
                CDec(record.Item("FullPrice")), _
                CInt(record.Item("ID")), _
                CInt(record.Item("ItemID")), _
                CInt(record.Item("QuantityDiscountID")), _
                CInt(record.Item("ReturnReasonCodeID")), _
                CInt(record.Item("SalesRepID")), _
                CInt(record.Item("StoreID")), _
                CInt(record.Item("TaxChangeReasonCodeID")), _
                CInt(record.Item("TransactionNumber")))
            item.Comment = CStr(record.Item("Comment"))
            item.Commission = CDec(record.Item("Commission"))
            item.DetailId = CInt(record.Item("DetailID"))
            item.Price = CDec(record.Item("Price"))
            ' Converts the stored number to the PriceSource enum without checking that it names a
            ' member.
            item.PriceSource = CType(record.Item("PriceSource"), RALVELIX.PosObjects.PriceSource)
            ' Quantity is read as Double, while the money columns are read as Decimal.
            item.Quantity = CDbl(record.Item("Quantity"))
            item.SalesTax = CDec(record.Item("SalesTax"))
            item.Taxable = CBool(record.Item("Taxable"))
            Return item
        End Function
#End Region

#Region " Data Mappings "

        ''' <summary>
        ''' Shared by all instances and filled on the first GenerateDataMappings call.
        ''' </summary>
        Private Shared m_DataMappings As DataMappingCollection

        Public Shared Function GenerateDataMappings() As DataMappingCollection
            ' Builds once and reuses the cached collection; the check is not locked, so concurrent
            ' first calls may each build an equal copy.
            If m_DataMappings Is Nothing Then
                Dim builder As New DataMappingCollection("Id")    ' <generate /> '

                builder.Add("Comment", "[TransactionEntry].[Comment]", FilterType.String)   ' <generate /> '
                builder.Add("Commission", "[TransactionEntry].[Commission]", FilterType.Numeric)    ' <generate /> '
                builder.Add("Cost", "[TransactionEntry].[Cost]", FilterType.Numeric)    ' <generate /> '
                builder.Add("DetailId", "[TransactionEntry].[DetailID]", FilterType.Numeric)    ' <generate /> '
                builder.Add("DiscountReasonCodeId", "[TransactionEntry].[DiscountReasonCodeID]", FilterType.Numeric)    ' <generate /> '
                builder.Add("FullPrice", "[TransactionEntry].[FullPrice]", FilterType.Numeric)  ' <generate /> '
                ' Id is the only mapping here given the extra True argument. It is also the only
                ' column left out of InsertCommand and out of the SET list of UpdatedCommand.
                builder.Add("Id", "[TransactionEntry].[ID]", FilterType.Numeric, True)  ' <generate /> '
                builder.Add("ItemId", "[TransactionEntry].[ItemID]", FilterType.Numeric)    ' <generate /> '
                builder.Add("Price", "[TransactionEntry].[Price]", FilterType.Numeric)  ' <generate /> '
                builder.Add("PriceSource", "[TransactionEntry].[PriceSource]", FilterType.Numeric)  ' <generate /> '
                builder.Add("Quantity", "[TransactionEntry].[Quantity]", FilterType.Numeric)    ' <generate /> '
                builder.Add("QuantityDiscountId", "[TransactionEntry].[QuantityDiscountID]", FilterType.Numeric)    ' <generate /> '
                builder.Add("ReturnReasonCodeId", "[TransactionEntry].[ReturnReasonCodeID]", FilterType.Numeric)    ' <generate /> '
                builder.Add("SalesRepId", "[TransactionEntry].[SalesRepID]", FilterType.Numeric)    ' <generate /> '
                builder.Add("SalesTax", "[TransactionEntry].[SalesTax]", FilterType.Numeric)    ' <generate /> '
                builder.Add("StoreId", "[TransactionEntry].[StoreID]", FilterType.Numeric)  ' <generate /> '
                builder.Add("Taxable", "[TransactionEntry].[Taxable]", FilterType.Boolean)  ' <generate /> '
                builder.Add("TaxChangeReasonCodeId", "[TransactionEntry].[TaxChangeReasonCodeID]", FilterType.Numeric)  ' <generate /> '
                ' TransactionDataLayer.OnQuery looks up this mapping by name to filter entries per
                ' transaction, so renaming it breaks that lookup.
                builder.Add("TransactionNumber", "[TransactionEntry].[TransactionNumber]", FilterType.Numeric)  ' <generate /> '
                ' A read-only copy, so callers sharing the cache cannot change it.
                m_DataMappings = builder.GetReadOnlyCopy
            End If
            Return m_DataMappings
        End Function

        Public Overrides ReadOnly Property DataMappings() As RALVELIX.Data.DataMappingCollection
            Get
                Return GenerateDataMappings()
            End Get
        End Property
#End Region

#Region " Commands "
        Protected Overrides ReadOnly Property DeleteCommand() As String
            Get
                ' Deletes a single entry by its own ID, not by transaction.
                Return "DELETE FROM [TransactionEntry] WHERE [ID] = @ID"
            End Get
        End Property

        Protected Overrides ReadOnly Property InsertCommand() As String
            Get
                ' ID is omitted and TransactionNumber is written, so each new entry is tied to the
                ' transaction the object names.
                Return "INSERT INTO [TransactionEntry] ([Comment], [Commission], [Cost], [DetailID], [DiscountReasonCodeID], [FullPrice], [ItemID], [Price], [PriceSource], [Quantity], [QuantityDiscountID], [ReturnReasonCodeID], [SalesRepID], [StoreID], [Taxable], [TaxChangeReasonCodeID], [TransactionNumber]) VALUES (@Comment, @Commission, @Cost, @DetailID, @DiscountReasonCodeID, @FullPrice, @ItemID, @Price, @PriceSource, @Quantity, @QuantityDiscountID, @ReturnReasonCodeID, @SalesRepID, @StoreID, @Taxable, @TaxChangeReasonCodeID, @TransactionNumber)"
            End Get
        End Property

        Protected Overrides ReadOnly Property SelectCommand() As String
            Get
                ' Must list every column that Map reads.
                Return "SELECT [TransactionEntry].[Comment], [TransactionEntry].[Commission], [TransactionEntry].[Cost], [TransactionEntry].[DetailID], [TransactionEntry].[DiscountReasonCodeID], [TransactionEntry].[FullPrice], [TransactionEntry].[ID], [TransactionEntry].[ItemID], [TransactionEntry].[Price], [TransactionEntry].[PriceSource], [TransactionEntry].[Quantity], [TransactionEntry].[QuantityDiscountID], [TransactionEntry].[ReturnReasonCodeID], [TransactionEntry].[SalesRepID], [TransactionEntry].[StoreID], [TransactionEntry].[Taxable], [TransactionEntry].[TaxChangeReasonCodeID], [TransactionEntry].[TransactionNumber] FROM [TransactionEntry]"
            End Get
        End Property

        Protected Overrides ReadOnly Property UpdatedCommand() As String
            Get
                ' Also rewrites TransactionNumber, so an update can move an entry to another
                ' transaction; the row is found by @ID.
                Return "UPDATE [TransactionEntry] SET [Comment] = @Comment, [Commission] = @Commission, [Cost] = @Cost, [DetailID] = @DetailID, [DiscountReasonCodeID] = @DiscountReasonCodeID, [FullPrice] = @FullPrice, [ItemID] = @ItemID, [Price] = @Price, [PriceSource] = @PriceSource, [Quantity] = @Quantity, [QuantityDiscountID] = @QuantityDiscountID, [ReturnReasonCodeID] = @ReturnReasonCodeID, [SalesRepID] = @SalesRepID, [StoreID] = @StoreID, [Taxable] = @Taxable, [TaxChangeReasonCodeID] = @TaxChangeReasonCodeID, [TransactionNumber] = @TransactionNumber WHERE [ID] = @ID"
            End Get
        End Property
#End Region

    End Class

End Namespace
