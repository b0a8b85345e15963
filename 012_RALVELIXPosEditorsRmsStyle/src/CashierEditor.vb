' Specializes the generic entity editor base for cashier entities, with the same constructor chain
' as the other editors. All connection-based overloads reach the base's connection-and-provider
' constructor, and an omitted provider name becomes an empty string. Its lookup data comes
' straight from ListEntities. Its sort property falls back to "Number" when the base supplies
' none.
Imports System.Data
Imports System.Windows.Forms
Imports RALVELIX.Common
Imports RALVELIX.Pos.Editors
Imports RALVELIX.Pos.Rms
Imports slEnt = RALVELIX.Pos.Entities

''' <summary>
''' Used to edit an <see cref="slEnt.Cashier"/>.
''' </summary>
Public Class CashierEditor
    Inherits EntityEditorBase(Of slEnt.ICashier)

#Region " Constructors "

    ''' <summary>
    ''' Constructs a editor.
    ''' </summary>
    Public Sub New(ByVal connection As IDbConnection)
        ' An empty provider name is forwarded, ending in the base constructor.
        Me.New(connection, String.Empty)
    End Sub

    ''' <summary>
    ''' Constructs a editor.
    ''' </summary>
    Public Sub New(ByVal connection As IDbConnection, ByVal providerName As String)
        MyBase.New(
            connection,
            providerName)
    End Sub

    ''' <summary>
    ''' Constructs a editor.
    ''' </summary>
    Public Sub New(ByVal connection As DatabaseConnection)
        Me.New(connection, String.Empty)
    End Sub

    ''' <summary>
    ''' Constructs a editor.
    ''' </summary>
    Public Sub New(ByVal connection As DatabaseConnection, ByVal providerName As String)
        ' CreateDbConnection turns the DatabaseConnection into the connection object the base
        ' constructor takes.
        Me.New(
            connection.CreateDbConnection,
            providerName)
    End Sub

    ''' <summary>
    ''' Constructs a editor.
    ''' </summary>
    Public Sub New(ByVal parentEditor As IEntityEditor)
        MyBase.New(parentEditor)
    End Sub

#End Region

    Protected Overrides Function FetchLookupData() As IEnumerable(Of slEnt.ICashier)
        ' No ordering or ToList is applied, so the sequence is returned exactly as ListEntities
        ' yields it.
        Return EditorDataContext.ListEntities(Of slEnt.ICashier)()
    End Function

    Protected Overrides ReadOnly Property DefaultSortProperty() As String
        Get
            ' The base value wins unless it is null or empty. For example, if the base returns
            ' Nothing or "", the result is "Number". If the base returns "Name", the result is
            ' "Name".
            Return If(String.IsNullOrEmpty(MyBase.DefaultSortProperty),
                "Number",
                MyBase.DefaultSortProperty)
        End Get
    End Property

    Protected Overrides ReadOnly Property EntityLookupFormDataGridViewColumns() As DataGridViewColumn()
        Get
            Return EntityColumnManager.GenerateCashierListColumns(False)
        End Get
    End Property

    Protected Overrides ReadOnly Property EntityLookupFormTitle() As String
        Get
            Return My.Resources.Resources.CashierLookup_Title
        End Get
    End Property

End Class
