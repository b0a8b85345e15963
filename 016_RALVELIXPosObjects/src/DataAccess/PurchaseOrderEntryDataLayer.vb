' Maps purchase order line entries to the [PurchaseOrderEntry] table by giving the editable base
' class its SQL text, column mappings and record mapping. SelectCommand and Map must agree on
' column names. PurchaseOrderDataLayer uses the PurchaseOrderId mapping to load the entries of one
' order. The mappings are built once into a shared read-only collection, which DataMappings fills
' on first access.
Imports RALVELIX.Data


Namespace DataAccess

  Public Class PurchaseOrderEntryDataLayer
    Inherits EditableBusinessObjectDataLayerBase(Of PurchaseOrderEntry)

#Region "Constructors"

    ''' <summary>
    ''' These overloads match those of PurchaseOrderDataLayer. A DatabaseConnection is converted
    ''' through CreateDbConnection, and leaving out the flag passes True for disposeOfConnection.
    ''' </summary>
    Public Sub New(ByVal connection As Common.DatabaseConnection)
      Me.New(connection, True)
    End Sub

    Public Sub New(ByVal connection As Common.DatabaseConnection, ByVal disposeOfConnection As Boolean)
      Me.New(connection.CreateDbConnection, disposeOfConnection)
    End Sub

    Public Sub New(ByVal connection As IDbConnection)
      Me.New(connection, True)
    End Sub

    Public Sub New(ByVal connection As IDbConnection, ByVal disposeOfConnection As Boolean)
      MyBase.New(connection, disposeOfConnection)
    End Sub

#End Region

#Region "Data Layers Used by This Data Layer"

    ''' <summary>
    ''' Created on first use over the same Connection with False passed for disposeOfConnection. It
    ''' is then registered through AddDisposableItem so that it is disposed with this layer's items.
    ''' </summary>
    Protected Overridable ReadOnly Property ItemDataLayer() As ItemDataLayer
      Get
        If m_ItemDataLayer Is Nothing Then
          m_ItemDataLayer = New ItemDataLayer(Connection, False)
          AddDisposableItem(m_ItemDataLayer)
        End If
        Return m_ItemDataLayer
      End Get
    End Property
    Private m_ItemDataLayer As ItemDataLayer

#End Region

#Region "Data Mappings"

    ''' <summary>
    ''' Built once and cached as a read-only copy in the shared field. Id and LastUpdated are the
    ''' only mappings passed True, and neither appears in InsertCommand.
    ''' </summary>
    Public Shared Function GenerateDataMappings() As DataMappingCollection
      If m_DataMappings Is Nothing Then
        With New DataMappingCollection("Id")
          .Add("Id", "[PurchaseOrderEntry].[ID]", FilterType.Exact, True)
          .Add("InventoryOfflineId", "[PurchaseOrderEntry].[InventoryOfflineID]", FilterType.Exact)
          .Add("ItemDescription", "[PurchaseOrderEntry].[ItemDescription]", FilterType.Equals)
          .Add("ItemId", "[PurchaseOrderEntry].[ItemID]", FilterType.Exact)
          .Add("LastUpdated", "[PurchaseOrderEntry].[LastUpdated]", FilterType.Between, True)
          .Add("OrderNumber", "[PurchaseOrderEntry].[OrderNumber]", FilterType.Equals)
          .Add("Price", "[PurchaseOrderEntry].[Price]", FilterType.Exact)
          ' PurchaseOrderDataLayer.OnQuery builds its per-order filter from this mapping by the
          ' key PurchaseOrderId, so renaming the key breaks entry loading.
          .Add("PurchaseOrderId", "[PurchaseOrderEntry].[PurchaseOrderID]", FilterType.Exact)
          .Add("QuantityOrdered", "[PurchaseOrderEntry].[QuantityOrdered]", FilterType.Exact)
          .Add("QuantityReceived", "[PurchaseOrderEntry].[QuantityReceived]", FilterType.Exact)
          .Add("QuantityReceivedToDate", "[PurchaseOrderEntry].[QuantityReceivedToDate]", FilterType.Exact)
          .Add("StoreId", "[PurchaseOrderEntry].[StoreID]", FilterType.Exact)
          .Add("TaxRate", "[PurchaseOrderEntry].[TaxRate]", FilterType.Exact)
          m_DataMappings = .GetReadOnlyCopy
        End With
      End If
      Return m_DataMappings
    End Function

    Private Shared m_DataMappings As DataMappingCollection

#End Region

#Region "Abstract Data Members"

    ''' <summary>
    ''' ID, InventoryOfflineID, ItemID, LastUpdated, PurchaseOrderID and StoreID go to the
    ''' constructor. The remaining seven columns are set through properties, each read by the name
    ''' given in SelectCommand.
    ''' </summary>
    Protected Overrides Function Map(ByVal record As System.Data.IDataRecord) As PurchaseOrderEntry

      Dim tmp = New PurchaseOrderEntry(record("ID"), _
                                       record("InventoryOfflineID"), _
                                       record("ItemID"), _
                                       record("LastUpdated"), _
                                       record("PurchaseOrderID"), _
                                       record("StoreID"))
      tmp.ItemDescription = record("ItemDescription")
      tmp.OrderNumber = record("OrderNumber")
      tmp.Price = record("Price")
      tmp.QuantityOrdered = record("QuantityOrdered")
      tmp.QuantityReceived = record("QuantityReceived")
      tmp.QuantityReceivedToDate = record("QuantityReceivedToDate")
      tmp.TaxRate = record("TaxRate")
      Return tmp

    End Function

    ''' <summary>
    ''' GenerateDataMappings assigns the shared field itself, so its return value is not needed
    ''' here. After the first call, the cached field is returned directly.
    ''' </summary>
    Public Overrides ReadOnly Property DataMappings() As Data.DataMappingCollection
      Get
        If m_DataMappings Is Nothing Then
          GenerateDataMappings()
        End If
        Return m_DataMappings
      End Get
    End Property

    Protected Overrides ReadOnly Property DeleteCommand() As String
      Get
        Return "DELETE FROM [PurchaseOrderEntry] WHERE [ID] = @ID"
      End Get
    End Property

    ''' <summary>
    ''' ID and LastUpdated are not supplied on insert. The new row is linked to its order only
    ''' through the PurchaseOrderID value.
    ''' </summary>
    Protected Overrides ReadOnly Property InsertCommand() As String
      Get
        Return "INSERT INTO [PurchaseOrderEntry] ([InventoryOfflineID], [ItemDescription], [ItemID], [OrderNumber], [Price], [PurchaseOrderID], [QuantityOrdered], [QuantityReceived], [QuantityReceivedToDate], [StoreID], [TaxRate]) VALUES (@InventoryOfflineID, @ItemDescription, @ItemID, @OrderNumber, @Price, @PurchaseOrderID, @QuantityOrdered, @QuantityReceived, @QuantityReceivedToDate, @StoreID, @TaxRate)"
      End Get
    End Property

    ''' <summary>
    ''' These column names are the ones Map reads by name, so a change here must be matched there.
    ''' </summary>
    Protected Overrides ReadOnly Property SelectCommand() As String
      Get
        Return "SELECT [PurchaseOrderEntry].[ID], " & _
                       "[PurchaseOrderEntry].[InventoryOfflineID], " & _
                       "[PurchaseOrderEntry].[ItemDescription], " & _
                       "[PurchaseOrderEntry].[ItemID], " & _
                       "[PurchaseOrderEntry].[LastUpdated], " & _
                       "[PurchaseOrderEntry].[OrderNumber], " & _
                       "[PurchaseOrderEntry].[Price], " & _
                       "[PurchaseOrderEntry].[PurchaseOrderID], " & _
                       "[PurchaseOrderEntry].[QuantityOrdered], " & _
                       "[PurchaseOrderEntry].[QuantityReceived], " & _
                       "[PurchaseOrderEntry].[QuantityReceivedToDate], " & _
                       "[PurchaseOrderEntry].[StoreID], " & _
                       "[PurchaseOrderEntry].[TaxRate] " & _
                "FROM [PurchaseOrderEntry]"
      End Get
    End Property

    ''' <summary>
    ''' LastUpdated is stamped with the server's GETDATE() on each update, and the row is matched by
    ''' ID. PurchaseOrderID is in the SET list, so an update can move an entry to a different order.
    ''' </summary>
    Protected Overrides ReadOnly Property UpdatedCommand() As String
      Get
        Return "UPDATE [PurchaseOrderEntry] SET [InventoryOfflineID] = @InventoryOfflineID, [ItemDescription] = @ItemDescription, [ItemID] = @ItemID, [LastUpdated] = GETDATE(), [OrderNumber] = @OrderNumber, [Price] = @Price, [PurchaseOrderID] = @PurchaseOrderID, [QuantityOrdered] = @QuantityOrdered, [QuantityReceived] = @QuantityReceived, [QuantityReceivedToDate] = @QuantityReceivedToDate, [StoreID] = @StoreID, [TaxRate] = @TaxRate WHERE [ID] = @ID"
      End Get
    End Property

#End Region

  End Class

End Namespace
