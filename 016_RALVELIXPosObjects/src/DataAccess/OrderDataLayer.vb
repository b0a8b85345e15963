' Loads and saves Order rows and keeps each order's entries in step with them. The base class runs
' the SQL exposed by the command properties. It uses the shared DataMappings to match object
' properties to columns, and calls Map to turn each result row into an Order. The overridden
' insert, update, delete and query hooks wrap the base behaviour so the entry layer also saves or
' loads the Entries collection; that layer is created lazily on this layer's connection. Looking
' an order up by reference number first resolves the number to an ID with a short query of its
' own, then reuses the ID-based GetSingle.
Imports RALVELIX.Common
Imports RALVELIX.Data

Namespace DataAccess

Public Class OrderDataLayer
    Inherits EditableBusinessObjectDataLayerBase(Of Order)

#Region "Class Member Declarations"
    Private m_CustomerDataLayer As CustomerDataLayer
    ''' <summary>
    ''' Backing field for the OrderEntryDataLayer property; it stays Nothing until that property is
    ''' first read.
    ''' </summary>
    Private m_OrderEntryDataLayer As OrderEntryDataLayer
    Private m_ReasonCodeDataLayer As ReasonCodeDataLayer
    Private m_SalesRepDataLayer As SalesRepDataLayer
    Private m_ShippingServiceDataLayer As ShippingServiceDataLayer
    Private m_ShipToDataLayer As ShipToDataLayer
    ''' <summary>
    ''' Shared by every instance and filled once by GenerateDataMappings. It holds a read-only copy,
    ''' so callers cannot change the mappings in place.
    ''' </summary>
    Private Shared m_DataMappings As DataMappingCollection
#End Region 'Class Member Declarations

#Region "Constructors"
#Region "connection"
    ''' <summary>
    ''' Every constructor ends in the IDbConnection overload. The one-argument forms pass True for
    ''' disposeOfConnection, which hands ownership of the connection to this layer.
    ''' </summary>
    Public Sub New(ByVal connection As DatabaseConnection)
        Me.New(connection, True)
    End Sub

    Public Sub New(ByVal connection As DatabaseConnection, ByVal disposeOfConnection As Boolean)
        ' A DatabaseConnection is first turned into an IDbConnection through CreateDbConnection
        ' before it reaches the base constructor.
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
    ''' Builds the property-to-column table on the first call and returns the cached copy on every
    ''' later call. The key property is Id. Names usually match their column apart from case, but
    ''' ShippingCharge maps to ShippingChargeOnOrder and OrderType maps to Type. A filter on
    ''' ShippingCharge therefore tests [Order].[ShippingChargeOnOrder].
    ''' </summary>
    Public Shared Function GenerateDataMappings() As DataMappingCollection
        If m_DataMappings Is Nothing Then
            Dim mappings As New DataMappingCollection("Id")

            mappings.Add( _
                "ChannelType", _
                "[Order].ChannelType", _
                FilterType.Number)
            mappings.Add( _
                "Closed", _
                "[Order].[Closed]", _
                FilterType.Bool)
            mappings.Add( _
                "Comment", _
                "[Order].[Comment]", _
                FilterType.String)
            mappings.Add( _
                "CustomerId", _
                "[Order].[CustomerID]", _
                FilterType.Number)
            mappings.Add( _
                "DefaultDiscountReasonCodeId", _
                "[Order].[DefaultDiscountReasonCodeID]", _
                FilterType.Number)
            mappings.Add( _
                "DefaultReturnReasonCodeId", _
                "[Order].[DefaultReturnReasonCodeID]", _
                FilterType.Number)
            mappings.Add( _
                "DefaultTaxChangeReasonCodeId", _
                "[Order].[DefaultTaxChangeReasonCodeID]", _
                FilterType.Number)
            mappings.Add( _
                "Deposit", _
                "[Order].[Deposit]", _
                FilterType.Number)
            mappings.Add( _
                "DepositOverride", _
                "[Order].[DepositOverride]", _
                FilterType.Bool)
            mappings.Add( _
                "ExchangeId", _
                "[Order].[ExchangeID]", _
                FilterType.Number)
            mappings.Add( _
                "ExpirationOrDueDate", _
                "[Order].[ExpirationOrDueDate]", _
                FilterType.Time)
            ' Id, LastUpdated and Time are flagged True. They are the mapped columns that
            ' InsertCommand does not write.
            mappings.Add( _
                "Id", _
                "[Order].[ID]", _
                FilterType.Number, _
                True)
            mappings.Add( _
                "LastUpdated", _
                "[Order].[LastUpdated]", _
                FilterType.Time, _
                True)
            mappings.Add( _
                "ReasonCodeId", _
                "[Order].[ReasonCodeID]", _
                FilterType.Number)
            mappings.Add( _
                "ReferenceNumber", _
                "[Order].[ReferenceNumber]", _
                FilterType.String)
            mappings.Add( _
                "SalesRepId", _
                "[Order].[SalesRepID]", _
                FilterType.Number)
            mappings.Add( _
                "ShippingCharge", _
                "[Order].[ShippingChargeOnOrder]", _
                FilterType.Number)
            mappings.Add( _
                "ShippingChargeOverride", _
                "[Order].[ShippingChargeOverride]", _
                FilterType.Bool)
            mappings.Add( _
                "ShippingNotes", _
                "[Order].[ShippingNotes]", _
                FilterType.String)
            mappings.Add( _
                "ShippingServiceId", _
                "[Order].[ShippingServiceID]", _
                FilterType.Number)
            mappings.Add( _
                "ShippingTrackingNumber", _
                "[Order].[ShippingTrackingNumber]", _
                FilterType.String)
            mappings.Add( _
                "ShipToId", _
                "[Order].[ShipToID]", _
                FilterType.Number)
            mappings.Add( _
                "StoreId", _
                "[Order].[StoreID]", _
                FilterType.Number)
            mappings.Add( _
                "Tax", _
                "[Order].[Tax]", _
                FilterType.Number)
            mappings.Add( _
                "Taxable", _
                "[Order].[Taxable]", _
                FilterType.Bool)
            mappings.Add( _
                "Time", _
                "[Order].[Time]", _
                FilterType.Time, _
                True)
            mappings.Add( _
                "Total", _
                "[Order].[Total]", _
                FilterType.Number)
            mappings.Add( _
                "OrderType", _
                "[Order].[Type]", _
                FilterType.Number)

            ' Only the frozen copy is cached; the working collection is dropped.
            m_DataMappings = mappings.GetReadOnlyCopy()
        End If

        Return m_DataMappings
    End Function

#Region "Methods"
    ''' <summary>
    ''' Returns the ID of the order with the given reference number, or 0 when no row matches. The 0
    ''' comes from VB itself: a function that ends without assigning a result returns its type's
    ''' default. GetSingle relies on that 0 as its not-found signal.
    ''' </summary>
    Public Overridable Function GetOrderId(ByVal referenceNumber As String) As Integer
        ' Records whether the connection was already open. The Finally block then closes it only
        ' if this method opened it, which leaves a caller's open connection and its transaction
        ' alone.
        Dim connectionState As Boolean = ConnectionOpen
        If Not connectionState Then
            Connection.Open()
        End If

        Try
            Using command As IDbCommand = _
                Connection.CreateCommand()
                command.CommandText = "SELECT [ID]" & _
                    " FROM [Order] WHERE [ReferenceNumber] = @ReferenceNumber"

                ' The SQL is written with @-style placeholders. For every connection type except
                ' OleDb, it is passed through ReplaceSqlServerVariables before use.
                If Not ConnectionType = RALVELIX.Data.ConnectionType.Oledb Then
                    command.CommandText = _
                        ReplaceSqlServerVariables(command.CommandText)
                End If

                AddParameter(command, referenceNumber, "@ReferenceNumber")

                ' Attaches the command to the layer's current transaction, so the lookup runs
                ' inside the same transaction as other work on this connection.
                command.Transaction = Transaction

                Using reader As IDataReader = _
                    command.ExecuteReader(CommandBehavior.SingleRow)
                    If reader.Read() Then
                        ' There should only be one record returned since 
                        ' we're using CommandBehavior.SingleRow.
                        GetOrderId = CInt(reader("ID"))
                        Exit Function
                    End If
                End Using
            End Using
        Finally
            If Not connectionState Then
                Connection.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Looks up an order by reference number in two steps. A Nothing argument becomes an empty
    ''' string, so the parameter always has a value. For example, if "R100" resolves to ID 57, the
    ''' method returns GetSingle(57); an unknown number yields 0, and the method returns Nothing.
    ''' </summary>
    Public Overridable Overloads Function GetSingle(ByVal referenceNumber As String) As Order
        If referenceNumber Is Nothing Then
            referenceNumber = String.Empty
        End If
        Dim orderId As Integer = GetOrderId(referenceNumber)
        If orderId = 0 Then
            Return Nothing
        Else
            Return Me.GetSingle(orderId)
        End If
    End Function

    ''' <summary>
    ''' Builds an Order from one row of SelectCommand, reading columns by name, so every column used
    ''' here must stay in that SELECT list. Each value is converted directly with CInt, CDate, CStr
    ''' and the like, so a DBNull in any column read here makes its conversion throw.
    ''' </summary>
    Protected Overrides Function Map(ByVal record As IDataRecord) As Order
        Dim mappedOrder As New Order(CInt(record("CustomerID")), CDate(record("Time")), CInt(record("DefaultDiscountReasonCodeID")), CInt(record("DefaultReturnReasonCodeID")), CInt(record("DefaultTaxChangeReasonCodeID")), CInt(record("ID")), CDate(record("LastUpdated")), CDec(record("Deposit")), CInt(record("ReasonCodeID")), CInt(record("SalesRepID")), CInt(record("ShippingServiceID")), CInt(record("ShipToID")), CInt(record("StoreID")))

        mappedOrder.Closed = CBool(record("Closed"))
        mappedOrder.Comment = CStr(record("Comment"))
        mappedOrder.Deposit = CDec(record("Deposit"))
        mappedOrder.DepositOverride = CBool(record("DepositOverride"))
        mappedOrder.ExpirationOrDueDate = CDate(record("ExpirationOrDueDate"))
        ' DirectCast from Object to the enum succeeds only when the column value is boxed as the
        ' enum's underlying type.
        mappedOrder.OrderType = DirectCast(record("Type"), OrderType)
        mappedOrder.ReferenceNumber = CStr(record("ReferenceNumber"))
        mappedOrder.ShippingCharge = CDec(record("ShippingChargeOnOrder"))
        mappedOrder.ShippingChargeOverride = CBool(record("ShippingChargeOverride"))
        mappedOrder.ShippingNotes = CStr(record("ShippingNotes"))
        mappedOrder.ShippingTrackingNumber = CStr(record("ShippingTrackingNumber"))
        mappedOrder.Tax = CDec(record("Tax"))
        mappedOrder.Taxable = CBool(record("Taxable"))
        mappedOrder.Total = CDec(record("Total"))

        Return mappedOrder
    End Function

    ''' <summary>
    ''' Saves the order's entries through the entry layer first, then runs the base delete of the
    ''' Order row.
    ''' </summary>
    Protected Overrides Function OnDeleteBusinessObject(ByVal item As Order) As Order
        OrderEntryDataLayer.SaveBusinessObject(item.Entries)
        Return MyBase.OnDeleteBusinessObject(item)
    End Function

    ''' <summary>
    ''' Inserts the Order row through the base class, which returns the object used from here on.
    ''' Its Entries are cleared and then refilled from item, so the result holds exactly the
    ''' caller's entries with none doubled. Those entries are then saved through the entry layer.
    ''' </summary>
    Protected Overrides Function OnInsertBusinessObject(ByVal item As Order) As Order
        Dim insertedOrder As Order = MyBase.OnInsertBusinessObject(item)

        insertedOrder.Entries.Clear()
        insertedOrder.Entries.AddRange(item.Entries)

        OrderEntryDataLayer.SaveBusinessObject(insertedOrder.Entries)

        Return insertedOrder
    End Function

    ''' <summary>
    ''' Runs the base query for orders, then loads each order's entries with a separate entry query,
    ''' so N orders cost N+1 queries. One filter object is reused throughout, and only its
    ''' UpperValue changes for each order.
    ''' </summary>
    Protected Overrides Function OnQuery(ByVal query As DataQuery) As BusinessObjectCollection(Of Order)
        Dim filter As DataFilter

        Dim result As BusinessObjectCollection(Of Order) = MyBase.OnQuery(query)

        ' Equality filter on the entry layer's OrderId mapping, which points at
        ' [OrderEntry].[OrderID].
        filter = New DataFilter(OrderEntryDataLayer.DataMappings("OrderId"), RALVELIX.Data.OperatorType.Equal, RALVELIX.Data.OperatorType.Equal)
        Dim collection As System.Collections.Generic.IEnumerable(Of OrderEntry)
        Dim currentOrder As Order

        For Each currentOrder In result
            filter.UpperValue = currentOrder.OrderNumber
            collection = OrderEntryDataLayer.Query(filter)
            ' A Nothing result leaves that order's Entries untouched. Otherwise the matches are
            ' appended to whatever the collection already holds.
            If collection Is Nothing Then
                Continue For
            Else
                currentOrder.Entries.AddRange(collection)
            End If
        Next

        Return result
    End Function

    ''' <summary>
    ''' The entries are saved through the entry layer before the base update writes the Order row.
    ''' </summary>
    Protected Overrides Function OnUpdateBusinessObject(ByVal item As Order) As Order
        OrderEntryDataLayer.SaveBusinessObject(item.Entries)
        Return MyBase.OnUpdateBusinessObject(item)
    End Function
#End Region 'Methods

#Region "Properties"
    ''' <summary>
    ''' Points the base class at the shared, cached mappings.
    ''' </summary>
    Public Overrides ReadOnly Property DataMappings() As DataMappingCollection
        Get
            Return GenerateDataMappings()
        End Get
    End Property

    Protected Overrides ReadOnly Property DeleteCommand() As String
        Get
            Return "DELETE" & _
                " FROM [Order]" & _
                " WHERE [ID] = @ID"
        End Get
    End Property

    Protected Overrides ReadOnly Property InsertCommand() As String
        Get
            Return "INSERT INTO [Order]" & _
                " ([Closed]," & _
                " [Comment]," & _
                " [CustomerID]," & _
                " [DefaultDiscountReasonCodeID]," & _
                " [DefaultReturnReasonCodeID]," & _
                " [DefaultTaxChangeReasonCodeID]," & _
                " [Deposit]," & _
                " [DepositOverride]," & _
                " [ExchangeID]," & _
                " [ExpirationOrDueDate]," & _
                " [ReasonCodeID]," & _
                " [ReferenceNumber]," & _
                " [SalesRepID]," & _
                " [ShippingChargeOnOrder]," & _
                " [ShippingChargeOverride]," & _
                " [ShippingNotes]," & _
                " [ShippingServiceID]," & _
                " [ShippingTrackingNumber]," & _
                " [ShipToID]," & _
                " [StoreID]," & _
                " [Tax]," & _
                " [Taxable]," & _
                " [Total]," & _
                " [Type])" & _
                " VALUES (@Closed," & _
                " @Comment," & _
                " @CustomerID," & _
                " @DefaultDiscountReasonCodeId," & _
                " @DefaultReturnReasonCodeId," & _
                " @DefaultTaxChangeReasonCodeId," & _
                " @Deposit," & _
                " @DepositOverride," & _
                " @ExchangeID," & _
                " @ExpirationOrDueDate," & _
                " @ReasonCodeID," & _
                " @ReferenceNumber," & _
                " @SalesRepID," & _
                " @ShippingCharge," & _
                " @ShippingChargeOverride," & _
                " @ShippingNotes," & _
                " @ShippingServiceID," & _
                " @ShippingTrackingNumber," & _
                " @ShipToID," & _
                " @StoreID," & _
                " @Tax," & _
                " @Taxable," & _
                " @Total," & _
                " @OrderType)"
        End Get
    End Property

    ''' <summary>
    ''' Created on first use over this layer's own Connection, with disposeOfConnection False
    ''' because the connection belongs to this layer. It is registered through AddDisposableItem, so
    ''' it is disposed along with this layer. Because the property is Overridable, a subclass can
    ''' return a different entry layer.
    ''' </summary>
    Protected Overridable ReadOnly Property OrderEntryDataLayer() As EditableBusinessObjectDataLayerBase(Of OrderEntry)
        Get
            If m_OrderEntryDataLayer Is Nothing Then
                m_OrderEntryDataLayer = New OrderEntryDataLayer(Connection, False)
                AddDisposableItem(m_OrderEntryDataLayer)
            End If

            Return m_OrderEntryDataLayer
        End Get
    End Property

    ''' <summary>
    ''' These are the columns Map reads. Adding a field to Order means adding it here as well as in
    ''' Map, InsertCommand and UpdatedCommand.
    ''' </summary>
    Protected Overrides ReadOnly Property SelectCommand() As String
        Get
            Return "SELECT [Order].[Closed]," & _
                " [Order].[Comment]," & _
                " [Order].[CustomerID]," & _
                " [Order].[DefaultDiscountReasonCodeID]," & _
                " [Order].[DefaultReturnReasonCodeID]," & _
                " [Order].[DefaultTaxChangeReasonCodeID]," & _
                " [Order].[Deposit]," & _
                " [Order].[DepositOverride]," & _
                " [Order].[ExchangeID]," & _
                " [Order].[ExpirationOrDueDate]," & _
                " [Order].[ID]," & _
                " [Order].[LastUpdated]," & _
                " [Order].[ReasonCodeID]," & _
                " [Order].[ReferenceNumber]," & _
                " [Order].[SalesRepID]," & _
                " [Order].[ShippingChargeOnOrder]," & _
                " [Order].[ShippingChargeOverride]," & _
                " [Order].[ShippingNotes]," & _
                " [Order].[ShippingServiceID]," & _
                " [Order].[ShippingTrackingNumber]," & _
                " [Order].[ShipToID]," & _
                " [Order].[StoreID]," & _
                " [Order].[Tax]," & _
                " [Order].[Taxable]," & _
                " [Order].[Time]," & _
                " [Order].[Total]," & _
                " [Order].[Type]" & _
                " FROM [Order]"
        End Get
    End Property

    ''' <summary>
    ''' LastUpdated is set by the server with GETDATE() rather than from a parameter, so any value
    ''' the Order carries is not written. Time is not in the SET list, so an order keeps its
    ''' original time.
    ''' </summary>
    Protected Overrides ReadOnly Property UpdatedCommand() As String
        Get
            Return "UPDATE [Order]" & _
                " SET [Closed] = @Closed," & _
                " [Comment] = @Comment," & _
                " [CustomerID] = @CustomerID," & _
                " [DefaultDiscountReasonCodeID] = @DefaultDiscountReasonCodeID," & _
                " [DefaultReturnReasonCodeID] = @DefaultReturnReasonCodeID," & _
                " [DefaultTaxChangeReasonCodeID] = @DefaultTaxChangeReasonCodeID," & _
                " [Deposit] = @Deposit," & _
                " [DepositOverride] = @DepositOverride," & _
                " [ExchangeID] = @ExchangeID," & _
                " [ExpirationOrDueDate] = @ExpirationOrDueDate," & _
                " [LastUpdated] = GETDATE()," & _
                " [ReasonCodeID] = @ReasonCodeID," & _
                " [ReferenceNumber] = @ReferenceNumber," & _
                " [SalesRepID] = @SalesRepID," & _
                " [ShippingChargeOnOrder] = @ShippingCharge," & _
                " [ShippingChargeOverride] = @ShippingChargeOverride," & _
                " [ShippingNotes] = @ShippingNotes," & _
                " [ShippingServiceID] = @ShippingServiceID," & _
                " [ShippingTrackingNumber] = @ShippingTrackingNumber," & _
                " [ShipToID] = @ShipToID," & _
                " [StoreID] = @StoreID," & _
                " [Tax] = @Tax," & _
                " [Taxable] = @Taxable," & _
                " [Total] = @Total," & _
                " [Type] = @OrderType" & _
                " WHERE [ID] = @ID"
        End Get
    End Property
#End Region 'Properties

End Class
End Namespace
