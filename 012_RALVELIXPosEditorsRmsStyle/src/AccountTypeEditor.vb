' Specializes the generic entity editor base for account-type entities, supplying lookup data,
' grid columns and a lookup title through its overrides. All five constructors end in one of two
' base constructors: one taking a connection and provider name, the other taking a parent editor.
' Overloads that omit the provider name pass an empty string.
Imports System.Data
Imports System.Linq
Imports System.Windows.Forms
Imports RALVELIX.Common
Imports RALVELIX.Pos.Editors
Imports RALVELIX.Pos.Rms
Imports slEnt = RALVELIX.Pos.Entities

''' <summary>
''' Used to edit an <see cref="slEnt.AccountType"/>.
''' </summary>
Public Class AccountTypeEditor
    Inherits EntityEditorBase(Of slEnt.IAccountType)

#Region " Constructors "

    ''' <summary>
    ''' Constructs a editor.
    ''' </summary>
    Public Sub New(ByVal connection As IDbConnection)
        ' The empty provider name flows through the two-argument overload to the base constructor.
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
        ' The DatabaseConnection is converted with CreateDbConnection first, so both
        ' DatabaseConnection overloads reach the base through the IDbConnection pair.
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

    Protected Overrides Function FetchLookupData() As System.Collections.Generic.IEnumerable(Of slEnt.IAccountType)
        ' Rows are ordered by Id, and ToList runs the query here, once, instead of each time the
        ' result is enumerated.
        Return (From AccountType In EditorDataContext.RetrieveDataLayer(Of slEnt.IAccountType)()
            Order By AccountType.Id).ToList
    End Function

    Protected Overrides ReadOnly Property EntityLookupFormDataGridViewColumns() As DataGridViewColumn()
        Get
            Return EntityColumnManager.GenerateAccountTypeListColumns(False)
        End Get
    End Property

    Protected Overrides ReadOnly Property EntityLookupFormTitle() As String
        Get
            Return My.Resources.Resources.AccountTypeLookupTitle
        End Get
    End Property

End Class
