' Maps one row of dbo.PhysicalInventoryEntry to a LINQ to SQL entity, holding the counted, sold,
' returned, transferred, adjusted and offline quantities for one item within a physical inventory.
' Each public column setter compares old and new values and, only on a real change, raises
' PropertyChanging before storing and PropertyChanged after, which is how a change tracker
' listening to these events learns of edits. The IPhysicalInventoryEntry and IEntity members are
' private forwarders onto those same properties, so interface callers go through the same change
' notification. PrepareInstanceForUpdate normalizes an instance before it is written, and the
' PhysicalInventory setter keeps both the parent's Entries and the stored PhysicalInventoryId in
' step.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports RALVELIX.Common
Imports RALVELIX.Pos.Entities

''' <summary>
''' Every column below uses UpdateCheck.Never, so concurrency conflicts on update are detected
''' through the rowversion column mapped by DBTimeStamp (IsVersion) rather than by comparing old
''' column values.
''' </summary>
<Table(Name:="dbo.PhysicalInventoryEntry")> _
Public Class PhysicalInventoryEntry
    Implements IPhysicalInventoryEntry, INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Stays 0 until the database assigns the identity on insert; AutoSync.OnInsert on Id writes it
    ''' back, and IsNew relies on 0 meaning not yet inserted.
    ''' </summary>
    Private _Id As Integer = 0
    Private _StoreId As Integer
    ''' <summary>
    ''' Written only by the PhysicalInventory setter, which copies the parent's Id or resets it to 0
    ''' when the parent is cleared.
    ''' </summary>
    Private _PhysicalInventoryId As Integer = 0
    ''' <summary>
    ''' Nullable in memory although the mapped column is Int NOT NULL; PrepareInstanceForUpdate
    ''' replaces Nothing with 0 before saving, and _ItemId below follows the same rule.
    ''' </summary>
    Private _ReasonCodeId As Integer?
    Private _CountTime As Date?
    Private _ItemId As Integer?
    ''' <summary>
    ''' Mapped to NVarChar(100) NOT NULL; only the interface setter and PrepareInstanceForUpdate
    ''' pass the value through Truncate(100).
    ''' </summary>
    Private _BinLocation As String
    Private _Price As Decimal
    Private _Cost As Decimal
    ''' <summary>
    ''' The quantities are Double to match the Float columns, so compare them with care: 0.1 + 0.2
    ''' is not exactly 0.3, and that inequality raises change events in the setters.
    ''' </summary>
    Private _QuantityCounted As Double
    Private _QuantitySold As Double
    Private _QuantityReturned As Double
    Private _QuantityXferIn As Double
    Private _QuantityXferOut As Double
    Private _QuantityAdjusted As Double
    Private _QuantityToOffline As Double
    Private _QuantityFromOffline As Double
    Private _QuantityRefreshed As Double
    ''' <summary>
    ''' Filled by the database; AutoSync.Always on DBTimeStamp reads it back after every insert and
    ''' update.
    ''' </summary>
    Private _DBTimeStamp As System.Data.Linq.Binary = Nothing

    ''' <summary>
    ''' These EntityRef fields start as default values with no entity; the association properties
    ''' read and write their Entity, and LINQ to SQL uses the Storage name to reach them.
    ''' </summary>
    Private _PhysicalInventory As EntityRef(Of PhysicalInventory) = Nothing
    Private _ReasonCode As EntityRef(Of ReasonCode) = Nothing
    Private _Item As EntityRef(Of Item) = Nothing

    ''' <summary>
    ''' Normalizes an entry before it is saved: limits BinLocation with Truncate(100), stamps
    ''' CountTime and replaces missing foreign keys with 0. A Nothing instance is ignored. Each
    ''' assignment goes through the property setters, so every value that actually changes raises
    ''' PropertyChanging and PropertyChanged.
    ''' </summary>
    Protected Friend Shared Sub PrepareInstanceForUpdate(ByVal instance As PhysicalInventoryEntry, ByVal currentDateTime As Date)
        If instance Is Nothing Then Return
        With instance
            .BinLocation = .BinLocation.Truncate(100)
            ' Always overwrites CountTime with the caller's time, so a count time set earlier is
            ' lost on each call.
            .CountTime = currentDateTime
            ' Nothing and 0 are different to the setter's Equals test, so an entry with ItemId
            ' Nothing raises both events here and ends with ItemId 0, giving the Int NOT NULL
            ' column a value.
            If .ItemId Is Nothing Then .ItemId = 0
            If .ReasonCodeId Is Nothing Then .ReasonCodeId = 0
        End With
    End Sub

#Region " Explicit Implementation of IPhysicalInventoryEntry "

    ''' <summary>
    ''' Unlike the public BinLocation setter, which stores any length, this setter truncates: a
    ''' 120-character value set through the interface is cut with Truncate(100) at once, while the
    ''' same value set on the class stays whole until PrepareInstanceForUpdate runs.
    ''' </summary>
    Private Property _BinLocation_IPhysicalInventoryEntry() As String Implements Entities.IPhysicalInventoryEntry.BinLocation
        Get
            Return BinLocation
        End Get
        Set(ByVal value As String)
            BinLocation = value.Truncate(100)
        End Set
    End Property

    Private Property _Cost_IPhysicalInventoryEntry() As Decimal Implements Entities.IPhysicalInventoryEntry.Cost
        Get
            Return Cost
        End Get
        Set(ByVal value As Decimal)
            Cost = value
        End Set
    End Property

    Private Property _CountTime_IPhysicalInventoryEntry() As Date? Implements Entities.IPhysicalInventoryEntry.CountTime
        Get
            Return CountTime
        End Get
        Set(ByVal value As Date?)
            CountTime = value
        End Set
    End Property

    ''' <summary>
    ''' TryCast turns an IItem implemented by some other class into Nothing, so such an assignment
    ''' clears the association instead of throwing.
    ''' </summary>
    Private Property _IItem_IPhysicalInventoryEntry() As Entities.IItem Implements Entities.IPhysicalInventoryEntry.Item
        Get
            Return Me.Item
        End Get
        Set(ByVal value As Entities.IItem)
            Me.Item = TryCast(value, Item)
        End Set
    End Property

    Private Property _Price_IPhysicalInventoryEntry() As Decimal Implements Entities.IPhysicalInventoryEntry.Price
        Get
            Return Price
        End Get
        Set(ByVal value As Decimal)
            Price = value
        End Set
    End Property

    Private Property _QuantityAdjusted_IPhysicalInventoryEntry() As Double Implements Entities.IPhysicalInventoryEntry.QuantityAdjusted
        Get
            Return QuantityAdjusted
        End Get
        Set(ByVal value As Double)
            QuantityAdjusted = value
        End Set
    End Property

    Private Property _QuantityCounted_IPhysicalInventoryEntry() As Double Implements Entities.IPhysicalInventoryEntry.QuantityCounted
        Get
            Return QuantityCounted
        End Get
        Set(ByVal value As Double)
            QuantityCounted = value
        End Set
    End Property

    Private Property _QuantityFromOffline_IPhysicalInventoryEntry() As Double Implements Entities.IPhysicalInventoryEntry.QuantityFromOffline
        Get
            Return QuantityFromOffline
        End Get
        Set(ByVal value As Double)
            QuantityFromOffline = value
        End Set
    End Property

    Private Property _QuantityRefreshed_IPhysicalInventoryEntry() As Double Implements Entities.IPhysicalInventoryEntry.QuantityRefreshed
        Get
            Return QuantityRefreshed
        End Get
        Set(ByVal value As Double)
            QuantityRefreshed = value
        End Set
    End Property

    Private Property _QuantityReturned_IPhysicalInventoryEntry() As Double Implements Entities.IPhysicalInventoryEntry.QuantityReturned
        Get
            Return QuantityReturned
        End Get
        Set(ByVal value As Double)
            QuantityReturned = value
        End Set
    End Property

    Private Property _QuantitySold_IPhysicalInventoryEntry() As Double Implements Entities.IPhysicalInventoryEntry.QuantitySold
        Get
            Return QuantitySold
        End Get
        Set(ByVal value As Double)
            QuantitySold = value
        End Set
    End Property

    Private Property _QuantityToOffline_IPhysicalInventoryEntry() As Double Implements Entities.IPhysicalInventoryEntry.QuantityToOffline
        Get
            Return QuantityToOffline
        End Get
        Set(ByVal value As Double)
            QuantityToOffline = value
        End Set
    End Property

    Private Property _QuantityTransferredIn_IPhysicalInventoryEntry() As Double Implements Entities.IPhysicalInventoryEntry.QuantityTransferredIn
        Get
            Return QuantityTransferredIn
        End Get
        Set(ByVal value As Double)
            QuantityTransferredIn = value
        End Set
    End Property

    Private Property _QuantityTransferredOut_IPhysicalInventoryEntry() As Double Implements Entities.IPhysicalInventoryEntry.QuantityTransferredOut
        Get
            Return QuantityTransferredOut
        End Get
        Set(ByVal value As Double)
            QuantityTransferredOut = value
        End Set
    End Property

    ''' <summary>
    ''' As with Item, an IReasonCode that is not a ReasonCode is stored as Nothing rather than
    ''' raising an error.
    ''' </summary>
    Private Property _IReasonCode_IPhysicalInventoryEntry() As Entities.IReasonCode Implements Entities.IPhysicalInventoryEntry.ReasonCode
        Get
            Return Me.ReasonCode
        End Get
        Set(ByVal value As Entities.IReasonCode)
            Me.ReasonCode = TryCast(value, ReasonCode)
        End Set
    End Property

    Private Property _StoreId_IPhysicalInventoryEntry() As Integer Implements Entities.IPhysicalInventoryEntry.StoreId
        Get
            Return StoreId
        End Get
        Set(ByVal value As Integer)
            StoreId = value
        End Set
    End Property

#End Region

#Region " Explicit Implementation of IEntity "

    Private ReadOnly Property _Id_IEntity() As Integer Implements IEntity.Id
        Get
            Return Id
        End Get
    End Property

    ''' <summary>
    ''' True from construction until the database identity is synced back after insert.
    ''' </summary>
    Private ReadOnly Property _IsNew_IEntity() As Boolean Implements IEntity.IsNew
        Get
            Return Id = 0
        End Get
    End Property

#End Region

    ''' <summary>
    ''' One shared instance with an empty property name serves every PropertyChanging event, saving
    ''' an allocation per change; listeners therefore cannot tell from it which property is about to
    ''' change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Read-only for callers; only LINQ to SQL sets it, writing the _Id storage field directly
    ''' after the identity is generated.
    ''' </summary>
    <Column(Name:="ID", Storage:="_Id", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property Id() As Integer
        Get
            Return Me._Id
        End Get
    End Property

    <Column(Name:="StoreID", Storage:="_StoreId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property StoreId() As Integer
        Get
            Return Me._StoreId
        End Get
        Set(ByVal value As Integer)
            ' Every column setter follows this pattern: no events and no write when the new value
            ' equals the current one.
            If (Me._StoreId = value) = False Then
                Me.SendPropertyChanging()
                Me._StoreId = value
                Me.SendPropertyChanged("StoreId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Private and read-only; LINQ to SQL reads it through _PhysicalInventoryId as ThisKey of the
    ''' PhysicalInventory association, and only that association's setter changes it.
    ''' </summary>
    <Column(Name:="PhysicalInventoryID", Storage:="_PhysicalInventoryId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Private ReadOnly Property PhysicalInventoryId() As Integer
        Get
            Return Me._PhysicalInventoryId
        End Get
    End Property

    <Column(Name:="ReasonCodeID", Storage:="_ReasonCodeId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Private Property ReasonCodeId() As Integer?
        Get
            Return Me._ReasonCodeId
        End Get
        Set(ByVal value As Integer?)
            ' Nullable Equals treats two Nothing values as equal, so repeating Nothing raises
            ' nothing, while Nothing versus 0 counts as a change.
            If Me._ReasonCodeId.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._ReasonCodeId = value
                Me.SendPropertyChanged("ReasonCodeId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' With no Name given, the column name is taken from the property, CountTime; Nothing is
    ''' allowed here unlike the Int NOT NULL key columns.
    ''' </summary>
    <Column(Storage:="_CountTime", DbType:="DateTime", UpdateCheck:=UpdateCheck.Never)> _
    Public Property CountTime() As Date?
        Get
            Return Me._CountTime
        End Get
        Set(ByVal value As Date?)
            If Me._CountTime.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._CountTime = value
                Me.SendPropertyChanged("CountTime")
            End If
        End Set
    End Property

    <Column(Name:="ItemID", Storage:="_ItemId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Private Property ItemId() As Integer?
        Get
            Return Me._ItemId
        End Get
        Set(ByVal value As Integer?)
            If Me._ItemId.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._ItemId = value
                Me.SendPropertyChanged("ItemId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull:=False matches the NOT NULL column, so a Nothing value is not accepted for the
    ''' column when saved; this setter stores whatever it is given without truncating.
    ''' </summary>
    <Column(Storage:="_BinLocation", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property BinLocation() As String
        Get
            Return Me._BinLocation
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side and compares ordinally, so
            ' changing "a1" to "A1" counts as a change.
            If String.Equals(Me._BinLocation, value) = False Then
                Me.SendPropertyChanging()
                Me._BinLocation = value
                Me.SendPropertyChanged("BinLocation")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money columns map to Decimal; Price and Cost are stored as given, with no rounding here.
    ''' </summary>
    <Column(Storage:="_Price", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Price() As Decimal
        Get
            Return Me._Price
        End Get
        Set(ByVal value As Decimal)
            If (Me._Price = value) = False Then
                Me.SendPropertyChanging()
                Me._Price = value
                Me.SendPropertyChanged("Price")
            End If
        End Set
    End Property

    <Column(Storage:="_Cost", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Cost() As Decimal
        Get
            Return Me._Cost
        End Get
        Set(ByVal value As Decimal)
            If (Me._Cost = value) = False Then
                Me.SendPropertyChanging()
                Me._Cost = value
                Me.SendPropertyChanged("Cost")
            End If
        End Set
    End Property

    <Column(Storage:="_QuantityCounted", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property QuantityCounted() As Double
        Get
            Return Me._QuantityCounted
        End Get
        Set(ByVal value As Double)
            ' Exact Double equality decides the change; because NaN never equals itself, assigning
            ' NaN raises both events every time.
            If (Me._QuantityCounted = value) = False Then
                Me.SendPropertyChanging()
                Me._QuantityCounted = value
                Me.SendPropertyChanged("QuantityCounted")
            End If
        End Set
    End Property

    <Column(Storage:="_QuantitySold", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property QuantitySold() As Double
        Get
            Return Me._QuantitySold
        End Get
        Set(ByVal value As Double)
            If (Me._QuantitySold = value) = False Then
                Me.SendPropertyChanging()
                Me._QuantitySold = value
                Me.SendPropertyChanged("QuantitySold")
            End If
        End Set
    End Property

    <Column(Storage:="_QuantityReturned", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property QuantityReturned() As Double
        Get
            Return Me._QuantityReturned
        End Get
        Set(ByVal value As Double)
            If (Me._QuantityReturned = value) = False Then
                Me.SendPropertyChanging()
                Me._QuantityReturned = value
                Me.SendPropertyChanged("QuantityReturned")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The database column is QuantityXferIn while the property and its change notification use the
    ''' name QuantityTransferredIn; QuantityTransferredOut below is mapped the same way to
    ''' QuantityXferOut.
    ''' </summary>
    <Column(Name:="QuantityXferIn", Storage:="_QuantityXferIn", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property QuantityTransferredIn() As Double
        Get
            Return Me._QuantityXferIn
        End Get
        Set(ByVal value As Double)
            If (Me._QuantityXferIn = value) = False Then
                Me.SendPropertyChanging()
                Me._QuantityXferIn = value
                Me.SendPropertyChanged("QuantityTransferredIn")
            End If
        End Set
    End Property

    <Column(Name:="QuantityXferOut", Storage:="_QuantityXferOut", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property QuantityTransferredOut() As Double
        Get
            Return Me._QuantityXferOut
        End Get
        Set(ByVal value As Double)
            If (Me._QuantityXferOut = value) = False Then
                Me.SendPropertyChanging()
                Me._QuantityXferOut = value
                Me.SendPropertyChanged("QuantityTransferredOut")
            End If
        End Set
    End Property

    <Column(Storage:="_QuantityAdjusted", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property QuantityAdjusted() As Double
        Get
            Return Me._QuantityAdjusted
        End Get
        Set(ByVal value As Double)
            If (Me._QuantityAdjusted = value) = False Then
                Me.SendPropertyChanging()
                Me._QuantityAdjusted = value
                Me.SendPropertyChanged("QuantityAdjusted")
            End If
        End Set
    End Property

    <Column(Storage:="_QuantityToOffline", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property QuantityToOffline() As Double
        Get
            Return Me._QuantityToOffline
        End Get
        Set(ByVal value As Double)
            If (Me._QuantityToOffline = value) = False Then
                Me.SendPropertyChanging()
                Me._QuantityToOffline = value
                Me.SendPropertyChanged("QuantityToOffline")
            End If
        End Set
    End Property

    <Column(Storage:="_QuantityFromOffline", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property QuantityFromOffline() As Double
        Get
            Return Me._QuantityFromOffline
        End Get
        Set(ByVal value As Double)
            If (Me._QuantityFromOffline = value) = False Then
                Me.SendPropertyChanging()
                Me._QuantityFromOffline = value
                Me.SendPropertyChanged("QuantityFromOffline")
            End If
        End Set
    End Property

    <Column(Storage:="_QuantityRefreshed", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property QuantityRefreshed() As Double
        Get
            Return Me._QuantityRefreshed
        End Get
        Set(ByVal value As Double)
            If (Me._QuantityRefreshed = value) = False Then
                Me.SendPropertyChanging()
                Me._QuantityRefreshed = value
                Me.SendPropertyChanged("QuantityRefreshed")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Private and read-only; the rowversion is generated by the database and used as the version
    ''' column for update conflict checks.
    ''' </summary>
    <Column(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, DbType:="rowversion", CanBeNull:=True, IsDbGenerated:=True, IsVersion:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private ReadOnly Property DBTimeStamp() As System.Data.Linq.Binary
        Get
            Return Me._DBTimeStamp
        End Get
    End Property

    ''' <summary>
    ''' Joins PhysicalInventoryId to the parent's Id, and the setter keeps both sides consistent:
    ''' the entry leaves the old parent's Entries, joins the new one's and takes its Id.
    ''' </summary>
    <Association(Name:="PhysicalInventory_PhysicalInventoryEntry", Storage:="_PhysicalInventory", ThisKey:="PhysicalInventoryId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property PhysicalInventory() As PhysicalInventory
        Get
            Return Me._PhysicalInventory.Entity
        End Get
        Set(ByVal value As PhysicalInventory)
            Dim previousValue As PhysicalInventory = Me._PhysicalInventory.Entity
            ' Also runs when the value equals the current one but nothing has been loaded or
            ' assigned yet, so a first assignment of Nothing still sets the key to 0 and raises
            ' the events.
            If (Object.Equals(previousValue, value) = False) OrElse (Me._PhysicalInventory.HasLoadedOrAssignedValue = False) Then
                Me.SendPropertyChanging()
                If previousValue IsNot Nothing Then
                    ' The link to the old parent is cleared before the removal, so the entry no
                    ' longer points at that parent while it is taken out of its Entries.
                    Me._PhysicalInventory.Entity = Nothing
                    previousValue.Entries.Remove(Me)
                End If
                Me._PhysicalInventory.Entity = value
                If value IsNot Nothing Then
                    value.Entries.Add(Me)
                    ' Copies the parent's Id as it is at assignment time; a parent whose Id is
                    ' still 0 gives a key of 0 here.
                    Me._PhysicalInventoryId = value.Id
                Else
                    Me._PhysicalInventoryId = 0
                End If
                Me.SendPropertyChanged("PhysicalInventory")
            End If
        End Set
    End Property

    <Association(Name:="ReasonCode_PhysicalInventoryEntry", Storage:="_ReasonCode", ThisKey:="ReasonCodeId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property ReasonCode() As ReasonCode
        Get
            Return Me._ReasonCode.Entity
        End Get
        Set(ByVal value As ReasonCode)
            ' Unlike PhysicalInventory, this setter changes only the EntityRef; it does not touch
            ' ReasonCodeId or any collection on the ReasonCode side.
            If Object.Equals(Me._ReasonCode.Entity, value) = False Then
                Me.SendPropertyChanging()
                Me._ReasonCode.Entity = value
                Me.SendPropertyChanged("ReasonCode")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Keyed by the private ItemId; like ReasonCode, the setter replaces only the referenced entity
    ''' and raises the two events around it.
    ''' </summary>
    <Association(Name:="Item_PhysicalInventoryEntry", Storage:="_Item", ThisKey:="ItemId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property Item() As Item
        Get
            Return Me._Item.Entity
        End Get
        Set(ByVal value As Item)
            If Object.Equals(Me._Item.Entity, value) = False Then
                Me.SendPropertyChanging()
                Me._Item.Entity = value
                Me.SendPropertyChanged("Item")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Overridable so a subclass can add behaviour; the base raises the event with the shared
    ''' empty-name arguments.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    ''' <summary>
    ''' A new PropertyChangedEventArgs carries the property name each time, e.g.
    ''' "QuantityTransferredIn" and not the column name QuantityXferIn.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

End Class
