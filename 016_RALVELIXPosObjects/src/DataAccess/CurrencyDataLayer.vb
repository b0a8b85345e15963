' Loads, looks up and maps rows of the Currency table into Currency objects through a generic
' editable data-layer base, which runs the SQL texts given by the overriding properties. Lookups
' by code first fetch only the ID with GetCurrencyId, then load the full row by that ID. The
' filterable columns are built once into a shared read-only mapping collection. GetDefaultCurrency
' builds a local currency in memory without any database access and marks it through a non-public
' method.
Imports RALVELIX.Data
Imports System
Imports System.Data

Namespace DataAccess
    Public Class CurrencyDataLayer
        Inherits EditableBusinessObjectDataLayerBase(Of Currency)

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
        ''' Shared cache filled on the first call to GenerateDataMappings; every later call and
        ''' every instance gets the same read-only copy.
        ''' </summary>
        Private Shared m_DataMappings As DataMappingCollection
        Public Shared Function GenerateDataMappings() As DataMappingCollection
            If m_DataMappings Is Nothing Then
                Dim tempMappings As New DataMappingCollection("Id")

                tempMappings.Add("Code", "[Currency].[Code]", FilterType.String)
                tempMappings.Add("Description", "[Currency].[Description]", FilterType.String)
                ' ExchangeRate is the only numeric filter. HqId and Id carry an extra True
                ' argument and are never written by InsertCommand or UpdatedCommand.
                tempMappings.Add("ExchangeRate", "[Currency].[ExchangeRate]", FilterType.Numeric)
                tempMappings.Add("HqId", "[Currency].[HQID]", FilterType.Int32, True)
                tempMappings.Add("Id", "[Currency].[ID]", FilterType.Int32, True)
                ' The mapping name is Locale while the column is LocaleID; the insert and update
                ' statements use the parameter @Locale.
                tempMappings.Add("Locale", "[Currency].[LocaleID]", FilterType.Int32)

                m_DataMappings = tempMappings.GetReadOnlyCopy()
            End If

            Return m_DataMappings
        End Function

        ''' <summary>
        ''' Returns the ID of the first Currency row whose Code matches, or 0 (Nothing as Integer)
        ''' when none does. The connection is opened only if it is closed, and closed only in that
        ''' case.
        ''' </summary>
        Public Overridable Function GetCurrencyId(ByVal code As String) As Integer
            Dim originalConnectionState As Boolean = ConnectionOpen
            If Not originalConnectionState Then
                Connection.Open()
            End If
            Try
                Using command As IDbCommand = Connection.CreateCommand()
                    command.CommandText = "SELECT [ID] FROM [Currency] WHERE [Code] = @Code"
                    ' For connection types other than Microsoft, the text is passed through
                    ' ReplaceSqlServerVariables before the parameter is added.
                    If ConnectionType <> connectionType.Microsoft Then command.CommandText = ReplaceSqlServerVariables(command.CommandText)
                    AddParameter(command, code, "@Code")
                    command.Transaction = Transaction
                    Using reader As IDataReader = command.ExecuteReader(CommandBehavior.SingleRow)
                        If reader.Read() Then
                            Return CType(reader("ID"), Integer)
                        End If
                    End Using
                End Using
            Finally
                If Not originalConnectionState Then
                    Connection.Close()
                End If
            End Try
            Return Nothing
        End Function

        ''' <summary>
        ''' Builds an in-memory currency with HQID 0 and ID 0, the resource text Local as both code
        ''' and description, and an exchange rate of 1, so amounts convert one to one.
        ''' </summary>
        Public Function GetDefaultCurrency() As Currency
            Dim defaultCurrency As New Currency(0, 0)
            defaultCurrency.Code = My.Resources.Local
            defaultCurrency.Description = My.Resources.Local
            defaultCurrency.ExchangeRate = 1
            ' Looks up the non-public instance method MarkOld by reflection and invokes it with an
            ' empty argument array. The lookup depends on Currency having a method of exactly that
            ' name.
            Dim markNewItem As Reflection.MethodInfo = defaultCurrency.GetType().GetMethod( _
             "MarkOld", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance)
            markNewItem.Invoke(defaultCurrency, New Type() {})
            Return defaultCurrency
        End Function

        ''' <summary>
        ''' Treats Nothing as an empty code. When the ID lookup gives 0, it returns Nothing without
        ''' a second query; otherwise it loads the full row through the base GetSingle.
        ''' </summary>
        Public Overloads Overridable Function GetSingle(ByVal code As String) As Currency
            If code Is Nothing Then code = String.Empty
            Dim currencyId As Integer = GetCurrencyId(code)
            If currencyId = 0 Then Return Nothing
            Return GetSingle(currencyId)
        End Function

        ''' <summary>
        ''' The constructor takes HQID then ID. ExchangeRate is the only column checked for DBNull;
        ''' when it is null the property keeps the value the new object already holds. LocaleID is
        ''' cast directly to the LocaleCode enum.
        ''' </summary>
        Protected Overrides Function Map(ByVal record As System.Data.IDataRecord) As Currency
            Dim newCurrency As New Currency(CType(record("HQID"), Integer), CType(record("ID"), Integer))
            newCurrency.Code = CType(record("Code"), String)
            newCurrency.Description = CType(record("Description"), String)
            Dim tempObj As Object = record("ExchangeRate")
            If Not IsDBNull(tempObj) Then newCurrency.ExchangeRate = CType(tempObj, Double)
            newCurrency.Locale = CType(record("LocaleID"), LocaleCode)
            Return newCurrency
        End Function

        Public Overrides ReadOnly Property DataMappings() As DataMappingCollection
            Get
                Return GenerateDataMappings()
            End Get
        End Property

        Protected Overrides ReadOnly Property DeleteCommand() As String
            Get
                Return "DELETE FROM [Currency] WHERE [ID] = @ID"
            End Get
        End Property

        Protected Overrides ReadOnly Property InsertCommand() As String
            Get
                Return "INSERT INTO [Currency] ([Code], [Description], [ExchangeRate], [LocaleID]) VALUES (@Code, @Description, @ExchangeRate, @Locale)"
            End Get
        End Property

        Protected Overrides ReadOnly Property SelectCommand() As String
            Get
                Return "SELECT [Currency].[Code], [Currency].[Description], [Currency].[ExchangeRate], [Currency].[HQID], [Currency].[ID], [Currency].[LocaleID] FROM [Currency]"
            End Get
        End Property

        Protected Overrides ReadOnly Property UpdatedCommand() As String
            Get
                Return "UPDATE [Currency] SET [Code] = @Code, [Description] = @Description, [ExchangeRate] = @ExchangeRate, [LocaleID] = @Locale WHERE [ID] = @ID"
            End Get
        End Property

    End Class
End Namespace
