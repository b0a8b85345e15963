' Reads and writes rows of the Transaction table and keeps each transaction's entries in step
' through a child TransactionEntryDataLayer. Insert, update and delete each pass the transaction's
' Entries to that child layer's SaveBusinessObject. Queries load the matching entries for each
' returned transaction, with one child query per transaction. Child layers are created lazily on
' the same connection with disposeOfConnection False and are registered through AddDisposableItem.
' Because of this, this layer alone decides the fate of the shared connection. Mappings are cached
' in a shared field keyed on TransactionNumber.
Imports RALVELIX.Data
Imports RALVELIX.Common


Namespace DataAccess

    Public Class TransactionDataLayer
        Inherits EditableBusinessObjectDataLayerBase(Of Transaction)

        ''' <summary>
        ''' Child layers created on first use by the properties below; each one shares this layer's
        ''' connection.
        ''' </summary>
        Private m_CashierDataLayer As CashierDataLayer
        Private m_CustomerDataLayer As CustomerDataLayer
        Private m_ShipToDataLayer As ShipToDataLayer
        Private m_TransactionEntryDataLayer As TransactionEntryDataLayer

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

        ''' <summary>
        ''' Time is the only column checked for DBNull; a NULL Time becomes an empty Date?. Any
        ''' other NULL column makes its conversion throw.
        ''' </summary>
        Protected Overrides Function Map(ByVal record As System.Data.IDataRecord) As Transaction
            Dim time As Date?
            Dim value As Object = record.Item("Time")
            If Not IsDBNull(value) Then time = CDate(value)
            Dim item As New Transaction( _
                CInt(record.Item("BatchNumber")), _
                CInt(record.Item("CashierID")), _
                CInt(record.Item("CustomerID")), _
                CInt(record.Item("ShipToID")), _
                CInt(record.Item("StoreID")), _
                time, _
                CInt(record.Item("TransactionNumber")))
            item.ChannelType = CInt(record.Item("ChannelType"))
            item.Comment = CStr(record.Item("Comment"))
            item.ExchangeId = CInt(record.Item("ExchangeID"))
            item.RecallId = CInt(record.Item("RecallID"))
            ' Converts the stored number to a RecallType enum without checking it, so a value with
            ' no named member still passes through.
            item.RecallType = CType(record.Item("RecallType"), RALVELIX.PosObjects.RecallType)
            item.ReferenceNumber = CStr(record.Item("ReferenceNumber"))
            item.SalesTax = CDec(record.Item("SalesTax"))
            item.Status = CInt(record.Item("Status"))
            item.Total = CDec(record.Item("Total"))
            Return item
        End Function

        ''' <summary>
        ''' Hands the entries to the child layer before the base deletes the transaction row keyed
        ''' by TransactionNumber.
        ''' </summary>
        Protected Overrides Function OnDeleteBusinessObject(ByVal item As Transaction) As Transaction
            Me.TransactionEntryDataLayer.SaveBusinessObject(item.Entries)
            Return MyBase.OnDeleteBusinessObject(item)
        End Function

        ''' <summary>
        ''' The base inserts the transaction row first and returns the object to give back. Only
        ''' then are its entries saved, after the transaction row exists.
        ''' </summary>
        Protected Overrides Function OnInsertBusinessObject(ByVal item As Transaction) As Transaction
            Dim result As Transaction = MyBase.OnInsertBusinessObject(item)
            ' The returned object's entry list is reset to the entries of the item passed in
            ' before they are saved.
            result.Entries.Clear()
            result.Entries.AddRange(item.Entries)

            Me.TransactionEntryDataLayer.SaveBusinessObject(result.Entries)
            Return result
        End Function

        ''' <summary>
        ''' Runs the base query, then issues one TransactionEntry query per returned transaction.
        ''' For example, 50 transactions cost 51 queries in all.
        ''' </summary>
        Protected Overrides Function OnQuery(ByVal query As DataQuery) As BusinessObjectCollection(Of Transaction)
            Dim result As BusinessObjectCollection(Of Transaction) = MyBase.OnQuery(query)
            ' One filter on the entry layer's TransactionNumber mapping is reused for every
            ' transaction; only its UpperValue changes on each pass.
            Dim filter As New DataFilter(Me.TransactionEntryDataLayer.DataMappings.Item("TransactionNumber"), 0)
            For Each item As Transaction In result
                filter.UpperValue = item.TransactionNumber
                Dim entries As IEnumerable(Of TransactionEntry) = Me.TransactionEntryDataLayer.Query(filter)
                ' A Nothing result is skipped; found entries are appended to whatever the
                ' transaction's Entries already holds.
                If entries IsNot Nothing Then item.Entries.AddRange(entries)
            Next
            Return result
        End Function

        ''' <summary>
        ''' Saves the entries before the base updates the transaction row itself.
        ''' </summary>
        Protected Overrides Function OnUpdateBusinessObject(ByVal item As Transaction) As Transaction
            Me.TransactionEntryDataLayer.SaveBusinessObject(item.Entries)
            Return MyBase.OnUpdateBusinessObject(item)
        End Function

        ''' <summary>
        ''' Created once, on the same connection with disposeOfConnection False so that disposing it
        ''' cannot close the shared connection. AddDisposableItem ties its disposal to this layer.
        ''' </summary>
        Protected Overridable ReadOnly Property CashierDataLayer() As CashierDataLayer
            Get
                If m_CashierDataLayer Is Nothing Then
                    m_CashierDataLayer = New CashierDataLayer(Me.Connection, False)
                    Me.AddDisposableItem(m_CashierDataLayer)
                End If
                Return m_CashierDataLayer
            End Get
        End Property

        ''' <summary>
        ''' Lazily created like CashierDataLayer: shares the connection, does not own it, and is
        ''' disposed with this layer.
        ''' </summary>
        Protected Overridable ReadOnly Property CustomerDataLayer() As CustomerDataLayer
            Get
                If m_CustomerDataLayer Is Nothing Then
                    m_CustomerDataLayer = New CustomerDataLayer(Me.Connection, False)
                    Me.AddDisposableItem(m_CustomerDataLayer)
                End If
                Return m_CustomerDataLayer
            End Get
        End Property

        ''' <summary>
        ''' Lazily created like CashierDataLayer: shares the connection, does not own it, and is
        ''' disposed with this layer.
        ''' </summary>
        Protected Overridable ReadOnly Property ShipToDataLayer() As ShipToDataLayer
            Get
                If m_ShipToDataLayer Is Nothing Then
                    m_ShipToDataLayer = New ShipToDataLayer(Me.Connection, False)
                    Me.AddDisposableItem(m_ShipToDataLayer)
                End If
                Return m_ShipToDataLayer
            End Get
        End Property

        ''' <summary>
        ''' Used by every insert, update, delete and query hook above. It shares the connection and
        ''' any open transaction it holds, and does not dispose of it.
        ''' </summary>
        Protected Overridable ReadOnly Property TransactionEntryDataLayer() As TransactionEntryDataLayer
            Get
                If m_TransactionEntryDataLayer Is Nothing Then
                    m_TransactionEntryDataLayer = New TransactionEntryDataLayer(Me.Connection, False)
                    Me.AddDisposableItem(m_TransactionEntryDataLayer)
                End If
                Return m_TransactionEntryDataLayer
            End Get
        End Property

#Region " Data Mappings "

        ''' <summary>
        ''' Shared by all instances and filled on the first GenerateDataMappings call.
        ''' </summary>
        Private Shared m_DataMappings As DataMappingCollection

        Public Shared Function GenerateDataMappings() As DataMappingCollection
            If m_DataMappings Is Nothing Then
                Dim mappings As New DataMappingCollection("TransactionNumber")    ' <generate /> '

                mappings.Add("BatchNumber", "[Transaction].[BatchNumber]", FilterType.Numeric) ' <generate /> '
                mappings.Add("CashierId", "[Transaction].[CashierID]", FilterType.Numeric)  ' <generate /> '
                mappings.Add("ChannelType", "[Transaction].[ChannelType]", FilterType.Numeric)  ' <generate /> '
                mappings.Add("Comment", "[Transaction].[Comment]", FilterType.String)   ' <generate /> '
                mappings.Add("CustomerId", "[Transaction].[CustomerID]", FilterType.Numeric) ' <generate /> '
                mappings.Add("ExchangeId", "[Transaction].[ExchangeID]", FilterType.Numeric)    ' <generate /> '
                mappings.Add("RecallId", "[Transaction].[RecallID]", FilterType.Numeric)    ' <generate /> '
                mappings.Add("RecallType", "[Transaction].[RecallType]", FilterType.Numeric)    ' <generate /> '
                mappings.Add("ReferenceNumber", "[Transaction].[ReferenceNumber]", FilterType.String)   ' <generate /> '
                mappings.Add("SalesTax", "[Transaction].[SalesTax]", FilterType.Numeric)    ' <generate /> '
                mappings.Add("ShipToId", "[Transaction].[ShipToID]", FilterType.Numeric)    ' <generate /> '
                mappings.Add("Status", "[Transaction].[Status]", FilterType.Numeric)    ' <generate /> '
                mappings.Add("StoreId", "[Transaction].[StoreID]", FilterType.Numeric) ' <generate /> '
                ' Time and TransactionNumber are the only mappings given the extra True argument.
                ' They are also the two columns UpdatedCommand does not set.
                mappings.Add("Time", "[Transaction].[Time]", FilterType.DateTime, True)    ' <generate /> '
                mappings.Add("Total", "[Transaction].[Total]", FilterType.Numeric)  ' <generate /> '
                mappings.Add("TransactionNumber", "[Transaction].[TransactionNumber]", FilterType.Numeric, True)  ' <generate /> '
                ' Stored as built rather than as a read-only copy, so every caller of DataMappings
                ' shares this one collection object.
                m_DataMappings = mappings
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
                ' The key column is TransactionNumber even though the parameter is named @ID.
                Return "DELETE FROM [Transaction] WHERE [TransactionNumber] = @ID"
            End Get
        End Property

        Protected Overrides ReadOnly Property InsertCommand() As String
            Get
                ' TransactionNumber is written from the object, so the caller supplies the key of
                ' a new row.
                Return "INSERT INTO [Transaction] ([BatchNumber], [CashierID], [ChannelType], [Comment], [CustomerID], [ExchangeID], [RecallID], [RecallType], [ReferenceNumber], [SalesTax], [ShipToID], [Status], [StoreID], [Time], [Total], [TransactionNumber]) VALUES (@BatchNumber, @CashierID, @ChannelType, @Comment, @CustomerID, @ExchangeID, @RecallID, @RecallType, @ReferenceNumber, @SalesTax, @ShipToID, @Status, @StoreID, @Time, @Total, @TransactionNumber)"
            End Get
        End Property

        Protected Overrides ReadOnly Property SelectCommand() As String
            Get
                ' Must list every column that Map reads.
                Return "SELECT [Transaction].[BatchNumber], [Transaction].[CashierID], [Transaction].[ChannelType], [Transaction].[Comment], [Transaction].[CustomerID], [Transaction].[ExchangeID], [Transaction].[RecallID], [Transaction].[RecallType], [Transaction].[ReferenceNumber], [Transaction].[SalesTax], [Transaction].[ShipToID], [Transaction].[Status], [Transaction].[StoreID], [Transaction].[Time], [Transaction].[Total], [Transaction].[TransactionNumber] FROM [Transaction]"
            End Get
        End Property

        Protected Overrides ReadOnly Property UpdatedCommand() As String
            Get
                ' Leaves Time and TransactionNumber unchanged; the row is found by
                ' TransactionNumber through @ID.
                Return "UPDATE [Transaction] SET [BatchNumber] = @BatchNumber, [CashierID] = @CashierID, [ChannelType] = @ChannelType, [Comment] = @Comment, [CustomerID] = @CustomerID, [ExchangeID] = @ExchangeID, [RecallID] = @RecallID, [RecallType] = @RecallType, [ReferenceNumber] = @ReferenceNumber, [SalesTax] = @SalesTax, [ShipToID] = @ShipToID, [Status] = @Status, [StoreID] = @StoreID, [Total] = @Total WHERE [TransactionNumber] = @ID"
            End Get
        End Property
#End Region

    End Class

End Namespace
