' Loads and saves ItemMessage objects in the ItemMessage table on top of
' EditableBusinessObjectDataLayerBase. A shared, lazily built mapping table links property names
' to qualified columns, Map turns each record into an ItemMessage, and the overridden SQL
' properties supply the statement text. A lookup by title first resolves the title to an ID with
' its own query, then loads the object through the ID-based GetSingle. The lookup opens the
' connection only if it was closed and closes it again afterwards.
Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Data.Common
Imports System.Diagnostics.CodeAnalysis

Imports RALVELIX.Common
Imports RALVELIX.Data

Namespace DataAccess

  Public Class ItemMessageDataLayer

    Inherits EditableBusinessObjectDataLayerBase(Of ItemMessage)

    ''' <summary>
    ''' Every constructor ends at the base constructor. The DatabaseConnection forms obtain an
    ''' IDbConnection through CreateDbConnection, and leaving out disposeOfConnection passes True.
    ''' </summary>
    Public Sub New(ByVal connection As DatabaseConnection)
      MyClass.New(connection, True)
    End Sub 'New

    Public Sub New(ByVal connection As DatabaseConnection, ByVal disposeOfConnection As Boolean)
      MyClass.New(connection.CreateDbConnection, disposeOfConnection)
    End Sub 'New

    Public Sub New(ByVal connection As IDbConnection)
      MyClass.New(connection, True)
    End Sub 'New

    Public Sub New(ByVal connection As IDbConnection, ByVal disposeOfConnection As Boolean)
      MyBase.New(connection, disposeOfConnection)
    End Sub 'New

    Private Shared m_DataMappings As DataMappingCollection
    ''' <summary>
    ''' Builds the mappings on the first call and caches a read-only copy in m_DataMappings, so
    ''' later calls return that same instance. HqId and Id, the only entries flagged True, are also
    ''' the only columns that InsertCommand and UpdatedCommand never write.
    ''' </summary>
    Public Shared Function GenerateDataMappings() As DataMappingCollection
      If (m_DataMappings Is Nothing) Then
        Dim m As DataMappingCollection = New DataMappingCollection("Id")
        m.Add("AgeLimit", "[ItemMessage].[AgeLimit]", FilterType.Int32)
        m.Add("HqId", "[ItemMessage].[HQID]", FilterType.Int32, True)
        m.Add("Id", "[ItemMessage].[ID]", FilterType.Int32, True)
        m.Add("Message", "[ItemMessage].[Message]", FilterType.String)
        m.Add("Title", "[ItemMessage].[Title]", FilterType.String)
        m_DataMappings = m.GetReadOnlyCopy
      End If
      Return m_DataMappings
    End Function

    ''' <summary>
    ''' Returns the ID of the row whose Title equals the argument. When no row matches, the function
    ''' ends without a Return, so VB gives the Int32 default of 0, which GetSingle treats as not
    ''' found.
    ''' </summary>
    <SuppressMessage("Microsoft.Naming", "CA1706:ShortAcronymsShouldBeUppercase", MessageId:="Member", Justification:="Design choice.")> _
    Public Overridable Function GetItemMessageID(ByVal title As String) As Int32
      ' The connection is closed in Finally only when this method opened it, so a caller's open
      ' connection stays open.
      Dim cnWasConnected As Boolean = Me.ConnectionOpen
      If (Not cnWasConnected) Then
        Me.Connection.Open()
      End If
      Try
        Using cmd As IDbCommand = Me.Connection.CreateCommand
          cmd.CommandText = "SELECT [ID] FROM [ItemMessage] WHERE [Title] = @Title"
          If (Me.ConnectionType <> Data.ConnectionType.OleDb) Then
            cmd.CommandText = ReplaceSqlServerVariables(cmd.CommandText)
          End If
          AddParameter(cmd, title, "@Title")
          cmd.Transaction = Me.Transaction
          ' SingleRow reads only the first row. With no ORDER BY, if several rows share a title,
          ' which ID comes back is not fixed.
          Using reader As IDataReader = cmd.ExecuteReader(CommandBehavior.SingleRow)
            If (reader.Read) Then
              Return CInt(reader("ID"))
            End If
          End Using
        End Using
      Finally
        If (Not cnWasConnected) Then
          Me.Connection.Close()
        End If
      End Try
    End Function 'GetItemMessageID

    ''' <summary>
    ''' A Nothing title is searched as an empty string. Any ID of 0 returns Nothing. Otherwise the
    ''' object is loaded by the Int32 GetSingle overload, so two queries run.
    ''' </summary>
    Public Overridable Overloads Function GetSingle(ByVal title As String) As ItemMessage
      If (title Is Nothing) Then
        title = String.Empty
      End If
      Dim id As Int32 = GetItemMessageID(title)
      If (id = 0) Then
        Return Nothing
      End If
      Return GetSingle(id)
    End Function 'GetSingle

    ''' <summary>
    ''' The record must hold the columns named in SelectCommand. CShort narrows AgeLimit to Int16,
    ''' so a value outside -32768 to 32767 raises an overflow.
    ''' </summary>
    Protected Overrides Function Map(ByVal record As System.Data.IDataRecord) As ItemMessage
      Dim ent As ItemMessage = New ItemMessage( _
                  CInt(record("HQID")), _
                  CInt(record("ID")) _
              )
      ent.AgeLimit = CShort(record("AgeLimit"))
      ent.Message = CStr(record("Message"))
      ent.Title = CStr(record("Title"))

      Return ent
    End Function 'Map

    Public Overrides ReadOnly Property DataMappings() As DataMappingCollection
      Get
        Return GenerateDataMappings()
      End Get
    End Property 'DataMappings

    ''' <summary>
    ''' Only AgeLimit, Message and Title are written. ID and HQID are left to the database.
    ''' </summary>
    Protected Overrides ReadOnly Property InsertCommand() As String
      Get
        Return "INSERT INTO [ItemMessage] ([AgeLimit], [Message], [Title]) VALUES (@AgeLimit, @Message, @Title)"
      End Get
    End Property 'InsertCommand

    Protected Overrides ReadOnly Property UpdatedCommand() As String
      Get
        Return "UPDATE [ItemMessage] SET [AgeLimit] = @AgeLimit, [Message] = @Message, [Title] = @Title WHERE [ID] = @ID"
      End Get
    End Property 'UpdatedCommand

    Protected Overrides ReadOnly Property DeleteCommand() As String
      Get
        Return "DELETE FROM [ItemMessage] WHERE [ID] = @ID"
      End Get
    End Property 'DeleteCommand

    Protected Overrides ReadOnly Property SelectCommand() As String
      Get
        Return "SELECT [ItemMessage].[AgeLimit], [ItemMessage].[HQID], [ItemMessage].[ID], [ItemMessage].[Message], [ItemMessage].[Title] FROM [ItemMessage]"
      End Get
    End Property 'SelectCommand

  End Class 'ItemMessageDataLayer

End Namespace 'RALVELIX.PosObjects.DataAccess
