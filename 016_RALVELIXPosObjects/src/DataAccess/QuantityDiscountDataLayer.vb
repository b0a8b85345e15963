' Reads and writes QuantityDiscount rows by giving EditableBusinessObjectDataLayerBase the SQL
' text, column mappings and record mapper for the QuantityDiscount table. All constructors funnel
' into the IDbConnection overload, which hands the connection and dispose flag to the base.
' Lookups by description go through GetQuantityDiscountId, which returns 0 when nothing matches.
' GetSingle(description) turns that 0 into Nothing, and otherwise loads the full object by id.
' ListQuantityDiscountsByType turns a set of query flags into Or-joined filters on the
' DiscountType mapping and runs them through Query. The mapping collection is built once and
' shared by every instance.
Imports RALVELIX.PosObjects.DataAccess
Imports RALVELIX.Data

Namespace DataAccess
Public Class QuantityDiscountDataLayer
    Inherits EditableBusinessObjectDataLayerBase(Of QuantityDiscount)

    ''' <summary>
    ''' Shared cache for the mapping collection. It is filled on the first call to
    ''' GenerateDataMappings and then reused by all instances and by the DataMappings property.
    ''' </summary>
    Private Shared m_DataMappings As RALVELIX.Data.DataMappingCollection

#Region " Construction "

    Public Sub New(ByVal connection As Common.DatabaseConnection)
        ' Defaults disposeOfConnection to True.
        MyClass.New(connection, True)
    End Sub

    Public Sub New(ByVal connection As Common.DatabaseConnection, ByVal disposeOfConnection As Boolean)
        ' Turns the DatabaseConnection into an IDbConnection with CreateDbConnection and passes
        ' the dispose flag through unchanged.
        MyClass.New(connection.CreateDbConnection, disposeOfConnection)
    End Sub

    Public Sub New(ByVal connection As IDbConnection)
        MyClass.New(connection, True)
    End Sub

    Public Sub New(ByVal connection As IDbConnection, ByVal disposeOfConnection As Boolean)
        ' Every constructor overload ends in this call to the base constructor.
        MyBase.New(connection, disposeOfConnection)
    End Sub

#End Region

#Region " Public Shared Methods "

    ''' <summary>
    ''' Builds the property-to-column mappings on the first call and returns the same cached copy on
    ''' every later call. Keys follow the object's property names rather than the column names:
    ''' "DiscountType" maps to the [Type] column, and ListQuantityDiscountsByType looks the mapping
    ''' up by that key.
    ''' </summary>
    Public Shared Function GenerateDataMappings() As RALVELIX.Data.DataMappingCollection
        If m_DataMappings Is Nothing Then
            Dim mappings As New RALVELIX.Data.DataMappingCollection("Id")
            mappings.Add("Description", "[QuantityDiscount].[Description]", FilterType.Text)
            mappings.Add("DiscountOddItems", "[QuantityDiscount].[DiscountOddItems]", FilterType.Number)
            mappings.Add("DiscountType", "[QuantityDiscount].[Type]", FilterType.Number)
            mappings.Add("HqId", "[QuantityDiscount].[HQID]", FilterType.Number, True)
            mappings.Add("Id", "[QuantityDiscount].[ID]", FilterType.Number, True)
            mappings.Add("Price1", "[QuantityDiscount].[Price1]", FilterType.Number)
            mappings.Add("Price1A", "[QuantityDiscount].[Price1A]", FilterType.Number)
            mappings.Add("Price1B", "[QuantityDiscount].[Price1B]", FilterType.Number)
            mappings.Add("Price1C", "[QuantityDiscount].[Price1C]", FilterType.Number)
            mappings.Add("Price2", "[QuantityDiscount].[Price2]", FilterType.Number)
            mappings.Add("Price2A", "[QuantityDiscount].[Price2A]", FilterType.Number)
            mappings.Add("Price2B", "[QuantityDiscount].[Price2B]", FilterType.Number)
            mappings.Add("Price2C", "[QuantityDiscount].[Price2C]", FilterType.Number)
            mappings.Add("Price3", "[QuantityDiscount].[Price3]", FilterType.Number)
            mappings.Add("Price3A", "[QuantityDiscount].[Price3A]", FilterType.Number)
            mappings.Add("Price3B", "[QuantityDiscount].[Price3B]", FilterType.Number)
            mappings.Add("Price3C", "[QuantityDiscount].[Price3C]", FilterType.Number)
            mappings.Add("Price4", "[QuantityDiscount].[Price4]", FilterType.Number)
            mappings.Add("Price4A", "[QuantityDiscount].[Price4A]", FilterType.Number)
            mappings.Add("Price4B", "[QuantityDiscount].[Price4B]", FilterType.Number)
            mappings.Add("Price4C", "[QuantityDiscount].[Price4C]", FilterType.Number)
            mappings.Add("Quantity1", "[QuantityDiscount].[Quantity1]", FilterType.Number)
            mappings.Add("Quantity2", "[QuantityDiscount].[Quantity2]", FilterType.Number)
            mappings.Add("Quantity3", "[QuantityDiscount].[Quantity3]", FilterType.Number)
            mappings.Add("Quantity4", "[QuantityDiscount].[Quantity4]", FilterType.Number)
            ' Only the copy from GetReadOnlyCopy is cached, so callers never receive the
            ' collection built above.
            m_DataMappings = mappings.GetReadOnlyCopy()
        End If
        Return m_DataMappings
    End Function

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Returns the ID of a row whose Description equals the argument, or 0 when none matches.
    ''' </summary>
    Public Overridable Function GetQuantityDiscountId(ByVal description As String) As Integer
        ' Remembers whether the connection was already open, so the Finally block closes it only
        ' if this method opened it. A caller's open connection is left as it was.
        Dim wasOpen As Boolean = ConnectionOpen
        If Not wasOpen Then Connection.Open()
        Try
            Using command As IDbCommand = Connection.CreateCommand
                command.CommandText = "SELECT [ID] FROM [QuantityDiscount] WHERE [Description] = @Description"
                If Not ConnectionType = ConnectionType.OleDb Then command.CommandText = ReplaceSqlServerVariables(command.CommandText)
                AddParameter(command, description, "@Description")
                ' Register transaction
                command.Transaction = Transaction
                ' The query has no ORDER BY, so when several rows share a description only one is
                ' read, and the database decides which.
                Using reader As IDataReader = command.ExecuteReader(CommandBehavior.SingleRow)
                    If reader.Read Then
                        Return CInt(reader("ID"))
                    Else
                        ' Nothing converts to 0 for an Integer return, and GetSingle treats 0 as
                        ' not found.
                        Return Nothing
                    End If
                End Using
            End Using
        Finally
            If Not wasOpen Then Connection.Close()
        End Try
    End Function

    Public Overridable Overloads Function GetSingle(ByVal description As String) As QuantityDiscount
        ' A null description is looked up as an empty string instead of being passed to
        ' AddParameter as Nothing.
        If description Is Nothing Then description = String.Empty
        Dim id As Integer = GetQuantityDiscountId(description)
        ' Example: a description with no matching row yields id 0, so this returns Nothing without
        ' a second query. Otherwise GetSingle(id) loads the full record.
        If id = 0 Then Return Nothing
        Return GetSingle(id)
    End Function

    ''' <summary>
    ''' Each flag set in discountTypes adds one Equal filter on the DiscountType mapping, joined
    ''' with Or. Example: BuyXGetYPercentOff Or ItemDefined gives two filters, Type =
    ''' BuyXGetYPercentOff Or Type = ItemDefined.
    ''' </summary>
    Public Overridable Function ListQuantityDiscountsByType(ByVal discountTypes As QuantityDiscountQueryType) As Collections.ObjectModel.Collection(Of QuantityDiscount)
        ' None returns a new empty collection without touching the database.
        If discountTypes = QuantityDiscountQueryType.None Then
            Return New Collections.ObjectModel.Collection(Of QuantityDiscount)
        Else
            Dim filters As New DataFilterCollection
            ' The test (flags And flag) = flag picks out one flag inside a combined value. Each
            ' query flag is translated to the matching QuantityDiscountType value stored in
            ' [Type].
            If (discountTypes And QuantityDiscountQueryType.BuyXGetYPercentOff) = QuantityDiscountQueryType.BuyXGetYPercentOff Then
                filters.Add(DataMappings.Item("DiscountType"), String.Empty, QuantityDiscountType.BuyXGetYPercentOff, OperatorType.Equal, JoinType.Or)
            End If
            If (discountTypes And QuantityDiscountQueryType.BuyXGetYUnitPrice) = QuantityDiscountQueryType.BuyXGetYUnitPrice Then
                filters.Add(DataMappings.Item("DiscountType"), String.Empty, QuantityDiscountType.BuyXGetYUnitPrice, OperatorType.Equal, JoinType.Or)
            End If
            If (discountTypes And QuantityDiscountQueryType.ItemDefined) = QuantityDiscountQueryType.ItemDefined Then
                filters.Add(DataMappings.Item("DiscountType"), String.Empty, QuantityDiscountType.ItemDefined, OperatorType.Equal, JoinType.Or)
            End If
            If (discountTypes And QuantityDiscountQueryType.MixAndMatchPercentOff) = QuantityDiscountQueryType.MixAndMatchPercentOff Then
                filters.Add(DataMappings.Item("DiscountType"), String.Empty, QuantityDiscountType.MixAndMatchPercentOff, OperatorType.Equal, JoinType.Or)
            End If
            If (discountTypes And QuantityDiscountQueryType.MixAndMatchUnitPrice) = QuantityDiscountQueryType.MixAndMatchUnitPrice Then
                filters.Add(DataMappings.Item("DiscountType"), String.Empty, QuantityDiscountType.MixAndMatchUnitPrice, OperatorType.Equal, JoinType.Or)
            End If
            ' If discountTypes holds only bits other than the five tested above, filters stays
            ' empty and the query is built with an empty filter array.
            Return Query(New DataQuery(filters.ToArray))
        End If
    End Function

#End Region

#Region " Public Overrides "

    ''' <summary>
    ''' Returns the shared cached mappings, so instances see the same collection that
    ''' GenerateDataMappings returns.
    ''' </summary>
    Public Overrides ReadOnly Property DataMappings() As RALVELIX.Data.DataMappingCollection
        Get
            Return GenerateDataMappings()
        End Get
    End Property

#End Region

#Region " Protected Overrides "

    ''' <summary>
    ''' Deletes by ID alone; HQID plays no part in the match.
    ''' </summary>
    Protected Overrides ReadOnly Property DeleteCommand() As String
        Get
            Return "DELETE FROM [QuantityDiscount] WHERE [ID] = @ID"
        End Get
    End Property

    Protected Overrides Function Map(ByVal record As System.Data.IDataRecord) As QuantityDiscount
        ' HQID and ID go in through the constructor; the remaining columns are copied onto
        ' properties one by one.
        Dim discount As New QuantityDiscount(record("HQID"), record("ID"))
        Dim description As String = record("Description")
        ' An empty description is skipped, leaving the Description the object was constructed
        ' with.
        If Not String.IsNullOrEmpty(description) Then discount.Description = description
        discount.DiscountOddItems = record("DiscountOddItems")
        ' The [Type] column feeds DiscountType, matching the DiscountType mapping key.
        discount.DiscountType = record("Type")
        discount.Price1 = record("Price1")
        discount.Price1A = record("Price1A")
        discount.Price1B = record("Price1B")
        discount.Price1C = record("Price1C")
        discount.Price2 = record("Price2")
        discount.Price2A = record("Price2A")
        discount.Price2B = record("Price2B")
        discount.Price2C = record("Price2C")
        discount.Price3 = record("Price3")
        discount.Price3A = record("Price3A")
        discount.Price3B = record("Price3B")
        discount.Price3C = record("Price3C")
        discount.Price4 = record("Price4")
        discount.Price4A = record("Price4A")
        discount.Price4B = record("Price4B")
        discount.Price4C = record("Price4C")
        discount.Quantity1 = record("Quantity1")
        discount.Quantity2 = record("Quantity2")
        discount.Quantity3 = record("Quantity3")
        discount.Quantity4 = record("Quantity4")
        Return discount
    End Function

    Protected Overrides ReadOnly Property InsertCommand() As String
        Get
            Return "INSERT INTO [QuantityDiscount] ([Description], [DiscountOddItems], [Type], [Price1], [Price1A], [Price1B], [Price1C], [Price2], [Price2A], [Price2B], [Price2C], [Price3], [Price3A], [Price3B], [Price3C], [Price4], [Price4A], [Price4B], [Price4C], [Quantity1], [Quantity2], [Quantity3], [Quantity4]) VALUES (@Description, @DiscountOddItems, @DiscountType, @Price1, @Price1A, @Price1B, @Price1C, @Price2, @Price2A, @Price2B, @Price2C, @Price3, @Price3A, @Price3B, @Price3C, @Price4, @Price4A, @Price4B, @Price4C, @Quantity1, @Quantity2, @Quantity3, @Quantity4)"
        End Get
    End Property

    Protected Overrides ReadOnly Property SelectCommand() As String
        Get
            ' The column list matches what Map reads. A column dropped here makes the matching
            ' record lookup in Map fail.
            Return "SELECT [QuantityDiscount].[Description], [QuantityDiscount].[DiscountOddItems], [QuantityDiscount].[Type], [QuantityDiscount].[HQID], [QuantityDiscount].[ID], [QuantityDiscount].[Price1], [QuantityDiscount].[Price1A], [QuantityDiscount].[Price1B], [QuantityDiscount].[Price1C], [QuantityDiscount].[Price2], [QuantityDiscount].[Price2A], [QuantityDiscount].[Price2B], [QuantityDiscount].[Price2C], [QuantityDiscount].[Price3], [QuantityDiscount].[Price3A], [QuantityDiscount].[Price3B], [QuantityDiscount].[Price3C], [QuantityDiscount].[Price4], [QuantityDiscount].[Price4A], [QuantityDiscount].[Price4B], [QuantityDiscount].[Price4C], [QuantityDiscount].[Quantity1], [QuantityDiscount].[Quantity2], [QuantityDiscount].[Quantity3], [QuantityDiscount].[Quantity4] FROM [QuantityDiscount]"
        End Get
    End Property

    Protected Overrides ReadOnly Property UpdatedCommand() As String
        Get
            ' Sets the same columns as InsertCommand and selects the row by @ID; HQID is left
            ' untouched.
            Return "UPDATE [QuantityDiscount] SET [Description] = @Description, [DiscountOddItems] = @DiscountOddItems, [Type] = @DiscountType, [Price1] = @Price1, [Price1A] = @Price1A, [Price1B] = @Price1B, [Price1C] = @Price1C, [Price2] = @Price2, [Price2A] = @Price2A, [Price2B] = @Price2B, [Price2C] = @Price2C, [Price3] = @Price3, [Price3A] = @Price3A, [Price3B] = @Price3B, [Price3C] = @Price3C, [Price4] = @Price4, [Price4A] = @Price4A, [Price4B] = @Price4B, [Price4C] = @Price4C, [Quantity1] = @Quantity1, [Quantity2] = @Quantity2, [Quantity3] = @Quantity3, [Quantity4] = @Quantity4 WHERE [ID] = @ID"
        End Get
    End Property

#End Region

End Class
End Namespace
