''' <summary>
''' Specializes the generic entity editor for quantity discounts by supplying the lookup rows, grid
''' columns and dialog title that the base class shows in its selection dialog. Each connection
''' overload funnels into the two-argument IDbConnection constructor, and the parent-editor overload
''' calls the base class directly.
''' </summary>
Public Class QuantityDiscountEditor
    Inherits EntityEditorBase(Of Pos.Entities.IQuantityDiscount)

#Region " Constructors "

    Public Sub New(ByVal connection As IDbConnection)
        ' Uses an empty provider name and chains to the two-argument overload.
        Me.New(connection, String.Empty)
    End Sub

    Public Sub New(ByVal connection As IDbConnection, ByVal providerName As String)
        MyBase.New(connection, providerName)
    End Sub

    Public Sub New(ByVal connection As Common.DatabaseConnection)
        Me.New(connection, String.Empty)
    End Sub

    Public Sub New(ByVal connection As Common.DatabaseConnection, ByVal providerName As String)
        ' CreateDbConnection is called first, so a Nothing connection throws
        ' NullReferenceException before any base constructor runs.
        Me.New(connection.CreateDbConnection, providerName)
    End Sub

    Public Sub New(ByVal parentEditor As IEntityEditor)
        MyBase.New(parentEditor)
    End Sub

#End Region

    '==========================================================================================
    'END Constructors
    '==========================================================================================

#Region " Protected Overrides "

    Protected Overrides Function FetchLookupData() As System.Collections.Generic.IEnumerable(Of Pos.Entities.IQuantityDiscount)
        ' Lookup rows are sorted by Description.
        Return EditorDataContext.RetrieveDataLayer(Of Pos.Entities.IQuantityDiscount).OrderBy(Function(quantityDiscount) quantityDiscount.Description)
    End Function

    Protected Overrides ReadOnly Property EntityLookupFormDataGridViewColumns() As System.Windows.Forms.DataGridViewColumn()
        Get
            Return EntityColumnManager.GenerateQuantityDiscountListColumns(False)
        End Get
    End Property

    Protected Overrides ReadOnly Property EntityLookupFormTitle() As String
        Get
            ' The caption comes from the project resources.
            Return My.Resources.QuantityDiscountLookup_Title
        End Get
    End Property

#End Region

    '==========================================================================================
    ' END Protected Overrides 
    '==========================================================================================


End Class
