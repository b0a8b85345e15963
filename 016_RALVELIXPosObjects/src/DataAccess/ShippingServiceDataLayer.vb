' Loads and saves shipping services in the [ShippingService] table through the base editable data
' layer. Each service carries a carrier id, a code, a name, two flags and fifteen numbered
' schedule entries, each a Charge and a Value stored in columns ChargeN and ValueN; the mappings,
' Map and the insert, select and update texts all use the same numbering. GenerateDataMappings
' builds the shared property-to-column table, and Map turns one SelectCommand record into a
' ShippingService. A lookup by code takes two steps: GetShippingServiceId finds the ID with its
' own command on the layer's connection and transaction, and GetSingle(code) then loads the full
' object by that ID.
Imports RALVELIX.Common
Imports RALVELIX.Common.Forms
Imports RALVELIX.Data
Imports System.Data

Namespace DataAccess
    Public Class ShippingServiceDataLayer
        Inherits RALVELIX.Data.EditableBusinessObjectDataLayerBase(Of ShippingService)

        ''' <summary>
        ''' Shared by every instance and set once to the read-only copy made in
        ''' GenerateDataMappings.
        ''' </summary>
        Private Shared m_DataMappings As DataMappingCollection

        ''' <summary>
        ''' Overloads without the flag pass True for disposeOfConnection; all four constructors end
        ''' in the base constructor with an IDbConnection.
        ''' </summary>
        Public Sub New(ByVal connection As DatabaseConnection)
            Me.New(connection, True)
        End Sub

        Public Sub New(ByVal connection As DatabaseConnection, ByVal disposeOfConnection As Boolean)
            ' Each call obtains a fresh IDbConnection from the DatabaseConnection before chaining
            ' on.
            Me.New(connection.CreateDbConnection(), disposeOfConnection)
        End Sub

        Public Sub New(ByVal connection As IDbConnection)
            Me.New(connection, True)
        End Sub

        Public Sub New(ByVal connection As IDbConnection, ByVal disposeOfConnection As Boolean)
            MyBase.New(connection, disposeOfConnection)

        End Sub

        ''' <summary>
        ''' Built on the first call and cached as a read-only copy, so every later call and every
        ''' instance gets the same collection.
        ''' </summary>
        Public Shared Function GenerateDataMappings() As DataMappingCollection
            If m_DataMappings Is Nothing Then
                Dim mappingCollection As DataMappingCollection

                ' Id is named as the collection's identifying property and matches the [ID] entry
                ' added below.
                mappingCollection = New DataMappingCollection("Id")
                With mappingCollection
                    ' Mapping names are property paths on ShippingService; each points to a
                    ' table-qualified column, e.g. CarrierId to [ShippingService].[CarrierID].
                    With .Add("CarrierId", "[ShippingService].[CarrierID]", FilterType.Integer)
                    End With
                    ' Dotted names reach into the schedule entries: Schedule1.Charge is the Charge
                    ' of Schedule1 and maps to column Charge1, and the run continues to
                    ' Schedule15.Charge and Charge15.
                    With .Add("Schedule1.Charge", "[ShippingService].[Charge1]", FilterType.Integer)
                    End With
                    With .Add("Schedule2.Charge", "[ShippingService].[Charge2]", FilterType.Integer)
                    End With
                    With .Add("Schedule3.Charge", "[ShippingService].[Charge3]", FilterType.Integer)
                    End With
                    With .Add("Schedule4.Charge", "[ShippingService].[Charge4]", FilterType.Integer)
                    End With
                    With .Add("Schedule5.Charge", "[ShippingService].[Charge5]", FilterType.Integer)
                    End With
                    With .Add("Schedule6.Charge", "[ShippingService].[Charge6]", FilterType.Integer)
                    End With
                    With .Add("Schedule7.Charge", "[ShippingService].[Charge7]", FilterType.Integer)
                    End With
                    With .Add("Schedule8.Charge", "[ShippingService].[Charge8]", FilterType.Integer)
                    End With
                    With .Add("Schedule9.Charge", "[ShippingService].[Charge9]", FilterType.Integer)
                    End With
                    With .Add("Schedule10.Charge", "[ShippingService].[Charge10]", FilterType.Integer)
                    End With
                    With .Add("Schedule11.Charge", "[ShippingService].[Charge11]", FilterType.Integer)
                    End With
                    With .Add("Schedule12.Charge", "[ShippingService].[Charge12]", FilterType.Integer)
                    End With
                    With .Add("Schedule13.Charge", "[ShippingService].[Charge13]", FilterType.Integer)
                    End With
                    With .Add("Schedule14.Charge", "[ShippingService].[Charge14]", FilterType.Integer)
                    End With
                    With .Add("Schedule15.Charge", "[ShippingService].[Charge15]", FilterType.Integer)
                    End With
                    ' The two flags use the Boolean filter type, matching the CBool reads in Map.
                    With .Add("ChargeByWeight", "[ShippingService].[ChargeByWeight]", FilterType.Boolean)
                    End With
                    With .Add("Code", "[ShippingService].[Code]", FilterType.String)
                    End With
                    ' The True flag goes only to HqId, Id and LastUpdated, which InsertCommand
                    ' leaves out and UpdatedCommand never takes from a parameter.
                    With .Add("HqId", "[ShippingService].[HQID]", FilterType.Integer, True)
                    End With
                    With .Add("Id", "[ShippingService].[ID]", FilterType.Integer, True)
                    End With
                    With .Add("Interpolate", "[ShippingService].[Interpolate]", FilterType.Boolean)
                    End With
                    With .Add("LastUpdated", "[ShippingService].[LastUpdated]", FilterType.DateTime, True)
                    End With
                    With .Add("Name", "[ShippingService].[Name]", FilterType.String)
                    End With
                    ' The Value entries pair with the Charge entries above by number, e.g.
                    ' Schedule3.Value with Value3 next to Schedule3.Charge with Charge3.
                    With .Add("Schedule1.Value", "[ShippingService].[Value1]", FilterType.Integer)
                    End With
                    With .Add("Schedule2.Value", "[ShippingService].[Value2]", FilterType.Integer)
                    End With
                    With .Add("Schedule3.Value", "[ShippingService].[Value3]", FilterType.Integer)
                    End With
                    With .Add("Schedule4.Value", "[ShippingService].[Value4]", FilterType.Integer)
                    End With
                    With .Add("Schedule5.Value", "[ShippingService].[Value5]", FilterType.Integer)
                    End With
                    With .Add("Schedule6.Value", "[ShippingService].[Value6]", FilterType.Integer)
                    End With
                    With .Add("Schedule7.Value", "[ShippingService].[Value7]", FilterType.Integer)
                    End With
                    With .Add("Schedule8.Value", "[ShippingService].[Value8]", FilterType.Integer)
                    End With
                    With .Add("Schedule9.Value", "[ShippingService].[Value9]", FilterType.Integer)
                    End With
                    With .Add("Schedule10.Value", "[ShippingService].[Value10]", FilterType.Integer)
                    End With
                    With .Add("Schedule11.Value", "[ShippingService].[Value11]", FilterType.Integer)
                    End With
                    With .Add("Schedule12.Value", "[ShippingService].[Value12]", FilterType.Integer)
                    End With
                    With .Add("Schedule13.Value", "[ShippingService].[Value13]", FilterType.Integer)
                    End With
                    With .Add("Schedule14.Value", "[ShippingService].[Value14]", FilterType.Integer)
                    End With
                    With .Add("Schedule15.Value", "[ShippingService].[Value15]", FilterType.Integer)
                    End With


                End With

                m_DataMappings = mappingCollection.GetReadOnlyCopy()
            End If

            Return m_DataMappings
        End Function

        ''' <summary>
        ''' Returns the ID of the first row whose [Code] equals code, or 0 when no row matches,
        ''' because returnValue keeps its Integer default; GetSingle(code) treats that 0 as not
        ''' found.
        ''' </summary>
        Public Overridable Function GetShippingServiceId(ByVal code As String) As Integer
            Dim connectionClosed As Boolean
            Dim returnValue As Integer

            ' Records whether this call has to open the connection, so the Finally block closes it
            ' only in that case and leaves a caller's open connection open.
            connectionClosed = Not Me.ConnectionOpen

            If connectionClosed Then Me.Connection.Open()

            Try
                Using command As IDbCommand = Me.Connection.CreateCommand()
                    command.CommandText = "SELECT [ID] FROM [ShippingService] WHERE [Code] = @Code"
                    ' The query is written with SQL Server @ parameters; for any other connection
                    ' type the text first goes through ReplaceSqlServerVariables.
                    If Me.ConnectionType <> ConnectionType.SqlServer Then command.CommandText = Me.ReplaceSqlServerVariables(command.CommandText)
                    Me.AddParameter(command, code, "@Code")
                    ' Enlists the command in the layer's current transaction, so the lookup runs
                    ' inside the same transaction as other work done through this layer.
                    command.Transaction = Me.Transaction
                    ' Only one Read is made; if several services share a code, whichever matching
                    ' row the database returns first supplies the ID.
                    Using reader As IDataReader = command.ExecuteReader(CommandBehavior.SingleRow)
                        If reader.Read() Then
                            returnValue = CInt(reader.Item("ID"))
                        End If
                    End Using
                End Using
            Finally
                ' Runs even when the command throws, so a connection opened by this call is not
                ' left open.
                If connectionClosed Then Me.Connection.Close()
            End Try
            Return returnValue
        End Function

        ''' <summary>
        ''' A Nothing code is replaced by the empty string before the lookup. Example: a code with
        ''' no matching row gives id 0, and the method returns Nothing without a second query; a
        ''' code whose row has ID 7 leads to GetSingle(7), the Integer overload, which loads the
        ''' full record with a second query.
        ''' </summary>
        Public Overridable Overloads Function GetSingle(ByVal code As String) As ShippingService
            If code Is Nothing Then code = String.Empty

            Dim id As Integer = GetShippingServiceId(code)
            If id = 0 Then
                Return Nothing
            Else
                Return GetSingle(id)
            End If
        End Function

        ''' <summary>
        ''' Reads columns by bare name, so every name used here must stay in SelectCommand's list.
        ''' </summary>
        Protected Overrides Function Map(ByVal record As System.Data.IDataRecord) As ShippingService
            Dim returnValue As ShippingService

            Dim lastUpdated As Nullable(Of Date)
            Dim lastUpdatedObject As Object

            lastUpdatedObject = record.Item("LastUpdated")

            ' Only LastUpdated is checked for DBNull: a null there leaves lastUpdated as Nothing,
            ' but a null in any other column makes its conversion throw.
            If IsDBNull(lastUpdatedObject) = False Then
                lastUpdated = CDate(lastUpdatedObject)
            End If


            Dim scheduleItem As ShippingChargeValuePair


            ' CarrierID, HQID, ID and the nullable last-updated date go through the constructor;
            ' the remaining fields and the schedule entries are assigned afterwards.
            returnValue = New ShippingService(CInt(record.Item("CarrierID")), CInt(record.Item("HQID")), CInt(record.Item("ID")), lastUpdated)
            With returnValue
                .ChargeByWeight = CBool(record.Item("ChargeByWeight"))
                .Code = CStr(record.Item("Code"))
                .Interpolate = CBool(record.Item("Interpolate"))
                .Name = CStr(record.Item("Name"))

                ' Each schedule block reads ChargeN as Decimal and ValueN as Double and assigns
                ' them to the pair that ScheduleN returns, for N from 1 to 15.
                scheduleItem = .Schedule1
                With scheduleItem
                    .Charge = CDec(record.Item("Charge1"))
                    .Value = CDbl(record.Item("Value1"))
                End With

                scheduleItem = .Schedule2
                With scheduleItem
                    .Charge = CDec(record.Item("Charge2"))
                    .Value = CDbl(record.Item("Value2"))
                End With

                scheduleItem = .Schedule3
                With scheduleItem
                    .Charge = CDec(record.Item("Charge3"))
                    .Value = CDbl(record.Item("Value3"))
                End With

                scheduleItem = .Schedule4
                With scheduleItem
                    .Charge = CDec(record.Item("Charge4"))
                    .Value = CDbl(record.Item("Value4"))
                End With

                scheduleItem = .Schedule5
                With scheduleItem
                    .Charge = CDec(record.Item("Charge5"))
                    .Value = CDbl(record.Item("Value5"))
                End With


                scheduleItem = .Schedule6
                With scheduleItem
                    .Charge = CDec(record.Item("Charge6"))
                    .Value = CDbl(record.Item("Value6"))
                End With


                scheduleItem = .Schedule7
                With scheduleItem
                    .Charge = CDec(record.Item("Charge7"))
                    .Value = CDbl(record.Item("Value7"))
                End With


                scheduleItem = .Schedule8
                With scheduleItem
                    .Charge = CDec(record.Item("Charge8"))
                    .Value = CDbl(record.Item("Value8"))
                End With


                scheduleItem = .Schedule9
                With scheduleItem
                    .Charge = CDec(record.Item("Charge9"))
                    .Value = CDbl(record.Item("Value9"))
                End With


                scheduleItem = .Schedule10
                With scheduleItem
                    .Charge = CDec(record.Item("Charge10"))
                    .Value = CDbl(record.Item("Value10"))
                End With


                scheduleItem = .Schedule11
                With scheduleItem
                    .Charge = CDec(record.Item("Charge11"))
                    .Value = CDbl(record.Item("Value11"))
                End With


                scheduleItem = .Schedule12
                With scheduleItem
                    .Charge = CDec(record.Item("Charge12"))
                    .Value = CDbl(record.Item("Value12"))
                End With


                scheduleItem = .Schedule13
                With scheduleItem
                    .Charge = CDec(record.Item("Charge13"))
                    .Value = CDbl(record.Item("Value13"))
                End With


                scheduleItem = .Schedule14
                With scheduleItem
                    .Charge = CDec(record.Item("Charge14"))
                    .Value = CDbl(record.Item("Value14"))
                End With


                ' Schedule15 is the last pair; adding another would need matching entries in the
                ' mappings, in this method and in the select, insert and update texts.
                scheduleItem = .Schedule15
                With scheduleItem
                    .Charge = CDec(record.Item("Charge15"))
                    .Value = CDbl(record.Item("Value15"))
                End With

            End With

            Return returnValue
        End Function

#Region " IEditableBusinessObjectDataLayer Implementations "

        ''' <summary>
        ''' Returns the shared mappings and builds them on first access.
        ''' </summary>
        Public Overrides ReadOnly Property DataMappings() As DataMappingCollection
            Get
                Return ShippingServiceDataLayer.GenerateDataMappings()
            End Get
        End Property

        Protected Overrides ReadOnly Property DeleteCommand() As String
            Get
                Return "DELETE FROM [ShippingService] WHERE [ID] = @ID"
            End Get
        End Property

        Protected Overrides ReadOnly Property InsertCommand() As String
            Get
                Return "INSERT INTO [ShippingService] ([CarrierID], [Charge1], [Charge2], [Charge3], [Charge4], [Charge5], [Charge6], [Charge7], [Charge8], [Charge9], [Charge10], [Charge11], [Charge12], [Charge13], [Charge14], [Charge15], [ChargeByWeight], [Code], [Interpolate], [Name], [Value1], [Value2], [Value3], [Value4], [Value5], [Value6], [Value7], [Value8], [Value9], [Value10], [Value11], [Value12], [Value13], [Value14], [Value15]) VALUES (@CarrierID, @Charge1, @Charge2, @Charge3, @Charge4, @Charge5, @Charge6, @Charge7, @Charge8, @Charge9, @Charge10, @Charge11, @Charge12, @Charge13, @Charge14, @Charge15, @ChargeByWeight, @Code, @Interpolate, @Name, @Value1, @Value2, @Value3, @Value4, @Value5, @Value6, @Value7, @Value8, @Value9, @Value10, @Value11, @Value12, @Value13, @Value14, @Value15)"
            End Get
        End Property

        ''' <summary>
        ''' This column list is what Map reads by name, so removing or renaming a column here breaks
        ''' Map.
        ''' </summary>
        Protected Overrides ReadOnly Property SelectCommand() As String
            Get
                Return "SELECT [ShippingService].[CarrierID], [ShippingService].[Charge1], [ShippingService].[Charge2], [ShippingService].[Charge3], [ShippingService].[Charge4], [ShippingService].[Charge5], [ShippingService].[Charge6], [ShippingService].[Charge7], [ShippingService].[Charge8], [ShippingService].[Charge9], [ShippingService].[Charge10], [ShippingService].[Charge11], [ShippingService].[Charge12], [ShippingService].[Charge13], [ShippingService].[Charge14], [ShippingService].[Charge15], [ShippingService].[ChargeByWeight], [ShippingService].[Code], [ShippingService].[HQID], [ShippingService].[ID], [ShippingService].[Interpolate], [ShippingService].[LastUpdated], [ShippingService].[Name], [ShippingService].[Value1], [ShippingService].[Value2], [ShippingService].[Value3], [ShippingService].[Value4], [ShippingService].[Value5], [ShippingService].[Value6], [ShippingService].[Value7], [ShippingService].[Value8], [ShippingService].[Value9], [ShippingService].[Value10], [ShippingService].[Value11], [ShippingService].[Value12], [ShippingService].[Value13], [ShippingService].[Value14], [ShippingService].[Value15] FROM [ShippingService]"
            End Get
        End Property

        Protected Overrides ReadOnly Property UpdatedCommand() As String
            Get
                Return "UPDATE [ShippingService] SET [CarrierID] = @CarrierID, [Charge1] = @Charge1, [Charge2] = @Charge2, [Charge3] = @Charge3, [Charge4] = @Charge4, [Charge5] = @Charge5, [Charge6] = @Charge6, [Charge7] = @Charge7, [Charge8] = @Charge8, [Charge9] = @Charge9, [Charge10] = @Charge10, [Charge11] = @Charge11, [Charge12] = @Charge12, [Charge13] = @Charge13, [Charge14] = @Charge14, [Charge15] = @Charge15, [ChargeByWeight] = @ChargeByWeight, [Code] = @Code, [Interpolate] = @Interpolate, [LastUpdated] = GETDATE(), [Name] = @Name, [Value1] = @Value1, [Value2] = @Value2, [Value3] = @Value3, [Value4] = @Value4, [Value5] = @Value5, [Value6] = @Value6, [Value7] = @Value7, [Value8] = @Value8, [Value9] = @Value9, [Value10] = @Value10, [Value11] = @Value11, [Value12] = @Value12, [Value13] = @Value13, [Value14] = @Value14, [Value15] = @Value15 WHERE [ID] = @ID"
            End Get
        End Property

#End Region

    End Class
End Namespace
