' Reads and writes ShippingCarrier rows and keeps each carrier's ShippingService children in step
' through a service layer that shares this layer's connection. A carrier can be fetched by ID
' through the inherited GetSingle, or by Code. Fetching by Code first runs a direct single-row SQL
' lookup for the ID, then fetches by that ID. A query loads the carriers, then runs one service
' query per carrier, filtered on CarrierId, and fills its Services. Insert, update and delete pass
' Services to the service layer's SaveBusinessObject, after the carrier row on insert and before
' it on update and delete.
Imports RALVELIX.Data
Imports RALVELIX.Common

Namespace DataAccess

    Public Class ShippingCarrierDataLayer
        Inherits EditableBusinessObjectDataLayerBase(Of ShippingCarrier)

#Region " Fields "

        ''' <summary>
        ''' Created on first use by the ShippingServiceDataLayer property.
        ''' </summary>
        Private m_ShippingServiceDataLayer As ShippingServiceDataLayer

        ''' <summary>
        ''' Shared by all instances and filled once by GenerateDataMappings.
        ''' </summary>
        Private Shared m_DataMappings As DataMappingCollection

#End Region

#Region " Constructor "

        ''' <summary>
        ''' Every constructor chains to the IDbConnection overload, and the short forms pass True
        ''' for disposeOfConnection.
        ''' </summary>
        Public Sub New(ByVal connection As Common.DatabaseConnection)
            Me.New(connection, True)
        End Sub

        Public Sub New(ByVal connection As Common.DatabaseConnection, ByVal disposeOfConnection As Boolean)
            Me.New(connection.CreateDbConnection(), disposeOfConnection)
        End Sub

        Public Sub New(ByVal connection As IDbConnection)
            Me.New(connection, True)
        End Sub

        Public Sub New(ByVal connection As IDbConnection, ByVal disposeOfConnection As Boolean)
            MyBase.New(connection, disposeOfConnection)
        End Sub

#End Region

#Region " Data Transfer Methods "

        ''' <summary>
        ''' Returns the ID of the carrier whose Code matches, or 0 when no row matches. In that case
        ''' the function ends without a Return, and an Integer function then yields 0.
        ''' </summary>
        Public Overridable Function GetShippingCarrierId(ByVal code As String) As Integer

            ' Records whether the connection was already open, so the Finally block closes it only
            ' if this method opened it and a caller's open connection stays open.
            Dim wasOpen As Boolean = ConnectionOpen

            If Not wasOpen Then Connection.Open()

            Try
                Using command As IDbCommand = Connection.CreateCommand()

                    command.CommandText = "SELECT [ID] FROM [ShippingCarrier] WHERE [Code] = @Code"
                    ' For connections other than ODBC, the text is passed through
                    ' ReplaceSqlServerVariables; for ODBC it is kept as written.
                    If ConnectionType <> Data.ConnectionType.Odbc Then
                        command.CommandText = ReplaceSqlServerVariables(command.CommandText)
                    End If

                    AddParameter(command, code, "@Code")

                    ' The command is attached to the layer's Transaction before it runs.
                    command.Transaction = Transaction
                    Using reader As IDataReader = command.ExecuteReader(CommandBehavior.SingleRow)

                        ' Only the first row is read, so if several carriers share a code, the
                        ' first one returned supplies the ID.
                        If reader.Read() Then Return CInt(reader("ID"))

                    End Using
                End Using
            Finally
                If Not wasOpen Then Connection.Close()
            End Try

        End Function

        Public Overridable Overloads Function GetSingle(ByVal code As String) As ShippingCarrier
            ' A Nothing code is searched as an empty string, so GetShippingCarrierId always
            ' receives a string.
            If code Is Nothing Then code = String.Empty

            Dim shippingCarrierID As Integer = GetShippingCarrierId(code)

            ' 0 is the not-found value from GetShippingCarrierId, so an unmatched code returns
            ' Nothing instead of fetching ID 0.
            If shippingCarrierID = 0 Then Return Nothing

            Return GetSingle(shippingCarrierID)

        End Function

        Protected Overrides Function Map(ByVal record As System.Data.IDataRecord) As ShippingCarrier
            Dim mapped As ShippingCarrier
            Dim lastUpdated As Object
            Dim lastUpdatedValue As Date?

            ' LastUpdated is the only column checked for DBNull here; a null leaves
            ' lastUpdatedValue without a value, and the constructor receives that empty nullable
            ' date.
            lastUpdated = record("LastUpdated")
            If Not IsDBNull(lastUpdated) Then
                lastUpdatedValue = CDate(lastUpdated)
            End If

            mapped = New ShippingCarrier( _
                CInt(record("HQID")), _
                CInt(record("ID")), _
                lastUpdatedValue _
            )

            ' Code, Name and the three URL columns are converted with CStr, which throws on
            ' DBNull.
            mapped.Code = CStr(record("Code"))
            mapped.Name = CStr(record("Name"))
            mapped.ShippingUrl = CStr(record("ShippingURL"))
            mapped.TrackingUrl = CStr(record("TrackingURL"))
            mapped.Url = CStr(record("URL"))

            Return mapped
        End Function

#End Region

#Region " Business Members "

        Protected Overrides Function OnDeleteBusinessObject(ByVal item As ShippingCarrier) As ShippingCarrier
            ' The services are handed to the service layer before the carrier row is deleted.
            ShippingServiceDataLayer.SaveBusinessObject(item.Services)

            Return MyBase.OnDeleteBusinessObject(item)
        End Function

        Protected Overrides Function OnInsertBusinessObject(ByVal item As ShippingCarrier) As ShippingCarrier
            Dim savedItem As ShippingCarrier

            savedItem = MyBase.OnInsertBusinessObject(item)
            ' The saved carrier's service list is emptied and refilled from the caller's item, so
            ' the services saved next are the ones the caller supplied, after the carrier row
            ' exists.
            savedItem.Services.Clear()
            savedItem.Services.AddRange(item.Services)
            ShippingServiceDataLayer.SaveBusinessObject(savedItem.Services)

            Return savedItem
        End Function

        Protected Overrides Function OnQuery(ByVal query As DataQuery) As BusinessObjectCollection(Of ShippingCarrier)
            Dim items As BusinessObjectCollection(Of ShippingCarrier)
            Dim itemAttributes As IEnumerable(Of ShippingService)
            Dim itemFilter As DataFilter

            ' Get the base query.
            items = MyBase.OnQuery(query)

            ' Retrieve linked items.
            itemFilter = New DataFilter(Me.ShippingServiceDataLayer.DataMappings.Item("CarrierId"), 0)
            ' One filter on the service layer's CarrierId mapping is built with 0 as a
            ' placeholder. Each carrier resets its UpperValue to its own Id before querying,
            ' giving one service query per carrier.
            For Each item As ShippingCarrier In items
                itemFilter.UpperValue = item.Id
                itemAttributes = ShippingServiceDataLayer.Query(itemFilter)
                ' A Nothing service result leaves that carrier's Services as they were.
                If itemAttributes Is Nothing Then Continue For

                ' Add the services.
                For Each itemAttribute As ShippingService In itemAttributes
                    item.Services.Add(itemAttribute)
                Next
            Next

            Return items
        End Function

        Protected Overrides Function OnUpdateBusinessObject(ByVal item As ShippingCarrier) As ShippingCarrier
            ' The services are saved before the carrier row is updated.
            ShippingServiceDataLayer.SaveBusinessObject(item.Services)
            Return MyBase.OnUpdateBusinessObject(item)
        End Function

#End Region

#Region " Properties "

        Public Overrides ReadOnly Property DataMappings() As DataMappingCollection
            Get
                Return GenerateDataMappings()
            End Get
        End Property

        Protected Overrides ReadOnly Property DeleteCommand() As String
            Get
                Return "DELETE FROM [ShippingCarrier] WHERE [ID] = @ID"
            End Get
        End Property

        Protected Overrides ReadOnly Property InsertCommand() As String
            Get
                ' Code, Name and the three URL columns are written, while HQID, ID and LastUpdated
                ' are left out of the insert.
                Return "INSERT INTO [ShippingCarrier] ([Code], [Name], [ShippingUrl], [TrackingUrl], [Url]) " & _
                    "VALUES (@Code, @Name, @ShippingUrl, @TrackingUrl, @Url)"
            End Get
        End Property

        Protected Overrides ReadOnly Property SelectCommand() As String
            Get
                ' LastUpdated is selected here and may come back as DBNull, which Map handles.
                Return "SELECT [ShippingCarrier].[Code], [ShippingCarrier].[HQID], [ShippingCarrier].[ID], " & _
                        "[ShippingCarrier].[LastUpdated], [ShippingCarrier].[Name], [ShippingCarrier].[ShippingUrl], " & _
                        "[ShippingCarrier].[TrackingUrl], [ShippingCarrier].[Url] " & _
                        "FROM [ShippingCarrier]"
            End Get
        End Property

        ''' <summary>
        ''' Typed as the generic base, so an override can return any ShippingService layer; by
        ''' default it builds a ShippingServiceDataLayer.
        ''' </summary>
        Protected Overridable ReadOnly Property ShippingServiceDataLayer() As EditableBusinessObjectDataLayerBase(Of ShippingService)
            Get
                If m_ShippingServiceDataLayer Is Nothing Then
                    ' Passing False means the service layer shares this layer's connection without
                    ' taking on its disposal.
                    m_ShippingServiceDataLayer = New ShippingServiceDataLayer(Me.Connection, False)
                    Me.AddDisposableItem(m_ShippingServiceDataLayer)
                End If

                Return m_ShippingServiceDataLayer
            End Get
        End Property

        Protected Overrides ReadOnly Property UpdatedCommand() As String
            Get
                ' LastUpdated is set by the server's GETDATE() on every update rather than from a
                ' parameter.
                Return "UPDATE [ShippingCarrier] " & _
                    "SET [Code] = @Code, [LastUpdated] = GETDATE(), [Name] = @Name, [ShippingUrl] = @ShippingUrl, [TrackingUrl] = @TrackingUrl, [Url] = @Url " & _
                    "WHERE [ID] = @ID"
            End Get
        End Property

#End Region

#Region " Enumerations "

#End Region

#Region " Shared "

        Public Shared Shadows Function GenerateDataMappings() As DataMappingCollection
            If m_DataMappings Is Nothing Then
                Dim mappings As DataMappingCollection

                mappings = New DataMappingCollection("Id")
                mappings.Add("Code", "[ShippingCarrier].[Code]", FilterType.Text)
                mappings.Add("HqId", "[ShippingCarrier].[HQID]", FilterType.Number, True)
                mappings.Add("Id", "[ShippingCarrier].[ID]", FilterType.Number, True)
                ' LastUpdated gets True as a fourth argument, like HqId and Id; none of these
                ' three is a parameter in the insert or update.
                mappings.Add("LastUpdated", "[ShippingCarrier].[LastUpdated]", FilterType.DateTime, True)
                mappings.Add("Name", "[ShippingCarrier].[Name]", FilterType.Text)
                mappings.Add("ShippingUrl", "[ShippingCarrier].[ShippingURL]", FilterType.Text)
                mappings.Add("TrackingUrl", "[ShippingCarrier].[TrackingURL]", FilterType.Text)
                mappings.Add("Url", "[ShippingCarrier].[URL]", FilterType.Text)
                ' The read-only copy is stored, so every later call returns the same collection.
                m_DataMappings = mappings.GetReadOnlyCopy()
            End If

            Return m_DataMappings
        End Function

#End Region

    End Class

End Namespace
