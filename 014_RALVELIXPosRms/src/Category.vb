' Maps a row of dbo.Category for LINQ to SQL and links it to its parent Department through a
' foreign-key association. Column setters compare the new value with the old one, then raise
' PropertyChanging, write and raise PropertyChanged only on a real change, so a tracking context
' can detect edits. The Department setter keeps the EntityRef, the parent's Categories collection
' and the DepartmentId key column in step. PrepareInstanceForUpdate shortens text fields to their
' column widths, and the interface members forward to the public properties.
Imports System.Data.Linq.Mapping

Imports RALVELIX.Common

''' <summary>
''' With every column at UpdateCheck.Never, the rowversion mapped by DBTimeStamp alone drives
''' concurrency checks.
''' </summary>
<Table(Name:="dbo.Category")> _
Public Class Category
    Implements _
     PoS.Entities.ICategory,
     System.ComponentModel.INotifyPropertyChanging,
     System.ComponentModel.INotifyPropertyChanged

    Private _Code As String
    Private _DBTimeStamp As System.Data.Linq.Binary
    Private _DepartmentId As Integer
    Private _HqId As Integer
    Private _Id As Integer
    Private _Name As String
    ''' <summary>
    ''' Holds the parent Department; as an EntityRef it also records whether a value was ever loaded
    ''' or assigned, which the Department setter tests.
    ''' </summary>
    Private _Department As System.Data.Linq.EntityRef(Of Department)

    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Public Sub New()
        MyBase.New()
        Me._Id = 0
        ' EntityRef is a structure, so Nothing resets it to empty, with no entity and
        ' HasLoadedOrAssignedValue False.
        Me._Department = Nothing
    End Sub

    Protected Friend Overloads Shared Sub PrepareInstanceForUpdate(ByVal instance As Category)
        If instance Is Nothing Then Return
        With instance
            ' The limits match the NVarChar(17) and NVarChar(30) mappings of Code and Name; a
            ' Nothing instance has already been skipped above.
            .Code = .Code.Truncate(17)
            .Name = .Name.Truncate(30)
        End With
    End Sub

#Region "Properties"
    <Column(Storage:="_Code", DbType:="NVarChar(17) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property Code() As String
        Get
            Return Me._Code
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._Code, value) Then
                Me.SendPropertyChanging()
                Me._Code = value
                Me.SendPropertyChanged("Code")
            End If
        End Set
    End Property

    <Column(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, DbType:="rowversion", CanBeNull:=True, IsDbGenerated:=True, IsVersion:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private Property DBTimeStamp() As System.Data.Linq.Binary
        Get
            Return Me._DBTimeStamp
        End Get
        Set(ByVal value As System.Data.Linq.Binary)
            If Not Object.Equals(Me._DBTimeStamp, value) Then
                Me.SendPropertyChanging()
                Me._DBTimeStamp = value
                Me.SendPropertyChanged("DBTimeStamp")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Private key column that the Department setter writes directly, so the stored key follows the
    ''' assigned parent entity.
    ''' </summary>
    <Column(Name:="DepartmentID", Storage:="_DepartmentId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Private Property DepartmentId() As Integer
        Get
            Return Me._DepartmentId
        End Get
        Set(ByVal value As Integer)
            If Not (Me._DepartmentId = value) Then
                Me.SendPropertyChanging()
                Me._DepartmentId = value
                Me.SendPropertyChanged("DepartmentId")
            End If
        End Set
    End Property

    <Column(Name:="HQID", Storage:="_HqId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property HQId() As Integer
        Get
            Return Me._HqId
        End Get
        Set(ByVal value As Integer)
            If Not (Me._HqId = value) Then
                Me.SendPropertyChanging()
                Me._HqId = value
                Me.SendPropertyChanged("HQId")
            End If
        End Set
    End Property

    <Column(Name:="ID", Storage:="_Id", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable ReadOnly Property Id() As Integer
        Get
            Return Me._Id
        End Get
    End Property

    <Column(Storage:="_Name", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property Name() As String
        Get
            Return Me._Name
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._Name, value) Then
                Me.SendPropertyChanging()
                Me._Name = value
                Me.SendPropertyChanged("Name")
            End If
        End Set
    End Property

    <Association(Name:="Department_Category", Storage:="_Department", ThisKey:="DepartmentId", OtherKey:="Id", IsForeignKey:=True, DeleteOnNull:=True)> _
    Public Property Department() As Department
        Get
            ' Reading Entity may make the context load the department on demand if it has not been
            ' loaded yet.
            Return Me._Department.Entity
        End Get
        Set(ByVal value As Department)
            Dim previousValue As Department = Me._Department.Entity
            ' The second test lets the first assignment go ahead even when it equals the current
            ' Nothing, turning an unloaded reference into an assigned one.
            If Not Object.Equals(previousValue, value) OrElse Not Me._Department.HasLoadedOrAssignedValue Then
                Me.SendPropertyChanging()
                If previousValue IsNot Nothing Then
                    ' The reference is cleared before Remove, so if removal calls back into this
                    ' setter with Nothing, that call sees no change and does nothing.
                    Me._Department.Entity = Nothing
                    previousValue.Categories.Remove(Me)
                End If
                Me._Department.Entity = value
                If value IsNot Nothing Then
                    value.Categories.Add(Me)
                    ' The foreign key follows the new parent's Id, and with no parent it becomes
                    ' 0. Because DeleteOnNull is set on the association, a category left without a
                    ' department is deleted when changes are submitted.
                    Me._DepartmentId = value.Id
                Else
                    Me._DepartmentId = 0
                End If
                Me.SendPropertyChanged("Department")
            End If
        End Set
    End Property
#End Region

#Region "Explicit Interface Implementation"
    Private Property ICategory_Department() As PoS.Entities.IDepartment Implements PoS.Entities.ICategory.Department
        Get
            Return Me.Department
        End Get
        Set(ByVal value As PoS.Entities.IDepartment)
            ' TryCast turns an IDepartment that is not a Department into Nothing, which clears the
            ' link exactly as passing Nothing would.
            Me.Department = TryCast(value, Department)
        End Set
    End Property

    Private Property IItemGroup_Code() As String Implements PoS.Entities.IItemGroup.Code
        Get
            Return Me.Code
        End Get
        Set(ByVal value As String)
            Me.Code = value
        End Set
    End Property

    Private ReadOnly Property IItemGroup_HQId() As Integer Implements PoS.Entities.IItemGroup.HQId
        Get
            Return Me.HQId
        End Get
    End Property

    Private ReadOnly Property IEntity_Id() As Integer Implements PoS.Entities.IEntity.Id
        Get
            Return Me.Id
        End Get
    End Property

    Private Property IItemGroup_Name() As String Implements PoS.Entities.IItemGroup.Name
        Get
            Return Me.Name
        End Get
        Set(ByVal value As String)
            Me.Name = value
        End Set
    End Property

    Private ReadOnly Property IEntity_IsNew() As Boolean Implements PoS.Entities.IEntity.IsNew
        Get
            ' Id stays 0 until the database assigns it on insert.
            Return Me.Id = 0
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Every setter and the Department setter call this, and it always passes the one shared args
    ''' object with an empty property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub

End Class
