Imports RALVELIX.Common
Imports System.Collections.Generic
Imports System.Collections.ObjectModel

<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
Public MustInherit Class EditableBusinessObjectDataLayerBase(Of T As BusinessObjectBase(Of T))
    Inherits BusinessObjectDataLayerBase(Of T)

    ''' <summary>
    ''' Gets the mappings between business object properties and data source fields.
    ''' </summary>
    Public MustOverride ReadOnly Property DataMappings() As DataMappingCollection

    ''' <summary>
    ''' Gets the command used to delete a business object.
    ''' </summary>
    Protected MustOverride ReadOnly Property DeleteCommand() As String

    ''' <summary>
    ''' Gets the command used to insert a business object.
    ''' </summary>
    Protected MustOverride ReadOnly Property InsertCommand() As String

    ''' <summary>
    ''' Gets the command used to update a business object.
    ''' </summary>
    Protected MustOverride ReadOnly Property UpdatedCommand() As String

    ''' <summary>
    ''' Initializes a new instance of the <see cref="EditableBusinessObjectDataLayerBase(Of T)" /> class.
    ''' </summary>
    ''' <param name="connection">Connection that should be used.</param>
    ''' <param name="disposeOfConnection">Determines whether to dispose of the connection.</param>
    Protected Sub New(ByVal connection As System.Data.IDbConnection, ByVal disposeOfConnection As Boolean)
        MyBase.New(connection, disposeOfConnection)
    End Sub

#Region "CRUD"
    ''' <summary>
    ''' Determines whether the specified business object exists.
    ''' </summary>
    ''' <param name="item">Item to check for.</param>
    ''' <returns><c>true</c> is business object exists, <c>false</c> otherwise.</returns>
    Public Function BusinessObjectExists(ByVal item As T) As Boolean
        ' Act.
        Return Me.OnBusinessObjectExists(item)
    End Function

    ''' <summary>
    ''' Gets a business object.
    ''' </summary>
    ''' <param name="id">Unique identifier of the object to get.</param>
    ''' <returns>Requested object, if one exists <see cref="Nothing" /> otherwise.</returns>
    Public Function GetSingle(ByVal id As Integer) As T
        ' Looks up one object through the mapping of the unique field, so that mapping must
        ' accept the id as text.
        Dim mappings As DataMappingCollection = DataMappings
        If (mappings Is Nothing) Then Return Nothing
        Dim uniqueIdentifier As DataMapping = mappings.UniqueIdentifier
        If (uniqueIdentifier Is Nothing) Then Return Nothing
        ' The id is formatted with the application culture and matched with Equal.
        Dim filter As New DataFilter(uniqueIdentifier, id.ToString(My.Application.Culture))
        ' Query opens and closes the connection only when it is closed. During a save, this
        ' call therefore runs on the open connection inside the transaction and sees rows
        ' written earlier in that save.
        Dim result As Collection(Of T) = Query(filter)
        If (result Is Nothing) OrElse (result.Count = 0) Then Return Nothing
        ' Only the first match is returned.
        Return result(0)
    End Function

    ''' <summary>
    ''' Produces a list of all business objects.
    ''' </summary>
    ''' <returns>Collection of business objects.</returns>
    Public Overridable Function ListBusinessObjects() As BusinessObjectCollection(Of T)
        ' List.
        Return Me.ListBusinessObjects(0)
    End Function

    ''' <summary>
    ''' Produces a list of all business objects.
    ''' </summary>
    ''' <param name="resultLimit">Number of results to return.</param>
    ''' <returns>Collection of business objects.</returns>
    Public Overridable Function ListBusinessObjects(ByVal resultLimit As Integer) As BusinessObjectCollection(Of T)
        Dim emptyQuery As New DataQuery(New DataFilter() {}, resultLimit)
        ' Passes no filters, with 0 as the limit used when listing every record.
        Return Me.Query(emptyQuery)
    End Function

    ''' <summary>
    ''' Checks is the specified business object exists.
    ''' </summary>
    ''' <param name="item">Requested business object.</param>
    ''' <returns><c>true</c> if business object exists, <c>false</c> otherwise.</returns>
    Protected Overridable Function OnBusinessObjectExists(ByVal item As T) As Boolean
        ' Validate.
        If (item Is Nothing) Then Return False

        ' Query database.
        Dim filter As New DataFilter(DataMappings.UniqueIdentifier, item.GetIdValue)
        ' The object exists when the query returns at least one row. Query logs an
        ' InvalidOperationException and passes it on to the caller.
        Dim results As Collection(Of T) = Me.Query(filter)

        ' Examine results.
        If results Is Nothing OrElse results.Count = 0 Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Deletes the business object.
    ''' </summary>
    ''' <param name="item">The item.</param>
    ''' <returns>Intented to return deleted business object.</returns>
    Protected Overridable Function OnDeleteBusinessObject(ByVal item As T) As T
        ' Always returns Nothing. Deleted items are left out of the saved results either way.
        Using command As IDbCommand = Me.Connection.CreateCommand()
            command.CommandText = DeleteCommand
            ' The id is always bound as @ID. Other connection types get the rewritten command
            ' text.
            If (Me.ConnectionType <> ConnectionType.SqlConnection) Then command.CommandText = Me.ReplaceSqlServerVariables(DeleteCommand)
            command.CommandType = CommandType
            command.Transaction = Transaction

            AddParameter(command, item.GetIdValue(), "@ID")

            command.ExecuteNonQuery()
        End Using

        ' Return.
        Return Nothing
    End Function

    ''' <summary>
    ''' Inserts the business object.
    ''' </summary>
    ''' <param name="item">The item.</param>
    ''' <returns>Itemed that is being inserted.</returns>
    Protected Overridable Function OnInsertBusinessObject(ByVal item As T) As T
        ' Stays 0 when no row comes back, and the method then returns Nothing. Otherwise the
        ' row is read back with GetSingle, so the returned object holds the values as stored.
        Dim newId As Integer
        Using command As IDbCommand = Me.Connection.CreateCommand()
            If (Me.ConnectionType = ConnectionType.SqlConnection) Then
                command.CommandText = InsertCommand
            Else
                command.CommandText = Me.ReplaceSqlServerVariables(InsertCommand)
            End If
            ' Appended after the variable rewrite. SCOPE_IDENTITY returns the identity created
            ' by this batch's insert, not identities created by triggers, in a column named
            ' ID.
            command.CommandText += "; SELECT SCOPE_IDENTITY() AS [ID]"
            command.CommandType = CommandType
            command.Transaction = Transaction

            ' The insert uses the same parameter set as the update, so read-only mappings are
            ' left out.
            PopulateUpdateCommandParameters(command, item, DataMappings)

            ' SingleRow: only the first row of the result is read.
            Using reader As IDataReader = command.ExecuteReader(CommandBehavior.SingleRow)
                If (reader.Read()) Then
                    newId = CInt(reader("ID"))
                End If
            End Using
        End Using

        ' Examine result.
        If (newId = 0) Then Return Nothing

        ' Return item.
        Return GetSingle(newId)
    End Function

#End Region

    ''' <summary>
    ''' Queries for business objects based on a number of factors.
    ''' </summary>
    ''' <param name="filters"></param>
    ''' <returns></returns>
    ''' <remarks>This method is obsolete, use Query(DataQuery query) instead.</remarks>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
     <Obsolete("Use OnQuery with the DataFilter parameter instead.  This is kept for backwards compatability only.")> _
     Protected Overridable Function OnQuery(ByVal filters As IEnumerable(Of DataFilter)) As BusinessObjectCollection(Of T)
        ' Ignores any result limit.
        Return OnQueryInternal(filters)
    End Function

    Private Function OnQueryInternal(ByVal filters As IEnumerable(Of DataFilter)) As BusinessObjectCollection(Of T)
        ' Create a new collection of business objects.
        Dim results As New BusinessObjectCollection(Of T)

        ' Create the filter command.
        Using command As IDbCommand = Me.Connection.CreateCommand()
            command.CommandType = CommandType
            ' Using the current transaction lets queries issued during a save see its rows
            ' before they are committed.
            command.Transaction = Transaction

            ' The command text is built before the filters are enumerated again for parameter
            ' values, so both passes must see the same filters.
            command.CommandText = GenerateFindCommandString(filters)
            ' Add values to the parameters.
            PopulateQueryParameters(command, filters)

            Using reader As IDataReader = command.ExecuteReader()
                ' Iterate through records, one by one.
                Do While reader.Read
                    ' Attempt to map row to a business object.
                    Dim item As T
                    ' A NullReferenceException from Map is passed on to the caller. A Nothing
                    ' result only skips that one row.
                    Try
                        ' Map item.
                        item = Me.Map(reader)
                    Catch ex As NullReferenceException
                        ' Pass the error on.
                        Throw
                    End Try

                    ' Check that a valid item was returned.
                    If (item Is Nothing) Then Continue Do

                    ' Mark old.
                    item.MarkOld()

                    ' Add to my business object list variable.
                    results.Add(item)
                Loop
            End Using
        End Using

        ' Return the new business object.
        Return results
    End Function
    ''' <summary>
    ''' Queries for business objects based on a number of factors.
    ''' </summary>
    ''' <param name="query">Query to be applied.</param>
    ''' <returns></returns>
    Protected Overridable Function OnQuery(ByVal query As DataQuery) As BusinessObjectCollection(Of T)
        ' Create a new collection of business objects.
        Dim results As New BusinessObjectCollection(Of T)

        ' Create the filter command.
        Using command As IDbCommand = Me.Connection.CreateCommand()
            ' Unlike the obsolete overload, this passes the result limit into the command
            ' text.
            command.CommandText = GenerateFindCommandString(query.Filters, query.ResultLimit)
            command.CommandType = CommandType
            command.Transaction = Transaction
            ' Add values to the parameters.
            PopulateQueryParameters(command, query.Filters)

            Using reader As IDataReader = command.ExecuteReader()
                ' Iterate through records, one by one.
                Do While reader.Read

                    ' Attempt to map row to a business object.
                    Dim item As T
                    ' Same handling as OnQueryInternal: a NullReferenceException is passed on
                    ' to the caller.
                    Try
                        ' Map item.
                        item = Me.Map(reader)
                    Catch ex As NullReferenceException
                        ' Pass the error on.
                        Throw
                    End Try

                    ' Check that a valid item was returned.
                    If (item Is Nothing) Then Continue Do

                    ' Mark old.
                    item.MarkOld()

                    ' Add to my business object list variable.
                    results.Add(item)
                Loop
            End Using
        End Using

        ' Return the new business object.
        Return results
    End Function

    ''' <summary>
    ''' Saves one or more business objects.
    ''' </summary>
    ''' <param name="items">The items.</param>
    ''' <returns></returns>
    Protected Function OnSaveBusinessObject(ByVal items As IEnumerable(Of T)) As BusinessObjectCollection(Of T)
        ' Validate.
        If (items Is Nothing) Then ExceptionHelper.ThrowNullObjectArgumentNullException("items", GetType(BusinessObjectCollection(Of T)))

        ' Process.
        Dim savedItems As New BusinessObjectCollection(Of T)()
        ' Items are saved in order on one connection. The caller commits only after this loop
        ' finishes, so an exception leaves all earlier work in the batch uncommitted.
        For Each item As T In items
            ' Deleted items are never in the result. A deleted item that is still new was
            ' never stored, so nothing is sent for it.
            If item.IsDeleted Then
                ' DELETES
                ' ----------------------------------------------------------------------------
                If (Not item.IsNew) Then OnDeleteBusinessObject(item)
            Else
                ' INSERT/UPDATE
                ' ----------------------------------------------------------------------------
                If item.IsNew Then
                    ' The saved list receives the object read back after the insert, which is
                    ' Nothing when no id came back.
                    item = OnInsertBusinessObject(item)
                ElseIf (Not item.IsNew AndAlso item.Modified) Then
                    ' Existing items that are not modified skip the database but are still
                    ' returned as given.
                    item = OnUpdateBusinessObject(item)
                End If

                ' ADD
                ' ----------------------------------------------------------------------------
                savedItems.Add(item)
            End If
        Next item

        ' Return.
        Return savedItems
    End Function

    ''' <summary>
    ''' Updates the business object.
    ''' </summary>
    ''' <param name="item">The item.</param>
    ''' <returns>Business object that is being updated.</returns>
    Protected Overridable Function OnUpdateBusinessObject(ByVal item As T) As T
        ' Uses the same parameters as the insert, followed by the id.
        Using command As IDbCommand = Me.Connection.CreateCommand()

            If (Me.ConnectionType = ConnectionType.SqlConnection) Then
                command.CommandText = UpdatedCommand
            Else
                command.CommandText = Me.ReplaceSqlServerVariables(UpdatedCommand)
            End If
            command.CommandType = CommandType
            command.Transaction = Transaction

            PopulateUpdateCommandParameters(command, item, DataMappings)
            ' Added after all mapping parameters, so the id is the last parameter.
            AddParameter(command, item.GetIdValue(), "@ID")

            command.ExecuteNonQuery()
        End Using

        ' Return the item.
        Return GetSingle(item.GetIdValue())
    End Function

    ''' <summary>
    ''' Populates the command update parameters based off of the mapping and object to update.
    ''' </summary>
    ''' <param name="command">Command that the parameters will be added to.</param>
    ''' <param name="item">The source that will be used to extract the values for the command's parameters.</param>
    ''' <param name="mappings">Map that will be used to reference properties within the item to data source fields.</param>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1031:DoNotCatchGeneralExceptionTypes", Justification:="Design choice.")> _
    Protected Sub PopulateUpdateCommandParameters(ByVal command As System.Data.IDbCommand, ByVal item As T, ByVal mappings As DataMappingCollection)
        ' Validate.
        If command Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("command", GetType(System.Data.IDbCommand))
        If item Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("item", GetType(T))
        If mappings Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("mappings", GetType(DataMappingCollection))

        ' Process each mapping.
        For Each mapping As DataMapping In mappings
            ' Check for read only.
            If mapping.ReadOnly Then Continue For

            ' Add parameter.
            Dim parameter As System.Data.IDataParameter = command.CreateParameter()
            ' Only SqlConnection parameters get names, formed as @ plus the cleaned property
            ' name, for example @FirstName. For other connection types the parameters stay
            ' unnamed and are added in mapping order.
            If (Me.ConnectionType = ConnectionType.SqlConnection) Then parameter.ParameterName = "@" + ReplaceInvalidCharacters(mapping.PropertyName)

            ' Extract value.
            Dim value As Object
            Try
                ' Any exception while reading or converting a property is passed on, so the
                ' command is never built without that parameter.
                value = DetermineSqlValue(ExtractValueFromProperty(mapping.PropertyName, item))
                ' Nothing and DBNull both become DBNull.Value, because ADO.NET sends SQL NULL
                ' only for DBNull.Value.
                If (value Is Nothing) OrElse (IsDBNull(value)) Then
                    parameter.Value = DBNull.Value
                    GoTo AddParameter
                Else
                    parameter.Value = value
                End If
            Catch
                Throw
            End Try

AddParameter:
            ' Add.
            command.Parameters.Add(parameter)
        Next mapping
    End Sub

#Region "Query"
    ''' <summary>
    ''' Queries for business objects based on a number of factors.
    ''' </summary>
    ''' <param name="filters">Filters to be applied to the query.</param>
    ''' <returns>The query for the filters</returns>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    <Obsolete("Use another version of the Query method.")> _
    Public Function Query(ByVal ParamArray filters() As DataFilter) As BusinessObjectCollection(Of T)
        ' Track state.
        Dim connectionIsAlreadyOpen As Boolean = Me.ConnectionOpen

        ' Check connection state.
        If Not connectionIsAlreadyOpen Then Me.Connection.Open()

        ' Process.
        Try
            ' Obsolete path with the same connection handling as Query(DataQuery), but without
            ' a result limit.
            Return OnQueryInternal(filters)
        Catch ex As InvalidOperationException
            TraceHelper.LogException(ex, RalvelixLogLevel.Information)
            Throw
        Finally
            ' Close the connection.
            If Not connectionIsAlreadyOpen Then
                Me.Connection.Close()
            End If
        End Try

        ' Default.
        Return Nothing
    End Function

    ''' <summary>
    ''' Queries for business objects based on a number of factors.
    ''' </summary>
    ''' <param name="filter">Filter to be applied to the query.</param>
    ''' <returns></returns>
    Public Function Query(ByVal filter As DataFilter) As BusinessObjectCollection(Of T)
        ' Wraps the filter in an array with no limit. A null filter becomes an array holding
        ' Nothing.
        Return Me.Query(New DataFilter() {filter}, 0)
    End Function


    ''' <summary>
    ''' Queries for business objects based on a number of factors.
    ''' </summary>
    ''' <param name="filters">Filters to be applied to the query.</param>
    ''' <param name="resultLimit">Number of records to return.</param>
    ''' <returns></returns>
    Public Function Query(ByVal filters As IEnumerable(Of DataFilter), ByVal resultLimit As Integer) As BusinessObjectCollection(Of T)
        Return Me.Query(New DataQuery(filters, resultLimit))
    End Function

    ''' <summary>
    ''' Queries for business objects based on a number of factors.
    ''' </summary>
    ''' <param name="dataQuery">Query to be applied.</param>
    ''' <returns></returns>
    Public Function Query(ByVal dataQuery As DataQuery) As BusinessObjectCollection(Of T)
        ' Track state.
        Dim connectionIsAlreadyOpen As Boolean = Me.ConnectionOpen

        ' Check connection state.
        If Not connectionIsAlreadyOpen Then Me.Connection.Open()

        ' Process.
        Try
            ' OnQuery reads the whole result before returning, so Finally closes the
            ' connection only after every row is read.
            Return OnQuery(dataQuery)
        Catch ex As InvalidOperationException
            ' An InvalidOperationException is logged at Information level and then passed on
            ' to the caller. Other exceptions propagate after the connection is closed.
            TraceHelper.LogException(ex, RalvelixLogLevel.Information)
            Throw
        Finally
            ' Close the connection.
            If Not connectionIsAlreadyOpen Then
                ' Closes only a connection this call opened, so a save's open connection and
                ' transaction survive the queries made during it.
                Me.Connection.Close()
            End If
        End Try

        ' Default.
        Return Nothing
    End Function
#End Region


    ''' <summary>
    ''' Saves the business object.
    ''' </summary>
    ''' <param name="item">The item.</param>
    ''' <returns></returns>
    Public Function SaveBusinessObject(ByVal item As T) As T
        ' Validate.
        If item Is Nothing Then ExceptionHelper.ThrowNullObjectArgumentNullException("item", GetType(T))

        ' Process.
        Dim list As BusinessObjectCollection(Of T) = Me.SaveBusinessObject(New T() {item})

        ' Examine.
        If (list Is Nothing) OrElse (list.Count = 0) Then Return Nothing

        ' Return.
        Return list(0)
    End Function

    ''' <summary>
    ''' Saves one or more business objects.
    ''' </summary>
    ''' <param name="items"></param>
    ''' <returns></returns>
    Public Function SaveBusinessObject(ByVal items As IEnumerable(Of T)) As BusinessObjectCollection(Of T)
        ' Validate.
        If (items Is Nothing) Then ExceptionHelper.ThrowNullObjectArgumentNullException("items", GetType(BusinessObjectCollection(Of T)))

        ' Track state.
        Dim connectionIsAlreadyOpen As Boolean = Me.ConnectionOpen

        ' Current status.
        If Not connectionIsAlreadyOpen Then Me.Connection.Open()

        ' BeginTransaction sits inside this Try so the connection is still closed if starting
        ' the transaction fails.
        Try
            ' Always save in a transaction.
            BeginTransaction()
            ' CommitTransaction is reached only when every item saved without an exception.
            ' ClearTransaction runs in both cases, before the connection is closed.
            Try
                ' Process.
                Dim results As BusinessObjectCollection(Of T) = OnSaveBusinessObject(items)

                ' Commit the transaction.
                CommitTransaction()

                ' Return.
                Return results
            Finally
                ' Clear the transaction.
                ClearTransaction()
            End Try
        Finally
            ' Close the connection if we opened it.
            If Not connectionIsAlreadyOpen Then
                ' A connection that the caller opened stays open.
                Me.Connection.Close()
            End If
        End Try
    End Function
End Class
