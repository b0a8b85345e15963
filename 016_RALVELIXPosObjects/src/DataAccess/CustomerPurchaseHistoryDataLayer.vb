Imports System.Collections.ObjectModel
Imports System.Data
Imports RALVELIX.Common
Imports RALVELIX.Data

Namespace DataAccess
  ''' <summary>
  ''' This class provides the data access functionality for retrieving a 
  ''' CustomerPurchaseHistory. 
  ''' </summary>
  ''' <remarks>This class uses a query across the Transaction and 
  ''' TransactionEntry table with joins to provide a comprehensive list
  ''' of items purchased by a customer.</remarks>
  ''' <CreatedDate date="8-5-2008"/>
  ''' <ModifiedHistory date="8-5-2008">Created.</ModifiedHistory>
  ''' <ModifiedHistory date="03-09-09">All connections tracked.</ModifiedHistory>
  Public Class CustomerPurchaseHistoryDataLayer
    Inherits EditableBusinessObjectDataLayerBase(Of CustomerPurchaseHistory)

    ''' <summary>
    ''' Built once and shared by every instance; DataMappings always hands back this same read-only
    ''' copy.
    ''' </summary>
    Private Shared m_DataMappings As DataMappingCollection

    ''' <overloads>
    ''' Initializes a new instance of this object.
    ''' </overloads>
    ''' <summary>
    ''' Initializes a new instance of this object.
    ''' </summary>
    ''' <param name="connection">A valid database connection.</param>
    ''' <remarks></remarks>
    ''' <exception cref="System.ArgumentNullException">Thrown in case any parameter is null.</exception>
    Public Sub New(ByVal connection As DatabaseConnection)
      ' The connection is created here for this layer alone, so the layer is told to dispose of
      ' it.
      Me.New(connection.CreateDbConnection(), True)
    End Sub

    ''' <summary>
    ''' Initializes a new instance of this object.
    ''' </summary>
    ''' <param name="connection">A valid database connection.</param>
    ''' <remarks></remarks>
    ''' <exception cref="System.ArgumentNullException">Thrown in case any parameter is null.</exception>
    Public Sub New(ByVal connection As IDbConnection)
      Me.New(connection, True)
    End Sub

    ''' <summary>
    ''' Initializes a new instance of this object.
    ''' </summary>
    ''' <param name="connection">A valid database connection.</param>
    ''' <remarks></remarks>
    ''' <exception cref="System.ArgumentNullException">Thrown in case any parameter is null.</exception>
    <Obsolete("Using a DatabaseConnection object implies we need to dispose.  disposeOfConnection will automatically be set to True.")> _
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    Public Sub New(ByVal connection As DatabaseConnection, ByVal disposeOfConnection As Boolean)
      Me.New(connection.CreateDbConnection(), True)
    End Sub

    ''' <summary>
    ''' Initializes a new instance of this object.
    ''' </summary>
    ''' <param name="connection">A valid database connection.</param>
    ''' <param name="disposeOfConnection">True if the when this object is 
    ''' disposed, the connection should also be disposed, False if this
    ''' object should not dispose of the connection.</param>
    ''' <remarks></remarks>
    ''' <exception cref="System.ArgumentNullException">Thrown in case any parameter is null.</exception>
    Public Sub New(ByVal connection As IDbConnection, ByVal disposeOfConnection As Boolean)
      MyBase.New(connection, disposeOfConnection)
    End Sub

    ''' <summary>
    ''' Though this is an instance method, the result is cached in a Shared field, so the first call
    ''' on any instance fixes the mappings for all of them.
    ''' </summary>
    Public Function GenerateDataMappings() As DataMappingCollection
      If (m_DataMappings Is Nothing) Then
        ' The argument names TransactionEntryId, one of the mappings added below; keep the two in
        ' step if either is renamed.
        Dim mappings As New DataMappingCollection("TransactionEntryId")

        mappings.Add("CustomerId", "[Transaction].[CustomerID]", FilterType.Int32Equals, True)
        mappings.Add("Date", "[Transaction].[Time]", FilterType.DateTimeEquals, True)
        mappings.Add("ItemDescription", "[Item].[Description]", FilterType.StringContains, True)
        mappings.Add("ItemId", "[TransactionEntry].[ItemID]", FilterType.Int32Equals, True)
        mappings.Add("ItemLookupCode", "[Item].[ItemLookupCode]", FilterType.StringContains, True)
        mappings.Add("Quantity", "[TransactionEntry].[Quantity]", FilterType.Int32Equals, True)
        mappings.Add("ReferenceNumber", "[Transaction].[ReferenceNumber]", FilterType.StringContains, True)
        mappings.Add("SalePrice", "[TransactionEntry].[Price]", FilterType.Int32Equals, True)
        mappings.Add("Taxable", "[TransactionEntry].[Taxable]", FilterType.BooleanEquals, True)
        mappings.Add("TransactionEntryId", "[TransactionEntry].[ID]", FilterType.Int32Equals, True)
        mappings.Add("TransactionNumber", "[TransactionEntry].[TransactionNumber]", FilterType.Int32Equals, True)

        m_DataMappings = mappings.GetReadOnlyCopy
      End If
      Return m_DataMappings
    End Function

    ''' <summary>
    ''' Column names read here must match those returned by the SelectCustomerPurchaseHistoryQuery
    ''' resource. A DBNull in any of them makes its conversion throw InvalidCastException. ItemId
    ''' and Taxable can be filtered on but are not carried into the object.
    ''' </summary>
    Protected Overrides Function Map(ByVal record As System.Data.IDataRecord) As CustomerPurchaseHistory
      Return New CustomerPurchaseHistory( _
                          CInt(record("CustomerID")), _
                          CDate(record("Time")), _
                          CStr(record("Description")), _
                          CStr(record("ItemLookupCode")), _
                          CDbl(record("Quantity")), _
                          CStr(record("ReferenceNumber")), _
                          CDec(record("Price")), _
                          CInt(record("ID")), _
                          CInt(record("TransactionNumber")))
    End Function

    ''' <summary>
    ''' The history is read-only: delete, insert and update all throw NotSupportedException with the
    ''' same resource message.
    ''' </summary>
    Protected Overrides Function OnDeleteBusinessObject(ByVal item As CustomerPurchaseHistory) As CustomerPurchaseHistory
      Throw New NotSupportedException(My.Resources.ReadonlyDataLayerError)
    End Function

    Protected Overrides Function OnInsertBusinessObject(ByVal item As CustomerPurchaseHistory) As CustomerPurchaseHistory
      Throw New NotSupportedException(My.Resources.ReadonlyDataLayerError)
    End Function

    Protected Overrides Function OnUpdateBusinessObject(ByVal item As CustomerPurchaseHistory) As CustomerPurchaseHistory
      Throw New NotSupportedException(My.Resources.ReadonlyDataLayerError)
    End Function

    Public Function RetrieveCustomerPurchaseHistory(ByVal customerID As Integer) As Collection(Of CustomerPurchaseHistory)
      ' A customer ID of 0 returns an empty collection without touching the database; negative IDs
      ' still run the query.
      If customerID = 0 Then
        Return New Collection(Of CustomerPurchaseHistory)
      Else
        ' Filters on [Transaction].[CustomerID] through the CustomerId mapping.
        Dim filter As New DataFilter(Me.DataMappings("CustomerId"), customerID)
        Return MyBase.Query(filter)
      End If
    End Function

    Public Overrides ReadOnly Property DataMappings() As RALVELIX.Data.DataMappingCollection
      Get
        Return GenerateDataMappings()
      End Get
    End Property

    ''' <summary>
    ''' Left empty because this layer refuses every write.
    ''' </summary>
    Protected Overrides ReadOnly Property DeleteCommand() As String
      Get
        Return String.Empty
      End Get
    End Property

    Protected Overrides ReadOnly Property InsertCommand() As String
      Get
        Return String.Empty
      End Get
    End Property

    ''' <summary>
    ''' The select text lives in resources, so any column change there must be matched in Map.
    ''' </summary>
    Protected Overrides ReadOnly Property SelectCommand() As String
      Get
        Return My.Resources.SelectCustomerPurchaseHistoryQuery
      End Get
    End Property

    Protected Overrides ReadOnly Property UpdatedCommand() As String
      Get
        Return String.Empty
      End Get
    End Property
  End Class
End Namespace
