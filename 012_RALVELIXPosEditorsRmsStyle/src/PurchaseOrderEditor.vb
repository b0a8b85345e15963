''' <summary>
''' Specializes the generic entity editor for purchase orders by supplying the lookup rows, grid
''' columns and dialog title that the base class uses for its selection dialog. The overloads taking
''' a connection all converge on the two-argument IDbConnection constructor, while the parent-editor
''' overload goes straight to the base class.
''' </summary>
Public Class PurchaseOrderEditor
    Inherits EntityEditorBase(Of Pos.Entities.IPurchaseOrder)

#Region " Constructors "
    Public Sub New(ByVal connection As IDbConnection)
        ' Supplies an empty provider name and defers to the two-argument overload.
        Me.New(connection, String.Empty)
    End Sub

    Public Sub New(ByVal connection As IDbConnection, ByVal providerName As String)
        MyBase.New(connection, providerName)
    End Sub

    ''' <summary>
    ''' Creates a new instance of the EntityEditor class. 
    ''' Entities are obtained using the connection string specified in the connection argument.
    ''' </summary>
    Public Sub New(ByVal connection As Common.DatabaseConnection)
        Me.New(connection, String.Empty)
    End Sub

    Public Sub New(ByVal connection As Common.DatabaseConnection, ByVal providerName As String)
        ' Converts the DatabaseConnection with CreateDbConnection before chaining, so a Nothing
        ' argument throws NullReferenceException here.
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

    Protected Overrides Function FetchLookupData() As System.Collections.Generic.IEnumerable(Of Pos.Entities.IPurchaseOrder)
        ' Lookup rows are sorted by PoNumber.
        Return EditorDataContext.RetrieveDataLayer(Of Pos.Entities.IPurchaseOrder).OrderBy(Function(purchaseOrder) purchaseOrder.PoNumber)
    End Function

    Protected Overrides ReadOnly Property EntityLookupFormDataGridViewColumns() As System.Windows.Forms.DataGridViewColumn()
        Get
            Return EntityColumnManager.GeneratePurchaseOrderListColumns(False)
        End Get
    End Property

    Protected Overrides ReadOnly Property EntityLookupFormTitle() As String
        Get
            ' The dialog caption is read from the project resources.
            Return My.Resources.PurchaseOrderLookup_Title
        End Get
    End Property

#End Region

    '==========================================================================================
    ' END Protected Overrides 
    '==========================================================================================


End Class
