' Loads, saves and deletes purchase orders in the [PurchaseOrder] table, and keeps each order's
' line entries in step through an entry data layer that shares the same connection. Reads go
' through the base query, which uses SelectCommand and Map to build orders; OnQuery then fills
' each order's Entries with one entry query per order. Inserts write the order row first and save
' its entries afterwards. Updates and deletes save the entries before the base operation on the
' order row. Column names and filter types come from one shared mapping collection that is built
' on first use.
Imports System.Collections.ObjectModel
Imports System.Collections.Generic

Imports RALVELIX.Data
Imports RALVELIX.Common


Namespace DataAccess

  ''' <summary>
  ''' Supplies the PurchaseOrder SQL text, column mappings and record mapping to the editable base
  ''' class, and extends its insert, update, delete and query hooks so that entries travel with each
  ''' order.
  ''' </summary>
  Public Class PurchaseOrderDataLayer
    Inherits EditableBusinessObjectDataLayerBase(Of PurchaseOrder)

#Region "Constructors"

    ''' <summary>
    ''' The DatabaseConnection overloads turn the connection into an IDbConnection through
    ''' CreateDbConnection. Every overload without a flag passes True for disposeOfConnection.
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
    ''' Created on first use over this layer's own Connection with False passed for
    ''' disposeOfConnection. It is then registered through AddDisposableItem, which ties its
    ''' disposal to this layer.
    ''' </summary>
    Protected Overridable ReadOnly Property CurrencyDataLayer() As CurrencyDataLayer
      Get
        If m_CurrencyDataLayer Is Nothing Then
          m_CurrencyDataLayer = New CurrencyDataLayer(Connection, False)
          AddDisposableItem(m_CurrencyDataLayer)
        End If
        Return m_CurrencyDataLayer
      End Get
    End Property
    Private m_CurrencyDataLayer As CurrencyDataLayer

#Region "Sub Data Layers"

    ''' <summary>
    ''' Uses the same lazy pattern as CurrencyDataLayer but is typed as the generic base, so an
    ''' override can supply a different entry layer. The query, insert, update and delete hooks all
    ''' route entries through it.
    ''' </summary>
    Protected Overridable ReadOnly Property PurchaseOrderEntryDataLayer() As EditableBusinessObjectDataLayerBase(Of PurchaseOrderEntry)
      Get
        If m_PurchaseOrderEntryDataLayer Is Nothing Then
          m_PurchaseOrderEntryDataLayer = New PurchaseOrderEntryDataLayer(Connection, False)
          AddDisposableItem(m_PurchaseOrderEntryDataLayer)
        End If
        Return m_PurchaseOrderEntryDataLayer
      End Get
    End Property
    Private m_PurchaseOrderEntryDataLayer As PurchaseOrderEntryDataLayer

#End Region

#End Region

#Region "Public Members"

    ''' <summary>
    ''' When no row matches, the function ends without a Return, so it yields the Integer default of
    ''' 0. The connection is opened only if it was closed on entry and is closed again in Finally,
    ''' so a caller that already holds it open keeps it open.
    ''' </summary>
    Public Overridable Function GetPurchaseOrderId(ByVal purchaseOrderNumber As String) As Integer
      Dim closeOnExit As Boolean = Not ConnectionOpen

      If closeOnExit Then Connection.Open()
      Try
        Using cmd As IDbCommand = Connection.CreateCommand
          cmd.CommandText = "SELECT [ID] FROM [PurchaseOrder] WHERE [PONumber] = @PONumber"
          ' The query is written with SQL Server @ parameters. For any other connection type,
          ' ReplaceSqlServerVariables rewrites the text before it runs.
          If ConnectionType <> ConnectionType.SqlServerSync Then
            cmd.CommandText = ReplaceSqlServerVariables(cmd.CommandText)
          End If
          AddParameter(cmd, purchaseOrderNumber, "@PONumber")
          cmd.Transaction = Transaction
          Using reader As IDataReader = cmd.ExecuteReader(CommandBehavior.SingleRow)
            ' Only the first row is read, and its ID is converted to Integer on return. The Using
            ' blocks dispose the reader and the command before Finally closes the connection.
            If reader.Read Then Return reader("ID")
          End Using
        End Using
      Finally
        If closeOnExit Then Connection.Close()
      End Try
    End Function

    ''' <summary>
    ''' Returns the requested PO.
    ''' </summary>
    Public Overridable Overloads Function GetSingle(ByVal purchaseOrderNumber As String) As PurchaseOrder

      ' A Nothing number becomes an empty string before the lookup. An ID of 0 from
      ' GetPurchaseOrderId counts as not found and returns Nothing without calling GetSingle(id).
      If purchaseOrderNumber Is Nothing Then purchaseOrderNumber = String.Empty
      Dim id As Integer = GetPurchaseOrderId(purchaseOrderNumber)
      If id = 0 Then Return Nothing
      Return GetSingle(id)

    End Function

    ''' <summary>
    ''' Adds one PoType filter for each flag set in orderTypes, using the decimal form of the
    ''' matching PurchaseOrderType. For example, HQPurchaseOrder Or LocalTransferIn yields two
    ''' filters. If no listed flag is set, Query receives an empty filter array.
    ''' </summary>
    Public Overloads Function ListBusinessObjects(ByVal orderTypes As PurchaseOrderTypes) As Collection(Of PurchaseOrder)

      Dim filters As New List(Of DataFilter)

      If (orderTypes And PurchaseOrderTypes.HQPurchaseOrder) = PurchaseOrderTypes.HQPurchaseOrder Then
        filters.Add(New DataFilter(DataMappings("PoType"), PurchaseOrderType.HQPurchaseOrder.ToString("d")))
      End If
      If (orderTypes And PurchaseOrderTypes.HQTransferIn) = PurchaseOrderTypes.HQTransferIn Then
        filters.Add(New DataFilter(DataMappings("PoType"), PurchaseOrderType.HQTransferIn.ToString("d")))
      End If
      If (orderTypes And PurchaseOrderTypes.HQTransferOut) = PurchaseOrderTypes.HQTransferOut Then
        filters.Add(New DataFilter(DataMappings("PoType"), PurchaseOrderType.HQTransferOut.ToString("d")))
      End If
      If (orderTypes And PurchaseOrderTypes.LocalPurchaseOrder) = PurchaseOrderTypes.LocalPurchaseOrder Then
        filters.Add(New DataFilter(DataMappings("PoType"), PurchaseOrderType.LocalPurchaseOrder.ToString("d")))
      End If
      If (orderTypes And PurchaseOrderTypes.LocalTransferIn) = PurchaseOrderTypes.LocalTransferIn Then
        filters.Add(New DataFilter(DataMappings("PoType"), PurchaseOrderType.LocalTransferIn.ToString("d")))
      End If
      If (orderTypes And PurchaseOrderTypes.LocalTransferOut) = PurchaseOrderTypes.LocalTransferOut Then
        filters.Add(New DataFilter(DataMappings("PoType"), PurchaseOrderType.LocalTransferOut.ToString("d")))
      End If

      Return Me.Query(New DataQuery(filters.ToArray))

    End Function

#End Region

#Region "Data Mappings"

    ''' <summary>
    ''' Builds the mappings once, keyed on Id, and stores a read-only copy in the shared
    ''' m_DataMappings. Every instance and every later call returns that same object.
    ''' </summary>
    Public Shared Function GenerateDataMappings() As DataMappingCollection
      If m_DataMappings Is Nothing Then
        With New DataMappingCollection("Id")
          .Add("BatchNumber", "[PurchaseOrder].[BatchNumber]", FilterType.Exact)
          .Add("ConfirmingTo", "[PurchaseOrder].[ConfirmingTo]", FilterType.Equals)
          .Add("CurrencyId", "[PurchaseOrder].[CurrencyID]", FilterType.Exact)
          ' DateCreated, Id and LastUpdated are the only mappings passed True. They are also the
          ' three mapped columns that InsertCommand leaves out.
          .Add("DateCreated", "[PurchaseOrder].[DateCreated]", FilterType.Between, True)
          .Add("DatePlaced", "[PurchaseOrder].[DatePlaced]", FilterType.Between)
          .Add("ExchangeRate", "[PurchaseOrder].[ExchangeRate]", FilterType.Exact)
          .Add("FobPoint", "[PurchaseOrder].[FOBPoint]", FilterType.Equals)
          .Add("Freight", "[PurchaseOrder].[Freight]", FilterType.Equals)
          .Add("Id", "[PurchaseOrder].[ID]", FilterType.Exact, True)
          .Add("InventoryLocation", "[PurchaseOrder].[InventoryLocation]", FilterType.Exact)
          .Add("IsPlaced", "[PurchaseOrder].[IsPlaced]", FilterType.NotEqual)
          .Add("LastUpdated", "[PurchaseOrder].[LastUpdated]", FilterType.Between, True)
          .Add("OtherPoId", "[PurchaseOrder].[OtherPOID]", FilterType.Exact)
          .Add("OtherStoreId", "[PurchaseOrder].[OtherStoreID]", FilterType.Exact)
          .Add("PoNumber", "[PurchaseOrder].[PONumber]", FilterType.Equals)
          .Add("PoTitle", "[PurchaseOrder].[POTitle]", FilterType.Equals)
          .Add("PoType", "[PurchaseOrder].[POType]", FilterType.Exact)
          .Add("Remarks", "[PurchaseOrder].[Remarks]", FilterType.Equals)
          .Add("RequiredDate", "[PurchaseOrder].[RequiredDate]", FilterType.Between)
          .Add("Requisitioner", "[PurchaseOrder].[Requisitioner]", FilterType.Equals)
          .Add("Shipping", "[PurchaseOrder].[Shipping]", FilterType.Exact)
          .Add("ShipTo", "[PurchaseOrder].[ShipTo]", FilterType.Equals)
          .Add("ShipVia", "[PurchaseOrder].[ShipVia]", FilterType.Equals)
          .Add("Status", "[PurchaseOrder].[Status]", FilterType.Exact)
          .Add("StoreId", "[PurchaseOrder].[StoreID]", FilterType.Exact)
          .Add("SupplierId", "[PurchaseOrder].[SupplierID]", FilterType.Exact)
          .Add("TaxRate", "[PurchaseOrder].[TaxRate]", FilterType.Exact)
          .Add("Terms", "[PurchaseOrder].[Terms]", FilterType.Equals)
          .Add("To", "[PurchaseOrder].[To]", FilterType.Equals)
          .Add("WorksheetId", "[PurchaseOrder].[WorksheetID]", FilterType.Exact)
          m_DataMappings = .GetReadOnlyCopy
        End With
      End If
      Return m_DataMappings
    End Function

    Private Shared m_DataMappings As DataMappingCollection

#End Region

#Region "Abstract Data Members"

    ''' <summary>
    ''' Reads columns by the names listed in SelectCommand, so a renamed column must change in both
    ''' places. Values the PurchaseOrder constructor needs are passed in first; the rest are set
    ''' through properties afterwards.
    ''' </summary>
    Protected Overrides Function Map(ByVal record As System.Data.IDataRecord) As PurchaseOrder

      Dim dbValue As Object
      Dim tmp = New PurchaseOrder(record("BatchNumber"), _
                                  record("CurrencyID"), _
                                  record("DateCreated"), _
                                  record("ExchangeRate"), _
                                  record("ID"), _
                                  record("LastUpdated"), _
                                  record("OtherPOID"), _
                                  record("OtherStoreID"), _
                                  CType(record("Status"), PurchaseOrderStatus), _
                                  record("StoreID"), _
                                  record("SupplierID"), _
                                  record("TaxRate"), _
                                  record("WorksheetID"))

      tmp.ConfirmingTo = record("ConfirmingTo")
      ' DatePlaced and RequiredDate are the only columns checked for DBNull. On NULL, the property
      ' keeps the value the constructor gave it.
      dbValue = record("DatePlaced")
      If Not IsDBNull(dbValue) Then tmp.DatePlaced = CType(dbValue, Date)

      tmp.FobPoint = record("FOBPoint")
      tmp.Freight = record("Freight")
      tmp.InventoryLocation = CType(record("InventoryLocation"), InventoryLocation)
      tmp.IsPlaced = record("IsPlaced")
      tmp.PoNumber = record("PONumber")
      tmp.PoTitle = record("POTitle")
      tmp.PoType = record("POType")
      tmp.Remarks = record("Remarks")
      dbValue = record("RequiredDate")
      If Not IsDBNull(dbValue) Then tmp.RequiredDate = CType(dbValue, Date)

      tmp.Requisitioner = record("Requisitioner")
      tmp.Shipping = record("Shipping")
      tmp.ShipTo = record("ShipTo")
      tmp.ShipVia = record("ShipVia")
      tmp.Terms = record("Terms")
      tmp.To = record("To")
      Return tmp

    End Function

    Public Overrides ReadOnly Property DataMappings() As DataMappingCollection
      Get
        Return GenerateDataMappings()
      End Get
    End Property

    Protected Overrides ReadOnly Property DeleteCommand() As String
      Get
        Return "DELETE FROM [PurchaseOrder] WHERE [ID] = @ID"
      End Get
    End Property

    ''' <summary>
    ''' The order's entries go through the entry layer's SaveBusinessObject before the base removes
    ''' the order row.
    ''' </summary>
    Protected Overrides Function OnDeleteBusinessObject(ByVal item As PurchaseOrder) As PurchaseOrder
      PurchaseOrderEntryDataLayer.SaveBusinessObject(item.Entries)
      Return MyBase.OnDeleteBusinessObject(item)
    End Function

    Protected Overrides ReadOnly Property InsertCommand() As String
      Get
        Return "INSERT INTO [PurchaseOrder] ([BatchNumber], [ConfirmingTo], [CurrencyID], [DatePlaced], [ExchangeRate], [FOBPoint], [Freight], [InventoryLocation], [IsPlaced], [OtherPOID], [OtherStoreID], [PONumber], [POTitle], [POType], [Remarks], [RequiredDate], [Requisitioner], [Shipping], [ShipTo], [ShipVia], [Status], [StoreID], [SupplierID], [TaxRate], [Terms], [To], [WorksheetID]) VALUES (@BatchNumber, @ConfirmingTo, @CurrencyID, @DatePlaced, @ExchangeRate, @FobPoint, @Freight, @InventoryLocation, @IsPlaced, @OtherPoID, @OtherStoreID, @PoNumber, @PoTitle, @PoType, @Remarks, @RequiredDate, @Requisitioner, @Shipping, @ShipTo, @ShipVia, @Status, @StoreID, @SupplierID, @TaxRate, @Terms, @To, @WorksheetID)"
      End Get
    End Property

    ''' <summary>
    ''' The base insert runs first, so the order row exists before any entry is saved. The returned
    ''' object's Entries are cleared, refilled from the caller's item and then saved. That returned
    ''' object is what the caller receives.
    ''' </summary>
    Protected Overrides Function OnInsertBusinessObject(ByVal item As PurchaseOrder) As PurchaseOrder
      Dim tmp = MyBase.OnInsertBusinessObject(item)
      tmp.Entries.Clear()
      tmp.Entries.AddRange(item.Entries)
      PurchaseOrderEntryDataLayer.SaveBusinessObject(tmp.Entries)
      Return tmp

    End Function

    ''' <summary>
    ''' A Nothing result from the base query returns Nothing. One filter on the entry layer's
    ''' PurchaseOrderId mapping is created with 0, and its UpperValue is reset to each order's Id
    ''' before that order's entries are queried. A Nothing entry result leaves that order's Entries
    ''' untouched.
    ''' </summary>
    Protected Overrides Function OnQuery(ByVal query As DataQuery) As BusinessObjectCollection(Of PurchaseOrder)
      Dim lines As IEnumerable(Of PurchaseOrderEntry)
      Dim tmpFilter As DataFilter
      Dim po As BusinessObjectCollection(Of PurchaseOrder) = MyBase.OnQuery(query)
      If po Is Nothing Then Return Nothing
      tmpFilter = New DataFilter(PurchaseOrderEntryDataLayer.DataMappings("PurchaseOrderId"), 0)

      For Each order As PurchaseOrder In po
        tmpFilter.UpperValue = order.Id
        lines = PurchaseOrderEntryDataLayer.Query(tmpFilter)
        If lines Is Nothing Then Continue For
        order.Entries.AddRange(lines)
      Next

      Return po

    End Function

    ''' <summary>
    ''' Has no WHERE clause of its own. The column names must stay the ones Map reads.
    ''' </summary>
    Protected Overrides ReadOnly Property SelectCommand() As String
      Get
        Return "SELECT [PurchaseOrder].[BatchNumber], " & _
                  "[PurchaseOrder].[ConfirmingTo], " & _
                  "[PurchaseOrder].[CurrencyID], " & _
                  "[PurchaseOrder].[DateCreated], " & _
                  "[PurchaseOrder].[DatePlaced], " & _
                  "[PurchaseOrder].[ExchangeRate], " & _
                  "[PurchaseOrder].[FOBPoint], " & _
                  "[PurchaseOrder].[Freight], " & _
                  "[PurchaseOrder].[ID], " & _
                  "[PurchaseOrder].[InventoryLocation], " & _
                  "[PurchaseOrder].[IsPlaced], " & _
                  "[PurchaseOrder].[LastUpdated], " & _
                  "[PurchaseOrder].[OtherPOID], " & _
                  "[PurchaseOrder].[OtherStoreID], " & _
                  "[PurchaseOrder].[PONumber], " & _
                  "[PurchaseOrder].[POTitle], " & _
                  "[PurchaseOrder].[POType], " & _
                  "[PurchaseOrder].[Remarks], " & _
                  "[PurchaseOrder].[RequiredDate], " & _
                  "[PurchaseOrder].[Requisitioner], " & _
                  "[PurchaseOrder].[Shipping], " & _
                  "[PurchaseOrder].[ShipTo], " & _
                  "[PurchaseOrder].[ShipVia], " & _
                  "[PurchaseOrder].[Status], " & _
                  "[PurchaseOrder].[StoreID], " & _
                  "[PurchaseOrder].[SupplierID], " & _
                  "[PurchaseOrder].[TaxRate], " & _
                  "[PurchaseOrder].[Terms], " & _
                  "[PurchaseOrder].[To], " & _
                  "[PurchaseOrder].[WorksheetID] " & _
               "FROM [PurchaseOrder]"
      End Get
    End Property

    ''' <summary>
    ''' LastUpdated is stamped by the server with GETDATE() rather than taken from a parameter.
    ''' DateCreated is not in the SET list, so an update never changes it.
    ''' </summary>
    Protected Overrides ReadOnly Property UpdatedCommand() As String
      Get
        Return "UPDATE [PurchaseOrder] SET [BatchNumber] = @BatchNumber, [ConfirmingTo] = @ConfirmingTo, [CurrencyID] = @CurrencyID, [DatePlaced] = @DatePlaced, [ExchangeRate] = @ExchangeRate, [FOBPoint] = @FobPoint, [Freight] = @Freight, [InventoryLocation] = @InventoryLocation, [IsPlaced] = @IsPlaced, [LastUpdated] = GETDATE(), [OtherPOID] = @OtherPoID, [OtherStoreID] = @OtherStoreID, [PONumber] = @PoNumber, [POTitle] = @PoTitle, [POType] = @PoType, [Remarks] = @Remarks, [RequiredDate] = @RequiredDate, [Requisitioner] = @Requisitioner, [Shipping] = @Shipping, [ShipTo] = @ShipTo, [ShipVia] = @ShipVia, [Status] = @Status, [StoreID] = @StoreID, [SupplierID] = @SupplierID, [TaxRate] = @TaxRate, [Terms] = @Terms, [To] = @To, [WorksheetID] = @WorksheetID WHERE [ID] = @ID"
      End Get
    End Property

    ''' <summary>
    ''' Entries are saved before the order row is updated, which is the reverse of the insert
    ''' sequence.
    ''' </summary>
    Protected Overrides Function OnUpdateBusinessObject(ByVal item As PurchaseOrder) As PurchaseOrder
      PurchaseOrderEntryDataLayer.SaveBusinessObject(item.Entries)
      Return MyBase.OnUpdateBusinessObject(item)
    End Function

#End Region

  End Class

End Namespace
