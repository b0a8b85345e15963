' Supplier and SupplierList records are loaded, saved and queried by two data-layer classes built
' on EditableBusinessObjectDataLayerBase. Each class gives the base a cached, read-only set of
' property-to-column mappings for building filters, SQL text for select, insert, update and
' delete, and a Map function that turns one record into a business object. SupplierDataLayer adds
' a lookup by supplier code, which runs a direct query for the ID and then loads the full row.
' SupplierListDataLayer adds item and supplier filters and a transactional delete of every
' SupplierList row for one item. Both lookups and the delete open the connection themselves when
' it is closed and close it again afterwards.
Imports System.Collections.ObjectModel
Imports System.Data.SqlClient
Imports RALVELIX.Common
Imports RALVELIX.Data

Namespace DataAccess

    ''' <summary>
    ''' Data layer for the [Supplier] table; the base class uses the mappings, SQL properties and
    ''' Map defined here, so a new column must be added to all of them together.
    ''' </summary>
    Public Class SupplierDataLayer
        Inherits EditableBusinessObjectDataLayerBase(Of Supplier)

#Region " Constructors "

        ''' <summary>
        ''' Chains to the overload that takes a disposal flag, passing True as the default.
        ''' </summary>
        Public Sub New(ByVal connection As DatabaseConnection)
            Me.New(connection, True)
        End Sub

        ''' <summary>
        ''' Builds a fresh IDbConnection from the DatabaseConnection through CreateDbConnection, so
        ''' the layer never works on the DatabaseConnection object itself.
        ''' </summary>
        Public Sub New(ByVal connection As DatabaseConnection, ByVal disposeOfConnection As Boolean)
            Me.New(connection.CreateDbConnection(), disposeOfConnection)
        End Sub

        Public Sub New(ByVal connection As IDbConnection)
            Me.New(connection, True)
        End Sub

        Public Sub New(ByVal connection As IDbConnection, ByVal disposeOfConnection As Boolean)
            MyBase.New(connection, disposeOfConnection)
        End Sub

#End Region

#Region " DataMappings "

        ''' <summary>
        ''' Shared by every SupplierDataLayer instance; GenerateDataMappings fills it on first use
        ''' and then keeps returning it.
        ''' </summary>
        Private Shared m_DataMappings As DataMappingCollection

        ''' <summary>
        ''' Builds the mappings only on the first call and stores a read-only copy, so callers
        ''' cannot change the shared set. Each entry ties a property name to a qualified column and
        ''' a filter type. For example, a filter on "ZipCode" targets [Supplier].[Zip], because the
        ''' property and column names differ.
        ''' </summary>
        Public Shared Function GenerateDataMappings() As DataMappingCollection

            If (m_DataMappings Is Nothing) Then

                Dim mappings As New DataMappingCollection("Id")

                mappings.Add("AccountNumber", "[Supplier].[AccountNumber]", FilterType.String)
                mappings.Add("Address1", "[Supplier].[Address1]", FilterType.String)
                mappings.Add("Address2", "[Supplier].[Address2]", FilterType.String)
                mappings.Add("City", "[Supplier].[City]", FilterType.String)
                mappings.Add("Code", "[Supplier].[Code]", FilterType.String)
                mappings.Add("ContactName", "[Supplier].[ContactName]", FilterType.String)
                mappings.Add("Country", "[Supplier].[Country]", FilterType.String)
                mappings.Add("CurrencyId", "[Supplier].[CurrencyID]", FilterType.Numeric)
                mappings.Add("CustomDate1", "[Supplier].[CustomDate1]", FilterType.DateTime)
                mappings.Add("CustomDate2", "[Supplier].[CustomDate2]", FilterType.DateTime)
                mappings.Add("CustomDate3", "[Supplier].[CustomDate3]", FilterType.DateTime)
                mappings.Add("CustomDate4", "[Supplier].[CustomDate4]", FilterType.DateTime)
                mappings.Add("CustomDate5", "[Supplier].[CustomDate5]", FilterType.DateTime)
                mappings.Add("CustomNumber1", "[Supplier].[CustomNumber1]", FilterType.Numeric)
                mappings.Add("CustomNumber2", "[Supplier].[CustomNumber2]", FilterType.Numeric)
                mappings.Add("CustomNumber3", "[Supplier].[CustomNumber3]", FilterType.Numeric)
                mappings.Add("CustomNumber4", "[Supplier].[CustomNumber4]", FilterType.Numeric)
                mappings.Add("CustomNumber5", "[Supplier].[CustomNumber5]", FilterType.Numeric)
                mappings.Add("CustomText1", "[Supplier].[CustomText1]", FilterType.String)
                mappings.Add("CustomText2", "[Supplier].[CustomText2]", FilterType.String)
                mappings.Add("CustomText3", "[Supplier].[CustomText3]", FilterType.String)
                mappings.Add("CustomText4", "[Supplier].[CustomText4]", FilterType.String)
                mappings.Add("CustomText5", "[Supplier].[CustomText5]", FilterType.String)
                mappings.Add("EmailAddress", "[Supplier].EmailAddress", FilterType.String)
                mappings.Add("FaxNumber", "[Supplier].[FaxNumber]", FilterType.String)
                ' HqId, Id and LastUpdated are the only entries given the extra True argument, and
                ' none of them is supplied as a parameter by InsertCommand.
                mappings.Add("HqId", "[Supplier].[HQID]", FilterType.Numeric, True)
                mappings.Add("Id", "[Supplier].[ID]", FilterType.Numeric, True)
                mappings.Add("LastUpdated", "[Supplier].[LastUpdated]", FilterType.DateTime, True)
                mappings.Add("Notes", "[Supplier].[Notes]", FilterType.String)
                mappings.Add("PhoneNumber", "[Supplier].[PhoneNumber]", FilterType.String)
                mappings.Add("State", "[Supplier].[State]", FilterType.String)
                mappings.Add("SupplierName", "[Supplier].[SupplierName]", FilterType.String)
                mappings.Add("TaxNumber", "[Supplier].[TaxNumber]", FilterType.String)
                mappings.Add("Terms", "[Supplier].[Terms]", FilterType.String)
                mappings.Add("WebPageAddress", "[Supplier].[WebPageAddress]", FilterType.String)
                mappings.Add("ZipCode", "[Supplier].[Zip]", FilterType.String)

                m_DataMappings = mappings.GetReadOnlyCopy()

            End If

            Return m_DataMappings

        End Function

#End Region

#Region " Query-Level Methods "

        ''' <summary>
        ''' Returns the ID of the row whose Code matches, or 0 when no row matches, so callers must
        ''' treat 0 as "not found". CommandBehavior.SingleRow makes only the first matching row
        ''' count, so with duplicate codes the database's row order decides which ID comes back.
        ''' </summary>
        Public Overridable Function GetSupplierId(ByVal code As String) As Integer

            ' The connection state is recorded first so the Finally block closes only a connection
            ' this method opened itself. A caller's open connection, and any transaction on it,
            ' stays open.
            Dim wasConnectionOpen As Boolean = Me.ConnectionOpen

            If (Not wasConnectionOpen) Then

                Me.Connection.Open()

            End If

            Try

                Using command As IDbCommand = Me.Connection.CreateCommand()

                    command.CommandText = "SELECT [ID] FROM [Supplier] WHERE [Code] = @Code"

                    ' For every connection type except MS Access, the command text goes through
                    ' ReplaceSqlServerVariables; for Access the text is used exactly as written.
                    If (Me.ConnectionType <> RALVELIX.Data.ConnectionType.MSAccess) Then
                        command.CommandText = Me.ReplaceSqlServerVariables(command.CommandText)
                    End If

                    Me.AddParameter(command, code, "@Code")

                    ' The command joins the layer's current transaction so the lookup can see
                    ' uncommitted work done inside that transaction.
                    command.Transaction = Me.Transaction

                    Using reader As IDataReader = command.ExecuteReader(CommandBehavior.SingleRow)

                        If (reader.Read) Then
                            ' The ID column is converted with CInt; reading it inside the Using
                            ' block ensures the reader is disposed before the connection is closed
                            ' in Finally.
                            Return CInt(reader.Item("ID"))
                        Else
                            Return 0
                        End If

                    End Using ' Reader

                End Using ' Command

            Finally

                If (Not wasConnectionOpen) Then
                    Me.Connection.Close()
                End If

            End Try

        End Function

        ''' <summary>
        ''' Looks a supplier up by code in two steps: GetSupplierId finds the ID, then the base
        ''' GetSingle loads the full row through SelectCommand and Map. A code with no match returns
        ''' Nothing instead of raising an error.
        ''' </summary>
        Public Overridable Overloads Function GetSingle(ByVal code As String) As Supplier

            ' A Nothing code is turned into an empty string, so the parameter always has a string
            ' value; the lookup then matches only rows whose Code is empty.
            If (code Is Nothing) Then
                code = String.Empty
            End If

            Dim supplierid As Integer = Me.GetSupplierId(code)

            ' An ID of 0 is the "not found" result from GetSupplierId. Because of that, a row
            ' whose ID really is 0 cannot be loaded by code.
            If (supplierid = 0) Then
                Return Nothing
            Else
                Return Me.GetSingle(supplierid)
            End If

        End Function

#End Region

#Region " IBusinessObjectDataLayer "

        ''' <summary>
        ''' Sends the base class to the shared, lazily built mappings, so every instance filters
        ''' against the same collection.
        ''' </summary>
        Public Overloads Overrides ReadOnly Property DataMappings() As DataMappingCollection
            Get
                Return SupplierDataLayer.GenerateDataMappings()
            End Get
        End Property

#End Region

#Region " EditableBusinessObjectDataLayerBase "

        ''' <summary>
        ''' Turns one result row into a Supplier. The column names read here must appear in
        ''' SelectCommand's select list. CurrencyID, HQID, ID and LastUpdated go through the
        ''' constructor, and the other values are set afterwards through properties.
        ''' </summary>
        Protected Overrides Function Map(ByVal record As System.Data.IDataRecord) As Supplier

            Dim returnValue As New Supplier( _
              CInt(record.Item("CurrencyID")), _
              CInt(record.Item("HQID")), _
              CInt(record.Item("ID")), _
              CDate(record.Item("LastUpdated")))

            ' Apart from the CustomDate columns, each value is converted without a DBNull check.
            ' CStr and CDbl raise an exception on DBNull, so these columns are expected to hold
            ' values.
            returnValue.AccountNumber = CStr(record.Item("AccountNumber"))
            returnValue.Address1 = CStr(record.Item("Address1"))
            returnValue.Address2 = CStr(record.Item("Address2"))
            returnValue.City = CStr(record.Item("City"))
            returnValue.Code = CStr(record.Item("Code"))
            returnValue.ContactName = CStr(record.Item("ContactName"))
            returnValue.Country = CStr(record.Item("Country"))
            ' A NULL CustomDate leaves the property at whatever value the Supplier constructor
            ' gave it, instead of failing in CDate.
            Dim tmp As Object
            tmp = record.Item("CustomDate1")
            If (IsDBNull(tmp) = False) Then returnValue.CustomDate1 = CDate(tmp)
            tmp = record.Item("CustomDate2")
            If (IsDBNull(tmp) = False) Then returnValue.CustomDate2 = CDate(tmp)
            tmp = record.Item("CustomDate3")
            If (IsDBNull(tmp) = False) Then returnValue.CustomDate3 = CDate(tmp)
            tmp = record.Item("CustomDate4")
            If (IsDBNull(tmp) = False) Then returnValue.CustomDate4 = CDate(tmp)
            tmp = record.Item("CustomDate5")
            If (IsDBNull(tmp) = False) Then returnValue.CustomDate5 = CDate(tmp)
            returnValue.CustomNumber1 = CDbl(record.Item("CustomNumber1"))
            returnValue.CustomNumber2 = CDbl(record.Item("CustomNumber2"))
            returnValue.CustomNumber3 = CDbl(record.Item("CustomNumber3"))
            returnValue.CustomNumber4 = CDbl(record.Item("CustomNumber4"))
            returnValue.CustomNumber5 = CDbl(record.Item("CustomNumber5"))
            returnValue.CustomText1 = CStr(record.Item("CustomText1"))
            returnValue.CustomText2 = CStr(record.Item("CustomText2"))
            returnValue.CustomText3 = CStr(record.Item("CustomText3"))
            returnValue.CustomText4 = CStr(record.Item("CustomText4"))
            returnValue.CustomText5 = CStr(record.Item("CustomText5"))
            returnValue.EmailAddress = CStr(record.Item("EmailAddress"))
            returnValue.FaxNumber = CStr(record.Item("FaxNumber"))
            returnValue.Notes = CStr(record.Item("Notes"))
            returnValue.PhoneNumber = CStr(record.Item("PhoneNumber"))
            returnValue.State = CStr(record.Item("State"))
            returnValue.SupplierName = CStr(record.Item("SupplierName"))
            returnValue.TaxNumber = CStr(record.Item("TaxNumber"))
            returnValue.Terms = CStr(record.Item("Terms"))
            returnValue.WebpageAddress = CStr(record.Item("WebPageAddress"))
            ' The database column is named Zip, while the property is named ZipCode; the mappings
            ' use the same pairing.
            returnValue.ZipCode = CStr(record.Item("Zip"))

            Return returnValue

        End Function

        Protected Overrides ReadOnly Property DeleteCommand() As String
            Get
                Return "DELETE FROM [Supplier] WHERE [ID] = @ID"
            End Get
        End Property

        ''' <summary>
        ''' ID, HQID and LastUpdated are left out of the column list, so the database supplies their
        ''' values for a new row.
        ''' </summary>
        Protected Overrides ReadOnly Property InsertCommand() As String
            Get
                Return "INSERT INTO [Supplier] ([AccountNumber], [Address1], [Address2], [City], [Code], [ContactName], [Country], [CurrencyID], [CustomDate1], [CustomDate2], [CustomDate3], [CustomDate4], [CustomDate5], [CustomNumber1], [CustomNumber2], [CustomNumber3], [CustomNumber4], [CustomNumber5], [CustomText1], [CustomText2], [CustomText3], [CustomText4], [CustomText5], [EmailAddress], [FaxNumber], [Notes], [PhoneNumber], [State], [SupplierName], [TaxNumber], [Terms], [WebPageAddress], [Zip]) VALUES (@AccountNumber, @Address1, @Address2, @City, @Code, @ContactName, @Country, @CurrencyID, @CustomDate1, @CustomDate2, @CustomDate3, @CustomDate4, @CustomDate5, @CustomNumber1, @CustomNumber2, @CustomNumber3, @CustomNumber4, @CustomNumber5, @CustomText1, @CustomText2, @CustomText3, @CustomText4, @CustomText5, @EmailAddress, @FaxNumber, @Notes, @PhoneNumber, @State, @SupplierName, @TaxNumber, @Terms, @WebPageAddres, @ZipCode)"
            End Get
        End Property

        ''' <summary>
        ''' Lists every column that Map reads. Removing one here makes Map fail on that column name
        ''' when rows are loaded.
        ''' </summary>
        Protected Overrides ReadOnly Property SelectCommand() As String
            Get
                Return "SELECT [Supplier].[AccountNumber], [Supplier].[Address1], [Supplier].[Address2], [Supplier].[City], [Supplier].[Code], [Supplier].[ContactName], [Supplier].[Country], [Supplier].[CurrencyID], [Supplier].[CustomDate1], [Supplier].[CustomDate2], [Supplier].[CustomDate3], [Supplier].[CustomDate4], [Supplier].[CustomDate5], [Supplier].[CustomNumber1], [Supplier].[CustomNumber2], [Supplier].[CustomNumber3], [Supplier].[CustomNumber4], [Supplier].[CustomNumber5], [Supplier].[CustomText1], [Supplier].[CustomText2], [Supplier].[CustomText3], [Supplier].[CustomText4], [Supplier].[CustomText5], [Supplier].[EmailAddress], [Supplier].[FaxNumber], [Supplier].[HQID], [Supplier].[ID], [Supplier].[LastUpdated], [Supplier].[Notes], [Supplier].[PhoneNumber], [Supplier].[State], [Supplier].[SupplierName], [Supplier].[TaxNumber], [Supplier].[Terms], [Supplier].[WebPageAddress], [Supplier].[Zip] FROM [Supplier]"
            End Get
        End Property

        ''' <summary>
        ''' LastUpdated is set by GETDATE() on the server instead of from a parameter, so each
        ''' update stamps the row with the database's current time. ID and HQID are never changed.
        ''' </summary>
        Protected Overrides ReadOnly Property UpdatedCommand() As String
            Get
                Return "UPDATE [Supplier] SET [AccountNumber] = @AccountNumber, [Address1] = @Address1, [Address2] = @Address2, [City] = @City, [Code] = @Code, [ContactName] = @ContactName, [Country] = @Country, [CurrencyID] = @CurrecyID, [CustomDate1] = @CustomDate1, [CustomDate2] = @CustomDate2, [CustomDate3] = @CustomDate3, [CustomDate4] = @CustomDate4, [CustomDate5] = @CustomDate5, [CustomNumber1] = @CustomNumber1, [CustomNumber2] = @CustomNumber2, [CustomNumber3] = @CustomNumber3, [CustomNumber4] = @CustomNumber4, [CustomNumber5] = @CustomNumber5, [CustomText1] = @CustomText1, [CustomText2] = @CustomText, [CustomText3] = @CustomText3, [CustomText4] = @CustomText4, [CustomText5] = @CustomText5, [EmailAddress] = @EmailAddress, [FaxNumber] = @FaxNumber, [LastUpdated] = GETDATE(), [Notes] = @Notes, [PhoneNumber] = @PhoneNumber, [State] = @State, [SupplierName] = @SupplierName, [TaxNumber] = @TaxNumber, [Terms] = @Terms, [WebPageAddress] = @WebPageAddress, [Zip] = @ZipCode WHERE [ID] = @ID"
            End Get
        End Property

#End Region

    End Class

#Region " SupplierListDataLayer "

    ''' <summary>
    ''' Data layer for [SupplierList], where each row links one item to one supplier and holds that
    ''' supplier's cost and ordering terms for the item.
    ''' </summary>
    Public Class SupplierListDataLayer
        Inherits EditableBusinessObjectDataLayerBase(Of SupplierListItem)

#Region " Constructors "

        ''' <summary>
        ''' Chains to the overload that takes a disposal flag, passing True as the default.
        ''' </summary>
        Public Sub New(ByVal connection As DatabaseConnection)
            Me.New(connection, True)
        End Sub

        ''' <summary>
        ''' Creates the IDbConnection from the DatabaseConnection, in the same way as the supplier
        ''' layer.
        ''' </summary>
        Public Sub New(ByVal connection As DatabaseConnection, ByVal disposeOfConnection As Boolean)
            Me.New(connection.CreateDbConnection(), disposeOfConnection)
        End Sub

        Public Sub New(ByVal connection As IDbConnection)
            Me.New(connection, True)
        End Sub

        Public Sub New(ByVal connection As IDbConnection, ByVal disposeOfConnection As Boolean)
            MyBase.New(connection, disposeOfConnection)
        End Sub

#End Region

#Region " DataMappings "

        ''' <summary>
        ''' Separate from SupplierDataLayer's field of the same name, because shared fields belong
        ''' to their own class.
        ''' </summary>
        Private Shared m_DataMappings As DataMappingCollection

        ''' <summary>
        ''' Built once and then returned unchanged. The ItemId and SupplierId entries are also read
        ''' by the query methods below, so renaming either key breaks them.
        ''' </summary>
        Public Shared Function GenerateDataMappings() As DataMappingCollection

            If (m_DataMappings Is Nothing) Then

                Dim mappings As New DataMappingCollection("Id")

                mappings.Add("Cost", "[SupplierList].[Cost]", FilterType.Numeric)
                mappings.Add("Id", "[SupplierList].[ID]", FilterType.Numeric, True)
                mappings.Add("ItemId", "[SupplierList].[ItemID]", FilterType.Numeric)
                mappings.Add("MasterPackQuantity", "[SupplierList].[MasterPackQuantity]", FilterType.Numeric)
                mappings.Add("MinimumOrder", "[SupplierList].[MinimumOrder]", FilterType.Numeric)
                mappings.Add("ReorderNumber", "[SupplierList].[ReorderNumber]", FilterType.String)
                mappings.Add("SupplierId", "[SupplierList].[SupplierID]", FilterType.Numeric)
                mappings.Add("TaxRate", "[SupplierList].[TaxRate]", FilterType.Numeric)

                m_DataMappings = mappings.GetReadOnlyCopy()

            End If

            Return m_DataMappings

        End Function

#End Region

#Region " Query-Level Methods "

        ''' <summary>
        ''' Adds one filter for ItemId and one for SupplierId, runs a single query and returns the
        ''' first row. It returns Nothing when the query returns Nothing or no rows, so callers get
        ''' Nothing and never an exception when no link exists.
        ''' </summary>
        Public Overloads Function GetSingle(ByVal itemID As Integer, ByVal supplierID As Integer) As SupplierListItem

            Dim filters As New RALVELIX.Data.DataFilterCollection()

            filters.Add(Me.DataMappings.Item("ItemId"), String.Empty, itemID)
            filters.Add(Me.DataMappings.Item("SupplierId"), String.Empty, supplierID)

            Dim result As Collection(Of SupplierListItem) = Me.Query(New DataQuery(filters.ToArray()))

            If (result IsNot Nothing AndAlso result.Count > 0) Then

                Return result(0)

            End If

            Return Nothing

        End Function

        ''' <summary>
        ''' Filters on the ItemId mapping, that is [SupplierList].[ItemID]. For itemID 42, the
        ''' result holds every SupplierList row stored with ItemID 42, one for each linked supplier.
        ''' </summary>
        Public Function ListSuppliersForItem(ByVal itemID As Integer) As BusinessObjectCollection(Of SupplierListItem)

            Return Me.Query(New DataFilter(Me.DataMappings.Item("ItemId"), itemID))

        End Function

        ''' <summary>
        ''' The mirror of ListSuppliersForItem: it filters on [SupplierList].[SupplierID] and
        ''' returns every item row linked to that supplier.
        ''' </summary>
        Public Function ListItemsForSupplier(ByVal supplierID As Integer) As BusinessObjectCollection(Of SupplierListItem)

            Return Me.Query(New DataFilter(Me.DataMappings.Item("SupplierId"), supplierID))

        End Function

#End Region

#Region " EditableBusinessObjectDataLayerBase "

        ''' <summary>
        ''' Turns one row into a SupplierListItem, passing the three key IDs to the constructor.
        ''' Cost is read as Decimal, while the quantity and rate columns are read as Double. None of
        ''' these values is checked for DBNull, so a NULL value would make the conversion fail.
        ''' </summary>
        Protected Overrides Function Map(ByVal record As System.Data.IDataRecord) As SupplierListItem

            Dim returnValue As New SupplierListItem( _
              CInt(record.Item("ID")), _
              CInt(record.Item("ItemID")), _
              CInt(record.Item("SupplierID")))

            returnValue.Cost = CDec(record.Item("Cost"))
            returnValue.MasterPackQuantity = CDbl(record.Item("MasterPackQuantity"))
            returnValue.MinimumOrder = CDbl(record.Item("MinimumOrder"))
            returnValue.ReorderNumber = CStr(record.Item("ReorderNumber"))
            returnValue.TaxRate = CDbl(record.Item("TaxRate"))

            Return returnValue

        End Function

#End Region

#Region " Business Methods "

        ''' <summary>
        ''' Deletes every SupplierList row for the item inside a transaction of its own. An itemID
        ''' of 0 is ignored, so no connection is opened and no command is run.
        ''' </summary>
        Public Sub RemoveSupplierListEntriesForItem(ByVal itemID As Integer)

            If (Not itemID = 0) Then

                ' Records the connection state so the outer Finally closes the connection only if
                ' this method opened it.
                Dim wasConnectionOpen As Boolean = Me.ConnectionOpen

                If (Not wasConnectionOpen) Then

                    Me.Connection.Open()

                End If

                Try

                    ' The transaction is started after the connection is open. The inner Try
                    ' ensures ClearTransaction runs even when the delete or the commit throws.
                    Me.BeginTransaction()

                    Try

                        Using command As IDbCommand = Me.Connection.CreateCommand()

                            command.CommandText = "DELETE FROM [SupplierList] WHERE [ItemID] = @ItemID"

                            If (Me.ConnectionType <> RALVELIX.Data.ConnectionType.MSAccess) Then

                                command.CommandText = Me.ReplaceSqlServerVariables(command.CommandText)

                            End If

                            Me.AddParameter(command, itemID, "@ItemID")

                            ' Attaching Me.Transaction puts the delete inside the transaction
                            ' begun above, so CommitTransaction covers it.
                            command.Transaction = Me.Transaction

                            command.ExecuteNonQuery()

                        End Using ' Command

                        ' The commit is reached only when ExecuteNonQuery returns normally. If the
                        ' delete throws, control goes straight to ClearTransaction without
                        ' committing.
                        Me.CommitTransaction()

                    Finally

                        Me.ClearTransaction()

                    End Try

                Finally

                    If (Not wasConnectionOpen) Then

                        Me.Connection.Close()

                    End If

                End Try

            End If ' ItemID Is Not Zero

        End Sub

#End Region

#Region " IBusinessObjectDataLayer "

        ''' <summary>
        ''' Returns the shared SupplierList mappings, which the query methods above also use to
        ''' build their filters.
        ''' </summary>
        Public Overloads Overrides ReadOnly Property DataMappings() As DataMappingCollection
            Get
                Return SupplierListDataLayer.GenerateDataMappings()
            End Get
        End Property

#End Region

#Region " EditableBusinessObjectDataLayerBase "

        Protected Overrides ReadOnly Property DeleteCommand() As String
            Get
                Return "DELETE FROM [SupplierList] WHERE [ID] = @ID"
            End Get
        End Property

        ''' <summary>
        ''' ID is left out of the column list, so the database assigns it, in the same way as the
        ''' supplier insert.
        ''' </summary>
        Protected Overrides ReadOnly Property InsertCommand() As String
            Get
                Return "INSERT INTO [SupplierList] ([Cost], [ItemID], [MasterPackQuantity], [MinimumOrder], [ReorderNumber], [SupplierID], [TaxRate]) VALUES (@Cost, @ItemID, @MasterPackQuantity, @MinimumOrder, @ReorderNumber, @SupplierID, @TaxRate)"
            End Get
        End Property

        ''' <summary>
        ''' Includes every column that Map reads.
        ''' </summary>
        Protected Overrides ReadOnly Property SelectCommand() As String
            Get
                Return "SELECT [SupplierList].[Cost], [SupplierList].[ID], [SupplierList].[ItemID], [SupplierList].[MasterPackQuantity], [SupplierList].[MinimumOrder], [SupplierList].[ReorderNumber], [SupplierList].[SupplierID], [SupplierList].[TaxRate] FROM [SupplierList]"
            End Get
        End Property

        Protected Overrides ReadOnly Property UpdatedCommand() As String
            Get
                ' Every column except ID can be changed, including ItemID and SupplierID, so an
                ' update can move an existing row to a different item or supplier.
                Return "UPDATE [SupplierList] SET [Cost] = @Cost, [ItemID] = @ItemID, [MasterPackQuantity] = @MasterPackQuantity, [MinimumOrder] = @MinimumOrder, [ReorderNumber] = @ReorderNumber, [SupplierID] = @SupplierID, [TaxRate] = @TaxRate WHERE [ID] = @ID"
            End Get
        End Property

#End Region

    End Class

#End Region

End Namespace
