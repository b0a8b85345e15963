' Reads and writes Schedule rows and keeps each schedule's ScheduleSegment children in step
' through a ScheduleSegmentDataLayer that shares this layer's connection. A query loads the
' schedules first. It then runs one segment query per schedule, filtered on ScheduleId, and adds
' the results to that schedule's Segments. Insert, update and delete each pass the Segments
' collection to the segment layer's SaveBusinessObject. On insert this happens after the schedule
' row is written; on update and delete it happens before. The column mappings are built once per
' class and shared by every instance.
Imports RALVELIX.Data
Imports RALVELIX.Common

Namespace DataAccess

    Public Class ScheduleDataLayer
        Inherits EditableBusinessObjectDataLayerBase(Of Schedule)

#Region " Fields "

        ''' <summary>
        ''' Created on first use by the ScheduleSegmentDataLayer property and stays Nothing until
        ''' then.
        ''' </summary>
        Private m_ScheduleSegmentDataLayer As ScheduleSegmentDataLayer

        ''' <summary>
        ''' Shared by all instances and filled once by GenerateDataMappings with a read-only copy.
        ''' </summary>
        Private Shared m_DataMappings As DataMappingCollection

#End Region

#Region " Constructor "

        ''' <summary>
        ''' Every constructor ends in the IDbConnection overload, and the overloads without
        ''' disposeOfConnection pass True.
        ''' </summary>
        Public Sub New(ByVal connection As Common.DatabaseConnection)
            Me.New(connection, True)
        End Sub

        Public Sub New(ByVal connection As Common.DatabaseConnection, ByVal disposeOfConnection As Boolean)
            ' CreateDbConnection turns the DatabaseConnection into an IDbConnection before
            ' chaining.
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

        Protected Overrides Function Map(ByVal record As System.Data.IDataRecord) As Schedule
            Dim mapped As Schedule

            ' HQID and ID go to the constructor, and Description and Increment are set afterwards.
            ' CInt and CStr throw if any of these columns holds DBNull.
            mapped = New Schedule(CInt(record("HQID")), CInt(record("ID")))
            mapped.Description = CStr(record("Description"))
            mapped.Increment = CInt(record("Increment"))

            Return mapped
        End Function

#End Region

#Region " Business Members "

        Protected Overrides Function OnDeleteBusinessObject(ByVal item As Schedule) As Schedule
            ' The segments are handed to the segment layer before the schedule row itself is
            ' deleted.
            Me.ScheduleSegmentDataLayer.SaveBusinessObject(item.Segments)

            Return MyBase.OnDeleteBusinessObject(item)
        End Function

        Protected Overrides Function OnInsertBusinessObject(ByVal item As Schedule) As Schedule
            Dim savedItem As Schedule

            savedItem = MyBase.OnInsertBusinessObject(item)
            savedItem.Segments.Clear()
            ' The saved schedule's segment list is emptied and refilled from the caller's item.
            ' The segments saved next are therefore the ones the caller supplied, and they are
            ' saved only after the schedule row has been inserted.
            savedItem.Segments.AddRange(item.Segments)
            Me.ScheduleSegmentDataLayer.SaveBusinessObject(savedItem.Segments)

            Return savedItem
        End Function

        Protected Overrides Function OnQuery(ByVal query As DataQuery) As BusinessObjectCollection(Of Schedule)
            Dim items As BusinessObjectCollection(Of Schedule)
            Dim itemAttributes As IEnumerable(Of ScheduleSegment)
            Dim scheduleFilter As DataFilter

            ' Get the base query.
            items = MyBase.OnQuery(query)
            ' When the base query returns Nothing, segment loading is skipped and Nothing is
            ' returned.
            If items Is Nothing Then Return Nothing

            ' Retrieve linked items.
            scheduleFilter = New DataFilter(Me.ScheduleSegmentDataLayer.DataMappings.Item("ScheduleId"), 0)
            For Each item As Schedule In items
                scheduleFilter.UpperValue = item.Id
                itemAttributes = Me.ScheduleSegmentDataLayer.Query(scheduleFilter)
                ' A Nothing segment result leaves that schedule's Segments as they were.
                If itemAttributes Is Nothing Then Continue For

                ' Add the items.
                For Each itemAttribute As ScheduleSegment In itemAttributes
                    item.Segments.Add(itemAttribute)
                Next
            Next

            Return items
        End Function

        Protected Overrides Function OnUpdateBusinessObject(ByVal item As Schedule) As Schedule
            ' The segments are saved before the schedule row is updated.
            Me.ScheduleSegmentDataLayer.SaveBusinessObject(item.Segments)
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
                Return "DELETE FROM [Schedule] WHERE [ID] = @ID"
            End Get
        End Property

        Protected Overrides ReadOnly Property InsertCommand() As String
            Get
                ' Only Description and Increment are written; HQID and ID are not supplied by this
                ' insert.
                Return "INSERT INTO [Schedule] ([Description], [Increment]) " & _
                    "VALUES (@Description, @Increment)"
            End Get
        End Property

        Protected Overridable ReadOnly Property ScheduleSegmentDataLayer() As ScheduleSegmentDataLayer
            Get
                If m_ScheduleSegmentDataLayer Is Nothing Then
                    ' Passing False means the segment layer shares this layer's connection without
                    ' taking on its disposal.
                    m_ScheduleSegmentDataLayer = New ScheduleSegmentDataLayer(Me.Connection, False)
                    Me.AddDisposableItem(m_ScheduleSegmentDataLayer)
                End If

                Return m_ScheduleSegmentDataLayer
            End Get
        End Property

        Protected Overrides ReadOnly Property SelectCommand() As String
            Get
                Return "SELECT [Schedule].[Description], [Schedule].[HQID], [Schedule].[ID], [Schedule].[Increment] " & _
                    "FROM [Schedule]"
            End Get
        End Property

        Protected Overrides ReadOnly Property UpdatedCommand() As String
            Get
                Return "UPDATE [Schedule] " & _
                    "SET [Description] = @Description, [Increment] = @Increment " & _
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
                mappings.Add("Description", "[Schedule].[Description]", FilterType.Text)
                ' HqId and Id are the columns that neither the insert nor the update sets, and
                ' they are added with True as a fourth argument.
                mappings.Add("HqId", "[Schedule].[HQID]", FilterType.Number, True)
                mappings.Add("Id", "[Schedule].[ID]", FilterType.Number, True)
                mappings.Add("Increment", "[Schedule].[Increment]", FilterType.Number)
                ' A read-only copy is stored, so every later caller gets the same collection.
                m_DataMappings = mappings.GetReadOnlyCopy()
            End If

            Return m_DataMappings
        End Function

#End Region

    End Class

End Namespace
