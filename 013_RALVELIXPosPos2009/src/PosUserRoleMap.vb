' Maps one row of dbo.PosUserRoleMap for LINQ to SQL, tying a UserId to a ChildRoleId. Each end is
' exposed both as a raw key and as an entity reference held in an EntityRef field. Assigning
' PosUser or PosRole writes the matching key field. Setting UserId or ChildRoleId directly throws
' once that reference has been loaded or assigned. Change events follow the before-and-after
' pattern of the key setters, and the database-generated columns are read-only.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
<Table(Name:="dbo.PosUserRoleMap")> _
Public Class PosUserRoleMap
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _Id As Integer

    Private _UserId As Integer

    Private _ChildRoleId As Integer

    Private _ChangeSrc As Integer

    Private _SyncGUID As System.Nullable(Of System.Guid)

    Private _CreationDBTimeStamp As System.Nullable(Of Long)

    Private _DBTimeStamp As System.Data.Linq.Binary

    ''' <summary>
    ''' Holds the associated PosUser; its HasLoadedOrAssignedValue decides whether UserId may still
    ''' be set directly.
    ''' </summary>
    Private _PosUser As EntityRef(Of PosUser)

    Private _PosRole As EntityRef(Of PosRole)

    ''' <summary>
    ''' New EntityRef instances start with nothing loaded or assigned, so the key setters work until
    ''' a reference is touched.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._Id = 0
        Me._ChangeSrc = 0
        Me._SyncGUID = New System.Nullable(Of System.Guid)
        Me._CreationDBTimeStamp = New System.Nullable(Of Long)
        Me._DBTimeStamp = Nothing
        Me._PosUser = New EntityRef(Of PosUser)
        Me._PosRole = New EntityRef(Of PosRole)
    End Sub

    ''' <summary>
    ''' Filled from the IDENTITY column after insert; it stays 0 on an unsaved row.
    ''' </summary>
    <Column(Name:="ID", Storage:="_Id", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property Id() As Integer
        Get
            Return Me._Id
        End Get
    End Property

    ''' <summary>
    ''' Changing the key after PosUser is loaded or assigned would leave the key and the reference
    ''' naming different users, so the setter refuses; assigning PosUser remains open in that case.
    ''' </summary>
    <Column(Storage:="_UserId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property UserId() As Integer
        Get
            Return Me._UserId
        End Get
        Set(ByVal value As Integer)
            If (Me._UserId <> value) Then
                ' Checked only when the value differs, so reassigning the current key never
                ' throws, even with the reference loaded.
                If (Me._PosUser.HasLoadedOrAssignedValue) Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._UserId = value
                Me.SendPropertyChanged("UserId")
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
                ' Same guard for the PosRole reference; it runs before any event is raised, so a
                ' refused change leaves no partial state or notification.
                If (Me._PosRole.HasLoadedOrAssignedValue) Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._ChildRoleId = value
                Me.SendPropertyChanged("ChildRoleId")
            End If
        End Set
    End Property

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
    ''' Row version used for optimistic concurrency; AutoSync.Always refreshes it after every insert
    ''' and update.
    ''' </summary>
    <Column(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, DbType:="rowversion NOT NULL", CanBeNull:=False, IsDbGenerated:=True, IsVersion:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private ReadOnly Property DBTimeStamp() As System.Data.Linq.Binary
        Get
            Return Me._DBTimeStamp
        End Get
    End Property

    ''' <summary>
    ''' ThisKey UserId against OtherKey Id: the associated user's Id is the value held in UserId.
    ''' </summary>
    <Association(Name:="PosUser_PosUserRoleMap", Storage:="_PosUser", ThisKey:="UserId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property PosUser() As PosUser
        Get
            Return Me._PosUser.Entity
        End Get
        Set(ByVal value As PosUser)
            ' Object.Equals treats two Nothing values as equal, so clearing an already empty
            ' reference raises no events.
            If ((Object.Equals(Me._PosUser.Entity, value) = False)) Then
                Me.SendPropertyChanging()
                Me._PosUser.Entity = value
                If ((value Is Nothing) = False) Then
                    ' Written to the field, not through UserId, because that setter would now
                    ' throw; for a user whose Id is 7, UserId reads 7 afterwards, but only a
                    ' PosUser change event is raised.
                    Me._UserId = value.Id
                Else
                    ' Clearing the reference resets the key to 0, the Integer default, because the
                    ' column is NOT NULL.
                    Me._UserId = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("PosUser")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses ChildRoleId as the key matched against PosRole.Id, so this reference and ChildRoleId
    ''' describe the same role whenever the setter has written them together.
    ''' </summary>
    <Association(Name:="PosRole_PosUserRoleMap", Storage:="_PosRole", ThisKey:="ChildRoleId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property PosRole() As PosRole
        Get
            Return Me._PosRole.Entity
        End Get
        Set(ByVal value As PosRole)
            If ((Object.Equals(Me._PosRole.Entity, value) = False)) Then
                Me.SendPropertyChanging()
                Me._PosRole.Entity = value
                If ((value Is Nothing) = False) Then
                    ' Bypasses the ChildRoleId setter and its guard, so no ChildRoleId change
                    ' event fires, only PosRole.
                    Me._ChildRoleId = value.Id
                Else
                    Me._ChildRoleId = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("PosRole")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raised before any field changes, with the shared empty-name args, so a tracker can capture
    ''' the old values first.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
