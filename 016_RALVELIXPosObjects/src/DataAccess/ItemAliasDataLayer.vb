Imports System.Collections.ObjectModel
Imports RALVELIX.Common
Imports RALVELIX.Data
Imports System.Data

Namespace DataAccess
  ''' <summary>
  ''' This class provides the data access functionality for the ItemAlias business object.
  ''' </summary>
  ''' <CreatedDate date="15-10-2008"/>
  ''' <ModifiedHistory date="15-10-2008">Created.</ModifiedHistory>
  ''' <ModifiedHistory date="03-09-09">All connections tracked.</ModifiedHistory>
  Public Class ItemAliasDataLayer
    Inherits EditableBusinessObjectDataLayerBase(Of ItemAlias)

    ''' <summary>
    ''' Built once by GenerateDataMappings and shared by every instance.
    ''' </summary>
    Private Shared m_Mappings As DataMappingCollection

    ''' <overloads>
    ''' Creates a new instance of this object.
    ''' </overloads>
    ''' <summary>
    ''' Initializes a new instance of this object.
    ''' </summary>
    ''' <param name="connection">A valid database connection.</param>
    ''' <remarks></remarks>
    ''' <exception cref="System.ArgumentNullException">Thrown in case any parameter is null.</exception>
    Public Sub New(ByVal connection As RALVELIX.Common.DatabaseConnection)
      ' Resolves to the DatabaseConnection overload below, which creates the connection and leaves
      ' its disposal to this layer.
      Me.New(connection, True)
    End Sub
    ''' <summary>
    ''' Initializes a new instance of this object.
    ''' </summary>
    ''' <param name="connection">A valid database connection.</param>
    ''' <param name="disposeOfConnection">True if the when this object is 
    ''' disposed, the connection should also be disposed, False if this
    ''' object should not dispose of the connection.</param>
    ''' <remarks></remarks>
    ''' <exception cref="System.ArgumentNullException">Thrown in case any parameter is null.</exception>
    Public Sub New(ByVal connection As RALVELIX.Common.DatabaseConnection, ByVal disposeOfConnection As Boolean)
      Me.New(connection.CreateDbConnection(), disposeOfConnection)
    End Sub
    ''' <summary>
    ''' Initializes a new instance of this object.
    ''' </summary>
    ''' <param name="connection">A valid database connection.</param>
    ''' <remarks></remarks>
    ''' <exception cref="System.ArgumentNullException">Thrown in case any parameter is null.</exception>
    Public Sub New(ByVal connection As IDbConnection)
      Me.New(connection, True)
    End Sub
    ''' <summary>
    ''' Initializes a new instance of this object.
    ''' </summary>
    ''' <param name="connection">A valid database connection.</param>
    ''' <param name="disposeOfConnection">True if the when this object is 
    ''' disposed, the connection should also be disposed, False if this
    ''' object should not dispose of the connection.</param>
    ''' <remarks></remarks>
    ''' <exception cref="System.ArgumentNullException">Thrown in case any parameter is null.</exception>
    Public Sub New(ByVal connection As IDbConnection, ByVal disposeOfConnection As Boolean)
      MyBase.New(connection, disposeOfConnection)
    End Sub

    ''' <summary>
    ''' Checks if the provided alias exists in the database.
    ''' </summary>
    ''' <returns></returns>
    ''' <value>The alias to check.</value>
    ''' <remarks>Returns false if the alias does not exist, true if it does. </remarks>
    ''' <CreatedDate date="16-01-2009"/>
    ''' <ModifiedHistory date="16-01-2009">Created.</ModifiedHistory>
    Public Function BusinessObjectExists(ByVal [alias] As String) As Boolean
      ' GetItemID yields 0 when no alias matches exactly.
      Return GetItemID([alias]) <> 0
    End Function

    ''' <summary>
    ''' This one is Private, unlike the other data layers, so DataMappings is the only way in.
    ''' </summary>
    Private Shared Function GenerateDataMappings() As DataMappingCollection
      If (m_Mappings Is Nothing) Then
        Dim mappings As New DataMappingCollection("Id")
        ' Alias filters use StringContains, while GetItemID matches an alias exactly.
        mappings.Add("Alias", "[Alias].[Alias]", FilterType.StringContains)
        mappings.Add("Id", "[Alias].[ID]", FilterType.Int32Equals, True)
        mappings.Add("ItemId", "[Alias].[ItemID]", FilterType.Int32Equals)

        m_Mappings = mappings.GetReadOnlyCopy

      End If

      Return m_Mappings
    End Function

    <Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1706:ShortAcronymsShouldBeUppercase", MessageId:="Member", Justification:="Design choice.")> _
    Protected Overridable Function GetItemID(ByVal itemLookupCode As String) As Integer
      ' Leaves a connection the caller already opened open, and closes only one opened here, even
      ' when the query throws.
      Dim initialConnState As Boolean = Me.ConnectionOpen
      If Not initialConnState Then
        Connection.Open()
      End If
      Try
        Using command As IDbCommand = Connection.CreateCommand
          command.CommandText = "SELECT [ItemID] FROM [Alias] WHERE [Alias] = @Alias"
          ' The @-style parameters are rewritten by ReplaceSqlServerVariables for connection types
          ' other than SQL Server.
          If Me.ConnectionType <> RALVELIX.Data.ConnectionType.SqlServer Then
            command.CommandText = ReplaceSqlServerVariables(command.CommandText)
          End If

          AddParameter(command, itemLookupCode, "@Alias")
          ' Joins the layer's current transaction so the lookup sees aliases added earlier in it.
          command.Transaction = Me.Transaction

          ' SingleRow means that if an alias is stored more than once, only the first row's ItemID
          ' is used.
          Using reader As IDataReader = command.ExecuteReader(CommandBehavior.SingleRow)
            If reader.Read Then
              Return CInt(reader("ItemID"))
            Else
              ' Nothing in an Integer function returns 0.
              Return Nothing
            End If
          End Using
        End Using
      Finally
        If Not initialConnState Then
          Me.Connection.Close()
        End If
      End Try

    End Function

    Public Function ListAliasesForItem(ByVal itemId As Integer) As Collection(Of ItemAlias)

      ' Zero is rejected along with negative values.
      If (itemId < 1) Then
        ExceptionHelper.ThrowCannotBeNegativeArgumentOutOfRangeException("itemId")
      End If

      ' Filters on [Alias].[ItemID] through the ItemId mapping.
      Return MyBase.Query(New DataFilter(Me.DataMappings("ItemId"), itemId))

    End Function

    ''' <summary>
    ''' A DBNull in ID, ItemID or Alias makes its conversion throw InvalidCastException.
    ''' </summary>
    Protected Overrides Function Map(ByVal record As System.Data.IDataRecord) As ItemAlias
      Dim [alias] As New ItemAlias(CInt(record("ID")), _
                                 CInt(record("ItemID")))
      [alias].Alias = CStr(record("Alias"))

      Return [alias]
    End Function

    Public Overrides ReadOnly Property DataMappings() As RALVELIX.Data.DataMappingCollection
      Get
        Return GenerateDataMappings()
      End Get
    End Property

    Protected Overrides ReadOnly Property DeleteCommand() As String
      Get
        Return "DELETE FROM [Alias] WHERE [ID] = @ID"
      End Get
    End Property

    Protected Overrides ReadOnly Property InsertCommand() As String
      Get
        ' ID is not written here. Update keys on @ID and rewrites both Alias and ItemID.
        Return _
          "INSERT INTO [Alias] ([Alias], [ItemID]) VALUES " & _
          "(@Alias, @ItemID)"
      End Get
    End Property

    Protected Overrides ReadOnly Property SelectCommand() As String
      Get
        Return _
          "SELECT [Alias].[Alias], [Alias].[ID], [Alias].[ItemID] " & _
          "FROM [Alias]"
      End Get
    End Property

    Protected Overrides ReadOnly Property UpdatedCommand() As String
      Get
        Return _
          "UPDATE [Alias] SET [Alias] = @Alias, " & _
          "[ItemID] = @ItemID " & _
          "WHERE [ID] = @ID"
      End Get
    End Property

  End Class
End Namespace
