' Reads and writes rows of the Tax table as Tax objects. It builds on a generic editable
' data-layer base that runs the SQL text this class supplies and calls Map for each row read.
' Every constructor ends in the base constructor with an IDbConnection and a flag saying whether
' the layer disposes of that connection. Looking a tax up by code takes two steps: GetTaxId turns
' the code into an ID, then the base GetSingle loads that ID. Column mappings are built once into
' a shared read-only collection that every instance returns from DataMappings.
Imports RALVELIX.Data


Namespace DataAccess

    Public Class TaxDataLayer
        Inherits EditableBusinessObjectDataLayerBase(Of Tax)

        ''' <summary>
        ''' Shared by all TaxDataLayer instances; stays Nothing until the first GenerateDataMappings
        ''' call fills it.
        ''' </summary>
        Private Shared m_DataMappings As DataMappingCollection

        ''' <summary>
        ''' Passes True, so by default the layer takes ownership of the connection and disposes of
        ''' it with itself.
        ''' </summary>
        Public Sub New(ByVal connection As RALVELIX.Common.DatabaseConnection)
            Me.New(connection, True)
        End Sub

        Public Sub New(ByVal connection As RALVELIX.Common.DatabaseConnection, ByVal disposeOfConnection As Boolean)
            ' Turns the RALVELIX connection into a provider IDbConnection and keeps the caller's
            ' ownership flag.
            Me.New(connection.CreateDbConnection, disposeOfConnection)
        End Sub

        Public Sub New(ByVal connection As System.Data.IDbConnection)
            Me.New(connection, True)
        End Sub

        Public Sub New(ByVal connection As System.Data.IDbConnection, ByVal disposeOfConnection As Boolean)
            MyBase.New(connection, disposeOfConnection)
        End Sub

        ''' <summary>
        ''' Returns Nothing when no Tax row has this code; otherwise loads the full row through the
        ''' ID overload.
        ''' </summary>
        Public Overridable Overloads Function GetSingle(ByVal code As String) As Tax
            ' A null code is searched as an empty string, so AddParameter always receives a string
            ' value.
            If code Is Nothing Then code = String.Empty

            Dim id As Integer = Me.GetTaxId(code)
            ' GetTaxId leaves its result at 0 when no row is read, so 0 means "not found" here. A
            ' row whose ID is really 0 can never be returned by code.
            If id = 0 Then Return Nothing

            Return Me.GetSingle(id)
        End Function

        ''' <summary>
        ''' Returns the ID of the first Tax row whose Code equals code, or 0 when none matches. The
        ''' connection is opened only for the lookup if it was closed on entry.
        ''' </summary>
        Public Overridable Function GetTaxId(ByVal code As String) As Integer
            Dim result As Integer

            ' Records whether the caller already had the connection open, so the Finally block
            ' closes only a connection this method opened. An open connection and any transaction
            ' on it are left as they were.
            Dim previousState As Boolean = Me.ConnectionOpen
            If previousState = False Then
                Me.Connection.Open()
            End If
            Try
                Using command As System.Data.IDbCommand = Me.Connection.CreateCommand
                    command.CommandText = "SELECT [ID] FROM [Tax] WHERE [Code] = @Code"
                    ' The query uses SQL Server-style @ variables; for any other connection type
                    ' the text is first rewritten by ReplaceSqlServerVariables.
                    If Me.ConnectionType <> RALVELIX.Data.ConnectionType.Sql Then
                        command.CommandText = Me.ReplaceSqlServerVariables(command.CommandText)
                    End If
                    Me.AddParameter(command, code, "@Code")
                    ' Runs inside the layer's current transaction, if any, so the lookup sees rows
                    ' written earlier in that same transaction.
                    command.Transaction = Me.Transaction
                    ' SingleRow only hints that one row is wanted. If several rows share the code,
                    ' whichever row the database returns first supplies the ID.
                    Using reader As System.Data.IDataReader = command.ExecuteReader(System.Data.CommandBehavior.SingleRow)
                        If reader.Read Then
                            result = CInt(reader.Item("ID"))
                        End If
                    End Using
                End Using
            Finally
                ' Runs whether or not the query throws, so a connection opened above is never left
                ' open.
                If previousState = False Then
                    Me.Connection.Close()
                End If
            End Try
            Return result
        End Function

        ''' <summary>
        ''' Builds one Tax from a row returned by SelectCommand. The column names read here must all
        ''' appear in that SELECT list. HQID and ID go to the constructor; the rest are set as
        ''' properties. The CBool, CDec and CStr conversions throw on DBNull, so these columns are
        ''' expected to be non-null.
        ''' </summary>
        Protected Overrides Function Map(ByVal record As System.Data.IDataRecord) As Tax
            Dim item As New Tax(CInt(record.Item("HQID")), CInt(record.Item("ID")))

            item.ApplyOverMinimum = CBool(record.Item("ApplyOverminimum"))
            item.Bracket00 = CDec(record.Item("Bracket00"))
            item.Bracket01 = CDec(record.Item("Bracket01"))
            item.Bracket02 = CDec(record.Item("Bracket02"))
            item.Bracket03 = CDec(record.Item("Bracket03"))
            item.Bracket04 = CDec(record.Item("Bracket04"))
            item.Bracket05 = CDec(record.Item("Bracket05"))
            item.Bracket06 = CDec(record.Item("Bracket06"))
            item.Bracket07 = CDec(record.Item("Bracket07"))
            item.Bracket08 = CDec(record.Item("Bracket08"))
            item.Bracket09 = CDec(record.Item("Bracket09"))
            item.Bracket10 = CDec(record.Item("Bracket10"))
            item.Code = CStr(record.Item("Code"))
            item.Description = CStr(record.Item("Description"))
            item.FixedAmount = CDec(record.Item("FixedAmount"))
            item.IncludePreviousTax = CBool(record.Item("IncludePreviousTax"))
            item.ItemMaximum = CDec(record.Item("ItemMaximum"))
            item.ItemMinimum = CDec(record.Item("ItemMinimum"))
            ' Percentage is read as Single, not Decimal like the bracket and amount columns, so it
            ' carries only single-precision accuracy.
            item.Percentage = CSng(record.Item("Percentage"))
            item.UsePartialDollar = CBool(record.Item("UsePartialDollar"))

            Return item
        End Function
#Region " Data Mappings "

        ''' <summary>
        ''' Builds the mappings on the first call and returns the same cached collection from then
        ''' on. The check is not locked, so two threads starting together may each build an equal
        ''' collection; the last assignment is the one kept.
        ''' </summary>
        Public Shared Function GenerateDataMappings() As DataMappingCollection
            If m_DataMappings Is Nothing Then
                Dim builder As New DataMappingCollection("Id")    ' <generate /> '

                builder.Add("ApplyOverMinimum", "[Tax].[ApplyOverMinimum]", FilterType.Boolean)   ' <generate /> '
                builder.Add("Bracket00", "[Tax].[Bracket00]", FilterType.Numeric)   ' <generate /> '
                builder.Add("Bracket01", "[Tax].[Bracket01]", FilterType.Numeric)   ' <generate /> '
                builder.Add("Bracket02", "[Tax].[Bracket02]", FilterType.Numeric)   ' <generate /> '
                builder.Add("Bracket03", "[Tax].[Bracket03]", FilterType.Numeric)   ' <generate /> '
                builder.Add("Bracket04", "[Tax].[Bracket04]", FilterType.Numeric)   ' <generate /> '
                builder.Add("Bracket05", "[Tax].[Bracket05]", FilterType.Numeric)   ' <generate /> '
                builder.Add("Bracket06", "[Tax].[Bracket06]", FilterType.Numeric)   ' <generate /> '
                builder.Add("Bracket07", "[Tax].[Bracket07]", FilterType.Numeric)   ' <generate /> '
                builder.Add("Bracket08", "[Tax].[Bracket08]", FilterType.Numeric)   ' <generate /> '
                builder.Add("Bracket09", "[Tax].[Bracket09]", FilterType.Numeric)   ' <generate /> '
                builder.Add("Bracket10", "[Tax].[Bracket10]", FilterType.Numeric)   ' <generate /> '
                builder.Add("Code", "[Tax].[Code]", FilterType.String)   ' <generate /> '
                builder.Add("Description", "[Tax].[Description]", FilterType.String)    ' <generate /> '
                builder.Add("FixedAmount", "[Tax].[FixedAmount]", FilterType.Numeric)   ' <generate /> '
                ' HqId and Id are the only mappings here given the extra True argument. They are
                ' also the two columns left out of both InsertCommand and UpdatedCommand.
                builder.Add("HqId", "[Tax].[HQID]", FilterType.Numeric, True)   ' <generate /> '
                builder.Add("Id", "[Tax].[ID]", FilterType.Numeric, True)   ' <generate /> '
                builder.Add("IncludePreviousTax", "[Tax].[IncludePreviousTax]", FilterType.Boolean)   ' <generate /> '
                builder.Add("ItemMaximum", "[Tax].[ItemMaximum]", FilterType.Numeric)   ' <generate /> '
                builder.Add("ItemMinimum", "[Tax].[ItemMinimum]", FilterType.Numeric)   ' <generate /> '
                builder.Add("Percentage", "[Tax].[Percentage]", FilterType.Numeric) ' <generate /> '
                builder.Add("UsePartialDollar", "[Tax].[UsePartialDollar]", FilterType.Boolean) ' <generate /> '
                ' Stores a read-only copy, so callers that share the cached collection cannot add
                ' or change mappings.
                m_DataMappings = builder.GetReadOnlyCopy
            End If
            Return m_DataMappings
        End Function

        ''' <summary>
        ''' Every instance returns the one shared collection from GenerateDataMappings.
        ''' </summary>
        Public Overrides ReadOnly Property DataMappings() As RALVELIX.Data.DataMappingCollection
            Get
                Return GenerateDataMappings()
            End Get
        End Property
#End Region

#Region " Commands "
        Protected Overrides ReadOnly Property DeleteCommand() As String
            Get
                Return "DELETE FROM [Tax] WHERE [ID] = @ID"
            End Get
        End Property

        ''' <summary>
        ''' Leaves out ID and HQID, so a new row gets those values from somewhere other than the Tax
        ''' object's properties.
        ''' </summary>
        Protected Overrides ReadOnly Property InsertCommand() As String
            Get
                Return "INSERT INTO [Tax] ([ApplyOverMinimum], [Bracket00], [Bracket01], [Bracket02], [Bracket03], [Bracket04], [Bracket05], [Bracket06], [Bracket07], [Bracket08], [Bracket09], [Bracket10], [Code], [Description], [FixedAmount], [IncludePreviousTax], [ItemMaximum], [ItemMinimum], [Percentage], [UsePartialDollar]) VALUES (@ApplyOverMinimum, @Bracket00, @Bracket01, @Bracket02, @Bracket03, @Bracket04, @Bracket05, @Bracket06, @Bracket07, @Bracket08, @Bracket09, @Bracket10, @Code, @Description, @FixedAmount, @IncludePreviousTax, @ItemMaximum, @ItemMinimum, @Percentage, @UsePartialDollar)"
            End Get
        End Property

        ''' <summary>
        ''' Must list every column that Map reads; removing one here makes Map throw on the missing
        ''' column.
        ''' </summary>
        Protected Overrides ReadOnly Property SelectCommand() As String
            Get
                Return "SELECT [Tax].[ApplyOverMinimum], [Tax].[Bracket00], [Tax].[Bracket01], [Tax].[Bracket02], [Tax].[Bracket03], [Tax].[Bracket04], [Tax].[Bracket05], [Tax].[Bracket06], [Tax].[Bracket07], [Tax].[Bracket08], [Tax].[Bracket09], [Tax].[Bracket10], [Tax].[Code], [Tax].[Description], [Tax].[FixedAmount], [Tax].[HQID], [Tax].[ID], [Tax].[IncludePreviousTax], [Tax].[ItemMaximum], [Tax].[ItemMinimum], [Tax].[Percentage], [Tax].[UsePartialDollar] FROM [Tax]"
            End Get
        End Property

        Protected Overrides ReadOnly Property UpdatedCommand() As String
            Get
                Return "UPDATE [Tax] SET [ApplyOverMinimum] = @ApplyOverMinimum, [Bracket00] = @Bracket00, [Bracket01] = @Bracket01, [Bracket02] = @Bracket02, [Bracket03] = @Bracket03, [Bracket04] = @Bracket04, [Bracket05] = @Bracket05, [Bracket06] = @Bracket06, [Bracket07] = @Bracket07, [Bracket08] = @Bracket08, [Bracket09] = @Bracket09, [Bracket10] = @Bracket10, [Code] = @Code, [Description] = @Description, [FixedAmount] = @FixedAmount, [IncludePreviousTax] = @IncludePreviousTax, [ItemMaximum] = @ItemMaximum, [ItemMinimum] = @ItemMinimum, [Percentage] = @Percentage, [UsePartialDollar] = @UsePartialDollar WHERE [ID] = @ID"
            End Get
        End Property
#End Region

    End Class

End Namespace
