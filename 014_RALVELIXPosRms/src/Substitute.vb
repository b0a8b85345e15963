' Maps one row of dbo.Substitute, which links a parent Item to another Item that can stand in for
' it, through two foreign keys into the same Item table. The Item association keeps the parent's
' Substitutes collection and the ItemID field in step whenever the parent changes, while
' SubstituteItem only swaps its reference. Setters raise PropertyChanging and PropertyChanged
' around each write so a LINQ to SQL DataContext can track edits, and the IItemSubstitution
' members forward to the public associations. Concurrency rests on the rowversion column, because
' every other column uses UpdateCheck.Never.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

Imports RALVELIX.Pos.Entities

#Region "Substitution (Class)"
<Table(Name:="dbo.Substitute")> _
Public Class Substitute
    Implements IItemSubstitution, INotifyPropertyChanging, INotifyPropertyChanged

    Private _ID As Integer
    Private _ItemID As Integer
    Private _SubstituteItemID As Integer
    Private _DBTimeStamp As Binary
    ''' <summary>
    ''' Parent side of the link, backed by ItemID. The next EntityRef is backed by SubstituteItemID
    ''' instead.
    ''' </summary>
    Private _ParentItem As EntityRef(Of Item)
    Private _SubstituteItem As EntityRef(Of Item)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

#Region "IEntity Members"
    ReadOnly Property IsNew() As Boolean Implements Entities.IEntity.IsNew
        Get
            ' The IDENTITY key stays 0 from the constructor until AutoSync.OnInsert copies the
            ' generated value back, so 0 marks an unsaved link.
            Return (Me.Id = 0)
        End Get
    End Property

    Private ReadOnly Property IEntity_Id() As Integer Implements Entities.IEntity.Id
        Get
            Return _ID
        End Get
    End Property
#End Region

#Region "IItemSubstitution Members"
    ''' <summary>
    ''' Read-only through the interface, so code using IItemSubstitution can change the substitute
    ''' but not the parent Item.
    ''' </summary>
    Private ReadOnly Property IItemSubstitution_Item() As Entities.IItem Implements Entities.IItemSubstitution.Item
        Get
            Return Me.Item
        End Get
    End Property

    Private Property IItemSubstitution_SubstituteItem() As Entities.IItem Implements Entities.IItemSubstitution.SubstituteItem
        Get
            Return Me.SubstituteItem
        End Get
        Set(ByVal Value As Entities.IItem)
            ' TryCast makes an IItem of any other class Nothing, so such a value clears the
            ' substitute instead of throwing.
            Me.SubstituteItem = TryCast(Value, Item)
        End Set
    End Property
#End Region

#Region "Mapped Members"
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Sub New()
        MyBase.New()
        Me._ID = 0
        ' Both references start as empty EntityRef values, so HasLoadedOrAssignedValue is False
        ' until one is loaded or assigned.
        Me._ParentItem = CType(Nothing, EntityRef(Of Item))
        Me._SubstituteItem = CType(Nothing, EntityRef(Of Item))
    End Sub

    <Column(Name:="ID", Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property Id() As Integer
        Get
            Return Me._ID
        End Get
    End Property

    ''' <summary>
    ''' The Item setter writes _ItemID directly, so this property's own notifications fire only when
    ''' ItemId itself is assigned.
    ''' </summary>
    <Column(Name:="ItemID", Storage:="_ItemID", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Private Property ItemId() As Integer
        Get
            Return Me._ItemID
        End Get
        Set(ByVal value As Integer)
            If ((Me._ItemID = value) = False) Then
                Me.SendPropertyChanging()
                Me._ItemID = value
                Me.SendPropertyChanged("ItemId")
            End If
        End Set
    End Property

    <Column(Name:="SubstituteItemID", Storage:="_SubstituteItemID", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Private Property SubstituteItemId() As Integer
        Get
            Return Me._SubstituteItemID
        End Get
        Set(ByVal value As Integer)
            If ((Me._SubstituteItemID = value) = False) Then
                Me.SendPropertyChanging()
                Me._SubstituteItemID = value
                Me.SendPropertyChanged("SubstituteItemId")
            End If
        End Set
    End Property

    <Column(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, DbType:="rowversion", CanBeNull:=True, IsDbGenerated:=True, IsVersion:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private Property DBTimeStamp() As Binary
        Get
            Return Me._DBTimeStamp
        End Get
        Set(ByVal value As Binary)
            If (Object.Equals(Me._DBTimeStamp, value) = False) Then
                Me.SendPropertyChanging()
                Me._DBTimeStamp = value
                Me.SendPropertyChanged("DBTimeStamp")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Two associations point at Item. Item_Substitute ties ItemId to the parent, whose Substitutes
    ''' collection holds this row.
    ''' </summary>
    <Association(Name:="Item_Substitute", Storage:="_ParentItem", ThisKey:="ItemId", OtherKey:="Id", IsForeignKey:=True, DeleteOnNull:=True)> _
    Public Property Item() As Item
        Get
            Return Me._ParentItem.Entity
        End Get
        Set(ByVal value As Item)
            Dim previousValue As Item = Me._ParentItem.Entity
            ' The HasLoadedOrAssignedValue test lets a first assignment through even when it
            ' equals the current value, such as Nothing on a new row.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._ParentItem.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    ' Clearing the reference before Remove means that if removal calls back here
                    ' with Nothing, the values already match, so that call returns at once.
                    Me._ParentItem.Entity = Nothing
                    previousValue.Substitutes.Remove(Me)
                End If
                Me._ParentItem.Entity = value
                If ((value Is Nothing) = False) Then
                    value.Substitutes.Add(Me)
                    ' Moving the row from parent Id 4 to parent Id 6 removes it from 4's
                    ' Substitutes, adds it to 6's and sets _ItemID to 6 without its own
                    ' notification. Assigning Nothing sets 0, and DeleteOnNull marks the row for
                    ' deletion on submit.
                    Me._ItemID = value.Id
                Else
                    Me._ItemID = 0
                End If
                Me.SendPropertyChanged("Item")
            End If
        End Set
    End Property

    <Association(Name:="Item_Substitute1", Storage:="_SubstituteItem", ThisKey:="SubstituteItemId", OtherKey:="Id", IsForeignKey:=True, DeleteOnNull:=True)> _
    Public Property SubstituteItem() As Item
        Get
            Return Me._SubstituteItem.Entity
        End Get
        Set(ByVal value As Item)
            ' Only a change of reference raises events, and this setter touches no collection on
            ' either Item. Under its DeleteOnNull mapping, assigning Nothing marks the row for
            ' deletion on submit.
            If (Object.Equals(Me._SubstituteItem.Entity, value) = False) Then
                Me.SendPropertyChanging()
                Me._SubstituteItem.Entity = value
                Me.SendPropertyChanged("SubstituteItem")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Overridable, so a subclass can extend or replace the notification that precedes every field
    ''' and association write.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub
#End Region

End Class
#End Region
