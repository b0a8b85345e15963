Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps one row of dbo.Category of the POS 2009 database: a category of items, under one
''' Department through DepartmentId.
''' </summary>
<Table(Name:="dbo.Category")> _
Public Class Category
    Implements ICategory, INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' LINQ to SQL writes this field directly through the Storage name when a row loads, and again
    ''' after insert because of AutoSync.OnInsert. Until then it stays 0, which is the value IsNew
    ''' tests.
    ''' </summary>
    Private _Id As Integer = 0
    ''' <summary>
    ''' There is no setter, so a new category is inserted with 0 here. Only a row loaded from the
    ''' database carries another value.
    ''' </summary>
    Private _HQId As Integer = 0
    Private _Code As String = String.Empty
    Private _Name As String = String.Empty
    ''' <summary>
    ''' Foreign key to the department. Only the Department setter changes it, setting it to the
    ''' assigned department's Id, or to 0 when the department is cleared.
    ''' </summary>
    Private _DepartmentId As Integer
    Private _DBTimeStamp As Binary = Nothing
    ''' <summary>
    ''' Holds the department link. Reading its Entity on a category attached to a DataContext may
    ''' load the department from the database.
    ''' </summary>
    Private _Department As EntityRef(Of Department)

    ''' <summary>
    ''' One shared instance with an empty property name serves every changing notification. The
    ''' change tracker only needs to know that some property is about to change, not which one.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    <Column(Name:="ID", Storage:="_Id", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property Id() As Integer Implements IEntity.Id
        Get
            Return Me._Id
        End Get
    End Property

    Private ReadOnly Property IsNew() As Boolean Implements IEntity.IsNew
        Get
            ' Works only because LINQ to SQL writes the generated identity back into _Id after
            ' insert; before that the key is 0.
            Return Me.Id = 0
        End Get
    End Property

    <Column(Name:="HQID", Storage:="_HQId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property HQId() As Integer Implements IItemGroup.HQId
        Get
            Return Me._HQId
        End Get
    End Property

    <Column(Storage:="_Code", DbType:="NVarChar(17) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property Code() As String Implements IItemGroup.Code
        Get
            Return Me._Code
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side and compares ordinally.
            ' Changing "abc" to "ABC" raises both events; assigning the same text again raises
            ' none.
            If String.Equals(Me._Code, value) = False Then
                ' The changing event has to come before the field is written, so the change
                ' tracker can still see the old value.
                Me.SendPropertyChanging()
                Me._Code = value
                Me.SendPropertyChanged("Code")
            End If
        End Set
    End Property

    <Column(Storage:="_Name", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property Name() As String Implements IItemGroup.Name
        Get
            Return Me._Name
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._Name, value) = False Then
                Me.SendPropertyChanging()
                Me._Name = value
                Me.SendPropertyChanged("Name")
            End If
        End Set
    End Property

    <Column(Name:="DepartmentID", Storage:="_DepartmentId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property DepartmentId() As Integer
        Get
            Return Me._DepartmentId
        End Get
    End Property

    ''' <summary>
    ''' IsVersion makes this rowversion the concurrency token. Every other column says
    ''' UpdateCheck.Never, so an update or delete is matched only on this value, and AutoSync.Always
    ''' reloads it after each write.
    ''' </summary>
    <Column(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, DbType:="rowversion", CanBeNull:=True, IsDbGenerated:=True, IsVersion:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private ReadOnly Property DBTimeStamp() As Binary
        Get
            Return Me._DBTimeStamp
        End Get
    End Property

    ''' <summary>
    ''' Both sides are kept in step: the category leaves the old department's Categories and joins
    ''' the new one's.
    ''' </summary>
    <Association(Name:="Department_Category", Storage:="_Department", ThisKey:="DepartmentId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property Department() As Department
        Get
            Return Me._Department.Entity
        End Get
        Set(ByVal value As Department)
            ' On an attached category, reading Entity here may trigger a deferred load of the
            ' current department before the comparison.
            Dim previousValue As Department = Me._Department.Entity
            ' The second test lets the first assignment run even when value equals the unloaded
            ' Nothing. On a fresh category, assigning Nothing still sets DepartmentId to 0 and
            ' raises both events.
            If (Object.Equals(previousValue, value) = False) OrElse (Me._Department.HasLoadedOrAssignedValue = False) Then
                Me.SendPropertyChanging()
                If previousValue IsNot Nothing Then
                    ' The link is cleared before the old collection's Remove. If that removal
                    ' calls back into this setter, the equality check then sees Nothing against
                    ' Nothing and stops.
                    Me._Department.Entity = Nothing
                    previousValue.Categories.Remove(Me)
                End If
                Me._Department.Entity = value
                If value IsNot Nothing Then
                    value.Categories.Add(Me)
                    ' Copies the department's Id as it is at this moment, so a department not yet
                    ' inserted gives 0.
                    Me._DepartmentId = value.Id
                Else
                    ' The column is NOT NULL, so having no department is stored as key 0 rather
                    ' than as NULL.
                    Me._DepartmentId = 0
                End If
                Me.SendPropertyChanged("Department")
            End If
        End Set
    End Property

    Private Property ICategory_Department() As IDepartment Implements ICategory.Department
        Get
            Return Me.Department
        End Get
        Set(ByVal value As IDepartment)
            ' TryCast gives Nothing for an IDepartment that is not this class's Department. Such a
            ' value clears the department instead of raising an error.
            Me.Department = TryCast(value, Department)
        End Set
    End Property

    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        ' A new args object is built for each call because it carries the name of the property
        ' that changed.
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

End Class
