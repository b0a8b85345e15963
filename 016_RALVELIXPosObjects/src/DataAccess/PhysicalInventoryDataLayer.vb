' Reads and writes physical inventory headers in the [PhysicalInventory] table and keeps their
' entry lists in step through a child PhysicalInventoryEntryDataLayer that shares the same
' connection. The base class does the work using the SQL text, the column mappings and Map
' supplied here. The On* overrides hook into that work so that querying loads each header's
' entries, and inserting or updating also saves them. GetSingle by code first resolves the code to
' an ID with its own query, then defers to the base lookup by ID.
Imports RALVELIX.Common
Imports RALVELIX.Data

Namespace DataAccess
  Public Class PhysicalInventoryDataLayer
    Inherits EditableBusinessObjectDataLayerBase(Of PhysicalInventory)

    ''' <summary>
    ''' Takes ownership of the connection, because the overload chain passes disposeOfConnection as
    ''' True.
    ''' </summary>
    Public Sub New(ByVal connection As DatabaseConnection)
      Me.New(connection, True)
    End Sub

    ''' <summary>
    ''' Builds an IDbConnection from the DatabaseConnection wrapper, then hands it to the
    ''' IDbConnection overload.
    ''' </summary>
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
    ''' Opens the connection only if it was closed, and closes it in Finally only in that case. A
    ''' caller that already holds it open, for example inside a transaction, finds it still open
    ''' afterwards. When no row matches, execution leaves the Using blocks without a Return, so the
    ''' function yields the Integer default 0.
    ''' </summary>
    Public Overridable Function GetPhysicalInventoryId(ByVal code As String) As Integer
      Dim shouldCloseConnection As Boolean = Not ConnectionOpen
      If shouldCloseConnection Then Connection.Open()

      Try
        Using command As IDbCommand = Connection.CreateCommand()
          command.CommandText = "SELECT [ID] FROM [PhysicalInventory] WHERE [Code] = @Code"
          ' Only the Sql connection type uses the text as written; other types get it through
          ' ReplaceSqlServerVariables before the parameter is added.
          If Not ConnectionType = RALVELIX.Data.ConnectionType.Sql Then
            command.CommandText = ReplaceSqlServerVariables(command.CommandText)
          End If
          AddParameter(command, code, "@Code")
          ' Binding the current Transaction lets the lookup run inside a transaction the caller
          ' has already begun.
          command.Transaction = Transaction

          ' SingleRow reads at most the first match, so if several rows share a code, only that
          ' row's ID is returned.
          Using myReader As IDataReader = command.ExecuteReader(CommandBehavior.SingleRow)

            If myReader.Read Then
              Return CInt(myReader("ID"))
            End If
          End Using
        End Using
      Finally
        If shouldCloseConnection Then Connection.Close()
      End Try
    End Function

    ''' <summary>
    ''' A Nothing code is turned into an empty string before the lookup. An ID of 0 from
    ''' GetPhysicalInventoryId means no match and gives Nothing. Any other ID goes to the Integer
    ''' overload of GetSingle, so finding one record by code takes two round trips.
    ''' </summary>
    Public Overridable Overloads Function GetSingle(ByVal code As String) As PhysicalInventory
      If code Is Nothing Then
        code = String.Empty
      End If

      Dim physicalInventoryId As Integer = GetPhysicalInventoryId(code)
      If physicalInventoryId = 0 Then
        Return Nothing
      End If
      Return GetSingle(physicalInventoryId)
    End Function

    ''' <summary>
    ''' Nullable dates stay without a value when their column holds DBNull; for example, a header
    ''' whose CloseTime is DBNull gets a closeTime with HasValue False. Status is cast from the
    ''' stored number to the PhysicalInventoryStatus enum.
    ''' </summary>
    Protected Overrides Function Map(ByVal record As System.Data.IDataRecord) As PhysicalInventory
            Dim value As Object
            Dim closeTime As System.Nullable(Of Date)
            value = record("CloseTime")
            If Not IsDBNull(value) Then
                closeTime = CDate(value)
            End If
            Dim lastRefresh As System.Nullable(Of Date)
            value = record("LastRefresh")
            If Not IsDBNull(value) Then
                lastRefresh = CDate(value)
            End If
            Dim openTime As System.Nullable(Of Date)
            value = record("OpenTime")
            If Not IsDBNull(value) Then
                openTime = CDate(value)
            End If
            Dim item As New PhysicalInventory(closeTime, _
    CInt(record("ID")), lastRefresh, openTime, _
    CType(record("Status"), PhysicalInventoryStatus), _
    CInt(record("StoreID")))
            item.Code = CStr(record("Code"))
            item.Description = CStr(record("Description"))

            Return item
    End Function

    Protected Overrides Function OnDeleteBusinessObject(ByVal item As PhysicalInventory) As PhysicalInventory
      PhysicalInventoryEntryDataLayer.SaveBusinessObject(item.Entries)
      Return MyBase.OnDeleteBusinessObject(item)
    End Function

    ''' <summary>
    ''' The object returned by the base insert has its Entries cleared and refilled with the
    ''' caller's entries before they are saved, so the returned object carries the same entry
    ''' instances that were written.
    ''' </summary>
    Protected Overrides Function OnInsertBusinessObject(ByVal item As PhysicalInventory) As PhysicalInventory
      Dim retval As PhysicalInventory = MyBase.OnInsertBusinessObject(item)
      retval.Entries.Clear()
      retval.Entries.AddRange(item.Entries)
      PhysicalInventoryEntryDataLayer.SaveBusinessObject(retval.Entries)
      Return retval
    End Function

    ''' <summary>
    ''' Runs one entry query per header after the base query, reusing a single filter on
    ''' PhysicalInventoryId. For headers with IDs 4, 7 and 9, the filter's UpperValue becomes 4,
    ''' then 7, then 9, and each result is appended to that header's Entries; a Nothing result is
    ''' skipped.
    ''' </summary>
    Protected Overrides Function OnQuery(ByVal query As DataQuery) As BusinessObjectCollection(Of PhysicalInventory)
      Dim physicalInventories As BusinessObjectCollection(Of PhysicalInventory) = MyBase.OnQuery(query)
      Dim filter As New DataFilter(PhysicalInventoryEntryDataLayer.DataMappings.Item("PhysicalInventoryId"), OperatorType.Equal, OperatorType.Equal)
      For Each physicalInventory As PhysicalInventory In physicalInventories
        filter.UpperValue = physicalInventory.Id
        Dim entries As System.Collections.Generic.IEnumerable(Of _
            PhysicalInventoryEntry) = _
            PhysicalInventoryEntryDataLayer.Query(filter)
        If entries Is Nothing Then Continue For
        physicalInventory.Entries.AddRange(entries)
      Next

      Return physicalInventories
    End Function

    ''' <summary>
    ''' Entries are saved before the base update writes the header row.
    ''' </summary>
    Protected Overrides Function OnUpdateBusinessObject(ByVal item As PhysicalInventory) As PhysicalInventory
      PhysicalInventoryEntryDataLayer.SaveBusinessObject(item.Entries)
      Return MyBase.OnUpdateBusinessObject(item)
    End Function

    Public Overrides ReadOnly Property DataMappings() As DataMappingCollection
      Get
        Return GenerateDataMappings()
      End Get
    End Property

    Protected Overrides ReadOnly Property DeleteCommand() As String
      Get
        Return "DELETE FROM [PhysicalInventory] WHERE [ID] = @ID"
      End Get
    End Property

    ''' <summary>
    ''' ID is not in the column list, and OpenTime and LastRefresh take the database server's
    ''' GETDATE() rather than values from the object.
    ''' </summary>
    Protected Overrides ReadOnly Property InsertCommand() As String
      Get
        Return "INSERT INTO [PhysicalInventory] ([CloseTime], [Code], [Description], [LastRefresh]," & _
            " [OpenTime], [Status], [StoreID]) VALUES (@CloseTime, @Code, @Description, GETDATE" & _
            "(), GETDATE(), @Status, @StoreID)"
      End Get
    End Property

    Private m_PhysicalInventoryEntryDataLayer As PhysicalInventoryEntryDataLayer
    ''' <summary>
    ''' Created on first use over this layer's own Connection with disposeOfConnection False, so the
    ''' child does not take ownership of the shared connection. It is then registered through
    ''' AddDisposableItem.
    ''' </summary>
    Protected Overridable ReadOnly Property PhysicalInventoryEntryDataLayer() As _
        EditableBusinessObjectDataLayerBase(Of PhysicalInventoryEntry)
      Get
        If m_PhysicalInventoryEntryDataLayer Is Nothing Then
          m_PhysicalInventoryEntryDataLayer = _
              New PhysicalInventoryEntryDataLayer(Connection, False)
          AddDisposableItem(m_PhysicalInventoryEntryDataLayer)
        End If
        Return m_PhysicalInventoryEntryDataLayer
      End Get
    End Property

    Protected Overrides ReadOnly Property SelectCommand() As String
      Get
        Return "SELECT [PhysicalInventory].[CloseTime], [PhysicalInventory].[Code], [PhysicalI" & _
            "nventory].[Description], [PhysicalInventory].[ID], [PhysicalInventory].[LastRefre" & _
            "sh], [PhysicalInventory].[OpenTime], [PhysicalInventory].[Status], [PhysicalInven" & _
            "tory].[StoreID] FROM [PhysicalInventory]"
      End Get
    End Property

    ''' <summary>
    ''' OpenTime is not in the SET list, so an update leaves the stored open time alone, while
    ''' LastRefresh is reset to GETDATE() on every update.
    ''' </summary>
    Protected Overrides ReadOnly Property UpdatedCommand() As String
      Get
        Return "UPDATE [PhysicalInventory] SET [CloseTime] = @CloseTime, [Code] = @Code, [De" & _
        "scription] = @Description, [LastRefresh] = GETDATE(), [Status] = @Status, [StoreID" & _
        "] = @StoreID WHERE [ID] = @ID"
      End Get
    End Property

    Private Shared m_DataMappings As DataMappingCollection
    ''' <summary>
    ''' Built once and cached in a Shared field as a read-only copy, so every instance of this layer
    ''' returns the same collection. In each Add, the first argument is the key callers look up and
    ''' the second is the qualified column used in filters.
    ''' </summary>
    Public Shared Shadows Function GenerateDataMappings() As DataMappingCollection
      If m_DataMappings Is Nothing Then
        Dim mappings As New DataMappingCollection("Id")
        mappings.Add("CloseTime", "[PhysicalInventory].[CloseTime]", FilterType.Date)
        mappings.Add("Code", "[PhysicalInventory].[Code]", FilterType.Text)
        mappings.Add("Description", "[PhysicalInventory].[Description]", FilterType.Text)
        mappings.Add("Id", "[PhysicalInventory].[ID]", FilterType.Numeric, True)
        mappings.Add("LastRefresh", "[PhysicalInventory].[LastRefresh]", FilterType.Date, True)
        mappings.Add("OpenTime", "[PhysicalInventory].[OpenTime]", FilterType.Date, True)
        mappings.Add("Status", "[PhysicalInventory].[Status]", FilterType.Numeric)
        mappings.Add("StoreId", "[PhysicalInventory].[StoreID]", FilterType.Numeric)

        m_DataMappings = mappings.GetReadOnlyCopy()
      End If

      Return m_DataMappings
    End Function

  End Class
End Namespace
