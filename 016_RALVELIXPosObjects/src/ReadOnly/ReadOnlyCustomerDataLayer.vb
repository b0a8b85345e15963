' Reads customers as read-only objects, in one of two ways. A list can be taken with optional
' TOP-based paging, built by string edits to the stored select text. A single record can be
' fetched through the base class's filtered Query. A shared set of data mappings ties property
' names such as AccountNumber and Id to [Customer] columns, and the single-record lookups take
' their filter column from it. The list method opens the connection only if it is closed and
' closes only what it opened, so a caller's open connection and Transaction stay in place.
Imports System.Collections.ObjectModel
Imports System.Data
Imports System.Text

Imports RALVELIX.Common
Imports RALVELIX.Data
Namespace [ReadOnly]
    Public Class ReadOnlyCustomerDataLayer
        Inherits ReadOnlyBusinessObjectDataLayerBase(Of ReadOnlyCustomer)

#Region " Methods "
#Region " Constructors "
        ''' <summary>
        ''' Converts the DatabaseConnection with CreateDbConnection. Through the IDbConnection
        ''' overload, this layer then disposes of that connection by default.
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
        ''' Built on the first call and stored in the shared field as a read-only copy. Every
        ''' instance and every later call gets that same collection.
        ''' </summary>
        Public Shared Function GenerateDataMappings() As DataMappingCollection
            If m_DataMappings Is Nothing Then
                Dim mappings As New DataMappingCollection("Id")
                mappings.Add("AccountNumber", "[Customer].[AccountNumber]", FilterType.Default)
                mappings.Add("Company", "[Customer].[Company]", FilterType.Default)
                mappings.Add("FirstName", "[Customer].[FirstName]", FilterType.Default)
                mappings.Add("Id", "[Customer].[ID]", FilterType.Numeric, True)
                mappings.Add("LastName", "[Customer].[LastName]", FilterType.Default)
                mappings.Add("PhoneNumber", "[Customer].[PhoneNumber]", FilterType.Default)
                m_DataMappings = mappings.GetReadOnlyCopy()
            End If
            Return m_DataMappings
        End Function
        ''' <summary>
        ''' startIndex 0 with recordCount -1 turns paging off and returns every row.
        ''' </summary>
        Public Function ListCustomers() As Collection(Of ReadOnlyCustomer)
            Return Me.ListCustomers(0, -1)
        End Function
        ''' <summary>
        ''' A recordCount of 0 or less adds no TOP and no ORDER BY, and startIndex is then ignored.
        ''' Otherwise rows are paged in ID order. For example, startIndex 20 and recordCount 10 give
        ''' SELECT TOP 10 ... WHERE [Customer].[ID] NOT IN (SELECT TOP 20 [ID] FROM [Customer] ORDER
        ''' BY [Customer].[ID]) ORDER BY [Customer].[ID]. That returns the 21st to 30th customers by
        ''' ID.
        ''' </summary>
        Public Function ListCustomers( _
            ByVal startIndex As Integer, _
            ByVal recordCount As Integer) As Collection(Of ReadOnlyCustomer)
            Dim query As StringBuilder = New StringBuilder()
            query.Append(Me.SelectCommand)
            If recordCount > 0 Then
                ' Offset 7 places TOP right after a leading "SELECT ", so the select text must
                ' begin with exactly those seven characters.
                query.Insert(7, "TOP " & recordCount.ToString() & " ")
                If startIndex > 0 Then
                    ' A "WHERE" anywhere in the text, matched case-sensitively, makes the
                    ' exclusion join with AND instead of starting its own WHERE.
                    If query.ToString().IndexOf("WHERE") > 0 Then
                        query.Append(" AND ")
                    Else
                        query.Append(" WHERE ")
                    End If
                    query.Append("[Customer].[ID] NOT IN (SELECT TOP ")
                    query.Append(startIndex)
                    query.Append(" [ID] FROM [Customer] ORDER BY [Customer].[ID])")
                End If
                query.Append(" ORDER BY [Customer].[ID]")
            End If
            Dim customerItems As Collection(Of ReadOnlyCustomer) = New Collection(Of ReadOnlyCustomer)
            ' Remembers the connection state, so Finally closes the connection only if this method
            ' opened it.
            Dim openConnection As Boolean = Me.ConnectionOpen
            If Not openConnection Then
                Me.Connection.Open()
            End If
            Try
                Using command As IDbCommand = Me.Connection.CreateCommand
                    command.CommandText = query.ToString()
                    ' Attaches the layer's current Transaction, so the read runs inside any
                    ' transaction the caller has started.
                    command.Transaction = Me.Transaction
                    Using reader As IDataReader = command.ExecuteReader
                        Do While reader.Read
                            customerItems.Add(Me.Map(reader))

                        Loop

                    End Using

                End Using
            Catch ex As InvalidOperationException
                ' Once the layer is disposed, an InvalidOperationException is swallowed and the
                ' rows read so far are returned; before disposal it is rethrown.
                If Not Me.Disposed Then
                    Throw
                End If
            Catch ex As NullReferenceException

            Finally
                If Not openConnection Then
                    Me.Connection.Close()
                End If

            End Try

            Return customerItems
        End Function
        ''' <summary>
        ''' Reads six columns by name. ID goes through CInt and the other five through CStr.
        ''' </summary>
        Protected Overrides Function Map(ByVal record As System.Data.IDataRecord) As ReadOnlyCustomer

            Return New ReadOnlyCustomer( _
                CStr(record.Item("AccountNumber")), _
                CStr(record.Item("Company")), _
                CStr(record.Item("FirstName")), _
                CInt(record.Item("ID")), _
                CStr(record.Item("LastName")), _
                CStr(record.Item("PhoneNumber")))
        End Function
        ''' <summary>
        ''' Returns the first customer whose AccountNumber equals the argument. Returns Nothing when
        ''' Query yields Nothing or no rows. A null or empty argument is passed to ExceptionHelper
        ''' before any filter is built.
        ''' </summary>
        Public Function RetrieveSingleRecord( _
            ByVal accountNumber As String) As ReadOnlyCustomer
            If String.IsNullOrEmpty(accountNumber) Then
                ExceptionHelper.ThrowCannotBeNullOrEmptyStringArgumentException( _
                    "accountNumber")
            End If
            Dim filter As New DataFilter( _
                Me.DataMappings.Item("AccountNumber"), _
                accountNumber, _
                OperatorType.Equal)

            Dim customers As IList(Of ReadOnlyCustomer) = Me.Query(New DataQuery(filter))
            If customers Is Nothing OrElse customers.Count = 0 Then
                Return Nothing
            End If

            Return customers(0)

        End Function
        ''' <summary>
        ''' Works like the account-number lookup but filters on the Id mapping. There is no argument
        ''' check, so any integer is queried.
        ''' </summary>
        Public Function RetrieveSingleRecord( _
            ByVal itemId As Integer) As ReadOnlyCustomer

            Dim filter As New DataFilter( _
                Me.DataMappings.Item("Id"), _
                itemId, _
                OperatorType.Equal)

            Dim customers As IList(Of ReadOnlyCustomer) = Me.Query(New DataQuery(filter))
            If customers Is Nothing OrElse customers.Count = 0 Then
                Return Nothing
            End If

            Return customers(0)

        End Function

#End Region  ' Methods 
#Region " Properties "
        ''' <summary>
        ''' Each call goes through GenerateDataMappings, so all instances read the one shared cached
        ''' collection.
        ''' </summary>
        Public Overrides ReadOnly Property DataMappings() As DataMappingCollection
            Get
                Return GenerateDataMappings()
            End Get
        End Property
        Private Shared m_DataMappings As DataMappingCollection
        Protected Overrides ReadOnly Property SelectCommand() As String
            Get
                Return My.Resources.SelectReadonlyCustomerQuery
            End Get
        End Property
#End Region  ' Properties 


    End Class

End Namespace
