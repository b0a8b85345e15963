' Reads and writes ship-to addresses in the [ShipTo] table through the base editable data layer.
' The class gives the base class what it needs: a shared mapping from ShipToAddress property names
' to table-qualified columns, the four SQL command texts, and Map, which turns one record of
' SelectCommand's result into a ShipToAddress. ListShippingAddressesForCustomer builds a filter
' from the CustomerId mapping and hands it to the base Query. The constructors only decide which
' IDbConnection and dispose flag reach the base constructor.
Imports RALVELIX.Common
Imports RALVELIX.Data
Imports System.Data

Namespace DataAccess
    Public Class ShipToDataLayer
        Inherits RALVELIX.Data.EditableBusinessObjectDataLayerBase(Of ShipToAddress)

        ''' <summary>
        ''' Filled once by GenerateDataMappings and then shared by every instance of the class; it
        ''' holds the read-only copy, never the collection that was filled.
        ''' </summary>
        Private Shared m_DataMappings As DataMappingCollection

        ''' <summary>
        ''' Overloads without the flag pass True for disposeOfConnection; every path ends in the
        ''' base constructor with an IDbConnection.
        ''' </summary>
        Public Sub New(ByVal connection As DatabaseConnection)
            Me.New(connection, True)
        End Sub

        Public Sub New(ByVal connection As DatabaseConnection, ByVal disposeOfConnection As Boolean)
            ' A new IDbConnection is obtained from the DatabaseConnection each time this overload
            ' runs.
            Me.New(connection.CreateDbConnection(), disposeOfConnection)
        End Sub

        Public Sub New(ByVal connection As IDbConnection)
            Me.New(connection, True)
        End Sub

        Public Sub New(ByVal connection As IDbConnection, ByVal disposeOfConnection As Boolean)
            MyBase.New(connection, disposeOfConnection)

        End Sub

        ''' <summary>
        ''' Fills the collection only while the shared field is Nothing, so every later call returns
        ''' the same read-only instance.
        ''' </summary>
        Public Shared Function GenerateDataMappings() As DataMappingCollection
            If m_DataMappings Is Nothing Then
                Dim mappingCollection As DataMappingCollection

                ' Each entry pairs a ShipToAddress property name with its [ShipTo] column, so
                ' names and columns can differ, e.g. Address1 with [ShipTo].[Address], CompanyName
                ' with [ShipTo].[Company] and ZipCode with [ShipTo].[Zip].
                mappingCollection = New DataMappingCollection("Id")
                With mappingCollection
                    With .Add("Address1", "[ShipTo].[Address]", FilterType.String)
                    End With
                    With .Add("Address2", "[ShipTo].[Address2]", FilterType.String)
                    End With
                    With .Add("City", "[ShipTo].[City]", FilterType.String)
                    End With
                    With .Add("CompanyName", "[ShipTo].[Company]", FilterType.String)
                    End With
                    With .Add("Country", "[ShipTo].[Country]", FilterType.String)
                    End With
                    With .Add("CustomerId", "[ShipTo].[CustomerID]", FilterType.Integer)
                    End With
                    With .Add("EmailAddress", "[ShipTo].[EmailAddress]", FilterType.String)
                    End With
                    With .Add("FaxNumber", "[ShipTo].[FaxNumber]", FilterType.String)
                    End With
                    ' The extra True is given only to HqId, Id and LastUpdated, the three columns
                    ' InsertCommand never writes and UpdatedCommand never sets from a parameter.
                    With .Add("HqId", "[ShipTo].[HQID]", FilterType.Integer, True)
                    End With
                    With .Add("Id", "[ShipTo].[ID]", FilterType.Integer, True)
                    End With
                    With .Add("LastUpdated", "[ShipTo].[LastUpdated]", FilterType.DateTime, True)
                    End With
                    With .Add("Name", "[ShipTo].[Name]", FilterType.String)
                    End With
                    With .Add("PhoneNumber", "[ShipTo].[PhoneNumber]", FilterType.String)
                    End With
                    With .Add("State", "[ShipTo].[State]", FilterType.String)
                    End With
                    With .Add("StoreId", "[ShipTo].[StoreID]", FilterType.Integer)
                    End With
                    With .Add("ZipCode", "[ShipTo].[Zip]", FilterType.String)
                    End With

                End With

                m_DataMappings = mappingCollection.GetReadOnlyCopy()
            End If

            Return m_DataMappings
        End Function

        ''' <summary>
        ''' Example: customerID 42 becomes a filter on the CustomerId mapping, column
        ''' [ShipTo].[CustomerID], with value 42, and the base Query returns the addresses that
        ''' match it as a collection.
        ''' </summary>
        Public Overridable Function ListShippingAddressesForCustomer(ByVal customerID As Integer) As BusinessObjectCollection(Of ShipToAddress)
            Dim filter As DataFilter

            filter = New DataFilter(DataMappings.Item("CustomerId"), customerID)
            Return Query(filter)
        End Function

        ''' <summary>
        ''' Reads columns by their bare names, so each name used here must stay in SelectCommand's
        ''' column list.
        ''' </summary>
        Protected Overrides Function Map(ByVal record As System.Data.IDataRecord) As ShipToAddress
            Dim returnValue As ShipToAddress

            ' The identity values CustomerID, HQID, ID, LastUpdated and StoreID go through the
            ' constructor; the text fields are assigned afterwards, and because CStr throws on
            ' DBNull, each of those columns must hold a value.
            returnValue = New ShipToAddress(CInt(record.Item("CustomerID")), CInt(record.Item("HQID")), CInt(record.Item("ID")), CDate(record.Item("LastUpdated")), CInt(record.Item("StoreID")))
            With returnValue
                .Address1 = CStr(record.Item("Address"))
                .Address2 = CStr(record.Item("Address2"))
                .City = CStr(record.Item("City"))
                .CompanyName = CStr(record.Item("Company"))
                .Country = CStr(record.Item("Country"))
                .EmailAddress = CStr(record.Item("EmailAddress"))
                .FaxNumber = CStr(record.Item("FaxNumber"))
                .Name = CStr(record.Item("Name"))
                .PhoneNumber = CStr(record.Item("PhoneNumber"))
                .State = CStr(record.Item("State"))
                .ZipCode = CStr(record.Item("Zip"))

            End With
            Return returnValue
        End Function

        ''' <summary>
        ''' Passes the item straight to the base insert, so inserting behaves exactly as in the base
        ''' class.
        ''' </summary>
        Protected Overrides Function OnInsertBusinessObject(ByVal item As ShipToAddress) As ShipToAddress
            Return MyBase.OnInsertBusinessObject(item)
        End Function

#Region " IEditableBusinessObjectDataLayer Implementations "

        ''' <summary>
        ''' Returns the shared mappings and builds them on first access.
        ''' </summary>
        Public Overrides ReadOnly Property DataMappings() As DataMappingCollection
            Get
                Return ShipToDataLayer.GenerateDataMappings()
            End Get
        End Property

        Protected Overrides ReadOnly Property DeleteCommand() As String
            Get
                Return "DELETE FROM [ShipTo] WHERE [ID] = @ID"
            End Get
        End Property

        ''' <summary>
        ''' ID, HQID and LastUpdated are not in the column list, and StoreID is written as the
        ''' literal 0 rather than from a parameter, so a new row gets store 0 whatever the object
        ''' holds.
        ''' </summary>
        Protected Overrides ReadOnly Property InsertCommand() As String
            Get
                Return "INSERT INTO [ShipTo] ([Address], [Address2], [City], [Company], [Country], [CustomerID], [EmailAddress], [FaxNumber], [Name], [PhoneNumber], [State], [StoreID], [Zip]) VALUES (@Address1, @Address2, @City, @CompanyName, @Country, @CustomerID, @EmailAddress, @FaxNumber, @Name, @PhoneNumber, @State, 0, @ZipCode)"
            End Get
        End Property

        Protected Overrides ReadOnly Property SelectCommand() As String
            Get
                Return "SELECT [ShipTo].[Address], [ShipTo].[Address2], [ShipTo].[City], [ShipTo].[Company], [ShipTo].[Country], [ShipTo].[CustomerID], [ShipTo].[EmailAddress], [ShipTo].[FaxNumber], [ShipTo].[HQID], [ShipTo].[ID], [ShipTo].[LastUpdated], [ShipTo].[Name], [ShipTo].[PhoneNumber], [ShipTo].[State], [ShipTo].[StoreID], [ShipTo].[Zip] FROM [ShipTo]"
            End Get
        End Property

        Protected Overrides ReadOnly Property UpdatedCommand() As String
            Get
                Return "UPDATE [ShipTo] SET [Address] = @Address1, [Address2] = @Address2, [City] = @City, [Company] = @CompanyName, [Country] = @Country, [CustomerID] = @CustomerID, [EmailAddress] = @EmailAddress, [FaxNumber] = @FaxNumber, [LastUpdated] = GETDATE(), [Name] = @Name, [PhoneNumber] = @PhoneNumber, [State] = @State, [StoreID] = @StoreID, [Zip] = @ZipCode WHERE [ID] = @ID"
            End Get
        End Property

#End Region

    End Class
End Namespace
