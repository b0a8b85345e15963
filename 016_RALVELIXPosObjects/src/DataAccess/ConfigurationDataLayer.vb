' Reads and writes the single configuration row of the local store database and reads the store's
' own address details, using SQL text held in the project resources.
' RetrieveLocalStoreConfiguration turns the first row into an RmsConfigurationOptions object.
' RetrieveCurrentStoreId goes through it to get just the store ID. UpdateLocalStoreConfiguration
' writes such an object back inside a transaction of its own. Every method opens the connection
' only when it is closed, and closes it only in that case, so callers may pass a connection that
' is already open.
Imports RALVELIX.Data
Imports System
Imports System.Data

Namespace DataAccess
    Public Class ConfigurationDataLayer
        Inherits SqlDataLayerBase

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
        ''' Returns 0 (Nothing as Integer) when there is no configuration row; otherwise it returns
        ''' that row's StoreId, for example 5 for a row whose StoreId column holds 5.
        ''' </summary>
        Public Function RetrieveCurrentStoreId() As Integer
            Dim config As RmsConfigurationOptions = Me.RetrieveLocalStoreConfiguration()
            If config Is Nothing Then Return Nothing Else Return config.StoreId
        End Function

        ''' <summary>
        ''' Reads one row with the resource query SelectConfigurationQuery and returns Nothing when
        ''' the query yields no row. The query must return every column named below, or the reader
        ''' lookup fails.
        ''' </summary>
        Public Function RetrieveLocalStoreConfiguration() As RmsConfigurationOptions
            Dim originalConnectionState As Boolean = ConnectionOpen
            If Not originalConnectionState Then Connection.Open()
            Try
                Using command As IDbCommand = Connection.CreateCommand()
                    command.CommandText = My.Resources.SelectConfigurationQuery
                    ' Joins any transaction already open on this layer so the read sees
                    ' uncommitted changes made in it.
                    command.Transaction = Transaction
                    Using reader As IDataReader = command.ExecuteReader(CommandBehavior.SingleRow)
                        If reader.Read() Then
                            ' Holds the raw value of each nullable column so it can be tested for
                            ' DBNull before the cast. Only HQCreationDate, LastBackupMessage and
                            ' SerialNumber are tested; every other column is cast directly and
                            ' must not be null.
                            Dim tempValue As Object
                            ' The ID and LastUpdated columns go into the constructor, and every
                            ' other value is set through properties below.
                            Dim newConfig As New RmsConfigurationOptions(CType(reader("ID"), Integer), CType(reader("LastUpdated"), Date))
                            newConfig.AccountingCompany = CType(reader("AccountingCompany"), String)
                            newConfig.AccountingFilename = CType(reader("AccountingFilename"), String)
                            ' Integer columns are cast straight to enum types here and for
                            ' CostUpdateMethod, the three Options fields, PriceCalculationRule,
                            ' TaxBasis, TaxField and TaxSystem, so the stored numbers become enum
                            ' values without any range check.
                            newConfig.AccountingInterface = CType(reader("AccountingInterface"), RmsAccountingInterface)
                            newConfig.AccountMonthlyClosingDay = CType(reader("AccountMonthlyClosingDay"), Short)
                            newConfig.BackOrderExpirationDays = CType(reader("BackOrderExpirationDays"), Short)
                            newConfig.BillPostingAccount = CType(reader("BillPostingAccount"), String)
                            newConfig.CostUpdateMethod = CType(reader("CostUpdateMethod"), CostUpdateMethod)
                            ' Property and column names differ in places: DefaultAccountId comes
                            ' from AccountDefaultID, DefaultItemTaxId from ItemTaxID, and Options1
                            ' from the column named Options.
                            newConfig.DefaultAccountId = CType(reader("AccountDefaultID"), Integer)
                            newConfig.DefaultItemTaxId = CType(reader("ItemTaxID"), Integer)
                            newConfig.DefaultTenderId = CType(reader("DefaultTenderID"), Integer)
                            tempValue = reader("HQCreationDate")
                            ' On DBNull the property is left at whatever the new object holds; the
                            ' update method writes DBNull back when this date has no value.
                            If Not IsDbNull(tempValue) Then newConfig.HQCreationDate = CType(tempValue, Date)
                            tempValue = reader("LastBackupMessage")
                            If Not IsDbNull(tempValue) Then newConfig.LastBackupMessage = CType(tempValue, Date)
                            newConfig.LayawayDeposit = CType(reader("LayawayDeposit"), Integer)
                            newConfig.LayawayExpirationDays = CType(reader("LayawayExpirationDays"), Short)
                            newConfig.Options1 = CType(reader("Options"), ConfigurationOptions1)
                            newConfig.Options2 = CType(reader("Options2"), ConfigurationOptions2)
                            newConfig.Options3 = CType(reader("Options3"), ConfigurationOptions3)
                            ' Options4 stays a plain Integer, unlike Options through Options3,
                            ' which are cast to their flag types.
                            newConfig.Options4 = CType(reader("Options4"), Integer)
                            newConfig.PriceCalculationRule = CType(reader("PriceCalculationRule"), PriceCalculationRule)
                            newConfig.QuoteExpirationDays = CType(reader("QuoteExpirationDays"), Short)
                            tempValue = reader("SerialNumber")
                            If Not IsDbNull(tempValue) Then newConfig.SerialNumber = CType(tempValue, String)
                            newConfig.StoreAddress1 = CType(reader("StoreAddress1"), String)
                            newConfig.StoreAddress2 = CType(reader("StoreAddress2"), String)
                            newConfig.StoreCity = CType(reader("StoreCity"), String)
                            newConfig.StoreCountry = CType(reader("StoreCountry"), String)
                            newConfig.StoreEmail = CType(reader("StoreEmail"), String)
                            newConfig.StoreFax = CType(reader("StoreFax"), String)
                            newConfig.StoreId = CType(reader("StoreId"), Integer)
                            newConfig.StoreName = CType(reader("StoreName"), String)
                            newConfig.StorePhone = CType(reader("StorePhone"), String)
                            newConfig.StoreState = CType(reader("StoreState"), String)
                            newConfig.StoreZip = CType(reader("StoreZip"), String)
                            newConfig.TaxBasis = CType(reader("TaxBasis"), TaxScheduleBasis)
                            newConfig.TaxField = CType(reader("TaxField"), CustomerTaxField)
                            newConfig.TaxSystem = CType(reader("TaxSystem"), TaxSystem)
                            newConfig.VatDetailId = CType(reader("VatDetailId"), String)
                            newConfig.VatRegistrationNumber = CType(reader("VatRegistrationNumber"), String)
                            newConfig.VoucherExpirationDays = CType(reader("VoucherExpirationDays"), Integer)
                            ' WorkOrderDeposit is read as Double while LayawayDeposit above is
                            ' read as Integer.
                            newConfig.WorkOrderDeposit = CType(reader("WorkOrderDeposit"), Double)
                            newConfig.WorkOrderDueDays = CType(reader("WorkOrderDueDays"), Short)
                            Return newConfig
                        End If
                    End Using
                End Using
            Finally
                If Not originalConnectionState Then Connection.Close()
            End Try
            Return Nothing
        End Function

        ''' <summary>
        ''' Builds a Store from the configuration's store columns with the resource query
        ''' SelectLocalStoreInformationQuery and returns Nothing when that query yields no row.
        ''' </summary>
        Public Function RetrieveLocalStoreInformation() As Store
            Dim originalConnectionState As Boolean = ConnectionOpen
            If Not originalConnectionState Then Connection.Open()
            Try
                Using command As IDbCommand = Connection.CreateCommand()
                    command.CommandText = My.Resources.SelectLocalStoreInformationQuery
                    command.Transaction = Transaction
                    Using reader As IDataReader = command.ExecuteReader(CommandBehavior.SingleRow)
                        If reader.Read() Then
                            ' The store ID and LastUpdated go into the constructor. StoreName goes
                            ' into CompanyName, and StoreEmail is not read here.
                            Dim newStore As New Store(CType(reader("StoreID"), Integer), CType(reader("LastUpdated"), Date))
                            newStore.Address1 = CType(reader("StoreAddress1"), String)
                            newStore.Address2 = CType(reader("StoreAddress2"), String)
                            newStore.City = CType(reader("StoreCity"), String)
                            newStore.Country = CType(reader("StoreCountry"), String)
                            newStore.FaxNumber = CType(reader("StoreFax"), String)
                            newStore.CompanyName = CType(reader("StoreName"), String)
                            newStore.PhoneNumber = CType(reader("StorePhone"), String)
                            newStore.State = CType(reader("StoreState"), String)
                            newStore.ZipCode = CType(reader("StoreZip"), String)
                            Return newStore
                        End If
                    End Using
                End Using
            Finally
                If Not originalConnectionState Then Connection.Close()
            End Try
            Return Nothing
        End Function

        ''' <summary>
        ''' Writes every field of the given configuration with the resource query
        ''' UpdateConfigurationQuery. A Nothing configuration fails at the first property read,
        ''' after the transaction has begun.
        ''' </summary>
        Public Sub UpdateLocalStoreConfiguration(ByVal configuration As RmsConfigurationOptions)
            Dim originalConnectionState As Boolean = ConnectionOpen
            If Not originalConnectionState Then Connection.Open()
            Try
                ' The transaction starts before the command is built, so the command can be bound
                ' to it below.
                BeginTransaction()
                ' ClearTransaction runs whether or not the update succeeds. CommitTransaction is
                ' reached only when ExecuteNonQuery returns without an exception, so a failure
                ' leaves the transaction uncommitted.
                Try
                    Using command As IDbCommand = Connection.CreateCommand()
                        command.CommandText = My.Resources.UpdateConfigurationQuery
                        AddParameter(command, configuration.AccountingCompany, "@AccountingCompany")
                        AddParameter(command, configuration.AccountingFilename, "@AccountingFilename")
                        AddParameter(command, configuration.AccountingInterface, "@AccountingInterface")
                        AddParameter(command, configuration.AccountMonthlyClosingDay, "@AccountMonthlyClosingDay")
                        AddParameter(command, configuration.BackOrderExpirationDays, "@BackOrderExpirationDays")
                        AddParameter(command, configuration.BillPostingAccount, "@BillPostingAccount")
                        AddParameter(command, configuration.CostUpdateMethod, "@CostUpdateMethod")
                        ' Parameter names follow the column names rather than the property names
                        ' (@AccountDefaultId, @ItemTaxId, @Options), and they must match the
                        ' placeholders in the resource query.
                        AddParameter(command, configuration.DefaultAccountId, "@AccountDefaultId")
                        AddParameter(command, configuration.DefaultItemTaxId, "@ItemTaxId")
                        AddParameter(command, configuration.DefaultTenderId, "@DefaultTenderId")
                        ' A nullable date with no value is sent as DBNull.Value, which mirrors the
                        ' DBNull check in the read method.
                        If configuration.HQCreationDate.HasValue Then
                            AddParameter(command, configuration.HQCreationDate, "@HQCreationDate")
                        Else
                            AddParameter(command, DBNull.Value, "@HQCreationDate")
                        End If
                        If configuration.LastBackupMessage.HasValue Then
                            AddParameter(command, configuration.LastBackupMessage, "@LastBackupMessage")
                        Else
                            AddParameter(command, DBNull.Value, "@LastBackupMessage")
                        End If
                        AddParameter(command, configuration.LayawayDeposit, "@LayawayDeposit")
                        AddParameter(command, configuration.LayawayExpirationDays, "@LayawayExpirationDays")
                        AddParameter(command, configuration.Options1, "@Options")
                        AddParameter(command, configuration.Options2, "@Options2")
                        AddParameter(command, configuration.Options3, "@Options3")
                        AddParameter(command, configuration.Options4, "@Options4")
                        AddParameter(command, configuration.PriceCalculationRule, "@PriceCalculationRule")
                        AddParameter(command, configuration.QuoteExpirationDays, "@QuoteExpirationDays")
                        AddParameter(command, configuration.SerialNumber, "@SerialNumber")
                        AddParameter(command, configuration.StoreAddress1, "@StoreAddress1")
                        AddParameter(command, configuration.StoreAddress2, "@StoreAddress2")
                        AddParameter(command, configuration.StoreCity, "@StoreCity")
                        AddParameter(command, configuration.StoreCountry, "@StoreCountry")
                        AddParameter(command, configuration.StoreEmail, "@StoreEmail")
                        AddParameter(command, configuration.StoreFax, "@StoreFax")
                        AddParameter(command, configuration.StoreId, "@StoreId")
                        AddParameter(command, configuration.StoreName, "@StoreName")
                        AddParameter(command, configuration.StorePhone, "@StorePhone")
                        AddParameter(command, configuration.StoreState, "@StoreState")
                        AddParameter(command, configuration.StoreZip, "@StoreZip")
                        AddParameter(command, configuration.TaxBasis, "@TaxBasis")
                        AddParameter(command, configuration.TaxField, "@TaxField")
                        AddParameter(command, configuration.TaxSystem, "@TaxSystem")
                        AddParameter(command, configuration.VatDetailId, "@VatDetailId")
                        AddParameter(command, configuration.VatRegistrationNumber, "@VatRegistrationNumber")
                        AddParameter(command, configuration.VoucherExpirationDays, "@VoucherExpirationDays")
                        AddParameter(command, configuration.WorkOrderDeposit, "@WorkOrderDeposit")
                        AddParameter(command, configuration.WorkOrderDueDays, "@WorkOrderDueDays")
                        ' The command is bound to the transaction only after BeginTransaction has
                        ' run, so it executes inside it.
                        command.Transaction = Transaction
                        command.ExecuteNonQuery()
                    End Using
                    ' Commits before the Finally clears the transaction state, so the layer holds
                    ' no transaction after this method returns.
                    CommitTransaction()
                Finally
                    ClearTransaction()
                End Try
            Finally
                ' Runs after the inner Finally has cleared the transaction, so the connection is
                ' closed only once no transaction remains on the layer.
                If Not originalConnectionState Then Connection.Close()
            End Try
        End Sub

    End Class
End Namespace
