Imports System.ComponentModel
Imports RALVELIX.Common
''' <summary>
''' Represents the template methods and parent functionality that child data layer classes will implement or inherit that relate
''' to reading objects from the database in a read-only fashion.
''' </summary>
''' <typeparam name="T">Type of read-only business objects the data layer will be working with.</typeparam>
<EditorBrowsable(EditorBrowsableState.Never)> _
Public MustInherit Class ReadOnlyBusinessObjectDataLayerBase(Of T As IReadOnlyBusinessObject)
    Inherits BusinessObjectDataLayerBase(Of T)

#Region "Constructors"

    ''' <summary>
    ''' Constructs a ReadOnlyBusinessObjectDataLayerBase object.
    ''' </summary>
    ''' <param name="connection">An IDbConnection object that represents the connection to the database.</param>
    ''' <param name="disposeOfConnection">Indicates whether the connection should be disposed after the operation.</param>
    ''' <remarks>This does not open the connection.</remarks>
    Protected Sub New(ByVal connection As IDbConnection, ByVal disposeOfConnection As Boolean)
        MyBase.New(connection, disposeOfConnection)
    End Sub

#End Region

#Region "Protected Methods"

    ''' <summary>
    ''' Overridden to implement the findall operation.
    ''' </summary>
    ''' <param name="query">Query parameters passed in by the caller.</param>
    ''' <returns>BusinessObjectCollection of type BusinessObjectCollection(Of T).</returns>
    Protected Overridable Function OnQuery(ByVal query As DataQuery) As ReadOnlyBusinessObjectCollection(Of T)

        ' A query that returns no rows yields this empty collection, not Nothing.
        Dim items As New ReadOnlyBusinessObjectCollection(Of T)()

        ' CommandType and Transaction come from the base class, so the query runs inside the
        ' current transaction when one is set.
        Using command As IDbCommand = Me.Connection.CreateCommand()
            command.CommandText = GenerateFindCommandString(query.Filters, query.ResultLimit)
            command.CommandType = CommandType
            command.Transaction = Transaction

            ' Parameters are built from the same filters that produced the command text.
            PopulateQueryParameters(command, query.Filters)

            ' Using a DataReader here because we don't need to have all of the records
            ' in memory.  With an adapter all of the records would be in memory (in a 
            ' datatable) and then we would need to read them out of the datatable into
            ' the data objects (in memory).  This is much more efficient since we can
            ' read and create one record at a time.
            Using rdr As IDataReader = command.ExecuteReader()
                ' Rows are mapped one at a time as the reader advances.
                While (rdr.Read())
                    Dim obj As T
                    Try
                        ' A NullReferenceException while mapping stops the read and is rethrown
                        ' to the caller. The Using blocks still dispose the reader and the
                        ' command.
                        obj = Me.Map(rdr)
                    Catch ex As NullReferenceException
                        Throw

                    End Try

                    ' Item could still be null if mapping fails
                    If obj Is Nothing Then
                        ' Nothing to do in this case 
                    Else
                        items.AddItem(obj)
                    End If
                End While
            End Using
        End Using

        'Return our results
        Return items

    End Function

    <EditorBrowsable(EditorBrowsableState.Never)> _
    <Obsolete("Use OnQuery with the DataFilter parameter instead.  This is kept for backwards compatability only.")> _
    Protected Overridable Function OnQuery(ByVal filters As IEnumerable(Of DataFilter)) As ReadOnlyBusinessObjectCollection(Of T)
        ' Query(ParamArray) calls OnQueryInternal directly, so overriding this overload has no
        ' effect on that path.
        Return Me.OnQueryInternal(filters)
    End Function

    ''' <summary>
    ''' Same flow as OnQuery(DataQuery), but the command text is built from the filters alone, with
    ''' no result limit.
    ''' </summary>
    Private Function OnQueryInternal(ByVal filters As IEnumerable(Of DataFilter)) As ReadOnlyBusinessObjectCollection(Of T)
        Dim items As New ReadOnlyBusinessObjectCollection(Of T)()

        Using command As IDbCommand = Me.Connection.CreateCommand()
            command.CommandType = Me.CommandType
            command.Transaction = Me.Transaction
            command.CommandText = Me.GenerateFindCommandString(filters)

            Me.PopulateQueryParameters(command, filters)

            ' Using a DataReader here because we don't need to have all of the records
            ' in memory.  With an adapter all of the records would be in memory (in a 
            ' datatable) and then we would need to read them out of the datatable into
            ' the data objects (in memory).  This is much more efficient since we can
            ' read and create one record at a time.
            Using rdr As IDataReader = command.ExecuteReader()
                Do While rdr.Read
                    Dim obj As T
                    Try
                        obj = Me.Map(rdr)
                    Catch ex As NullReferenceException
                        Throw

                    End Try

                    ' Item could still be null if mapping fails
                    If obj Is Nothing Then
                        ' Nothing to do in this case 
                    Else
                        items.AddItem(obj)
                    End If
                Loop
            End Using
        End Using

        'Return our results
        Return items

    End Function



#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Provides the public implementation of the single-keyed Query method in the Top layer.
    ''' </summary>
    ''' <param name="filter">A single filter object.</param>
    ''' <returns>BusinessObjectCollection of type BusinessObjectCollection(Of T).</returns>
    Public Function Query(ByVal filter As DataFilter) As ReadOnlyBusinessObjectCollection(Of T)
        ' The single filter is wrapped in a DataQuery with a result limit of 0.
        Return Me.Query(New DataQuery(New DataFilter() {filter}, 0))
    End Function


    ''' <summary>
    ''' Provides the public implementation of the single-keyed Query method in the Top layer.
    ''' </summary>
    ''' <param name="dataQuery">Parameters on which the query will be based.</param>
    ''' <returns>BusinessObjectCollection of type BusinessObjectCollection(Of T).</returns>
    Public Function Query(ByVal dataQuery As DataQuery) As ReadOnlyBusinessObjectCollection(Of T)

        ' The connection is opened only when it is not already open, and the Finally block closes
        ' it only in that case. A connection the caller opened is left open.
        Dim preExistingConnection = Me.ConnectionOpen
        If Not preExistingConnection Then
            Me.Connection.Open()
        End If

        Try
            ' OnQuery is the overridable hook; derived layers change the query there.
            Return Me.OnQuery(dataQuery)

        Catch ioe As InvalidOperationException
            ' An InvalidOperationException is logged and swallowed, and the method then returns
            ' Nothing. Callers must handle Nothing as well as an empty collection. Other
            ' exceptions propagate after the connection is closed.
            TraceHelper.LogException(ioe, RalvelixLogLevel.Error)

        Finally
            If Not preExistingConnection Then
                Me.Connection.Close()
            End If
        End Try
        Return Nothing

    End Function

    <EditorBrowsable(EditorBrowsableState.Never)> _
    <Obsolete("Use another version of the Query method.")> _
    Public Function Query(ByVal ParamArray filters() As DataFilter) As ReadOnlyBusinessObjectCollection(Of T)
        Dim preExistingConnection As Boolean = Me.ConnectionOpen
        If Not preExistingConnection Then
            Me.Connection.Open()
        End If

        Try
            ' Unlike Query(DataQuery), no exception is caught here. Everything propagates after
            ' the connection is closed.
            Return Me.OnQueryInternal(filters)
        Finally
            If Not preExistingConnection Then
                Me.Connection.Close()
            End If
        End Try

    End Function
#End Region

#Region "Public Properties"

    ''' <summary>
    ''' Gets the default column mappings for this type of object.
    ''' </summary>
    Public Overridable ReadOnly Property DataMappings() As DataMappingCollection
        Get
            ' A new collection mapped to "Id" is built on every call. Overrides supply
            ' type-specific mappings.
            Return New DataMappingCollection("Id")
        End Get
    End Property
#End Region

End Class
