' Specializes the generic item-group editor for departments by supplying name-sorted lookup data,
' a default sort key, grid columns and a dialog title for the base class to use. Every constructor
' ends in one of two base constructors: one taking a connection and provider name, or one taking a
' parent editor.
Imports RALVELIX.Common
Imports RALVELIX.Pos.Entities

Public Class DepartmentEditor : Inherits ItemGroupEditorBase(Of IDepartment)

    Public Sub New(ByVal connection As IDbConnection)
        ' Leaving out the provider name passes an empty string, not Nothing.
        Me.New(connection, String.Empty)

    End Sub

    Public Sub New(ByVal connection As IDbConnection, ByVal providerName As String)
        MyBase.New(connection, providerName)

    End Sub

    Public Sub New(ByVal connection As DatabaseConnection)
        Me.New(connection, String.Empty)

    End Sub

    Public Sub New(ByVal connection As DatabaseConnection, ByVal providerName As String)
        ' The DatabaseConnection builds the IDbConnection that goes to the base, so a Nothing
        ' connection throws here.
        Me.New(connection.CreateDbConnection(), providerName)

    End Sub

    Public Sub New(ByVal parentEditor As IEntityEditor)
        MyBase.New(parentEditor)

    End Sub

    Protected Overrides Function FetchLookupData() As System.Collections.Generic.IEnumerable(Of IDepartment)
        ' The query is deferred, so departments are read and sorted by name only when the result
        ' is enumerated.
        Return (From Department In Me.EditorDataContext.RetrieveDataLayer(Of IDepartment)()
                Order By Department.Name)
    End Function

    Public Overrides Function LookupEntities(ByVal options As LookupOptions, ByVal parent As System.Windows.Forms.IWin32Window, ByVal initialSelections As System.Collections.Generic.IEnumerable(Of IDepartment)) As System.Collections.ObjectModel.ReadOnlyCollection(Of IDepartment)
        ' The column is selected on the lookup form before the base lookup runs, so the selection
        ' applies to this lookup.
        EntityLookupForm.SelectColumn(1)
        Return MyBase.LookupEntities(options, parent, initialSelections)
    End Function


    Protected Overrides ReadOnly Property DefaultSortProperty() As String
        Get
            Return "Name"
        End Get
    End Property

    Protected Overrides ReadOnly Property EntityLookupFormDataGridViewColumns() As System.Windows.Forms.DataGridViewColumn()
        Get
            Return EntityColumnManager.GenerateDepartmentListColumns(False)
        End Get
    End Property

    Protected Overrides ReadOnly Property EntityLookupFormTitle() As String
        Get
            Return My.Resources.DepartmentLookup_Title
        End Get
    End Property

End Class
