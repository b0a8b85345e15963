' Loads and saves OrderEntry rows, the line items of an order, through the same base class as the
' order layer. The base class runs the SQL from the command properties, matches properties to
' columns through the shared mappings, and calls Map for each returned row. OrderDataLayer creates
' this layer on its own connection. It uses the OrderId mapping to fetch each order's entries and
' hands this layer the entries to save along with the order.
Imports System.Data
Imports RALVELIX.Common
Imports RALVELIX.Data

Namespace DataAccess

Public Class OrderEntryDataLayer
    Inherits EditableBusinessObjectDataLayerBase(Of OrderEntry)

#Region "Class Member Declarations"
    Private m_ItemDataLayer As ItemDataLayer
    Private m_ReasonCodeDataLayer As ReasonCodeDataLayer
    Private m_SalesRepDataLayer As SalesRepDataLayer
    ''' <summary>
    ''' Shared by every instance and filled once by GenerateDataMappings with a read-only copy.
    ''' </summary>
    Private Shared m_DataMappings As DataMappingCollection
#End Region 'Class Member Declarations

#Region "Constructors"
#Region "connection"
    ''' <summary>
    ''' Every constructor ends in the IDbConnection overload. The one-argument forms pass True for
    ''' disposeOfConnection, while OrderDataLayer uses the two-argument form with False to share its
    ''' connection.
    ''' </summary>
    Public Sub New(ByVal connection As DatabaseConnection)
        Me.New(connection, True)
    End Sub

    Public Sub New(ByVal connection As DatabaseConnection, ByVal disposeOfConnection As Boolean)
        Me.New(connection.CreateDbConnection(), disposeOfConnection)
    End Sub
#End Region

#Region "connection"
    Public Sub New(ByVal connection As IDbConnection)
        Me.New(connection, True)
    End Sub

    Public Sub New(ByVal connection As IDbConnection, ByVal disposeOfConnection As Boolean)
        MyBase.New(connection, disposeOfConnection)
    End Sub
#End Region
#End Region 'Constructors

    ''' <summary>
    ''' Builds the entry mappings on the first call, keyed on Id, and returns the cached copy
    ''' afterwards. Id and LastUpdated carry the True flag and are the mapped columns that
    ''' InsertCommand leaves out. Two property names differ from their columns: PriceSold maps to
    ''' Price, and QuantityReceivedToDate maps to QuantityRTD.
    ''' </summary>
    Public Shared Function GenerateDataMappings() As DataMappingCollection
        If m_DataMappings Is Nothing Then
            Dim mappings As New DataMappingCollection("Id")

            mappings.Add( _
                "Comment", _
                "[OrderEntry].[Comment]", _
                FilterType.String)
            mappings.Add("Cost", _
                "[OrderEntry].[Cost]", _
                FilterType.Number)
            mappings.Add( _
                "Description", _
                "[OrderEntry].[Description]", _
                FilterType.String)
            mappings.Add( _
                "DetailId", _
                "[OrderEntry].[DetailID]", _
                FilterType.Number)
            mappings.Add( _
                "DiscountReasonCodeId", _
                "[OrderEntry].[DiscountReasonCodeID]", _
                FilterType.Number)
            mappings.Add( _
                "FullPrice", _
                "[OrderEntry].[FullPrice]", _
                FilterType.Number)
            mappings.Add( _
                "Id", _
                "[OrderEntry].[ID]", _
                FilterType.Number, _
                True)
            mappings.Add( _
                "ItemId", _
                "[OrderEntry].[ItemID]", _
                FilterType.Number)
            mappings.Add( _
                "LastUpdated", _
                "[OrderEntry].[LastUpdated]", _
                FilterType.Time, _
                True)
            ' OrderDataLayer.OnQuery looks up this mapping by the name "OrderId", so renaming it
            ' stops orders from loading their entries.
            mappings.Add( _
                "OrderId", _
                "[OrderEntry].[OrderID]", _
                FilterType.Number)
            mappings.Add( _
                "PriceSold", _
                "[OrderEntry].[Price]", _
                FilterType.Number)
            mappings.Add( _
                "PriceSource", _
                "[OrderEntry].[PriceSource]", _
                FilterType.Number)
            mappings.Add( _
                "QuantityOnOrder", _
                "[OrderEntry].[QuantityOnOrder]", _
                FilterType.Number)
            mappings.Add( _
                "QuantityReceivedToDate", _
                "[OrderEntry].[QuantityRTD]", _
                FilterType.Number)
            mappings.Add( _
                "ReturnReasonCodeId", _
                "[OrderEntry].[ReturnReasonCodeID]", _
                FilterType.Number)
            mappings.Add( _
                "SalesRepId", _
                "[OrderEntry].[SalesRepID]", _
                FilterType.Number)
            mappings.Add( _
                "StoreId", _
                "[OrderEntry].[StoreID]", _
                FilterType.Number)
            mappings.Add( _
                "Taxable", _
                "[OrderEntry].[Taxable]", _
                FilterType.Bool)
            mappings.Add( _
                "TaxChangeReasonCodeId", _
                "[OrderEntry].[TaxChangeReasonCodeID]", _
                FilterType.Number)

            m_DataMappings = mappings.GetReadOnlyCopy()
        End If

        Return m_DataMappings
    End Function

#Region "Methods"
    ''' <summary>
    ''' Turns one SelectCommand row into an OrderEntry and throws through ExceptionHelper when
    ''' record is Nothing. Columns are read by name and converted directly, so each one must be in
    ''' SelectCommand and hold a non-null value.
    ''' </summary>
    Protected Overrides Function Map(ByVal record As IDataRecord) As OrderEntry
        If record Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("record", GetType(IDataRecord))
        End If

        Dim entry As New OrderEntry(CInt(record("DetailID")), CInt(record("DiscountReasonCodeID")), CInt(record("ID")), CInt(record("ItemID")), CDate(record("LastUpdated")), CInt(record("OrderID")), CInt(record("ReturnReasonCodeID")), CInt(record("SalesRepID")), CInt(record("StoreID")), CInt(record("TaxChangeReasonCodeID")))

        entry.Comment = CStr(record("Comment"))
        entry.Cost = CDec(record("Cost"))
        entry.Description = CStr(record("Description"))
        entry.FullPrice = CDec(record("FullPrice"))
        entry.PriceSold = CDec(record("Price"))
        ' PriceSource is converted to Integer first and then to the enum, so any numeric column
        ' type that CInt accepts will map.
        entry.PriceSource = CType(CInt(record("PriceSource")), PriceSource)
        ' Quantities are read as Double, so fractional amounts such as 2.5 survive the read.
        entry.QuantityOnOrder = CDbl(record("QuantityOnOrder"))
        entry.QuantityReceivedToDate = CDbl(record("QuantityRTD"))
        entry.Taxable = CBool(record("Taxable"))

        Return entry
    End Function
#End Region 'Methods

#Region "Properties"
    Public Overrides ReadOnly Property DataMappings() As DataMappingCollection
        Get
            Return GenerateDataMappings()
        End Get
    End Property

    Protected Overrides ReadOnly Property DeleteCommand() As String
        Get
            Return "DELETE" & _
                " FROM [OrderEntry]" & _
                " WHERE [ID] = @ID"
        End Get
    End Property

    Protected Overrides ReadOnly Property InsertCommand() As String
        Get
            Return "INSERT INTO [OrderEntry]" & _
                " ([Comment]," & _
                " [Cost]," & _
                " [Description]," & _
                " [DetailID]," & _
                " [DiscountReasonCodeID]," & _
                " [FullPrice]," & _
                " [ItemID]," & _
                " [OrderID]," & _
                " [Price]," & _
                " [PriceSource]," & _
                " [QuantityOnOrder]," & _
                " [QuantityRTD]," & _
                " [ReturnReasonCodeID]," & _
                " [SalesRepID]," & _
                " [StoreID]," & _
                " [Taxable]," & _
                " [TaxChangeReasonCodeID])" & _
                " VALUES (@Comment," & _
                " @Cost," & _
                " @Description," & _
                " @DetailID," & _
                " @DiscountReasonCodeID," & _
                " @FullPrice," & _
                " @ItemID," & _
                " @OrderID," & _
                " @PriceSold," & _
                " @PriceSource," & _
                " @QuantityOnOrder," & _
                " @QuantityReceivedToDate," & _
                " @ReturnReasonCodeID," & _
                " @SalesRepId," & _
                " @StoreID," & _
                " @Taxable," & _
                " @TaxChangeReasonCodeID)"
        End Get
    End Property

    ''' <summary>
    ''' Every column here is read by Map. A new field must be added to this list, Map, InsertCommand
    ''' and UpdatedCommand together.
    ''' </summary>
    Protected Overrides ReadOnly Property SelectCommand() As String
        Get
            Return "SELECT [OrderEntry].[Comment]," & _
                " [OrderEntry].[Cost]," & _
                " [OrderEntry].[Description]," & _
                " [OrderEntry].[DetailID]," & _
                " [OrderEntry].[DiscountReasonCodeID]," & _
                " [OrderEntry].[FullPrice]," & _
                " [OrderEntry].[ID]," & _
                " [OrderEntry].[ItemID]," & _
                " [OrderEntry].[LastUpdated]," & _
                " [OrderEntry].[OrderID]," & _
                " [OrderEntry].[Price]," & _
                " [OrderEntry].[PriceSource]," & _
                " [OrderEntry].[QuantityOnOrder]," & _
                " [OrderEntry].[QuantityRTD]," & _
                " [OrderEntry].[ReturnReasonCodeID]," & _
                " [OrderEntry].[SalesRepID]," & _
                " [OrderEntry].[StoreID]," & _
                " [OrderEntry].[Taxable]," & _
                " [OrderEntry].[TaxChangeReasonCodeID]" & _
                " FROM [OrderEntry]"
        End Get
    End Property

    ''' <summary>
    ''' LastUpdated comes from the server clock through GETDATE(). OrderID is written too, so an
    ''' update can move an entry to a different order.
    ''' </summary>
    Protected Overrides ReadOnly Property UpdatedCommand() As String
        Get
            Return "UPDATE [OrderEntry]" & _
                " SET [Comment] = @Comment," & _
                " [Cost] = @Cost," & _
                " [Description] = @Description," & _
                " [DetailID] = @DetailID," & _
                " [DiscountReasonCodeID] = @DiscountReasonCodeID," & _
                " [FullPrice] = @FullPrice," & _
                " [ItemID] = @ItemID," & _
                " [LastUpdated] = GETDATE()," & _
                " [OrderID] = @OrderID," & _
                " [Price] = @PriceSold," & _
                " [PriceSource] = @PriceSource," & _
                " [QuantityOnOrder] = @QuantityOnOrder," & _
                " [QuantityRTD] = @QuantityReceivedToDate," & _
                " [ReturnReasonCodeID] = @ReturnReasonCodeID," & _
                " [SalesRepID] = @SalesRepId," & _
                " [StoreID] = @StoreID," & _
                " [Taxable] = @Taxable," & _
                " [TaxChangeReasonCodeID] = @TaxChangeReasonCodeID" & _
                " WHERE [ID] = @ID"
        End Get
    End Property
#End Region 'Properties

End Class

End Namespace
