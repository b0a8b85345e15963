' Reads and writes rows of the Serial table as SerialEntry objects. Each entry holds up to three
' serial numbers, a status, and the item, store and transaction entry it belongs to.
' ListSerialNumbersForItem narrows the inherited Query to a single item through the ItemId
' mapping. The property SerialNumber1 maps to the column SerialNumber, while SerialNumber2 and
' SerialNumber3 keep their column names. LastUpdated is never a parameter: the insert leaves it
' out, and the update sets it to GETDATE() on the server.
Imports System.Collections.ObjectModel
Imports RALVELIX.Data

Namespace DataAccess

    Public Class SerialEntryDataLayer
        Inherits EditableBusinessObjectDataLayerBase(Of SerialEntry)

#Region " Fields "

        ''' <summary>
        ''' Shared by all instances and filled once by GenerateDataMappings.
        ''' </summary>
        Private Shared m_DataMappings As DataMappingCollection

#End Region

#Region " Constructor "

        ''' <summary>
        ''' Each constructor chains down to the IDbConnection overload, and the short forms pass
        ''' True for disposeOfConnection.
        ''' </summary>
        Public Sub New(ByVal connection As Common.DatabaseConnection)
            Me.New(connection, True)
        End Sub

        Public Sub New(ByVal connection As Common.DatabaseConnection, ByVal disposeOfConnection As Boolean)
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

        Protected Overrides Function Map(ByVal record As System.Data.IDataRecord) As SerialEntry
            Dim mapped As SerialEntry

            ' HQID, ID, LastUpdated, StoreID and TransactionEntryID go to the constructor, and the
            ' rest are set as properties. Every column is converted directly, so a DBNull in any
            ' of them makes its conversion throw.
            mapped = New SerialEntry(CInt(record("HQID")), CInt(record("ID")), CDate(record("LastUpdated")), CInt(record("StoreID")), CInt(record("TransactionEntryID")))
            mapped.ItemId = CInt(record("ItemID"))
            ' The SerialNumber column fills SerialNumber1, which matches the "SerialNumber1"
            ' mapping and the @SerialNumber1 parameter.
            mapped.SerialNumber1 = CStr(record("SerialNumber"))
            mapped.SerialNumber2 = CStr(record("SerialNumber2"))
            mapped.SerialNumber3 = CStr(record("SerialNumber3"))
            ' The stored number is converted to SerialNumberStatus with CType.
            mapped.Status = CType(record("Status"), SerialNumberStatus)

            Return mapped
        End Function

#End Region

#Region " Business Methods "

        Public Function ListSerialNumbersForItem(ByVal itemID As Integer) As Collection(Of SerialEntry)
            With DataMappings
                ' Builds a filter on the ItemId mapping with itemID as its value, passes it to the
                ' inherited Query and returns that result unchanged.
                Return Query(New DataFilter(.Item("ItemId"), itemID))
            End With
        End Function

#End Region

#Region " Properties "

        Public Overrides ReadOnly Property DataMappings() As DataMappingCollection
            Get
                Return GenerateDataMappings()
            End Get
        End Property

        Protected Overrides ReadOnly Property DeleteCommand() As String
            Get
                Return "DELETE FROM [Serial] WHERE [ID] = @ID"
            End Get
        End Property

        Protected Overrides ReadOnly Property InsertCommand() As String
            Get
                ' StoreID and TransactionEntryID are written on insert and update, even though Map
                ' passes them to the constructor rather than setting them as properties.
                Return "INSERT INTO [Serial] ([ItemID], [SerialNumber], [SerialNumber2], [SerialNumber3], [Status], [StoreID], [TransactionEntryID]) " & _
                    "VALUES (@ItemID, @SerialNumber1, @SerialNumber2, @SerialNumber3, @Status, @StoreID, @TransactionEntryID)"
            End Get
        End Property

        Protected Overrides ReadOnly Property SelectCommand() As String
            Get
                Return "SELECT [Serial].[HQID], [Serial].[ID], [Serial].[ItemID], [Serial].[LastUpdated], [Serial].[SerialNumber], " & _
                        "[Serial].[SerialNumber2], [Serial].[SerialNumber3], [Serial].[Status], [Serial].[StoreID], [Serial].[TransactionEntryID] " & _
                        "FROM [Serial]"
            End Get
        End Property

        Protected Overrides ReadOnly Property UpdatedCommand() As String
            Get
                Return "UPDATE [Serial] " & _
                    "SET [ItemID] = @ItemID, [LastUpdated] = GETDATE(), [SerialNumber] = @SerialNumber1, [SerialNumber2] = @SerialNumber2, " & _
                    "[SerialNumber3] = @SerialNumber3, [Status] = @Status, [StoreID] = @StoreID, [TransactionEntryID] = @TransactionEntryID " & _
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
                mappings.Add("HqId", "[Serial].[HQID]", FilterType.Number, True)
                mappings.Add("Id", "[Serial].[ID]", FilterType.Number, True)
                mappings.Add("ItemId", "[Serial].[ItemID]", FilterType.Number)
                ' LastUpdated gets True as a fourth argument, like HqId and Id; these are the
                ' three columns that no command takes as a parameter.
                mappings.Add("LastUpdated", "[Serial].[LastUpdated]", FilterType.DateTime, True)
                mappings.Add("SerialNumber1", "[Serial].[SerialNumber]", FilterType.Text)
                mappings.Add("SerialNumber2", "[Serial].[SerialNumber2]", FilterType.Text)
                mappings.Add("SerialNumber3", "[Serial].[SerialNumber3]", FilterType.Text)
                mappings.Add("Status", "[Serial].[Status]", FilterType.Number)
                mappings.Add("StoreId", "[Serial].[StoreID]", FilterType.Number)
                mappings.Add("TransactionEntryId", "[Serial].[TransactionEntryID]", FilterType.Number)
                ' The read-only copy is stored so every caller shares one collection.
                m_DataMappings = mappings.GetReadOnlyCopy()
            End If

            Return m_DataMappings
        End Function

#End Region

    End Class


End Namespace
