' Loads and saves Customer rows by mapping between Customer objects and the [Customer] table, and
' keeps each customer's shipping addresses in step through a ShipToDataLayer that is created on
' first use over the same connection. Reads go through Map, which turns a record carrying the
' table's own column names into a Customer; OnQuery then attaches addresses, and ListCustomers
' pages through customers by ID using TOP clauses. An insert saves the customer row first, then
' its addresses, then writes back the new primary ship-to ID and reloads the customer. An update
' saves addresses before the row, and a delete removes them before the row. The property-to-column
' mappings are built once and shared by every instance.
Imports RALVELIX.Data
Imports RALVELIX.Common

Namespace DataAccess
Public Class CustomerDataLayer
	Inherits EditableBusinessObjectDataLayerBase(Of Customer)

#Region " Class Member Declarations "
  ''' <summary>
  ''' Per-instance ship-to layer, created on first use by the ShipToDataLayer property; read it
  ''' through that property rather than this field.
  ''' </summary>
  Private m_ShipToDataLayer As ShipToDataLayer
	''' <summary>
	''' Shared by every CustomerDataLayer, so the mapping list is built once per process by
	''' GenerateDataMappings and then reused.
	''' </summary>
	Private Shared m_DataMappings As DataMappingCollection
#End Region

#Region " Constructor "
  ''' <summary>
  ''' Builds a new connection from the DatabaseConnection and passes True for disposeOfConnection,
  ''' like the IDbConnection overload below; only the three-argument overload lets a caller pass
  ''' False.
  ''' </summary>
  Public Sub New(ByVal connection As DatabaseConnection)
    Me.New(connection.CreateDbConnection, True)
  End Sub

	Public Sub New(ByVal connection As IDbConnection)
    Me.New(connection, True)
  End Sub

  Public Sub New(ByVal connection As IDbConnection, ByVal disposeOfConnection As Boolean)
    MyBase.New(connection, disposeOfConnection)
  End Sub
#End Region

#Region " Protected Properties "
	''' <summary>
	''' Builds the mapping list on the first call and caches a read-only copy in the shared field,
	''' so later calls return that same object. Property names differ from column names in several
	''' places (Address1 to Address, CompanyName to Company, PrimaryCashierId to CashierID,
	''' PrimaryShippingAddressId to PrimaryShipToID, PrimarySalesRepId to SalesRepID, ZipCode to
	''' Zip). The four entries flagged True (AccountOpened, HqId, Id, LastUpdated) are exactly the
	''' columns that neither InsertCommand nor UpdatedCommand sets from a parameter.
	''' </summary>
	Public Shared Function GenerateDataMappings() As DataMappingCollection
		If (m_DataMappings Is Nothing) Then
			Dim mappingList As New DataMappingCollection("Id")
			mappingList.Add("AccountBalance", "[Customer].[AccountBalance]", FilterType.Numeric)
			mappingList.Add("AccountNumber", "[Customer].[AccountNumber]", FilterType.String)
      mappingList.Add("AccountOpened", "[Customer].[AccountOpened]", FilterType.Date, True)
      mappingList.Add("AccountTypeId", "[Customer].[AccountTypeID]", FilterType.Numeric)
			mappingList.Add("Address1", "[Customer].[Address]", FilterType.String)
			mappingList.Add("Address2", "[Customer].[Address2]", FilterType.String)
      mappingList.Add("AssessFinanceCharges", "[Customer].[AssessFinanceCharges]", FilterType.YesNo)
      mappingList.Add("PrimaryCashierId", "[Customer].[CashierID]", FilterType.Numeric)
      mappingList.Add("City", "[Customer].[City]", FilterType.String)
      mappingList.Add("CompanyName", "[Customer].[Company]", FilterType.String)
      mappingList.Add("Country", "[Customer].[Country]", FilterType.String)
      mappingList.Add("CreditLimit", "[Customer].[CreditLimit]", FilterType.Numeric)
			mappingList.Add("CurrentDiscount", "[Customer].[CurrentDiscount]", FilterType.Numeric)
			mappingList.Add("CustomDate1", "[Customer].[CustomDate1]", FilterType.Date)
      mappingList.Add("CustomDate2", "[Customer].[CustomDate2]", FilterType.Date)
      mappingList.Add("CustomDate3", "[Customer].[CustomDate3]", FilterType.Date)
      mappingList.Add("CustomDate4", "[Customer].[CustomDate4]", FilterType.Date)
      mappingList.Add("CustomDate5", "[Customer].[CustomDate5]", FilterType.Date)
      mappingList.Add("CustomNumber1", "[Customer].[CustomNumber1]", FilterType.Numeric)
      mappingList.Add("CustomNumber2", "[Customer].[CustomNumber2]", FilterType.Numeric)
      mappingList.Add("CustomNumber3", "[Customer].[CustomNumber3]", FilterType.Numeric)
      mappingList.Add("CustomNumber4", "[Customer].[CustomNumber4]", FilterType.Numeric)
      mappingList.Add("CustomNumber5", "[Customer].[CustomNumber5]", FilterType.Numeric)
      mappingList.Add("CustomText1", "[Customer].[CustomText1]", FilterType.String)
      mappingList.Add("CustomText2", "[Customer].[CustomText2]", FilterType.String)
      mappingList.Add("CustomText3", "[Customer].[CustomText3]", FilterType.String)
      mappingList.Add("CustomText4", "[Customer].[CustomText4]", FilterType.String)
      mappingList.Add("CustomText5", "[Customer].[CustomText5]", FilterType.String)
      mappingList.Add("DefaultShippingServiceId", "[Customer].[DefaultShippingServiceID]", FilterType.Numeric)
      mappingList.Add("EmailAddress", "[Customer].[EmailAddress]", FilterType.String)
			mappingList.Add("Employee", "[Customer].[Employee]", FilterType.YesNo)
      mappingList.Add("FaxNumber", "[Customer].[FaxNumber]", FilterType.String)
			mappingList.Add("FirstName", "[Customer].[FirstName]", FilterType.String)
			mappingList.Add("GlobalCustomer", "[Customer].[GlobalCustomer]", FilterType.YesNo)
			mappingList.Add("HqId", "[Customer].[HQID]", FilterType.Numeric, True)
			mappingList.Add("Id", "[Customer].[ID]", FilterType.Numeric, True)
      mappingList.Add("LastClosingBalance", "[Customer].[LastClosingBalance]", FilterType.Numeric)
      mappingList.Add("LastClosingDate", "[Customer].[LastClosingDate]", FilterType.Date)
      mappingList.Add("LastName", "[Customer].[LastName]", FilterType.String)
      mappingList.Add("LastStartingDate", "[Customer].[LastStartingDate]", FilterType.Date)
      mappingList.Add("LastUpdated", "[Customer].[LastUpdated]", FilterType.Date, True)
      mappingList.Add("LastVisit", "[Customer].[LastVisit]", FilterType.Date)
      mappingList.Add("LayawayCustomer", "[Customer].[LayawayCustomer]", FilterType.YesNo)
      mappingList.Add("LimitPurchase", "[Customer].[LimitPurchase]", FilterType.YesNo)
      mappingList.Add("Notes", "[Customer].[Notes]", FilterType.String)
			mappingList.Add("PhoneNumber", "[Customer].[PhoneNumber]", FilterType.String)
      mappingList.Add("PictureName", "[Customer].[PictureName]", FilterType.String)
			mappingList.Add("PriceLevel", "[Customer].[PriceLevel]", FilterType.Numeric)
			mappingList.Add("PrimaryShippingAddressId", "[Customer].[PrimaryShipToID]", FilterType.Numeric)
			mappingList.Add("PrimarySalesRepId", "[Customer].[SalesRepID]", FilterType.Numeric)
			mappingList.Add("State", "[Customer].[State]", FilterType.String)
			mappingList.Add("StoreId", "[Customer].[StoreID]", FilterType.Numeric)
			mappingList.Add("TaxExempt", "[Customer].[TaxExempt]", FilterType.YesNo)
			mappingList.Add("TaxNumber", "[Customer].[TaxNumber]", FilterType.String)
			mappingList.Add("Title", "[Customer].[Title]", FilterType.String)
			mappingList.Add("TotalSales", "[Customer].[TotalSales]", FilterType.Numeric)
			mappingList.Add("TotalSavings", "[Customer].[TotalSavings]", FilterType.Numeric)
			mappingList.Add("TotalVisits", "[Customer].[TotalVisits]", FilterType.Numeric)
			mappingList.Add("ZipCode", "[Customer].[Zip]", FilterType.String)

			m_DataMappings = mappingList.GetReadOnlyCopy
		End If

		Return m_DataMappings
	End Function

  ''' <summary>
  ''' Returns the ID of the first row whose AccountNumber matches, or 0 when none does, so an ID of
  ''' 0 cannot be told apart from no match. The connection is opened only if it was closed and is
  ''' closed again in Finally, so the caller's open or closed state is kept, and the early Return
  ''' inside the Using blocks still runs that Finally. The command is enlisted in the layer's
  ''' current Transaction.
  ''' </summary>
  Public Overridable Function GetCustomerId(ByVal accountNumber As String) As Integer
    Dim wasOpen As Boolean = ConnectionOpen
    If Not wasOpen Then
      Connection.Open()
    End If

    Try
      Using com As IDbCommand = Connection.CreateCommand
        com.CommandText = "SELECT [ID] FROM [Customer] WHERE [AccountNumber] = @AccountNumber"
        ' Every connection type other than Access gets the text passed through
        ' ReplaceSqlServerVariables before the parameter is added.
        If ConnectionType <> Data.ConnectionType.Access Then
          com.CommandText = ReplaceSqlServerVariables(com.CommandText)
        End If
        AddParameter(com, accountNumber, "@AccountNumber")
        com.Transaction = Transaction

        Using reader As IDataReader = com.ExecuteReader(CommandBehavior.SingleRow)
          If reader.Read Then
            Return CInt(reader("ID"))
          End If
        End Using
      End Using
    Finally
      If Not wasOpen Then
        Connection.Close()
      End If
    End Try

    Return 0
  End Function

  ''' <summary>
  ''' Resolves the account number to an ID and then delegates to the ID-based GetSingle, so two
  ''' queries run. It returns Nothing when no customer has that number.
  ''' </summary>
  Public Overridable Overloads Function GetSingle(ByVal accountNumber As String) As Customer
    ' VB's = on strings treats Nothing and an empty string as equal, so both reach the lookup as
    ' an empty string.
    If accountNumber = Nothing Then
      accountNumber = String.Empty
    End If

    Dim id As Integer = GetCustomerId(accountNumber)
    If id = 0 Then
      Return Nothing
    End If

    Return GetSingle(id)
  End Function

  ''' <summary>
  ''' True means no stored customer has the number. This loads the whole customer through GetSingle
  ''' rather than only checking the ID.
  ''' </summary>
  Public Function IsUniqueAccountNumber(ByVal accountNumber As String) As Boolean
    If accountNumber Is Nothing Then
      accountNumber = String.Empty
    End If

    Dim customer As Customer = GetSingle(accountNumber)
    Return customer Is Nothing
  End Function

  ''' <summary>
  ''' With recordCount &gt; 0 the select returns one page in ID order: TOP recordCount rows whose ID
  ''' is not among the first startIndex IDs. For example, recordCount 20 and startIndex 40 give
  ''' SELECT TOP 20 ... WHERE [Customer].[ID] NOT IN (SELECT TOP 40 [ID] FROM [Customer] ORDER BY
  ''' [Customer].[ID]) ORDER BY [Customer].[ID], which is the 41st to 60th customers. With
  ''' recordCount of 0 or less, SelectCommand runs unchanged, startIndex is ignored and no ORDER BY
  ''' is added. Shipping addresses are not loaded here.
  ''' </summary>
  Public Function ListCustomers(ByVal startIndex As Integer, ByVal recordCount As Integer) As System.Collections.ObjectModel.Collection(Of Customer)
    Dim sql As New System.Text.StringBuilder
    sql.Append(SelectCommand)
    If (recordCount > 0) Then
      ' Index 7 is just past "SELECT ", so the TOP clause goes straight after the keyword; this
      ' relies on SelectCommand beginning with exactly that text.
      sql.Insert(7, "TOP " & recordCount & " ")
      If (startIndex > 0) Then
        ' Any "WHERE" already in SelectCommand means the paging filter must be joined with AND
        ' rather than starting a new WHERE.
        If sql.ToString.IndexOf("WHERE") > 0 Then
          sql.Append(" AND ")
        Else
          sql.Append(" WHERE ")
        End If
        sql.Append("[Customer].[ID] NOT IN (SELECT TOP ")
        sql.Append(startIndex)
        sql.Append(" [ID] FROM [Customer] ORDER BY [Customer].[ID])")
      End If
      ' The inner ORDER BY and this outer one must both sort by ID, or the NOT IN set would not
      ' match the page boundaries.
      sql.Append(" ORDER BY [Customer].[ID]")
    End If

    Dim list As New System.Collections.ObjectModel.Collection(Of Customer)
    Dim wasOpen As Boolean = ConnectionOpen
    If Not wasOpen Then
      Connection.Open()
    End If

    Try
      Using command As IDbCommand = Connection.CreateCommand
        command.CommandText = sql.ToString
        command.Transaction = Transaction

        ' Rows read here are stored customers, so each is marked old as Query marks its rows.
        Dim markOld As Reflection.MethodInfo = GetType(Customer).GetMethod("MarkOld", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Using reader As IDataReader = command.ExecuteReader
          While reader.Read
            Dim customer As Customer = Map(reader)
            ' MarkOld is non-public on Customer, so it is found once by reflection and invoked on
            ' each mapped row.
            markOld.Invoke(customer, Nothing)
            list.Add(customer)
          End While
        End Using
      End Using
    Catch ex As InvalidOperationException
      ' Either swallowed exception returns the list with whatever rows were read before it was
      ' thrown.
      If Not Disposed Then
        'Only throw exception if we aren't currently closing
        Throw
      End If
    Catch ex As NullReferenceException
      'Ingore and do nothing,  if the program is ending the connection may no longer be valid and it 
      ' means the program is probably ending
    Finally
      If Not wasOpen Then
        Connection.Close()
      End If
    End Try

    Return list
  End Function

  ''' <summary>
  ''' Builds a Customer from a record whose fields use the table's column names (Address, Company,
  ''' Zip, CashierID), not the property names, so SelectCommand must return those names. Read-only
  ''' values go through the constructor and the rest through setters. LastClosingDate,
  ''' LastStartingDate, CustomDate1 to CustomDate5 and Notes tolerate DBNull; every other column is
  ''' cast directly and must be non-null.
  ''' </summary>
  Protected Overrides Function Map(ByVal record As System.Data.IDataRecord) As Customer
    Dim lastClosingDate As Nullable(Of Date) = Nothing
    If Not IsDBNull(record.Item("LastClosingDate")) Then
      lastClosingDate = CDate(record.Item("LastClosingDate"))
    End If

    Dim lastStartingDate As Nullable(Of Date) = Nothing
    If Not IsDBNull(record.Item("LastStartingDate")) Then
      lastStartingDate = CDate(record.Item("LastStartingDate"))
    End If

    Dim customer As New Customer(CDate(record.Item("AccountOpened")), CInt(record.Item("AccountTypeID")), CInt(record.Item("CashierID")), _
     CInt(record.Item("DefaultShippingServiceID")), CInt(record.Item("HQID")), CInt(record.Item("ID")), CDec(record.Item("LastClosingBalance")), _
     lastClosingDate, lastStartingDate, CDate(record.Item("LastUpdated")), CDate(record.Item("LastVisit")), CInt(record.Item("PrimaryShipToID")), _
     CInt(record.Item("SalesRepID")), CInt(record.Item("StoreID")), CDec(record.Item("TotalSales")), CDec(record.Item("TotalSavings")), _
     CInt(record.Item("TotalVisits")))
    customer.AccountBalance = CDec(record.Item("AccountBalance"))
    customer.AccountNumber = CStr(record.Item("AccountNumber"))
    customer.Address1 = CStr(record.Item("Address"))
    customer.Address2 = CStr(record.Item("Address2"))
    customer.AssessFinanceCharges = CBool(record.Item("AssessFinanceCharges"))
    customer.City = CStr(record.Item("City"))
    customer.CompanyName = CStr(record.Item("Company"))
    customer.Country = CStr(record.Item("Country"))
    customer.CreditLimit = CDec(record.Item("CreditLimit"))
    customer.CurrentDiscount = CSng(record.Item("CurrentDiscount"))
    ' A null custom date leaves the property at whatever value the Customer constructor gave it.
    If Not IsDBNull(record.Item("CustomDate1")) Then
      customer.CustomDate1 = CDate(record.Item("CustomDate1"))
    End If
    If Not IsDBNull(record.Item("CustomDate2")) Then
      customer.CustomDate2 = CDate(record.Item("CustomDate2"))
    End If
    If Not IsDBNull(record.Item("CustomDate3")) Then
      customer.CustomDate3 = CDate(record.Item("CustomDate3"))
    End If
    If Not IsDBNull(record.Item("CustomDate4")) Then
      customer.CustomDate4 = CDate(record.Item("CustomDate4"))
    End If
    If Not IsDBNull(record.Item("CustomDate5")) Then
      customer.CustomDate5 = CDate(record.Item("CustomDate5"))
    End If
    customer.CustomNumber1 = CDbl(record.Item("CustomNumber1"))
    customer.CustomNumber2 = CDbl(record.Item("CustomNumber2"))
    customer.CustomNumber3 = CDbl(record.Item("CustomNumber3"))
    customer.CustomNumber4 = CDbl(record.Item("CustomNumber4"))
    customer.CustomNumber5 = CDbl(record.Item("CustomNumber5"))
    customer.CustomText1 = CStr(record.Item("CustomText1"))
    customer.CustomText2 = CStr(record.Item("CustomText2"))
    customer.CustomText3 = CStr(record.Item("CustomText3"))
    customer.CustomText4 = CStr(record.Item("CustomText4"))
    customer.CustomText5 = CStr(record.Item("CustomText5"))
    customer.EmailAddress = CStr(record.Item("EmailAddress"))
    customer.Employee = CBool(record.Item("Employee"))
    customer.FaxNumber = CStr(record.Item("FaxNumber"))
    customer.FirstName = CStr(record.Item("FirstName"))
    customer.GlobalCustomer = CBool(record.Item("GlobalCustomer"))
    customer.LastName = CStr(record.Item("LastName"))
    customer.LayawayCustomer = CBool(record.Item("LayawayCustomer"))
    customer.LimitPurchase = CBool(record.Item("LimitPurchase"))
    ' Notes is the only text column mapped to an empty string when null.
    If IsDBNull(record.Item("Notes")) Then
      customer.Notes = String.Empty
    Else
      customer.Notes = CStr(record.Item("Notes"))
    End If
    customer.PhoneNumber = CStr(record.Item("PhoneNumber"))
    customer.PictureName = CStr(record.Item("PictureName"))
    ' The stored integer is cast to the PriceLevel enum without range checking, so an unlisted
    ' number still becomes an enum value.
    customer.PriceLevel = CType(CInt(record.Item("PriceLevel")), PriceLevel)
    customer.State = CStr(record.Item("State"))
    customer.TaxExempt = CBool(record.Item("TaxExempt"))
    customer.TaxNumber = CStr(record.Item("TaxNumber"))
    customer.Title = CStr(record.Item("Title"))
    customer.ZipCode = CStr(record.Item("Zip"))

    Return customer
  End Function

  'Delete the associated shipping addresses along with the customer object
  Protected Overrides Function OnDeleteBusinessObject(ByVal item As Customer) As Customer
    ' Every stored shipping address of the customer is deleted through the ship-to layer before
    ' the customer row itself is deleted.
    For Each address As ShipToAddress In ShipToDataLayer.ListShippingAddressesForCustomer(item.Id)
      ' Marking the address deleted and then saving it makes the ship-to layer run its delete. The
      ' addresses come fresh from the database by customer ID, not from item.ShippingAddresses.
      address.Delete()
      ShipToDataLayer.SaveBusinessObject(address)
    Next
    Return MyBase.OnDeleteBusinessObject(item)
  End Function

  ''' <summary>
  ''' The customer row is inserted without addresses, then each address is saved, and the customer
  ''' is saved again so that PrimaryShipToID points at a stored address. The item passed in is left
  ''' with StoreId 0 and an empty address list; the caller receives a freshly read customer instead.
  ''' </summary>
  Protected Overrides Function OnInsertBusinessObject(ByVal item As Customer) As Customer
    'Turn off the list and insert it separatly as we can't insert a chicken before an egg
    Dim addresses As IEnumerable(Of ShipToAddress) = item.ShippingAddresses.Clone
    item.ShippingAddresses.Clear()

    'Set the store ID to 0 before insert - this basically sets all customers in HQ
    item.StoreId = 0

    Dim shipTo As ShipToAddress
    ' The base insert returns the stored customer, whose Id the address saves below run after.
    Dim customer As Customer = MyBase.OnInsertBusinessObject(item)
    customer.ShippingAddresses.AddRange(addresses)

    For Each address As ShipToAddress In customer.ShippingAddresses.ReturnAllBusinessObjects
      shipTo = ShipToDataLayer.SaveBusinessObject(address)
      ' The primary ID is matched against each address's Id before saving. For example, with
      ' PrimaryShippingAddressId 0 and an unsaved address of Id 0 saved as 57, the primary becomes
      ' 57, and later unsaved addresses of Id 0 no longer match it.
      If shipTo IsNot Nothing AndAlso address.Id = customer.PrimaryShippingAddressId Then
        customer.PrimaryShippingAddressId = shipTo.Id
      End If
    Next
    ' Emptying the list before the second save means that, if that save reaches this class's
    ' OnUpdateBusinessObject, there are no addresses for it to save a second time.
    customer.ShippingAddresses.Clear()
    MyBase.SaveBusinessObject(customer)

    'reload the customer object
    customer = MyBase.GetSingle(customer.Id)
    Return customer
  End Function

  'Load all the addresses for the customers
  Protected Overrides Function OnQuery(ByVal query As DataQuery) As BusinessObjectCollection(Of Customer)
    Dim customers As BusinessObjectCollection(Of Customer) = MyBase.OnQuery(query)

    If customers Is Nothing OrElse customers.Count = 0 Then
      Return customers
    End If

    For Each customer As Customer In customers
      customer.ShippingAddresses.AddRange(ShipToDataLayer.ListShippingAddressesForCustomer(customer.Id))
    Next

    Return customers
  End Function

  'Update the shipping address
  Protected Overrides Function OnUpdateBusinessObject(ByVal item As Customer) As Customer
    ' Each address is saved before the customer row so the PrimaryShipToID written by the base
    ' update refers to a stored address. For example, if the primary is 0 and the matching new
    ' address is saved as 57, the row is written with 57.
    Dim newAddress As ShipToAddress
    For Each address As ShipToAddress In item.ShippingAddresses.ReturnAllBusinessObjects
      newAddress = ShipToDataLayer.SaveBusinessObject(address)
      If newAddress IsNot Nothing AndAlso address.Id = item.PrimaryShippingAddressId Then
        item.PrimaryShippingAddressId = newAddress.Id
      End If
    Next

    Return MyBase.OnUpdateBusinessObject(item)
  End Function

  ''' <summary>
  ''' Always returns the shared cached mappings, building them on the first call.
  ''' </summary>
  Public Overrides ReadOnly Property DataMappings() As DataMappingCollection
		Get
			Return GenerateDataMappings()
		End Get
	End Property

  ''' <summary>
  ''' Removes only the customer row; its addresses are deleted first in OnDeleteBusinessObject.
  ''' </summary>
  Protected Overrides ReadOnly Property DeleteCommand() As String
    Get
      Return "DELETE FROM [Customer] WHERE [ID] = @ID"
    End Get
  End Property

  Protected Overrides ReadOnly Property InsertCommand() As String
    Get
      Return "INSERT INTO [Customer] ([AccountBalance], [AccountNumber], [AccountTypeID], [Address], [Address2], [AssessFinanceCharges], [CashierID], [City], [Company], [Country], [CreditLimit], [CurrentDiscount], [CustomDate1], [CustomDate2], [CustomDate3], [CustomDate4], [CustomDate5], [CustomNumber1], [CustomNumber2], " & _
       "[CustomNumber3], [CustomNumber4], [CustomNumber5], [CustomText1], [CustomText2], [CustomText3], [CustomText4], [CustomText5], [DefaultShippingServiceID], [EmailAddress], [Employee], [FaxNumber], [FirstName], [GlobalCustomer], [LastClosingBalance], [LastClosingDate], [LastName], [LastStartingDate], [LayawayCustomer], [LimitPurchase], [Notes], [PhoneNumber], [PictureName], [PriceLevel], [PrimaryShipToID], " & _
       "[SalesRepID], [State], [StoreID], [TaxExempt], [TaxNumber], [Title], [TotalSales], [TotalSavings], [TotalVisits], [Zip]) VALUES (@AccountBalance, @AccountNumber, @AccountTypeID, @Address1, @Address2, @AssessFinanceCharges, @PrimaryCashierID, @City, @CompanyName, @Country, @CreditLimit, @CurrentDiscount, @CustomDate1, @CustomDate2, @CustomDate3, " & _
       "@CustomDate4, @CustomDate5, @CustomNumber1, @CustomNumber2, @CustomNumber3, @CustomNumber4, @CustomNumber5, @CustomText1, @CustomText2, @CustomText3, @CustomText4, @CustomText5, @DefaultShippingServiceID, @EmailAddress, @Employee, @FaxNumber, @FirstName, @GlobalCustomer, @LastClosingBalance, @LastClosingDate, @LastName, @LastStartingDate, @LayawayCustomer, " & _
       "@LimitPurchase, @Notes, @PhoneNumber, @PictureName, @PriceLevel, @PrimaryShippingAddressID, @PrimarySalesRepID, @State, @StoreID, @TaxExempt, @TaxNumber, @Title, @TotalSales, @TotalSavings, @TotalVisits, @ZipCode)"
    End Get
  End Property

  ''' <summary>
  ''' Text comes from the project resources; ListCustomers needs it to start with "SELECT ", and Map
  ''' needs it to return every column it reads.
  ''' </summary>
  Protected Overrides ReadOnly Property SelectCommand() As String
    Get
      Return My.Resources.SelectCustomerQuery
    End Get
  End Property

  ''' <summary>
  ''' Created on first use over this layer's connection with False for disposeOfConnection, and
  ''' registered through AddDisposableItem. The insert, update, delete and query overrides all reach
  ''' it through this property.
  ''' </summary>
  Protected Overridable ReadOnly Property ShipToDataLayer() As ShipToDataLayer
    Get
      If m_ShipToDataLayer Is Nothing Then
        m_ShipToDataLayer = New ShipToDataLayer(Connection, False)
        AddDisposableItem(m_ShipToDataLayer)
      End If
      Return m_ShipToDataLayer
    End Get
  End Property

  Protected Overrides ReadOnly Property UpdatedCommand() As String
    Get
      Return "UPDATE [Customer] SET [AccountBalance] = @AccountBalance, [AccountNumber] = @AccountNumber, [AccountTypeID] = @AccountTypeID, [Address] = @Address1, [Address2] = @Address2, [AssessFinanceCharges] = @AssessFinanceCharges, [CashierID] = @PrimaryCashierID, [City] = @City, [Company] = @CompanyName, " & _
       "[Country] = @Country, [CreditLimit] = @CreditLimit, [CurrentDiscount] = @CurrentDiscount, [CustomDate1] = @CustomDate1, [CustomDate2] = @CustomDate2, [CustomDate3] = @CustomDate3, [CustomDate4] = @CustomDate4, [CustomDate5] = @CustomDate5, [CustomNumber1] = @CustomNumber1, [CustomNumber2] = @CustomNumber2, [CustomNumber3] = @CustomNumber3, " & _
       "[CustomNumber4] = @CustomNumber4, [CustomNumber5] = @CustomNumber5, [CustomText1] = @CustomText1, [CustomText2] = @CustomText2, [CustomText3] = @CustomText3, [CustomText4] = @CustomText4, [CustomText5] = @CustomText5, [DefaultShippingServiceID] = @DefaultShippingServiceID, [EmailAddress] = @EmailAddress, [Employee] = @Employee, [FaxNumber] = @FaxNumber, " & _
       "[FirstName] = @FirstName, [GlobalCustomer] = @GlobalCustomer, [LastClosingBalance] = @LastClosingBalance, [LastClosingDate] = @LastClosingDate, [LastName] = @LastName, [LastStartingDate] = @LastStartingDate, [LastUpdated] = GETDATE(), [LastVisit] = @LastVisit, [LayawayCustomer] = @LayawayCustomer, [LimitPurchase] = @LimitPurchase, [Notes] = @Notes, " & _
       "[PhoneNumber] = @PhoneNumber, [PictureName] = @PictureName, [PriceLevel] = @PriceLevel, [PrimaryShipToID] = @PrimaryShippingAddressID, [SalesRepID] = @PrimarySalesRepID, [State] = @State, [StoreID] = @StoreID, [TaxExempt] = @TaxExempt, [TaxNumber] = @TaxNumber, [Title] = @Title, [TotalSales] = @TotalSales, [TotalSavings] = @TotalSavings, " & _
       "[TotalVisits] = @TotalVisits, [Zip] = @ZipCode WHERE [ID] = @ID"
    End Get
  End Property
#End Region

End Class
End Namespace
