Imports RALVELIX.Common
Imports RALVELIX.Data

Namespace DataAccess

''' <summary>
''' Reads and writes [OrderHistory] rows, each linked to an order through [OrderID].
''' </summary>
Public Class OrderHistoryDataLayer
    Inherits EditableBusinessObjectDataLayerBase(Of OrderHistory)

#Region "Class Member Declarations"
    ''' <summary>
    ''' Converts rows of the [OrderHistory] table to OrderHistory objects and back, giving the
    ''' inherited editable data-layer base the SQL text for select, insert, update and delete, plus
    ''' a column mapping used to build filters. The constructors all end in the base constructor
    ''' taking an IDbConnection and a dispose flag. The mappings are built once into a shared
    ''' read-only collection that every instance returns. GetHistoryForOrder turns an order id into
    ''' a filter on that mapping and hands it to the inherited Query, and Map turns each record read
    ''' into an OrderHistory.
    ''' </summary>
    Private Shared m_DataMappings As DataMappingCollection
#End Region 'Class Member Declarations

#Region "Constructors"
#Region "connection"
    ''' <summary>
    ''' Passes True for disposeOfConnection, the same default as the IDbConnection overload.
    ''' </summary>
    Public Sub New(ByVal connection As DatabaseConnection)
        Me.New(connection, True)
    End Sub

    ''' <summary>
    ''' The flag goes with the IDbConnection returned by CreateDbConnection, and that connection is
    ''' what the base receives.
    ''' </summary>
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
    ''' Builds the collection only on the first call, when the shared field is still Nothing. Every
    ''' later call returns that same cached object. The first argument of each Add is the key used
    ''' for lookups, such as "OrderId" in GetHistoryForOrder.
    ''' </summary>
    Public Shared Function GenerateDataMappings() As DataMappingCollection
        If m_DataMappings Is Nothing Then
            Dim mappings As New DataMappingCollection("Id")

            mappings.Add( _
                "Batch Number", _
                "[OrderHistory].[BatchNumber]", _
                FilterType.Number)
            mappings.Add( _
                "CashierId", _
                "[OrderHistory].[CashierID]", _
                FilterType.Number)
            mappings.Add( _
                "Comment", _
                "[OrderHistory].[Comment]", _
                FilterType.String)
            ' DateCreated is stored in [Date]. It and Id are flagged True, and they are the mapped
            ' columns that InsertCommand does not write. UpdatedCommand never changes [Date], so
            ' the database sets it once when the row is created.
            mappings.Add( _
                "DateCreated", _
                "[OrderHistory].[Date]", _
                FilterType.Time, _
                True)
            mappings.Add( _
                "DeltaDeposit", _
                "[OrderHistory].[DeltaDeposit]", _
                FilterType.Number)
            mappings.Add( _
                "Id", _
                "[OrderHistory].[ID]", _
                FilterType.Number, _
                True)
            mappings.Add( _
                "OrderId", _
                "[OrderHistory].[OrderID]", _
                FilterType.Number)
            mappings.Add( _
                "StoreId", _
                "[OrderHistory].[StoreID]", _
                FilterType.Number)
            mappings.Add( _
                "TransactionNumber", _
                "[OrderHistory].[TransactionNumber]", _
                FilterType.Number)

            ' Only the read-only copy is cached, so no caller can add to or change the shared
            ' mappings after the first build.
            m_DataMappings = mappings.GetReadOnlyCopy()
        End If

        Return m_DataMappings
    End Function

#Region "Methods"
    ''' <summary>
    ''' Returns every history row whose [OrderID] equals the value passed in.
    ''' </summary>
    Public Overridable Function GetHistoryForOrder(ByVal orderNumber As Integer) As Collections.ObjectModel.Collection(Of OrderHistory)
        ' Looks the mapping up by key "OrderId", which targets [OrderHistory].[OrderID] as a
        ' number filter. For example, passing 42 selects the rows whose OrderID is 42, even though
        ' the parameter is named orderNumber.
        Dim filter As New DataFilter(DataMappings("OrderId"), orderNumber)

        Return Query(filter)
    End Function

    ''' <summary>
    ''' Reads each column by its bare name, which is why SelectCommand returns its columns without
    ''' aliases. Seven values go to the constructor, and the other two are assigned afterwards.
    ''' </summary>
    Protected Overrides Function Map(ByVal record As IDataRecord) As OrderHistory
        ' Each conversion throws on DBNull, so every column read here must hold a value.
        Dim history As New OrderHistory(CInt(record("BatchNumber")), CInt(record("CashierID")), CDate(record("Date")), CInt(record("ID")), CInt(record("OrderID")), CInt(record("StoreID")), CInt(record("TransactionNumber")))

        ' Comment and DeltaDeposit are not constructor arguments, so they are set through their
        ' properties after the object exists.
        history.Comment = CStr(record("Comment"))
        history.DeltaDeposit = CDec(record("DeltaDeposit"))

        Return history
    End Function
#End Region 'Methods

#Region "Properties"
    ''' <summary>
    ''' Every instance returns the same shared collection, built on the first access.
    ''' </summary>
    Public Overrides ReadOnly Property DataMappings() As DataMappingCollection
        Get
            Return GenerateDataMappings()
        End Get
    End Property

    Protected Overrides ReadOnly Property DeleteCommand() As String
        Get
            ' Only @ID picks the row, so the other property values have no effect on what is
            ' deleted.
            Return "DELETE" & _
                " FROM [OrderHistory]" & _
                " WHERE [ID] = @ID"
        End Get
    End Property

    Protected Overrides ReadOnly Property InsertCommand() As String
        Get
            ' The parameter names are the column names prefixed with @, the same names
            ' UpdatedCommand uses.
            Return "INSERT INTO [OrderHistory]" & _
                " ([BatchNumber]," & _
                " [CashierID]," & _
                " [Comment]," & _
                " [DeltaDeposit]," & _
                " [OrderID]," & _
                " [StoreID]," & _
                " [TransactionNumber])" & _
                " VALUES (@BatchNumber," & _
                " @CashierID," & _
                " @Comment," & _
                " @DeltaDeposit," & _
                " @OrderID," & _
                " @StoreID," & _
                " @TransactionNumber)"
        End Get
    End Property

    Protected Overrides ReadOnly Property SelectCommand() As String
        Get
            ' Has no WHERE clause of its own. The column references are qualified with
            ' [OrderHistory], which matches the qualified names in the filter mappings.
            Return "SELECT [OrderHistory].[BatchNumber]," & _
                " [OrderHistory].[CashierID]," & _
                " [OrderHistory].[Comment]," & _
                " [OrderHistory].[Date]," & _
                " [OrderHistory].[DeltaDeposit]," & _
                " [OrderHistory].[ID]," & _
                " [OrderHistory].[OrderID]," & _
                " [OrderHistory].[StoreID]," & _
                " [OrderHistory].[TransactionNumber]" & _
                " FROM [OrderHistory]"
        End Get
    End Property

    Protected Overrides ReadOnly Property UpdatedCommand() As String
        Get
            ' [Date] and [ID] are not changed: the creation date stays as first stored, and ID
            ' only locates the row.
            Return "UPDATE [OrderHistory]" & _
                " SET [BatchNumber] = @BatchNumber," & _
                " [CashierID] = @CashierID," & _
                " [Comment] = @Comment," & _
                " [DeltaDeposit] = @DeltaDeposit," & _
                " [OrderID] = @OrderID," & _
                " [StoreID] = @StoreID," & _
                " [TransactionNumber] = @TransactionNumber" & _
                " WHERE [ID] = @ID"
        End Get
    End Property
#End Region 'Properties

End Class
End Namespace
