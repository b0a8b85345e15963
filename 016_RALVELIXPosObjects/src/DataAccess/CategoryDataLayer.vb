' Loads, looks up, lists and maps rows of the Category table into Category objects, on top of a
' generic editable data-layer base that runs the SQL statements given by the overriding properties
' at the bottom. Lookups by code take two steps: GetCategoryId fetches only the ID, and
' GetSingle(code) then loads the full row through the base GetSingle by ID. The filterable column
' list is built once into a shared read-only collection, and DataMappings hands it to the base
' class and to ListCategoriesForDepartment. Each query opens the connection only if it was closed
' and closes it again afterwards.
Imports RALVELIX.Data
Imports System
Imports System.Collections.ObjectModel
Imports System.Data

Namespace DataAccess
    Public Class CategoryDataLayer
        Inherits EditableBusinessObjectDataLayerBase(Of Category)

        ''' <summary>
        ''' Constructor chain: the DatabaseConnection overloads turn their argument into an
        ''' IDbConnection through CreateDbConnection, and the one-argument overloads pass True, so
        ''' by default the layer disposes of the connection it is given.
        ''' </summary>
        Public Sub New(ByVal connection As RALVELIX.Common.DatabaseConnection)
            Me.New(connection, True)
        End Sub

        Public Sub New(ByVal connection As RALVELIX.Common.DatabaseConnection, ByVal disposeOfConnection As Boolean)
            Me.New(connection.CreateDbConnection(), disposeOfConnection)
        End Sub

        Public Sub New(ByVal connection As IDbConnection)
            Me.New(connection, True)
        End Sub

        Public Sub New(ByVal connection As IDbConnection, ByVal disposeOfConnection As Boolean)
            MyBase.New(connection, disposeOfConnection)
        End Sub

        ''' <summary>
        ''' Delegates to GetSingle(code), so a code that exists costs two queries (ID lookup, then
        ''' full row load). A Nothing code is looked up as an empty string.
        ''' </summary>
        Public Overridable Function CategoryCodeExists(ByVal code As String) As Boolean
            Return GetSingle(code) IsNot Nothing
        End Function

        ''' <summary>
        ''' Shared cache filled on the first call to GenerateDataMappings; every later call and
        ''' every instance gets the same read-only copy.
        ''' </summary>
        Private Shared m_Mappings As DataMappingCollection
        Public Shared Function GenerateDataMappings() As DataMappingCollection
            If m_Mappings Is Nothing Then
                ' The mapping named "Id" is the one passed to the collection constructor, so the
                ' name here must match a mapping added below.
                Dim tempMappings As New DataMappingCollection("Id")

                tempMappings.Add("Code", "[Category].[Code]", FilterType.String)
                tempMappings.Add("DepartmentId", "[Category].[DepartmentID]", FilterType.Int32)
                ' HqId and Id carry an extra True argument and are the two columns that
                ' InsertCommand and UpdatedCommand never write.
                tempMappings.Add("HqId", "[Category].[HQID]", FilterType.Int32, True)
                tempMappings.Add("Id", "[Category].[ID]", FilterType.Int32, True)
                tempMappings.Add("Name", "[Category].[Name]", FilterType.String)

                m_Mappings = tempMappings.GetReadOnlyCopy()
            End If

            Return m_Mappings
        End Function

        ''' <summary>
        ''' Returns the ID of the first row whose Code equals the argument, or 0 when none matches.
        ''' </summary>
        Public Overridable Function GetCategoryId(ByVal code As String) As Integer
            Dim originalConnectionState As Boolean = ConnectionOpen
            If Not originalConnectionState Then
                Connection.Open()
            End If
            Try
                Using command As IDbCommand = Connection.CreateCommand()
                    command.CommandText = "SELECT [ID] FROM [Category] WHERE [Code] = @Code"
                    ' For connection types other than Microsoft, the SQL Server style text is
                    ' passed through ReplaceSqlServerVariables before use.
                    If ConnectionType <> connectionType.Microsoft Then command.CommandText = ReplaceSqlServerVariables(command.CommandText)
                    ' Assigning the layer's current Transaction lets this read take part in any
                    ' transaction already open on the connection.
                    command.Transaction = Transaction
                    AddParameter(command, code, "@Code")
                    Using reader As IDataReader = command.ExecuteReader(CommandBehavior.SingleRow)
                        If reader.Read() Then
                            Return CType(reader("ID"), Integer)
                        End If
                    End Using
                End Using
            Finally
                ' The connection is closed only when this method opened it, so a caller that
                ' opened it first keeps it open.
                If Not originalConnectionState Then
                    Connection.Close()
                End If
            End Try
            ' Nothing converted to Integer is 0, which GetSingle(code) reads as "not found".
            Return Nothing
        End Function

        Public Overloads Function GetSingle(ByVal code As String) As Category
            ' A Nothing code becomes an empty string before the lookup.
            If code Is Nothing Then code = String.Empty
            Dim categoryId As Integer = GetCategoryId(code)
            ' For example, an unknown code gives ID 0 and the method returns Nothing without a
            ' second query.
            If categoryId = 0 Then Return Nothing
            Return GetSingle(categoryId)
        End Function

        Public Overridable Function ListCategoriesForDepartment(ByVal departmentID As Integer) As Collection(Of Category)
            ' Builds a filter from the DepartmentId mapping ([Category].[DepartmentID]) and lets
            ' the base Query apply it, so only categories with that department ID are returned.
            Return Query(New DataFilter(Me.DataMappings("DepartmentId"), departmentID))
        End Function

        ''' <summary>
        ''' The column order in the Category constructor is HQID, ID, DepartmentID. Code and Name
        ''' are cast with no DBNull check, so those columns need values in every row that is read.
        ''' </summary>
        Protected Overrides Function Map(ByVal record As System.Data.IDataRecord) As Category
            Dim newCategory As New Category(CType(record("HQID"), Integer), CType(record("ID"), Integer), CType(record("DepartmentID"), Integer))
            newCategory.Code = CType(record("Code"), String)
            newCategory.Name = CType(record("Name"), String)
            Return newCategory
        End Function

        Public Overrides ReadOnly Property DataMappings() As DataMappingCollection
            Get
                Return GenerateDataMappings()
            End Get
        End Property

        Protected Overrides ReadOnly Property DeleteCommand() As String
            Get
                Return "DELETE FROM Category WHERE [ID] = @ID"
            End Get
        End Property

        Protected Overrides ReadOnly Property InsertCommand() As String
            Get
                Return "INSERT INTO [Category] ([Code], [DepartmentID], [Name]) VALUES (@Code, @DepartmentID, @Name)"
            End Get
        End Property

        Protected Overrides ReadOnly Property SelectCommand() As String
            Get
                Return "SELECT [Category].[Code], [Category].[DepartmentID], [Category].[HQID], [Category].[ID], [Category].[Name] FROM [Category]"
            End Get
        End Property

        Protected Overrides ReadOnly Property UpdatedCommand() As String
            Get
                Return "UPDATE [Category] SET [Code] = @Code, [DepartmentID] = @DepartmentID, [Name] = @Name WHERE [ID] = @ID"
            End Get
        End Property

    End Class
End Namespace
