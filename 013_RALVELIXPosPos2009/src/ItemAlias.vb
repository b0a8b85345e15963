' Maps one row of the dbo.Alias table as a LINQ to SQL entity: an alias string linked to an item
' through ItemId. Every setter raises PropertyChanging before it writes the field and
' PropertyChanged after it, so a tracking DataContext sees each edit. The Item association keeps
' both sides consistent by moving this alias between items' Aliases collections and copying the
' item's key into _ItemId. The Id, rowversion, SyncGUID and CreationDBTimeStamp columns are
' generated by the database and exposed read-only. PrepareInstanceForUpdate fits Alias to its
' 25-character column before a save.
Imports System.Data.Linq.Mapping
Imports System.Data.Linq
Imports System.Data.Common
Imports System.ComponentModel
Imports RALVELIX.Common


<Table(Name:="dbo.Alias")> _
Public Class ItemAlias
    Implements RALVELIX.Pos.Entities.IItemAlias
    Implements System.ComponentModel.INotifyPropertyChanging
    Implements System.ComponentModel.INotifyPropertyChanged

    Private _Id As Integer = 0

    Private _ItemId As Integer

    Private _Alias As String

    Private _DBTimeStamp As System.Data.Linq.Binary = Nothing

    Private _ChangeSrc As Integer

    Private _SyncGUID As System.Nullable(Of Guid) = Nothing

    Private _CreationDBTimeStamp As System.Nullable(Of Long) = Nothing

    Private _Item As EntityRef(Of Item) = Nothing

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' A null instance is ignored. The assignment goes through the interface setter, so a shortened
    ''' value raises the usual change notifications. The argument 25 matches the NVarChar(25)
    ''' column.
    ''' </summary>
    Protected Friend Shared Sub PrepareInstanceForUpdate(ByVal instance As Entities.IItemAlias)
        If instance Is Nothing Then Return
        With instance
            .Alias = .Alias.Truncate(25)
        End With
    End Sub

    Private ReadOnly Property IsNew() As Boolean Implements IEntity.IsNew
        Get
            ' Id is an identity column and stays 0 until AutoSync.OnInsert writes back the
            ' generated key after the insert, so 0 marks an entity that has not been saved.
            Return Id = 0
        End Get
    End Property

    Private Property IItemAlias_Alias() As String Implements Entities.IItemAlias.Alias
        Get
            Return Me.Alias
        End Get
        Set(ByVal value As String)
            Me.Alias = value
        End Set
    End Property

    Private ReadOnly Property IEntity_Id() As Integer Implements IEntity.Id
        Get
            Return Me.Id
        End Get
    End Property

    Private Property IItemAlias_Item() As Entities.IItem Implements Entities.IItemAlias.Item
        Get
            Return Me.Item
        End Get
        Set(ByVal value As Entities.IItem)
            ' TryCast yields Nothing for an IItem that is not the concrete Item type, so such a
            ' value clears the association instead of throwing.
            Me.Item = TryCast(value, Item)
        End Set
    End Property

    ''' <summary>
    ''' One shared instance with an empty property name is reused for every PropertyChanging raise,
    ''' so handlers cannot tell from it which property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Sub New()
        MyBase.New()
    End Sub

    <Column(Storage:="_Id", DbType:="Int NOT NULL IDENTITY", AutoSync:=AutoSync.OnInsert, IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never, Name:="ID")> _
    Public ReadOnly Property Id() As Integer
        Get
            Return Me._Id
        End Get
    End Property

    <Column(Storage:="_ItemId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never, Name:="ItemID")> _
    Public Property ItemId() As Integer
        Get
            Return Me._ItemId
        End Get
        Set(ByVal value As Integer)
            If Not ((Me._ItemId = value)) Then
                ' Once an Item is loaded or assigned, the association owns the key. Changing the
                ' raw key would leave the two out of step, so it throws; set Item instead.
                If Me._Item.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._ItemId = value
                Me.SendPropertyChanged("ItemId")
            End If
        End Set
    End Property

    <Column(Storage:="_Alias", DbType:="NVarChar(25) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never, Name:="Alias")> _
    Public Property [Alias]() As String
        Get
            Return Me._Alias
        End Get
        Set(ByVal value As String)
            If Not (String.Equals(Me._Alias, value)) Then
                Me.SendPropertyChanging()
                Me._Alias = value
                Me.SendPropertyChanged("Alias")
            End If
        End Set
    End Property

    ''' <summary>
    ''' As the IsVersion column, this rowversion is what optimistic concurrency compares, since
    ''' every other column uses UpdateCheck.Never. AutoSync.Always reads it back after each insert
    ''' and update.
    ''' </summary>
    <Column(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, DbType:="rowversion", CanBeNull:=True, IsDbGenerated:=True, IsVersion:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private ReadOnly Property DBTimeStamp() As System.Data.Linq.Binary
        Get
            Return Me._DBTimeStamp
        End Get
    End Property

    <Column(Storage:="_ChangeSrc", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property ChangeSrc() As Integer
        Get
            Return Me._ChangeSrc
        End Get
        Set(ByVal value As Integer)
            If Not ((Me._ChangeSrc = value)) Then
                Me.SendPropertyChanging()
                Me._ChangeSrc = value
                Me.SendPropertyChanged("ChangeSrc")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Generated by the database and only read back; code has no way to set it.
    ''' </summary>
    <Column(Storage:="_SyncGUID", DbType:="UniqueIdentifier", IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private ReadOnly Property SyncGUID() As System.Nullable(Of Guid)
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

    <Association(Storage:="_Item", ThisKey:="ItemId", OtherKey:="Id", IsForeignKey:=True, Name:="Item_ItemAlias")> _
    Public Property Item() As Item
        Get
            Return Me._Item.Entity
        End Get
        Set(ByVal value As Item)
            Dim previousValue As Item = Me._Item.Entity
            ' This also runs when the reference was never loaded or assigned, so assigning Nothing
            ' to an unloaded reference still marks it as assigned.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._Item.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    ' The reference is cleared before the old item's Aliases changes, so during
                    ' that removal this alias no longer points at the old item.
                    Me._Item.Entity = Nothing
                    previousValue.Aliases.Remove(Me)
                End If
                Me._Item.Entity = value
                If (value Is Nothing) = False Then
                    value.Aliases.Add(Me)
                    ' The key is copied from the new item; if that item is unsaved, its Id is
                    ' still 0, so ItemId becomes 0 until the item is inserted.
                    Me._ItemId = value.Id
                Else
                    ' Nothing converted to Integer is 0, so detaching sets ItemId to 0.
                    Me._ItemId = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("Item")
            End If
        End Set
    End Property

    Protected Overridable Sub SendPropertyChanging()
        ' The event field is Nothing while no handler is attached, so no raise happens then.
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
