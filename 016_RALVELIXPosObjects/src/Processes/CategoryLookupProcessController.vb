' Configures the item-group lookup for categories, loading them through a lazily created data
' layer and optionally narrowing them to one department. ParentGroupID, inherited from the base,
' is read at load time to choose between all categories and one department's categories. The
' remaining properties give the base its grid names and title.
Imports RALVELIX.PosObjects.DataAccess
Imports RALVELIX.Common

Namespace Processes
    Public Class CategoryLookupProcessController
        Inherits ItemGroupLookupProcessControllerBase(Of Category)

#Region " Construction "

        Public Sub New(ByVal connection As DatabaseConnection)
            Me.New(connection, True)
        End Sub

        Public Sub New(ByVal connection As DatabaseConnection, ByVal disposeOfConnection As Boolean)
            Me.New(connection.CreateDbConnection, disposeOfConnection)
        End Sub

        Public Sub New(ByVal connection As IDbConnection)
            Me.New(connection, True)
        End Sub

        Public Sub New(ByVal connection As IDbConnection, ByVal disposeOfConnection As Boolean)
            MyBase.New(connection, disposeOfConnection)
        End Sub

#End Region

#Region " Methods "

#Region " Worker Thread Overrides "

        Protected Overrides Sub OnDataThreadDoWork(ByVal e As System.ComponentModel.DoWorkEventArgs)
            ' A ParentGroupID of 0 means no parent filter, so every category is listed. Any other
            ' value, for example 12, returns only ListCategoriesForDepartment(12).
            If ParentGroupID = 0 Then
                e.Result = CategoryDataLayer.ListBusinessObjects()
            Else
                e.Result = CategoryDataLayer.ListCategoriesForDepartment(ParentGroupID)
            End If
        End Sub

#End Region

#End Region

#Region " Properties "

        Protected Overridable ReadOnly Property CategoryDataLayer() As CategoryDataLayer
            Get
                ' The data layer is built once on first access and then reused. It shares
                ' Connection, takes False as its second argument, and is registered with
                ' AddDisposableItem.
                If m_CategoryDataLayer Is Nothing Then
                    m_CategoryDataLayer = New CategoryDataLayer(Connection, False)
                    AddDisposableItem(m_CategoryDataLayer)
                End If
                Return m_CategoryDataLayer
            End Get
        End Property
        Private m_CategoryDataLayer As CategoryDataLayer

#End Region


#Region " UI Configuration Properties "

        Protected Overrides ReadOnly Property FindGridName() As String
            Get
                Return "RALVELIX_CategoryFindGrid"
            End Get
        End Property

#Region " Lookup Process "

        Protected Overrides ReadOnly Property LookupGridName() As String
            Get
                Return "RALVELIX_CategoryLookupGrid"
            End Get
        End Property

        Protected Overrides ReadOnly Property LookupTitle() As String
            Get
                Return My.Resources.Resources.CategoryList
            End Get
        End Property

#End Region

#End Region


    End Class
End Namespace
