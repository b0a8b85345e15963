' Reads items as read-only objects, in one of two ways. A list can leave out inactive items and
' page by ID. A single item can be fetched by lookup code or ID through the base class's filtered
' Query. The shared data mappings tie property names, including dotted paths such as Category.Code
' and Supplier.SupplierName, to columns of the [Item], [Category], [Department] and [Supplier]
' tables. ListItems builds its query by string edits to the stored select text and turns every row
' into an item through Map. It opens and closes the connection only when the connection was closed
' on entry.
Imports System.Collections.Generic
Imports System.Collections.ObjectModel
Imports System.Data
Imports System.Text

Imports RALVELIX.Common
Imports RALVELIX.Data
Namespace [ReadOnly]
    Public Class ReadOnlyItemDataLayer
        Inherits ReadOnlyBusinessObjectDataLayerBase(Of ReadOnlyItem)


#Region " Methods "
#Region " Constructors "
        ''' <summary>
        ''' Converts the DatabaseConnection with CreateDbConnection. By default this layer then
        ''' disposes of the result.
        ''' </summary>
        Public Sub New( _
ByVal connection As DatabaseConnection)

            Me.New(connection.CreateDbConnection())

        End Sub
        Public Sub New(ByVal connection As IDbConnection)

            Me.New(connection, True)


        End Sub
        Public Sub New( _
            ByVal connection As IDbConnection, _
            ByVal disposeOfConnection As Boolean)

            MyBase.New(connection, disposeOfConnection)

        End Sub
#End Region  ' Constructors 
        ''' <summary>
        ''' Built once into the shared field as a read-only copy and returned unchanged on later
        ''' calls. Mappings on [Category], [Department] and [Supplier] columns name tables other
        ''' than [Item], so filters on them need a query that brings those tables in.
        ''' </summary>
        Public Shared Function GenerateDataMappings() As DataMappingCollection
            If m_DataMappings Is Nothing Then
                Dim mappings As New DataMappingCollection("Id")
                mappings.Add("BinLocation", "[Item].[BinLocation]", FilterType.Default, True)
                mappings.Add("BlockSalesReason", "[Item].[BlockSalesReason]", FilterType.Default, True)
                mappings.Add("Category.Code", "[Category].[Code]", FilterType.Text, True)
                mappings.Add("Category.Name", "[Category].[Name]", FilterType.Text, True)
                mappings.Add("Cost", "[Item].[Cost]", FilterType.Numeric, True)
                mappings.Add("Department.Code", "[Department].[Code]", FilterType.Text, True)
                mappings.Add("Department.Name", "[Department].[Name]", FilterType.Text, True)
                mappings.Add("Description", "[Item].[Description]", FilterType.Default, True)
                mappings.Add("ExtendedDescription", "[Item].[ExtendedDescription]", FilterType.Default, True)
                mappings.Add("Id", "[Item].[ID]", FilterType.Numeric, True)
                mappings.Add("Inactive", "[Item].[Inactive]", FilterType.Boolean, True)
                mappings.Add("ItemLookupCode", "[Item].[ItemLookupCode]", FilterType.Default, True)
                mappings.Add("ItemType", "[Item].[ItemType]", FilterType.Numeric, True)
                mappings.Add("Notes", "[Item].[Notes]", FilterType.Default, True)
                mappings.Add("Price", "[Item].[Price]", FilterType.Numeric, True)
                mappings.Add("Quantity", "[Item].[Quantity]", FilterType.Numeric, True)
                mappings.Add("QuantityCommitted", "[Item].[QuantityCommitted]", FilterType.Numeric, True)
                mappings.Add("QuantityDiscountId", "[Item].QuantityDiscountID", FilterType.Numeric, True)
                mappings.Add("SalePrice", "[Item].[SalePrice]", FilterType.Numeric, True)
                mappings.Add("SaleScheduleId", "[Item].[SaleScheduleID]", FilterType.Numeric, True)
                mappings.Add("Supplier.Code", "[Supplier].[Code]", FilterType.Default, True)
                mappings.Add("Supplier.SupplierName", "[Supplier].[SupplierName]", FilterType.Default, True)
                mappings.Add("SubDescription1", "[Item].SubDescription1", FilterType.Default, True)
                mappings.Add("SubDescription2", "[Item].SubDescription2", FilterType.Default, True)
                mappings.Add("SubDescription3", "[Item].SubDescription3", FilterType.Default, True)
                mappings.Add("UnitOfMeasure", "[Item].[UnitOfMeasure]", FilterType.Default, True)
                m_DataMappings = mappings.GetReadOnlyCopy()
            End If
            Return m_DataMappings
        End Function
        ''' <summary>
        ''' Leaves out inactive items and returns every remaining row without paging.
        ''' </summary>
        Public Function ListItems() As Collection(Of ReadOnlyItem)
            Return Me.ListItems(False)
        End Function
        ''' <summary>
        ''' startIndex 0 and recordCount -1 turn paging off.
        ''' </summary>
        Public Function ListItems( _
            ByVal indludeInactiveItems As Boolean) As Collection(Of ReadOnlyItem)
            Return Me.ListItems(indludeInactiveItems, 0, -1)
        End Function
        ''' <summary>
        ''' Builds the query in three steps: first the inactive filter, then TOP and the ID
        ''' exclusion when recordCount is positive, then ORDER BY [Item].[ID]. With recordCount 0 or
        ''' less, the rows come back unpaged in whatever order the select text gives, and startIndex
        ''' is ignored.
        ''' </summary>
        Public Function ListItems( _
            ByVal includeInactiveItems As Boolean, _
            ByVal startIndex As Integer, _
            ByVal recordCount As Integer) As Collection(Of ReadOnlyItem)
            Dim query As New StringBuilder
            query.Append(Me.SelectCommand)
            ' Appended before the paging step, so the WHERE test below finds it and chains the
            ' exclusion with AND.
            If Not includeInactiveItems Then
                query.Append(" WHERE [Item].[Inactive] = 0")
            End If
            If recordCount > 0 Then
                ' Assumes the select text starts with "SELECT " (7 characters). With
                ' includeInactiveItems False, startIndex 10 and recordCount 5, the query ends
                ' "WHERE [Item].[Inactive] = 0 AND [Item].[ID] NOT IN (SELECT TOP 10 [ID] FROM
                ' [Item] WHERE [Item].[Inactive] = 0 ORDER BY [Item].[ID]) ORDER BY [Item].[ID]".
                query.Insert(7, "TOP " & recordCount.ToString() & " ")
                If startIndex > 0 Then
                    If query.ToString().IndexOf("WHERE") > 0 Then
                        query.Append(" AND ")
                    Else
                        query.Append(" WHERE ")
                    End If
                    query.Append("[Item].[ID] NOT IN (SELECT TOP ")
                    query.Append(startIndex)
                    ' The skipped rows are counted among the same rows as the page, so inactive
                    ' items left out of the page are left out of the offset too.
                    query.Append(If(includeInactiveItems, " [ID] FROM [Item]", " [ID] FROM [Item] WHERE [Item].[Inactive] = 0"))
                    query.Append(" ORDER BY [Item].[ID])")
                End If
                query.Append(" ORDER BY [Item].[ID]")
            End If
            Dim customerItems As New List(Of ReadOnlyItem)
            ' Finally closes the connection only when this method opened it. A connection the
            ' caller holds open, possibly with a Transaction, therefore stays open.
            Dim openConnection As Boolean = Me.ConnectionOpen
            If Not openConnection Then
                Me.Connection.Open()
            End If
            Try
                Using command As IDbCommand = Me.Connection.CreateCommand
                    command.CommandText = query.ToString()
                    ' Runs the read inside the layer's current Transaction, if there is one.
                    command.Transaction = Me.Transaction
                    Using reader As IDataReader = command.ExecuteReader
                        Do While reader.Read
                            customerItems.Add(Me.Map(reader))

                        Loop

                    End Using

                End Using
            Catch ex As InvalidOperationException
                ' After the layer is disposed, an InvalidOperationException is swallowed and the
                ' rows read so far are returned; otherwise it is rethrown.
                If Not Me.Disposed Then
                    Throw
                End If
            Catch ex As NullReferenceException

            Finally
                If Not openConnection Then
                    Me.Connection.Close()
                End If

            End Try

            ' Copies the gathered List into a new Collection, so callers never receive the working
            ' list itself.
            Return New Collection(Of ReadOnlyItem)(customerItems.ToArray())
        End Function
        ''' <summary>
        ''' Reads twelve columns by name. ItemType is read as an integer and cast to the ItemType
        ''' enum. Quantity and QuantityCommitted become Double, and Cost, Price and SalePrice become
        ''' Decimal. Mapped fields such as BinLocation, Notes and the Category, Department and
        ''' Supplier columns are not read into the object.
        ''' </summary>
        Protected Overrides Function Map(ByVal record As IDataRecord) As ReadOnlyItem
            Return New ReadOnlyItem( _
                CDec(record.Item("Cost")), _
                CStr(record.Item("Description")), _
                CInt(record.Item("ID")), _
                CBool(record.Item("Inactive")), _
                CStr(record.Item("ItemLookupCode")), _
                CType(CInt(record("ItemType")), ItemType), _
                CDec(record.Item("Price")), _
                CDbl(record.Item("Quantity")), _
                CDbl(record.Item("QuantityCommitted")), _
                CInt(record("QuantityDiscountID")), _
                CDec(record.Item("SalePrice")), _
                CInt(record.Item("SaleScheduleID")))
        End Function
        ''' <summary>
        ''' Returns the first item whose ItemLookupCode equals the argument, or Nothing when Query
        ''' gives Nothing or no rows. A null or empty code is passed to ExceptionHelper before any
        ''' filter is built.
        ''' </summary>
        Public Function RetrieveSingleRecord( _
            ByVal itemLookupCode As String) As ReadOnlyItem
            If String.IsNullOrEmpty(itemLookupCode) Then
                ExceptionHelper.ThrowCannotBeNullOrEmptyStringArgumentException( _
                    "itemLookupCode")
            End If
            Dim filter As New DataFilter( _
                Me.DataMappings.Item("ItemLookupCode"), _
                itemLookupCode, _
                OperatorType.Equal)

            Dim items As IList(Of ReadOnlyItem) = Me.Query(New DataQuery(filter))
            If items Is Nothing OrElse items.Count = 0 Then
                Return Nothing
            End If

            Return items(0)

        End Function
        ''' <summary>
        ''' Filters on the Id mapping and returns the first match or Nothing. There is no argument
        ''' check on itemId.
        ''' </summary>
        Public Function RetrieveSingleRecord( _
            ByVal itemId As Integer) As ReadOnlyItem

            Dim filter As New DataFilter( _
                Me.DataMappings.Item("Id"), _
                itemId, _
                OperatorType.Equal)

            Dim items As IList(Of ReadOnlyItem) = Me.Query(New DataQuery(filter))
            If items Is Nothing OrElse items.Count = 0 Then
                Return Nothing
            End If

            Return items(0)

        End Function

#End Region  ' Methods 
#Region " Properties "
        ''' <summary>
        ''' Goes through GenerateDataMappings, so the mappings are built on first access from any
        ''' instance and shared after that.
        ''' </summary>
        Public Overrides ReadOnly Property DataMappings() As DataMappingCollection
            Get
                Return GenerateDataMappings()
            End Get
        End Property
        Private Shared m_DataMappings As DataMappingCollection


        Protected Overrides ReadOnly Property SelectCommand() As String
            Get
                Return My.Resources.SelectReadOnlyItemQuery
            End Get
        End Property


#End Region  ' Properties 


    End Class

End Namespace
