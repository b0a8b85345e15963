' Maps one row of the dbo.Alias table to an alias string tied to one Item, for LINQ to SQL change
' tracking. Every mapped setter raises PropertyChanging before writing its field and
' PropertyChanged after, but only when the value differs, so a DataContext sees real edits only.
' The Item association setter keeps three things in step: the EntityRef, the ItemId foreign key
' field, and the Aliases collection on both the old and the new Item. The interface members
' forward to the public mapped members, and PrepareInstanceForUpdate passes the alias through
' Truncate before a save.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

Imports System.Runtime.CompilerServices
Imports RALVELIX.Common.Extensions

Imports RALVELIX.Pos.Entities

<Table(Name:="dbo.Alias")> _
Public Class ItemAlias
    Implements RALVELIX.Pos.Entities.IItemAlias, INotifyPropertyChanging, INotifyPropertyChanged

    Private _Alias As String
    Private _DBTimeStamp As Binary
    Private _Id As Integer
    Private _ItemId As Integer
    Private _Item As EntityRef(Of Item)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

#Region "Pre-Save processing"
    ''' <summary>
    ''' Calls Truncate with 25, the width of the NVarChar(25) column, and assigns the result through
    ''' the Alias setter. It takes the interface, so any IItemAlias can be passed, and a Nothing
    ''' instance is ignored.
    ''' </summary>
    Protected Friend Shared Sub PrepareInstanceForUpdate(ByVal instance As RALVELIX.Pos.Entities.IItemAlias)
        If instance Is Nothing Then Return

        With instance
            .Alias = .Alias.Truncate(25)
        End With
    End Sub
#End Region

#Region "IEntity Members"
    Private ReadOnly Property IsNew() As Boolean Implements Entities.IEntity.IsNew
        Get
            ' Id comes from an IDENTITY column that is written back only after insert
            ' (AutoSync.OnInsert), so 0, the value set in the constructor, marks a row not yet
            ' saved.
            Return (Me.Id = 0)
        End Get
    End Property
#End Region

#Region "IItemAlias Members"
    Private Property IItemAlias_Alias() As String Implements Entities.IItemAlias.Alias
        Get
            Return Me.Alias
        End Get
        Set(ByVal Value As String)
            Me.Alias = Value
        End Set
    End Property

    Private ReadOnly Property IEntity_Id() As Integer Implements Entities.IEntity.Id
        Get
            Return Me.Id
        End Get
    End Property


    Private Property IItemAlias_Item() As Entities.IItem Implements Entities.IItemAlias.Item
        Get
            Return Me.Item
        End Get
        Set(ByVal Value As Entities.IItem)
            ' TryCast turns an IItem of any other class into Nothing, so such a value clears the
            ' association instead of throwing.
            Me.Item = TryCast(Value, Item)
        End Set
    End Property
#End Region

#Region "Mapped Members"
    ''' <summary>
    ''' One shared instance with an empty property name serves every PropertyChanging event, so
    ''' raising it allocates nothing. Listeners cannot tell from it which property is about to
    ''' change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Sub New()
        MyBase.New()
        Me._DBTimeStamp = Nothing
        Me._Id = 0
        Me._Item = CType(Nothing, EntityRef(Of Item))
    End Sub

    <Column(Name:="Alias", Storage:="_Alias", DbType:="NVarChar(25) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property [Alias]() As String
        Get
            Return Me._Alias
        End Get
        Set(ByVal value As String)
            ' String.Equals compares ordinally and treats two Nothing values as equal, so
            ' assigning the same text raises no events.
            If (String.Equals(Me._Alias, value) = False) Then
                Me.SendPropertyChanging()
                Me._Alias = value
                Me.SendPropertyChanged("Alias")
            End If
        End Set
    End Property

    ''' <summary>
    ''' IsVersion makes this rowversion the only concurrency check, since every other column uses
    ''' UpdateCheck.Never. AutoSync.Always rereads it after each insert and update.
    ''' </summary>
    <Column(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, DbType:="rowversion", CanBeNull:=True, IsDbGenerated:=True, IsVersion:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private ReadOnly Property DBTimeStamp() As Binary
        Get
            Return Me._DBTimeStamp
        End Get
    End Property

    <Column(Name:="ID", Storage:="_Id", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property Id() As Integer
        Get
            Return Me._Id
        End Get
    End Property

    <Column(Name:="ItemID", Storage:="_ItemId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Private Property ItemId() As Integer
        Get
            Return Me._ItemId
        End Get
        Set(ByVal value As Integer)
            If ((Me._ItemId = value) = False) Then
                Me.SendPropertyChanging()
                Me._ItemId = value
                Me.SendPropertyChanged("ItemId")
            End If
        End Set
    End Property

    <Association(Name:="Item_ItemAlias", Storage:="_Item", ThisKey:="ItemId", OtherKey:="Id", IsForeignKey:=True, DeleteOnNull:=True)> _
    Public Property Item() As Item
        Get
            Return Me._Item.Entity
        End Get
        Set(ByVal value As Item)
            Dim previousValue As Item = Me._Item.Entity
            ' The HasLoadedOrAssignedValue test lets the first assignment through even when it
            ' equals the current value, for example assigning Nothing to a fresh alias, so the
            ' reference then counts as assigned.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._Item.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    ' Clearing the reference before Remove means that if removal calls back into
                    ' this setter with Nothing, the values already match and the reference is
                    ' assigned, so that call returns without repeating the work.
                    Me._Item.Entity = Nothing
                    previousValue.Aliases.Remove(Me)
                End If
                Me._Item.Entity = value
                If ((value Is Nothing) = False) Then
                    value.Aliases.Add(Me)
                    ' The field is written directly, so no separate ItemId notification fires.
                    ' Moving an alias from the Item with Id 7 to the one with Id 9 removes it from
                    ' 7's Aliases, adds it to 9's and leaves _ItemId at 9. Assigning Nothing sets
                    ' it to 0, and DeleteOnNull marks the row for deletion on submit.
                    Me._ItemId = value.Id
                Else
                    Me._ItemId = 0
                End If
                Me.SendPropertyChanged("Item")
            End If
        End Set
    End Property

    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub
#End Region

End Class
