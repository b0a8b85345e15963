' Stores item substitutions in the [Substitute] table, each row linking an item ID to the ID of
' another item recorded as its substitute. Like the other data layers, it gives the base class a
' shared mapping table, a record-to-object Map and four command texts.
' RetrieveSubstitutionsForItem filters the base Query by the ItemId mapping.
Imports RALVELIX.Common
Imports RALVELIX.Data
Imports System.Data

Namespace DataAccess
    Public Class SubstituteDataLayer
        Inherits RALVELIX.Data.EditableBusinessObjectDataLayerBase(Of ItemSubstitution)

        ''' <summary>
        ''' Holds the read-only mapping copy once GenerateDataMappings has run and is shared by
        ''' every instance.
        ''' </summary>
        Private Shared m_DataMappings As DataMappingCollection

        ''' <summary>
        ''' Overloads without the flag pass True; a DatabaseConnection is first turned into a new
        ''' IDbConnection.
        ''' </summary>
        Public Sub New(ByVal connection As DatabaseConnection)
            Me.New(connection, True)
        End Sub

        Public Sub New(ByVal connection As DatabaseConnection, ByVal disposeOfConnection As Boolean)
            Me.New(connection.CreateDbConnection(), disposeOfConnection)
        End Sub

        Public Sub New(ByVal connection As IDbConnection)
            Me.New(connection, True)
        End Sub

        Public Sub New(ByVal connection As IDbConnection, ByVal disposeOfConnection As Boolean)
            MyBase.New(connection, disposeOfConnection)

        End Sub

        ''' <summary>
        ''' Built on the first call and cached, so every instance and every later call shares one
        ''' read-only collection.
        ''' </summary>
        Public Shared Function GenerateDataMappings() As DataMappingCollection
            If m_DataMappings Is Nothing Then
                Dim mappingCollection As DataMappingCollection

                mappingCollection = New DataMappingCollection("Id")
                With mappingCollection
                    ' Id is the only entry marked True, and it is the column InsertCommand leaves
                    ' out and UpdatedCommand uses only in its WHERE clause.
                    With .Add("Id", "[Substitute].[ID]", FilterType.String, True)
                    End With
                    With .Add("ItemId", "[Substitute].[ItemID]", FilterType.String)
                    End With
                    ' The name is the property's, so the saved value and @SubstituteItemID come from
                    ' SubstituteItemId.
                    With .Add("SubstituteItemId", "[Substitute].[SubstituteItemID]", FilterType.String)
                    End With

                End With

                m_DataMappings = mappingCollection.GetReadOnlyCopy()
            End If

            Return m_DataMappings
        End Function

        Protected Overrides Function Map(ByVal record As System.Data.IDataRecord) As ItemSubstitution
            Dim returnValue As ItemSubstitution

            ' All three columns are converted with CInt and passed to the constructor, so each
            ' must hold a non-null value that converts to Integer.
            returnValue = New ItemSubstitution(CInt(record.Item("ID")), CInt(record.Item("ItemID")), CInt(record.Item("SubstituteItemID")))
            Return returnValue
        End Function

        ''' <summary>
        ''' Example: itemID 15 filters [Substitute].[ItemID] on 15 and returns every substitution
        ''' recorded for that item; rows where 15 appears only as SubstituteItemID are not matched.
        ''' </summary>
        Public Function RetrieveSubstitutionsForItem(ByVal itemID As Integer) As BusinessObjectCollection(Of ItemSubstitution)
            Dim filter As DataFilter

            filter = New DataFilter(DataMappings.Item("ItemId"), itemID)

            Return Me.Query(filter)
        End Function

#Region " IEditableBusinessObjectDataLayer Implementations "

        Public Overrides ReadOnly Property DataMappings() As DataMappingCollection
            Get
                Return GenerateDataMappings()
            End Get
        End Property

        Protected Overrides ReadOnly Property DeleteCommand() As String
            Get
                Return "DELETE FROM [Substitute] WHERE [ID] = @ID"
            End Get
        End Property

        ''' <summary>
        ''' ID is not part of the insert; only the two item links are written.
        ''' </summary>
        Protected Overrides ReadOnly Property InsertCommand() As String
            Get
                Return "INSERT INTO [Substitute] ([ItemID], [SubstituteItemID]) VALUES (@ItemID, @SubstituteItemID)"
            End Get
        End Property

        Protected Overrides ReadOnly Property SelectCommand() As String
            Get
                Return "SELECT [Substitute].[ID], [Substitute].[ItemID], [Substitute].[SubstituteItemID] FROM [Substitute]"
            End Get
        End Property

        Protected Overrides ReadOnly Property UpdatedCommand() As String
            Get
                Return "UPDATE [Substitute] SET [ItemID] = @ItemID, [SubstituteItemID] = @SubstituteItemID WHERE [ID] = @ID"
            End Get
        End Property

#End Region

    End Class
End Namespace
