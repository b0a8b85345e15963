' Maps one row of dbo.PosRoleRoleMap, which pairs a RoleId with a ChildRoleId, for LINQ to SQL.
' RoleId and ChildRoleId are the only writable columns. Their setters raise PropertyChanging
' before the field is written and PropertyChanged after it, and only when the value differs, so a
' change tracker sees the original state first. ID, ChangeSrc, SyncGUID, CreationDBTimeStamp and
' DBTimeStamp are marked database-generated and exposed read-only, so LINQ to SQL fills them
' through their storage fields.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
<Table(Name:="dbo.PosRoleRoleMap")> _
Public Class PosRoleRoleMap
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name is reused for every PropertyChanging event
    ''' on all objects of this class, so no allocation happens per change; listeners cannot tell
    ''' from it which property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _Id As Integer

    Private _RoleId As Integer

    Private _ChildRoleId As Integer

    Private _ChangeSrc As Integer

    Private _SyncGUID As System.Nullable(Of System.Guid)

    Private _CreationDBTimeStamp As System.Nullable(Of Long)

    Private _DBTimeStamp As System.Data.Linq.Binary

    ''' <summary>
    ''' Seeds a new, unsaved row: Id is 0 until the identity value comes back on insert, the
    ''' nullable columns hold no value, and there is no row version yet.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._Id = 0
        Me._ChangeSrc = 0
        Me._SyncGUID = New System.Nullable(Of System.Guid)
        Me._CreationDBTimeStamp = New System.Nullable(Of Long)
        Me._DBTimeStamp = Nothing
    End Sub

    ''' <summary>
    ''' AutoSync.OnInsert makes LINQ to SQL read the IDENTITY value back after an insert, so Id is 0
    ''' before SubmitChanges and the database key afterwards.
    ''' </summary>
    <Column(Name:="ID", Storage:="_Id", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property Id() As Integer
        Get
            Return Me._Id
        End Get
    End Property

    ''' <summary>
    ''' UpdateCheck.Never keeps this column out of the WHERE clause of updates, so conflict
    ''' detection relies on the DBTimeStamp version column.
    ''' </summary>
    <Column(Storage:="_RoleId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property RoleId() As Integer
        Get
            Return Me._RoleId
        End Get
        Set(ByVal value As Integer)
            ' Assigning the current value is a no-op: no events are raised and no change is
            ' recorded.
            If (Me._RoleId <> value) Then
                Me.SendPropertyChanging()
                Me._RoleId = value
                Me.SendPropertyChanged("RoleId")
            End If
        End Set
    End Property

    <Column(Storage:="_ChildRoleId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property ChildRoleId() As Integer
        Get
            Return Me._ChildRoleId
        End Get
        Set(ByVal value As Integer)
            If (Me._ChildRoleId <> value) Then
                Me.SendPropertyChanging()
                Me._ChildRoleId = value
                Me.SendPropertyChanged("ChildRoleId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Database-generated columns are not sent on insert or update, so this value is only ever read
    ''' back from the database.
    ''' </summary>
    <Column(Storage:="_ChangeSrc", DbType:="Int NOT NULL", IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private ReadOnly Property ChangeSrc() As Integer
        Get
            Return Me._ChangeSrc
        End Get
    End Property

    <Column(Storage:="_SyncGUID", DbType:="UniqueIdentifier", IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private ReadOnly Property SyncGUID() As System.Nullable(Of System.Guid)
        Get
            Return Me._SyncGUID
        End Get
    End Property

    <Column(Storage:="_CreationDBTimeStamp", DbType:="BigInt", IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private ReadOnly Property CreationDBTimeStamp() As System.Nullable(Of Long)
        Get
            Return Me._CreationDBTimeStamp
        End Get
    End Property

    ''' <summary>
    ''' IsVersion makes this rowversion the concurrency token, and AutoSync.Always refreshes it
    ''' after every insert and update, so the next update is checked against the latest value.
    ''' </summary>
    <Column(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, DbType:="rowversion NOT NULL", CanBeNull:=False, IsDbGenerated:=True, IsVersion:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private ReadOnly Property DBTimeStamp() As System.Data.Linq.Binary
        Get
            Return Me._DBTimeStamp
        End Get
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Allocates new args on each call, unlike SendPropertyChanging, because the changed property's
    ''' name travels with them.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
