Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Reflection

''' <summary>
''' The LINQ to SQL context of the POS 2009 database. The connection decides which database is
''' opened. Department, alias and supplier rows are cut to their column sizes before they are
''' written.
''' </summary>
Public Class Pos2009DataContext
    Inherits DataContext

    Private Shared mappingSource As MappingSource = New AttributeMappingSource

    Public Sub New(ByVal connection As IDbConnection)
        MyBase.New(connection, mappingSource)
    End Sub

#Region "Extensibility Method Definitions"
    ' SubmitChanges calls these in place of its default insert and update, finding them by name
    ' and parameter type.
    Private Sub InsertDepartment(ByVal instance As Department)
        Department.PrepareInstanceForUpdate(instance)
        Me.ExecuteDynamicInsert(instance)
    End Sub

    Private Sub UpdateDepartment(ByVal instance As Department)
        Department.PrepareInstanceForUpdate(instance)
        If Me.GetTable(Of Department)().GetModifiedMembers(instance).Length = 0 Then Return
        Me.ExecuteDynamicUpdate(instance)
    End Sub

    Private Sub InsertItemAlias(ByVal instance As ItemAlias)
        ItemAlias.PrepareInstanceForUpdate(instance)
        Me.ExecuteDynamicInsert(instance)
    End Sub

    Private Sub UpdateItemAlias(ByVal instance As ItemAlias)
        ItemAlias.PrepareInstanceForUpdate(instance)
        If Me.GetTable(Of ItemAlias)().GetModifiedMembers(instance).Length = 0 Then Return
        Me.ExecuteDynamicUpdate(instance)
    End Sub

    Private Sub InsertSupplier(ByVal instance As Supplier)
        Supplier.PrepareInstanceForUpdate(instance, GetSystemDate())
        Me.ExecuteDynamicInsert(instance)
    End Sub

    Private Sub UpdateSupplier(ByVal instance As Supplier)
        Supplier.PrepareInstanceForUpdate(instance, GetSystemDate())
        If Me.GetTable(Of Supplier)().GetModifiedMembers(instance).Length = 0 Then Return
        Me.ExecuteDynamicUpdate(instance)
    End Sub
#End Region

    ''' <summary>
    ''' The database server's clock, so every workstation stamps from one time source.
    ''' </summary>
    <[Function](Name:="GetDate", IsComposable:=True)> _
    Public Function GetSystemDate() As DateTime
        Return CType(Me.ExecuteMethodCall(Me, CType(MethodInfo.GetCurrentMethod, MethodInfo)).ReturnValue, DateTime)
    End Function
End Class
