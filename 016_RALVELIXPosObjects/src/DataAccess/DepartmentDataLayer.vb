Imports System.Data
Imports RALVELIX.Common
Imports RALVELIX.Data


Namespace DataAccess

  ''' <summary>
  ''' This class provides the data access functionality for the 
  ''' Department business object.
  ''' </summary>
  ''' <CreatedDate date="30-05-2008"/>
  ''' <ModifiedHistory date="30-05-2008">Created.</ModifiedHistory>
  ''' <ModifiedHistory date="03-09-09">All connections tracked.</ModifiedHistory>
  Public Class DepartmentDataLayer
    Inherits EditableBusinessObjectDataLayerBase(Of Department)

    ''' <summary>
    ''' Built once by GenerateDataMappings and shared by every instance.
    ''' </summary>
    Private Shared m_DataMappings As DataMappingCollection

    ''' <overloads>
    ''' Creates a new instance of this object.
    ''' </overloads>
    ''' <summary>
    ''' Initializes a new instance of this object.
    ''' </summary>
    ''' <param name="connection">A valid database connection.</param>
    ''' <remarks></remarks>
    ''' <exception cref="System.ArgumentNullException">Thrown in case any parameter is null.</exception>
    Public Sub New(ByVal connection As DatabaseConnection)
      ' Resolves to the DatabaseConnection overload below; the connection it creates is disposed
      ' with this layer.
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
    Public Sub New(ByVal connection As DatabaseConnection, ByVal disposeOfConnection As Boolean)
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

    Public Overridable Function DepartmentCodeExists(ByVal code As String) As Boolean

      ' A null code is searched as an empty string. The match on Code is exact, unlike the Code
      ' filter mapping, which uses StringContains.
      Return (Not GetSingle(code) Is Nothing)

    End Function

    Public Overridable Function DepartmentNameExists(ByVal name As String) As Boolean
      ' Remembers whether the caller already had the connection open, so that only a connection
      ' opened here is closed again.
      Dim initialConnState As Boolean = Me.ConnectionOpen
      If Not initialConnState Then
        Connection.Open()
      End If

      Try
        Using command As IDbCommand = Connection.CreateCommand
          command.CommandText = "SELECT [ID] FROM [Department] WHERE [Name] = @Name"
          ' The text uses SQL Server-style @ parameters; other connection types pass it through
          ' ReplaceSqlServerVariables first.
          If Me.ConnectionType <> RALVELIX.Data.ConnectionType.SqlServer Then
            command.CommandText = ReplaceSqlServerVariables(command.CommandText)
          End If
          AddParameter(command, name, "@Name")
          ' Runs inside the layer's current transaction, so rows written earlier in that
          ' transaction are visible to this lookup.
          command.Transaction = Me.Transaction

          ' SingleRow reads at most one row, so duplicate names still give True.
          Using reader As IDataReader = _
            command.ExecuteReader(CommandBehavior.SingleRow)

            ' Returning inside Using and Try still disposes the reader and command and runs the
            ' Finally block.
            Return reader.Read

          End Using
        End Using
      Finally
        If Not initialConnState Then
          Me.Connection.Close()
        End If
      End Try
    End Function

    ''' <summary>
    ''' Shared and cached on the first call. Code and Name are added without the trailing True that
    ''' HqId and Id carry.
    ''' </summary>
    Public Shared Function GenerateDataMappings() As DataMappingCollection
      If (m_DataMappings Is Nothing) Then
        Dim mappings As New DataMappingCollection("Id")
        mappings.Add("Code", "[Department].[Code]", FilterType.StringContains)
        mappings.Add("HqId", "[Department].[HQID]", FilterType.Int32Equals, True)
        mappings.Add("Id", "[Department].[ID]", FilterType.Int32Equals, True)
        mappings.Add("Name", "[Department].[Name]", FilterType.StringContains)
        m_DataMappings = mappings.GetReadOnlyCopy()
      End If

      Return m_DataMappings
    End Function

    Public Overridable Function GetDepartmentId(ByVal code As String) As Integer
    ' Same open-and-restore pattern as DepartmentNameExists: a connection the caller already
    ' opened stays open.
    Dim initialConnState As Boolean = Me.ConnectionOpen
    If Not initialConnState Then
      Connection.Open()
    End If
    Try
      Using command As IDbCommand = Me.Connection.CreateCommand
        command.CommandText = "SELECT [ID] FROM [Department] WHERE [Code] = @Code"
          If Me.ConnectionType <> RALVELIX.Data.ConnectionType.SqlServer Then
            command.CommandText = ReplaceSqlServerVariables(command.CommandText)
          End If
        Me.AddParameter(command, code, "@Code")

        command.Transaction = Me.Transaction

        Using reader As IDataReader = _
          command.ExecuteReader(CommandBehavior.SingleRow)

          ' If several departments share a code, the first row the database returns is used.
          If reader.Read Then
            Return CInt(reader("ID"))
          Else
            ' Nothing in an Integer function returns 0, which GetSingle reads as not found.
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

    Public Overridable Overloads Function GetSingle(ByVal code As String) As Department

      ' A null code is looked up as an empty string rather than as a null parameter.
      If code Is Nothing Then
        code = String.Empty
      End If

      Dim id As Integer = GetDepartmentId(code)

      ' Compares against 0, the value GetDepartmentId returns when no code matches.
      If id = Nothing Then
        Return Nothing
      Else
        ' Calls the Integer overload to load the full department by ID.
        Return GetSingle(id)
      End If
    End Function

    Protected Overrides Function Map(ByVal record As System.Data.IDataRecord) As Department
      ' HQID is read with CInt, so a null HQID in the row throws InvalidCastException.
      Dim item As New Department(CInt(record("HQID")), CInt(record("ID")))

      item.Code = CStr(record("Code"))
      item.Name = CStr(record("Name"))

      Return item
    End Function

    Public Overrides ReadOnly Property DataMappings() As RALVELIX.Data.DataMappingCollection
      Get
        Return GenerateDataMappings()
      End Get
    End Property

    Protected Overrides ReadOnly Property DeleteCommand() As String
      Get
        Return "DELETE FROM [Department] WHERE [ID] = @ID"
      End Get
    End Property

    Protected Overrides ReadOnly Property InsertCommand() As String
      Get
        ' Only Code and Name are written; neither insert nor update sets ID or HQID.
        Return "INSERT INTO [Department] ([Code], [Name]) VALUES (@Code, @Name)"
      End Get
    End Property

    Protected Overrides ReadOnly Property SelectCommand() As String
      Get
        Return "SELECT [Department].[Code], [Department].[HQID], [Department].[ID], [Department].[Name] FROM [Department]"
      End Get
    End Property

    Protected Overrides ReadOnly Property UpdatedCommand() As String
      Get
        Return "UPDATE [Department] SET [Code] = @Code, [Name] = @Name WHERE [ID] = @ID"
      End Get
    End Property
  End Class
End Namespace
