' Maps rows of the [PhysicalInventoryEntry] table to PhysicalInventoryEntry objects and back, for
' the editable data layer base that runs the SQL text, column mappings and Map defined here. It
' has no relationship hooks of its own. PhysicalInventoryDataLayer creates one over its own
' connection, using it to load entries by PhysicalInventoryId and to save them alongside their
' header.
Imports RALVELIX.Common
Imports RALVELIX.Data

Namespace DataAccess
  Public Class PhysicalInventoryEntryDataLayer
    Inherits EditableBusinessObjectDataLayerBase(Of PhysicalInventoryEntry)

    ''' <summary>
    ''' The single-argument constructors pass True, so this layer owns the connection;
    ''' PhysicalInventoryDataLayer uses the two-argument form with False instead.
    ''' </summary>
    Public Sub New(ByVal connection As DatabaseConnection)
      Me.New(connection, True)
    End Sub

    Public Sub New(ByVal connection As DatabaseConnection, ByVal disposeOfConnection As Boolean)
      MyClass.New(connection.CreateDbConnection, disposeOfConnection)
    End Sub

    Public Sub New(ByVal connection As IDbConnection)
      Me.New(connection, True)
    End Sub

    Public Sub New(ByVal connection As IDbConnection, ByVal disposeOfConnection As Boolean)
      MyBase.New(connection, disposeOfConnection)
    End Sub

    ''' <summary>
    ''' Only CountTime is nullable here. Every other column is converted directly, so each of them
    ''' must hold a non-null value for the conversion to succeed. Quantities are read as Double, and
    ''' Cost and Price as Decimal. The QuantityXferIn and QuantityXferOut columns fill the
    ''' QuantityTransferredIn and QuantityTransferredOut properties.
    ''' </summary>
    Protected Overrides Function Map(ByVal record As System.Data.IDataRecord) As PhysicalInventoryEntry
            Dim value As Object
            Dim countTime As System.Nullable(Of Date)
            value = record("CountTime")
            If Not IsDBNull(value) Then
                countTime = CDate(value)
            End If
            Dim item As New PhysicalInventoryEntry(countTime, _
    CInt(record("ID")), CInt(record("ItemID")), _
    CInt(record("PhysicalInventoryID")), CInt(record("ReasonCodeID")), _
    CInt(record("storeID")))
            item.BinLocation = CStr(record("BinLocation"))
            item.Cost = CDec(record("Cost"))
            item.Price = CDec(record("Price"))
            item.QuantityAdjusted = CDbl(record("QuantityAdjusted"))
            item.QuantityCounted = CDbl(record("QuantityCounted"))
            item.QuantityFromOffline = CDbl(record("QuantityFromOffline"))
            item.QuantityRefreshed = CDbl(record("QuantityRefreshed"))
            item.QuantityReturned = CDbl(record("QuantityReturned"))
            item.QuantitySold = CDbl(record("QuantitySold"))
            item.QuantityToOffline = CDbl(record("QuantityToOffline"))
            item.QuantityTransferredIn = CDbl(record("QuantityXferIn"))
            item.QuantityTransferredOut = CDbl(record("QuantityXferOut"))

      Return item
    End Function

    Public Overrides ReadOnly Property DataMappings() As DataMappingCollection
      Get
        Return GenerateDataMappings()
      End Get
    End Property

    Protected Overrides ReadOnly Property DeleteCommand() As String
      Get
        Return "DELETE FROM [PhysicalInventoryEntry] WHERE [ID] = @ID"
      End Get
    End Property

    Protected Overrides ReadOnly Property InsertCommand() As String
      Get
        Return "INSERT INTO [PhysicalInventoryEntry] ([BinLocation], [Cost], [CountTime], [I" & _
            "temID], [PhysicalInventoryID], [Price], [QuantityAdjusted], [QuantityCounted], [Q" & _
            "uantityFromOffline], [QuantityRefreshed], [QuantityReturned], [QuantitySold], [Qu" & _
            "antityToOffline], [QuantityXferIn], [QuantityXferOut], [ReasonCodeID], [StoreID])" & _
            " VALUES (@BinLocation, @Cost, GETDATE(), @ItemID, @PhysicalInventoryID, @Price, @" & _
            "QuantityAdjusted, @QuantityCounted, @QuantityFromOffline, @QuantityRefreshed, @Qu" & _
            "antityReturned, @QuantitySold, @QuantityToOffline, @QuantityTransferredIn, @Quant" & _
            "ityTransferredOut, @ReasonCodeID, @StoreID)"
      End Get
    End Property

    ''' <summary>
    ''' This column list matches the names Map reads, so adding a column to Map needs the same
    ''' column here.
    ''' </summary>
    Protected Overrides ReadOnly Property SelectCommand() As String
      Get
        Return "SELECT [PhysicalInventoryEntry].[BinLocation], [PhysicalInventoryEntry].[Cost" & _
            "], [PhysicalInventoryEntry].[CountTime], [PhysicalInventoryEntry].[ID], [Physical" & _
            "InventoryEntry].[ItemID], [PhysicalInventoryEntry].[PhysicalInventoryID], [Physic" & _
            "alInventoryEntry].[Price], [PhysicalInventoryEntry].[QuantityAdjusted], [Physical" & _
            "InventoryEntry].[QuantityCounted], [PhysicalInventoryEntry].[QuantityFromOffline]" & _
            ", [PhysicalInventoryEntry].[QuantityRefreshed], [PhysicalInventoryEntry].[Quantit" & _
            "yReturned], [PhysicalInventoryEntry].[QuantitySold], [PhysicalInventoryEntry].[Qu" & _
            "antityToOffline], [PhysicalInventoryEntry].[QuantityXferIn], [PhysicalInventoryEn" & _
            "try].[QuantityXferOut], [PhysicalInventoryEntry].[ReasonCodeID], [PhysicalInvento" & _
            "ryEntry].[StoreID] FROM [PhysicalInventoryEntry]"
      End Get
    End Property

    ''' <summary>
    ''' Every update also resets CountTime to GETDATE(), so saving an unchanged entry still moves
    ''' its count time forward.
    ''' </summary>
    Protected Overrides ReadOnly Property UpdatedCommand() As String
      Get
        Return "UPDATE [PhysicalInventoryEntry] SET [BinLocation] = @BinLocation, [Cost] = @Co" & _
        "st, [CountTime] = GETDATE(), [ItemID] = @ItemID, [PhysicalInventoryID] = @PhysicalI" & _
        "nventoryID, [Price] = @Price, [QuantityAdjusted] = @QuantityAdjusted, [QuantityCou" & _
        "nted] = @QuantityCounted, [QuantityFromOffline] = @QuantityFromOffline, [QuantityR" & _
        "efreshed] = @QuantityRefreshed, [QuantityReturned] = @QuantityReturned, [QuantityS" & _
        "old] = @QuantitySold, [QuantityToOffline] = @QuantityToOffline, [QuantityXferIn] =" & _
        " @QuantityTransferredIn, [QuantityXferOut] = @QuantityTransferredOut, [ReasonCodeI" & _
        "D] = @ReasonCodeID, [StoreID] = @StoreID WHERE [ID] = @ID"
      End Get
    End Property

    Private Shared m_DataMappings As DataMappingCollection
    ''' <summary>
    ''' Cached once in a Shared field as a read-only copy. PhysicalInventoryDataLayer looks up the
    ''' PhysicalInventoryId key here to filter entries by header, so renaming that key would break
    ''' its queries. The TransferredIn and TransferredOut keys point at the Xfer columns.
    ''' </summary>
    Public Shared Shadows Function GenerateDataMappings() As DataMappingCollection
      If m_DataMappings Is Nothing Then
        Dim mappings As New DataMappingCollection("Id")
        mappings.Add("BinLocation", "[PhysicalInventoryEntry].[BinLocation]", FilterType.Text)
        mappings.Add("Cost", "[PhysicalInventoryEntry].[Cost]", FilterType.Numeric)
        mappings.Add("CountTime", "[PhysicalInventoryEntry].[CountTime]", FilterType.Date)
        mappings.Add("Id", "[PhysicalInventoryEntry].[ID]", FilterType.Numeric, True)
        mappings.Add("ItemId", "[PhysicalInventoryEntry].[ItemID]", FilterType.Numeric)
        mappings.Add("PhysicalInventoryId", "[PhysicalInventoryEntry].[PhysicalInventoryID]", FilterType.Numeric)
        mappings.Add("Price", "[PhysicalInventoryEntry].[Price]", FilterType.Numeric)
        mappings.Add("QuantityAdjusted", "[PhysicalInventoryEntry].[QuantityAdjusted]", FilterType.Numeric)
        mappings.Add("QuantityCounted", "[PhysicalInventoryEntry].[QuantityCounted]", FilterType.Numeric)
        mappings.Add("QuantityFromOffline", "[PhysicalInventoryEntry].[QuantityFromOffline]", FilterType.Numeric)
        mappings.Add("QuantityRefreshed", "[PhysicalInventoryEntry].[QuantityRefreshed]", FilterType.Numeric)
        mappings.Add("QuantityReturned", "[PhysicalInventoryEntry].[QuantityReturned]", FilterType.Numeric)
        mappings.Add("QuantitySold", "[PhysicalInventoryEntry].[QuantitySold]", FilterType.Numeric)
        mappings.Add("QuantityToOffline", "[PhysicalInventoryEntry].[QuantityToOffline]", FilterType.Numeric)
        mappings.Add("QuantityTransferredIn", "[PhysicalInventoryEntry].[QuantityXferIn]", FilterType.Numeric)
        mappings.Add("QuantityTransferredOut", "[PhysicalInventoryEntry].[QuantityXferOut]", FilterType.Numeric)
        mappings.Add("ReasonCodeId", "[PhysicalInventoryEntry].[ReasonCodeID]", FilterType.Numeric)
        mappings.Add("StoreId", "[PhysicalInventoryEntry].[StoreID]", FilterType.Numeric)

        m_DataMappings = mappings.GetReadOnlyCopy()
      End If

      Return m_DataMappings
    End Function

  End Class
End Namespace
