' Reads and writes ScheduleSegment rows, each with a start day and time and an end day and time
' that belong to one schedule through the ScheduleID column. Map turns each row into a
' ScheduleSegment object. The properties below supply the select, insert, update and delete SQL,
' all against the ScheduleSegment table. The column mappings include the ScheduleId entry that
' ScheduleDataLayer filters on when it loads a schedule's segments. These mappings are built once
' and shared by every instance.
Imports RALVELIX.Data

Namespace DataAccess

    Public Class ScheduleSegmentDataLayer
        Inherits EditableBusinessObjectDataLayerBase(Of ScheduleSegment)

#Region " Fields "

        ''' <summary>
        ''' Shared by all instances and set once by GenerateDataMappings.
        ''' </summary>
        Private Shared m_DataMappings As DataMappingCollection

#End Region

#Region " Constructor "

        ''' <summary>
        ''' Every constructor chains down to the IDbConnection overload, and the short forms pass
        ''' True for disposeOfConnection.
        ''' </summary>
        Public Sub New(ByVal connection As Common.DatabaseConnection)
            Me.New(connection, True)
        End Sub

        Public Sub New(ByVal connection As Common.DatabaseConnection, ByVal disposeOfConnection As Boolean)
            ' The DatabaseConnection is turned into an IDbConnection by CreateDbConnection before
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

        Protected Overrides Function Map(ByVal record As System.Data.IDataRecord) As ScheduleSegment
            Dim mapped As ScheduleSegment

            ' HQID, ID and ScheduleID are constructor arguments; the day and time columns are set
            ' as properties afterwards.
            mapped = New ScheduleSegment(CInt(record("HQID")), CInt(record("ID")), CInt(record("ScheduleID")))
            ' The stored day number is taken as a DayOfWeek value, so 0 reads as Sunday and 6 as
            ' Saturday.
            mapped.EndDay = DirectCast(record("EndDay"), DayOfWeek)
            ' CDate is used for EndTime and StartTime, and it throws if either column is DBNull.
            mapped.EndTime = CDate(record("EndTime"))
            mapped.StartDay = DirectCast(record("StartDay"), DayOfWeek)
            mapped.StartTime = CDate(record("StartTime"))

            Return mapped
        End Function

#End Region

#Region " Business Members "

#End Region

#Region " Properties "

        Public Overrides ReadOnly Property DataMappings() As DataMappingCollection
            Get
                Return GenerateDataMappings()
            End Get
        End Property

        Protected Overrides ReadOnly Property DeleteCommand() As String
            Get
                Return "DELETE FROM [ScheduleSegment] WHERE [ID] = @ID"
            End Get
        End Property

        Protected Overrides ReadOnly Property InsertCommand() As String
            Get
                ' ScheduleID is a parameter in both the insert and the update, while ID and HQID
                ' appear in neither.
                Return "INSERT INTO [ScheduleSegment] ([EndDay], [EndTime], [ScheduleID], [StartDay], [StartTime]) " & _
                    "VALUES (@EndDay, @EndTime, @ScheduleID, @StartDay, @StartTime)"
            End Get
        End Property

        Protected Overrides ReadOnly Property SelectCommand() As String
            Get
                ' The column list matches what Map reads: all seven columns, including HQID and
                ' ID.
                Return "SELECT [ScheduleSegment].[EndDay], [ScheduleSegment].[EndTime], [ScheduleSegment].[HQID], " & _
                    "[ScheduleSegment].[ID], [ScheduleSegment].[ScheduleID], [ScheduleSegment].[StartDay], " & _
                    "[ScheduleSegment].[StartTime] " & _
                    "FROM [ScheduleSegment]"
            End Get
        End Property

        Protected Overrides ReadOnly Property UpdatedCommand() As String
            Get
                Return "UPDATE [ScheduleSegment] " & _
                    "SET [EndDay] = @EndDay, [EndTime] = @EndTime, [ScheduleID] = @ScheduleID, [StartDay] = @StartDay, [StartTime] = @StartTime " & _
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
                mappings.Add("EndDay", "[ScheduleSegment].[EndDay]", FilterType.Number)
                mappings.Add("EndTime", "[ScheduleSegment].[EndTime]", FilterType.DateTime)
                mappings.Add("HqId", "[ScheduleSegment].[HQID]", FilterType.Number, True)
                mappings.Add("Id", "[ScheduleSegment].[ID]", FilterType.Number, True)
                ' ScheduleDataLayer.OnQuery looks up this ScheduleId entry to filter segments by
                ' their parent schedule.
                mappings.Add("ScheduleId", "[ScheduleSegment].[ScheduleID]", FilterType.Number)
                mappings.Add("StartDay", "[ScheduleSegment].[StartDay]", FilterType.Number)
                mappings.Add("StartTime", "[ScheduleSegment].[StartTime]", FilterType.DateTime)
                ' The read-only copy is stored so every caller shares one collection.
                m_DataMappings = mappings.GetReadOnlyCopy()
            End If

            Return m_DataMappings
        End Function

#End Region

    End Class


End Namespace
