' Loads and saves ItemTax objects in the ItemTax table on top of
' EditableBusinessObjectDataLayerBase. Each object carries ten numbered tax slots, TaxOrder01 to
' TaxOrder10, and each slot is stored in two columns, ShowOnReceiptNN and TaxIDNN. A shared,
' lazily built mapping table links property paths such as TaxOrder03.TaxId to those columns. Map
' fills an ItemTax from each record, and the overridden SQL properties supply the statement text.
' A lookup by code resolves the code to an ID with its own query, then loads the object through
' the ID-based GetSingle, opening the connection only while needed if it was closed.
Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Data.Common
Imports System.Diagnostics.CodeAnalysis

Imports RALVELIX.Common
Imports RALVELIX.Data

Namespace DataAccess

  Public Class ItemTaxDataLayer

    Inherits EditableBusinessObjectDataLayerBase(Of ItemTax)

    ''' <summary>
    ''' Every constructor chains to the base constructor. DatabaseConnection arguments become an
    ''' IDbConnection through CreateDbConnection, and the single-argument forms pass True for
    ''' disposeOfConnection.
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
    ''' The mappings are built once and cached as a read-only copy in m_DataMappings, and every
    ''' later call returns that cached instance. Keys are property paths, and dotted keys reach into
    ''' a tax slot object. HqId and Id are the only entries flagged True, and they are also the only
    ''' mapped columns absent from the insert and update statements.
    ''' </summary>
    Public Shared Function GenerateDataMappings() As DataMappingCollection
      If (m_DataMappings Is Nothing) Then
        Dim m As DataMappingCollection = New DataMappingCollection("Id")
        m.Add("Code", "[ItemTax].[Code]", FilterType.String)
        m.Add("Description", "[ItemTax].[Description]", FilterType.String)
        m.Add("HqId", "[ItemTax].[HQID]", FilterType.Int32, True)
        m.Add("Id", "[ItemTax].[ID]", FilterType.Int32, True)
        ' The property name and the column name differ here: TaxComputation is stored in the
        ' Options column.
        m.Add("TaxComputation", "[ItemTax].[Options]", FilterType.Int32)
        ' The ten DisplayOnReceipt entries and the ten TaxId entries below must stay in step with
        ' the numbered columns used by Map and by the SQL statements.
        m.Add("TaxOrder01.DisplayOnReceipt", "[ItemTax].[ShowOnReceipt01]", FilterType.Boolean)
        m.Add("TaxOrder02.DisplayOnReceipt", "[ItemTax].[ShowOnReceipt02]", FilterType.Boolean)
        m.Add("TaxOrder03.DisplayOnReceipt", "[ItemTax].[ShowOnReceipt03]", FilterType.Boolean)
        m.Add("TaxOrder04.DisplayOnReceipt", "[ItemTax].[ShowOnReceipt04]", FilterType.Boolean)
        m.Add("TaxOrder05.DisplayOnReceipt", "[ItemTax].[ShowOnReceipt05]", FilterType.Boolean)
        m.Add("TaxOrder06.DisplayOnReceipt", "[ItemTax].[ShowOnReceipt06]", FilterType.Boolean)
        m.Add("TaxOrder07.DisplayOnReceipt", "[ItemTax].[ShowOnReceipt07]", FilterType.Boolean)
        m.Add("TaxOrder08.DisplayOnReceipt", "[ItemTax].[ShowOnReceipt08]", FilterType.Boolean)
        m.Add("TaxOrder09.DisplayOnReceipt", "[ItemTax].[ShowOnReceipt09]", FilterType.Boolean)
        m.Add("TaxOrder10.DisplayOnReceipt", "[ItemTax].[ShowOnReceipt10]", FilterType.Boolean)
        m.Add("TaxOrder01.TaxId", "[ItemTax].[TaxID01]", FilterType.Int32)
        m.Add("TaxOrder02.TaxId", "[ItemTax].[TaxID02]", FilterType.Int32)
        m.Add("TaxOrder03.TaxId", "[ItemTax].[TaxID03]", FilterType.Int32)
        m.Add("TaxOrder04.TaxId", "[ItemTax].[TaxID04]", FilterType.Int32)
        m.Add("TaxOrder05.TaxId", "[ItemTax].[TaxID05]", FilterType.Int32)
        m.Add("TaxOrder06.TaxId", "[ItemTax].[TaxID06]", FilterType.Int32)
        m.Add("TaxOrder07.TaxId", "[ItemTax].[TaxID07]", FilterType.Int32)
        m.Add("TaxOrder08.TaxId", "[ItemTax].[TaxID08]", FilterType.Int32)
        m.Add("TaxOrder09.TaxId", "[ItemTax].[TaxID09]", FilterType.Int32)
        m.Add("TaxOrder10.TaxId", "[ItemTax].[TaxID10]", FilterType.Int32)
        m_DataMappings = m.GetReadOnlyCopy
      End If
      Return m_DataMappings
    End Function

    ''' <summary>
    ''' Returns the ID of the row whose Code equals the argument. If no row matches, the function
    ''' ends without a Return, so VB yields the Int32 default of 0. GetSingle relies on that 0 to
    ''' mean not found.
    ''' </summary>
    <SuppressMessage("Microsoft.Naming", "CA1706:ShortAcronymsShouldBeUppercase", MessageId:="Member", Justification:="Design choice.")> _
    Public Overridable Function GetItemTaxID(ByVal code As String) As Int32
      ' The connection is closed in Finally only when this method opened it, so a caller's open
      ' connection stays open for its other work.
      Dim cnWasConnected As Boolean = Me.ConnectionOpen
      If (Not cnWasConnected) Then
        Me.Connection.Open()
      End If
      Try
        Using cmd As IDbCommand = Me.Connection.CreateCommand
          cmd.CommandText = "SELECT [ID] FROM [ItemTax] WHERE [Code] = @Code"
          ' For connection types other than OleDb, the statement text is passed through
          ' ReplaceSqlServerVariables before the @Code parameter is added.
          If (Me.ConnectionType <> Data.ConnectionType.OleDb) Then
            cmd.CommandText = ReplaceSqlServerVariables(cmd.CommandText)
          End If
          AddParameter(cmd, code, "@Code")
          ' The command takes the layer's current Transaction, so the lookup runs within the same
          ' transaction as the layer's other commands.
          cmd.Transaction = Me.Transaction
          ' SingleRow reads only the first row returned. If codes repeat, which ID comes back is
          ' not fixed, because there is no ORDER BY.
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
    End Function 'GetItemTaxID

    ''' <summary>
    ''' A Nothing code is looked up as an empty string. A resulting ID of 0 returns Nothing, and any
    ''' other ID is loaded by the Int32 GetSingle overload. For example, code "X1" resolving to 7
    ''' ends as GetSingle(7).
    ''' </summary>
    Public Overridable Overloads Function GetSingle(ByVal code As String) As ItemTax
      If (code Is Nothing) Then
        code = String.Empty
      End If
      Dim id As Int32 = GetItemTaxID(code)
      If (id = 0) Then
        Return Nothing
      End If
      Return GetSingle(id)
    End Function 'GetSingle

    ''' <summary>
    ''' Column names read here must appear in SelectCommand. HQID and ID go to the constructor, and
    ''' all other values are assigned afterwards.
    ''' </summary>
    Protected Overrides Function Map(ByVal record As System.Data.IDataRecord) As ItemTax
      Dim ent As ItemTax = New ItemTax( _
                  CInt(record("HQID")), _
                  CInt(record("ID")) _
              )
      ent.Code = CStr(record("Code"))
      ent.Description = CStr(record("Description"))
      ' DirectCast unboxes Options without converting it, unlike the CInt and CBool calls used for
      ' the other columns. The column value must therefore arrive boxed as the enum's exact
      ' underlying type.
      ent.TaxComputation = DirectCast(record("Options"), TaxComputationType)
      ' Slot NN always takes ShowOnReceiptNN and TaxIDNN. For example, TaxOrder04 is filled from
      ' ShowOnReceipt04 and TaxID04.
      With ent.TaxOrder01
        .DisplayOnReceipt = CBool(record("ShowOnReceipt01"))
        .TaxId = CInt(record("TaxID01"))
      End With
      With ent.TaxOrder02
        .DisplayOnReceipt = CBool(record("ShowOnReceipt02"))
        .TaxId = CInt(record("TaxID02"))
      End With
      With ent.TaxOrder03
        .DisplayOnReceipt = CBool(record("ShowOnReceipt03"))
        .TaxId = CInt(record("TaxID03"))
      End With
      With ent.TaxOrder04
        .DisplayOnReceipt = CBool(record("ShowOnReceipt04"))
        .TaxId = CInt(record("TaxID04"))
      End With
      With ent.TaxOrder05
        .DisplayOnReceipt = CBool(record("ShowOnReceipt05"))
        .TaxId = CInt(record("TaxID05"))
      End With
      With ent.TaxOrder06
        .DisplayOnReceipt = CBool(record("ShowOnReceipt06"))
        .TaxId = CInt(record("TaxID06"))
      End With
      With ent.TaxOrder07
        .DisplayOnReceipt = CBool(record("ShowOnReceipt07"))
        .TaxId = CInt(record("TaxID07"))
      End With
      With ent.TaxOrder08
        .DisplayOnReceipt = CBool(record("ShowOnReceipt08"))
        .TaxId = CInt(record("TaxID08"))
      End With
      With ent.TaxOrder09
        .DisplayOnReceipt = CBool(record("ShowOnReceipt09"))
        .TaxId = CInt(record("TaxID09"))
      End With
      With ent.TaxOrder10
        .DisplayOnReceipt = CBool(record("ShowOnReceipt10"))
        .TaxId = CInt(record("TaxID10"))
      End With

      Return ent
    End Function 'Map

    Public Overrides ReadOnly Property DataMappings() As DataMappingCollection
      Get
        Return GenerateDataMappings()
      End Get
    End Property 'DataMappings

    Protected Overrides ReadOnly Property InsertCommand() As String
      Get
        Return "INSERT INTO [ItemTax] ([Code], [Description], [Options], [ShowOnReceipt01], [ShowOnReceipt02], [ShowOnReceipt03], [ShowOnReceipt04], [ShowOnReceipt05], [ShowOnReceipt06], [ShowOnReceipt07], [ShowOnReceipt08], [ShowOnReceipt09], [ShowOnReceipt10], [TaxID01], [TaxID02], [TaxID03], [TaxID04], [TaxID05], [TaxID06], [TaxID07], [TaxID08], [TaxID09], [TaxID10]) VALUES (@Code, @Description, @Options, @TaxOrder01_DisplayOnReceipt, @TaxOrder02_DisplayOnReceipt, @TaxOrder03_DisplayOnReceipt, @TaxOrder04_DisplayOnReceipt, @TaxOrder05_DisplayOnReceipt, @TaxOrder06_DisplayOnReceipt, @TaxOrder07_DisplayOnReceipt, @TaxOrder08_DisplayOnReceipt, @TaxOrder09_DisplayOnReceipt, @TaxOrder10_DisplayOnReceipt,@TaxOrder01_TaxID, @TaxOrder02_TaxID, @TaxOrder03_TaxID,  @TaxOrder04_TaxID, @TaxOrder05_TaxID, @TaxOrder06_TaxID, @TaxOrder07_TaxID, @TaxOrder08_TaxID, @TaxOrder09_TaxID, @TaxOrder10_TaxID)"
      End Get
    End Property 'InsertCommand

    Protected Overrides ReadOnly Property UpdatedCommand() As String
      Get
        Return "UPDATE [ItemTax] SET [Code] = @Code, [Description] = @Description, [Options] = @Options, [ShowOnReceipt01] = @TaxOrder01_DisplayOnReceipt, [ShowOnReceipt02] = @TaxOrder02_DisplayOnReceipt, [ShowOnReceipt03] = @TaxOrder03_DisplayOnReceipt, [ShowOnReceipt04] = @TaxOrder04_DisplayOnReceipt, [ShowOnReceipt05] = @TaxOrder05_DisplayOnReceipt, [ShowOnReceipt06] = @TaxOrder06_DisplayOnReceipt, [ShowOnReceipt07] = @TaxOrder07_DisplayOnReceipt, [ShowOnReceipt08] = @TaxOrder08_DisplayOnReceipt, [ShowOnReceipt09] = @TaxOrder09_DisplayOnReceipt, [ShowOnReceipt10] = @TaxOrder10_DisplayOnReceipt, [TaxID01] = @TaxOrder01_TaxID, [TaxID02] = @TaxOrder02_TaxID, [TaxID03] = @TaxOrder03_TaxID, [TaxID04] = @TaxOrder04_TaxID, [TaxID05] = @TaxOrder05_TaxID, [TaxID06] = @TaxOrder06_TaxID, [TaxID07] = @TaxOrder07_TaxID, [TaxID08] = @TaxOrder08_TaxID, [TaxID09] = @TaxOrder09_TaxID, [TaxID10] = @TaxOrder10_TaxID WHERE [ID] = @ID"
      End Get
    End Property 'UpdatedCommand

    Protected Overrides ReadOnly Property DeleteCommand() As String
      Get
        Return "DELETE FROM [ItemTax] WHERE [ID] = @ID"
      End Get
    End Property 'DeleteCommand

    ''' <summary>
    ''' Lists every mapped column, including HQID and ID, so that Map can read all of them from each
    ''' record.
    ''' </summary>
    Protected Overrides ReadOnly Property SelectCommand() As String
      Get
        Return "SELECT [ItemTax].[Code], [ItemTax].[Description], [ItemTax].[HQID], [ItemTax].[ID], [ItemTax].[Options], [ItemTax].[ShowOnReceipt01], [ItemTax].[ShowOnReceipt02], [ItemTax].[ShowOnReceipt03], [ItemTax].[ShowOnReceipt04], [ItemTax].[ShowOnReceipt05], [ItemTax].[ShowOnReceipt06], [ItemTax].[ShowOnReceipt07], [ItemTax].[ShowOnReceipt08], [ItemTax].[ShowOnReceipt09], [ItemTax].[ShowOnReceipt10], [ItemTax].[TaxID01], [ItemTax].[TaxID02], [ItemTax].[TaxID03], [ItemTax].[TaxID04], [ItemTax].[TaxID05], [ItemTax].[TaxID06], [ItemTax].[TaxID07], [ItemTax].[TaxID08], [ItemTax].[TaxID09], [ItemTax].[TaxID10] FROM [ItemTax]"
      End Get
    End Property 'SelectCommand

  End Class 'ItemTaxDataLayer

End Namespace 'RALVELIX.PosObjects.DataAccess
