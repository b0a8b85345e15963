Imports RALVELIX.Common 
Imports RALVELIX.Data 
Imports System.Data
Imports System.Collections.ObjectModel

Namespace DataAccess

    ''' <summary>
    ''' Data layer for cashiers. Besides the mapped select, insert, update and delete commands, it
    ''' finds cashiers by number, authenticates by number and password through a filtered query, and
    ''' lists cashiers with an open time-clock entry.
    ''' </summary>
    Public Class CashierDataLayer
        Inherits EditableBusinessObjectDataLayerBase(Of Cashier)

#Region " Private Data "

        ''' <summary>
        ''' Shared cache of the read-only mappings, filled on the first call to
        ''' GenerateDataMappings.
        ''' </summary>
        Private Shared m_dataMappings As DataMappingCollection

#End Region

#Region " Constructors "

        ''' <summary>
        ''' Defaults disposeOfConnection to True and chains through the overload below.
        ''' </summary>
        Public Sub New(ByVal connection As DatabaseConnection)
            Me.New(connection, True)
        End Sub

        Public Sub New(ByVal connection As DatabaseConnection, ByVal disposeOfConnection As Boolean)
            ' Converts the DatabaseConnection with CreateDbConnection and forwards it with the
            ' caller's flag.
            Me.New(connection.CreateDbConnection, disposeOfConnection)
        End Sub

        Public Sub New(ByVal connection As System.Data.IDbConnection)
            Me.New(connection, True)
        End Sub

        Public Sub New(ByVal connection As System.Data.IDbConnection, ByVal disposeOfConnection As Boolean)
            ' Every constructor ends here, passing the connection and the disposal flag to the
            ' base constructor.
            MyBase.New(connection, disposeOfConnection)
        End Sub


        ''' <summary>
        '''  Finds a cashier by the arguments.
        ''' </summary>
        ''' <param name="cashierNumber">The number (or name) of the cashier to authenticate.</param>
        ''' <param name="password">The clear text password.</param>
        ''' <returns>The cashier if a valid login, otherwise nothing.</returns>
        ''' <remarks></remarks>
        ''' <exception cref="ArgumentException">Thrown if the cashierNumber is Nothing or empty.</exception>
        Public Function Authenticate(ByVal cashierNumber As String, ByVal password As String) As Cashier
            If String.IsNullOrEmpty(cashierNumber) Then ExceptionHelper.ThrowCannotBeNullOrEmptyStringArgumentException("cashierNumber")
            ' A Nothing password becomes an empty string, so the password filter always receives a
            ' string value.
            If password Is Nothing Then password = String.Empty
            'Find the cashier, and return if found.
            Dim cashFilter As New RALVELIX.Data.DataFilter(DataMappings("Number"), cashierNumber)
            ' Both filters take their mapping from DataMappings, so "Number" and "Password"
            ' resolve to the [Cashier].[Number] and [Cashier].[Password] entries built in
            ' GenerateDataMappings.
            Dim passFilter As New RALVELIX.Data.DataFilter(DataMappings("Password"), password)
            Dim cashierQuery As New RALVELIX.Data.DataQuery(New RALVELIX.Data.DataFilter() {cashFilter, passFilter})
            Dim cashiers As Collection(Of Cashier) = Query(cashierQuery)
            'If nothing or no records found then return default.
            If cashiers Is Nothing OrElse cashiers.Count = 0 Then Return Nothing
            ' When more than one cashier comes back, the first one in the returned collection is
            ' used.
            Return cashiers(0)
        End Function

        ''' <summary>
        ''' Builds the mappings once, caches a read-only copy and returns that same copy on every
        ''' later call.
        ''' </summary>
        Public Overloads Shared Function GenerateDataMappings() As RALVELIX.Data.DataMappingCollection
            'Return the existing data mappings if found.
            If m_dataMappings IsNot Nothing Then
                Return m_dataMappings
            End If
            'DataMappings are generated dynamically rather than with the shared constructor
            '	to save performance on servers that need to load generate many data layers but 
            '	only use a few of them. 
            Dim result As New DataMappingCollection("Id")
            ' CashDrawerNumber, OverShortLimitType and Privileges filter as Decimal, while Map
            ' turns each of them into an enum.
            result.Add("CashDrawerNumber", "[Cashier].[CashDrawerNumber]", FilterType.Decimal)
            result.Add("EmailAddress", "[Cashier].[EmailAddress]", FilterType.String)
            result.Add("FailedLogonAttempts", "[Cashier].[FailedLogonAttempts]", FilterType.Decimal)
            result.Add("FloorLimit", "[Cashier].[FloorLimit]", FilterType.Decimal)
            ' HqId, Id and LastUpdated are the entries flagged True. None of them is bound from a
            ' parameter in InsertCommand or UpdatedCommand; UpdatedCommand sets LastUpdated with
            ' GETDATE().
            result.Add("HqId", "[Cashier].[HQID]", FilterType.Decimal, True)
            result.Add("Id", "[Cashier].[ID]", FilterType.Decimal, True)
            result.Add("LastUpdated", "[Cashier].[LastUpdated]", FilterType.Date, True)
            result.Add("MaxOverShortAmount", "[Cashier].[MaxOverShortAmount]", FilterType.Decimal)
            result.Add("MaxOverShortPercent", "[Cashier].[MaxOverShortPercent]", FilterType.Decimal)
            result.Add("Name", "[Cashier].[Name]", FilterType.String)
            result.Add("Number", "[Cashier].[Number]", FilterType.String)
            result.Add("OverShortLimitType", "[Cashier].[OverShortLimitType]", FilterType.Decimal)
            ' Password is mapped for filtering only. SelectCommand and Map never read it, so a
            ' returned Cashier carries no password.
            result.Add("Password", "[Cashier].[Password]", FilterType.String)
            result.Add("Privileges", "[Cashier].[Privileges]", FilterType.Decimal)
            result.Add("ReturnLimit", "[Cashier].[ReturnLimit]", FilterType.Decimal)
            result.Add("SecurityLevel", "[Cashier].[SecurityLevel]", FilterType.Decimal)
            result.Add("StoreId", "[Cashier].[StoreID]", FilterType.Decimal)
            ' The PhoneNumber key points at the Telephone column. The write commands bind it as
            ' @PhoneNumber, and Map reads it back as Telephone.
            result.Add("PhoneNumber", "[Cashier].[Telephone]", FilterType.String)

            'Cache the results and make them read only.
            m_dataMappings = result.GetReadOnlyCopy
            Return m_dataMappings
        End Function

#End Region

#Region " Public Methods "

        ''' <summary>
        ''' Works like the account type code lookup: it returns the ID of the first row whose Number
        ''' matches exactly, or 0 when none does, and closes the connection only if this method
        ''' opened it.
        ''' </summary>
        Public Overridable Function GetCashierId(ByVal number As String) As Integer
            Dim WasOpen As Boolean = ConnectionOpen
            If Not WasOpen Then Connection.Open()

            Try
                Using command As IDbCommand = Connection.CreateCommand
                    command.CommandText = "SELECT [ID] FROM [Cashier] WHERE [Number] = @Number"
                    If ConnectionType <> ConnectionType.Oledb Then command.CommandText = ReplaceSqlServerVariables(command.CommandText)
                    AddParameter(command, number, "@Number")
                    ' Enlists the command in the layer's current transaction, so the lookup sees
                    ' the same transaction as any pending work.
                    command.Transaction = Transaction
                    ' SingleRow limits the read to one row, so duplicate numbers resolve to the
                    ' first row returned.
                    Using reader As IDataReader = command.ExecuteReader(CommandBehavior.SingleRow)
                        If reader.Read Then Return (CType(reader("ID"), Integer))
                    End Using
                End Using
            Finally
                If Not WasOpen Then Connection.Close()
            End Try
        End Function

        Public Overridable Overloads Function GetSingle(ByVal number As String) As Cashier
            If number Is Nothing Then number = String.Empty
            Dim Id As Integer = GetCashierId(number)
            ' An ID of 0 counts as not found, so an unknown number returns Nothing without a
            ' second query.
            If Id = Nothing Then Return Nothing
            Return GetSingle(Id)
        End Function

        ''' <summary>
        ''' Returns a list of all the cashiers currently clocked in cashiers.
        ''' </summary>
        ''' <remarks>
        ''' NOTE:  DO NOT ATTEMPT TO REPLACE THIS WITH A QUERY.  IT WILL NOT WORK CORRECTLY DUE TO HOW NULLS ARE HANDLED IN THE QUERY CODE
        ''' </remarks>
        Public Overridable Function ListCurrentlyClockedInCashiers() As BusinessObjectCollection(Of Cashier)
            ' Opens the connection once for both phases, so it is still open during the GetSingle
            ' calls. It is closed afterwards only if it was closed on entry.
            Dim Results As New BusinessObjectCollection(Of Cashier)
            Dim WasOpen As Boolean = ConnectionOpen
            If Not WasOpen Then Connection.Open()
            Try
                'Get id's.
                Dim Ids As New List(Of Integer)
                ' IDs are collected into a list and the reader is closed before any GetSingle
                ' call. Loading cashiers while the reader is still open would need a second active
                ' command on the same connection, which providers such as SqlClient reject by
                ' default.
                Using command As IDbCommand = Connection.CreateCommand
                    ' An open time-clock entry is one whose TimeOut is NULL. A cashier with two
                    ' such rows is listed twice, because the IDs are not de-duplicated.
                    command.CommandText = "SELECT [CashierID] FROM [TimeClock] WHERE [TimeOut] IS NULL"
                    ' Joins the layer's current transaction, like the other lookups.
                    command.Transaction = Me.Transaction
                    Using reader As IDataReader = command.ExecuteReader
                        While reader.Read
                            Ids.Add(CType(reader("CashierID"), Integer))
                        End While
                    End Using
                End Using
                'Get cashiers.
                For Each Id As Integer In Ids
                    Results.Add(GetSingle(Id))
                Next
            Finally
                If Not WasOpen Then Connection.Close()
            End Try
            Return Results
        End Function

#End Region

#Region " Mapper "

        ''' <summary>
        ''' Maps the specified record to the specified obj.
        ''' </summary>
        ''' <param name="record">The record to map.</param>
        ''' <remarks></remarks>
        Protected Overrides Function Map(ByVal record As System.Data.IDataRecord) As Cashier
            Dim result As Cashier
            ' HQID, ID, LastUpdated and StoreID go to the constructor and the rest are set as
            ' properties. Every column is cast directly, so each one must be non-NULL.
            result = New Cashier( _
             CType(record("HQID"), Integer), _
             CType(record("ID"), Integer), _
             CType(record("LastUpdated"), Date), _
             CType(record("StoreID"), Integer))
            ' The numeric CashDrawerNumber column becomes the CashierDrawerNumber enum;
            ' OverShortLimitType and Privileges are converted to enums the same way below.
            result.CashDrawerNumber = CType(record("CashDrawerNumber"), PosObjects.CashierDrawerNumber)
            result.EmailAddress = CType(record("EmailAddress"), String)
            result.FailedLogonAttempts = CType(record("FailedLogonAttempts"), Integer)
            result.FloorLimit = CType(record("FloorLimit"), Decimal)
            result.MaxOverShortAmount = CType(record("MaxOverShortAmount"), Decimal)
            ' The percentage is read as a Double, while MaxOverShortAmount above is a Decimal.
            result.MaxOverShortPercent = CType(record("MaxOverShortPercent"), Double)
            result.Name = CType(record("Name"), String)
            result.Number = CType(record("Number"), String)
            result.OverShortLimitType = CType(record("OverShortLimitType"), PosObjects.OverShortLimitType)
            result.PhoneNumber = CType(record("Telephone"), String)
            result.Privileges = CType(record("Privileges"), PosObjects.UserRights)
            result.ReturnLimit = CType(record("ReturnLimit"), Decimal)
            result.SecurityLevel = CType(record("SecurityLevel"), Integer)
            Return result
        End Function

#End Region

#Region " Statement Properties "

        ''' <summary>
        ''' Gets the datamappings for this DataLayer.
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Overrides ReadOnly Property DataMappings() As RALVELIX.Data.DataMappingCollection
            Get
                Return GenerateDataMappings()
            End Get
        End Property

        Protected Overrides ReadOnly Property DeleteCommand() As String
            Get
                Return "DELETE FROM Cashier WHERE [ID] = @ID"
            End Get
        End Property

        Protected Overrides ReadOnly Property InsertCommand() As String
            Get
                ' HQID, ID and LastUpdated are not inserted. StoreID is inserted, and the
                ' Telephone column takes @PhoneNumber.
                Return "INSERT INTO [Cashier] ([CashDrawerNumber], [EmailAddress], [FailedLogonAttempts], [FloorLimit], [MaxOverShortAmount], [MaxOverShortPercent], [Name], [Number], [OverShortLimitType], [Privileges], [ReturnLimit], [SecurityLevel], [StoreID], [Telephone]) VALUES (@CashDrawerNumber, @EmailAddress, @FailedLogonAttempts, @FloorLimit, @MaxOverShortAmount, @MaxOverShortPercent, @Name, @Number, @OverShortLimitType, @Privileges, @ReturnLimit, @SecurityLevel, @StoreID, @PhoneNumber)"
            End Get
        End Property

        Protected Overrides ReadOnly Property SelectCommand() As String
            Get
                ' Lists the columns Map reads and leaves out Password.
                Return "SELECT [Cashier].[CashDrawerNumber], [Cashier].[EmailAddress], [Cashier].[FailedLogonAttempts], [Cashier].[FloorLimit], [Cashier].[HQID], [Cashier].[ID], [Cashier].[LastUpdated], [Cashier].[MaxOverShortAmount], [Cashier].[MaxOverShortPercent], [Cashier].[Name], [Cashier].[Number], [Cashier].[OverShortLimitType], [Cashier].[Privileges], [Cashier].[ReturnLimit], [Cashier].[SecurityLevel], [Cashier].[StoreID], [Cashier].[Telephone] FROM [Cashier]"
            End Get
        End Property

        Protected Overrides ReadOnly Property UpdatedCommand() As String
            Get
                ' Every update stamps LastUpdated with the server's GETDATE(). HQID is never
                ' changed, and @ID selects the row.
                Return "UPDATE [Cashier] SET [CashDrawerNumber] = @CashDrawerNumber, [EmailAddress] = @EmailAddress, [FailedLogonAttempts] = @FailedLogonAttempts, [FloorLimit] = @FloorLimit, [LastUpdated] = GETDATE(), [MaxOverShortAmount] = @MaxOverShortAmount, [MaxOverShortPercent] = @MaxOverShortPercent, [Name] = @Name, [Number] = @Number, [OverShortLimitType] = @OverShortLimitType, [Privileges] = @Privileges, [ReturnLimit] = @ReturnLimit, [SecurityLevel] = @SecurityLevel, [StoreID] = @StoreID, [Telephone] = @PhoneNumber WHERE [ID] = @ID"
            End Get
        End Property
#End Region

    End Class

End Namespace
