Imports System.Data
Imports System.Linq
Imports System.Windows.Forms
Imports RALVELIX.Common
Imports RALVELIX.Pos.Editors
Imports slEnt = RALVELIX.Pos.Entities

''' <summary>
''' Used to edit an <see cref="slEnt.Category"/>.
''' </summary>
Public Class CategoryEditor
    Inherits ItemGroupEditorBase(Of slEnt.ICategory)

#Region " Constructors "

    ''' <summary>
    ''' Constructs a editor.
    ''' </summary>
    Public Sub New(ByVal connection As IDbConnection)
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

    Protected Overrides Function FetchLookupData() As System.Collections.Generic.IEnumerable(Of slEnt.ICategory)
        ' A department id of 0 or below means no filter, and every category is returned,
        ' ordered by Code.
        If _DepartmentId <= 0 Then
            Return (
                From category In EditorDataContext.RetrieveDataLayer(Of slEnt.ICategory)()
                Order By category.Code).ToList
        End If

        ' Categories with no department are left out when filtering. AndAlso checks for
        ' Nothing first, so Department.Id is never read on a missing department.
        Return (
            From category In EditorDataContext.RetrieveDataLayer(Of slEnt.ICategory)()
            Where category.Department IsNot Nothing AndAlso category.Department.Id = _DepartmentId
            Order By category.Code).ToList
    End Function

    ''' <summary>
    ''' This field keeps its value between calls. Once the department overload sets it, the
    ''' three-argument LookupEntities keeps filtering by that department until it is set again.
    ''' The starting value, 0, means no filter.
    ''' </summary>
    Private _DepartmentId As Integer

    ''' <summary>
    ''' Looks up <see cref="slEnt.ICategory"/> entities using a specified department id.
    ''' </summary>
    ''' <param name="options">The <see cref="LookupOptions">options</see> to be used during the lookup.</param>
    ''' <param name="parent">The <see cref="Windows.Forms.Form"/> this dialog should be parented to, if any.</param>
    ''' <param name="initialSelections">The initial selections to display in the list, or null if there are no initially selected <see cref="slEnt.IEntity"/> objects.</param>
    ''' <param name="departmentId">The department id to look up for.</param>
    ''' <returns>A <see cref="Collections.generic.List(Of slEnt.IEntity)"/> holding the final selections, or null if the <see cref="LookupOptions.MultiSelect"/> is false and the user clicked Cancel.</returns>
    Public Overloads Function LookupEntities( _
    ByVal options As LookupOptions, _
    ByVal parent As IWin32Window, _
    ByVal initialSelections As IEnumerable(Of slEnt.ICategory), _
    ByVal departmentId As Integer) As System.Collections.ObjectModel.ReadOnlyCollection(Of slEnt.ICategory)

        ' Set before delegating, because FetchLookupData reads this field.
        _DepartmentId = departmentId
        Return LookupEntities(options, parent, initialSelections)
    End Function

    Public Overloads Overrides Function LookupEntities(ByVal options As LookupOptions, ByVal parent As IWin32Window, ByVal initialSelections As System.Collections.Generic.IEnumerable(Of slEnt.ICategory)) As System.Collections.ObjectModel.ReadOnlyCollection(Of slEnt.ICategory)
        ' Runs on every lookup, including those made through the department overload.
        MyBase.EntityLookupForm.SelectColumn(1)
        Return MyBase.LookupEntities(options, parent, initialSelections)
    End Function

    Protected Overrides ReadOnly Property DefaultSortProperty() As String
        Get
            ' Always "Name", whatever the base returns, unlike CashierEditor. The fetched list
            ' itself is ordered by Code.
            Return "Name"
        End Get
    End Property

    Protected Overrides ReadOnly Property EntityLookupFormDataGridViewColumns() As DataGridViewColumn()
        Get
            Return EntityColumnManager.GenerateCategoryListColumns(False)
        End Get
    End Property

    Protected Overrides ReadOnly Property EntityLookupFormTitle() As String
        Get
            Return My.Resources.Resources.CategoryLookup_Title
        End Get
    End Property

End Class
