' Maps one row of dbo.PhysicalInventory for LINQ to SQL and exposes it through IPhysicalInventory
' and IEntity. Scalar columns follow the same pattern as OrderHistory: LINQ to SQL fills private
' storage fields directly, and setters raise PropertyChanging and PropertyChanged only on a real
' change. The inventory owns a one-to-many set of PhysicalInventoryEntry rows, and attach and
' detach callbacks keep each entry's back reference pointing at this inventory. The open, close
' and refresh times are generated by the database and have no setters.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports RALVELIX.Common
Imports RALVELIX.Pos.Entities

<Table(Name:="dbo.PhysicalInventory")> _
Public Class PhysicalInventory
  Implements IPhysicalInventory, INotifyPropertyChanging, INotifyPropertyChanged

#Region "Type-Specific Members"
  ''' <summary>
  ''' Cached interface view over Entries, built on first use so the same wrapper is returned each
  ''' time.
  ''' </summary>
  Private __Entries As ICollection(Of IPhysicalInventoryEntry)
  ''' <summary>
  ''' Cuts Code and Description to 17 and 100 characters, matching their NVarChar columns; a Nothing
  ''' instance is ignored.
  ''' </summary>
  Protected Friend Shared Sub PrepareInstanceForUpdate(ByVal instance As PhysicalInventory, ByVal currentDateTime As DateTime)
    If (instance Is Nothing) Then Return
    With instance
      .Code = .Code.Truncate(17)
      .Description = .Description.Truncate(100)
    End With
  End Sub
#End Region

  Private _Id As Integer = 0
  Private _StoreId As Integer
  Private _OpenTime As Nullable(Of Date) = Nothing
  Private _CloseTime As Nullable(Of Date) = Nothing
  Private _Status As PhysicalInventoryStatus
  Private _LastRefresh As Nullable(Of Date) = Nothing
  Private _Description As String
  Private _Code As String
  Private _DBTimeStamp As Binary = Nothing
  ''' <summary>
  ''' Built with the attach and detach callbacks, so adding an entry to the set sets its
  ''' PhysicalInventory to this row, and removing one clears it.
  ''' </summary>
  Private _Entries As EntitySet(Of PhysicalInventoryEntry) = New EntitySet(Of PhysicalInventoryEntry)(AddressOf Me.attach_Entries, AddressOf Me.detach_Entries)

  Private ReadOnly Property IPhysicalInventory_CloseTime() As Date? _
  Implements IPhysicalInventory.CloseTime
    Get
      Return Me.CloseTime
    End Get
  End Property

  Private Property IPhysicalInventory_Code() As String _
  Implements IPhysicalInventory.Code
    Get
      Return Me.Code
    End Get
    Set(ByVal value As String)
      ' Truncation here means values set through the interface already fit the NVarChar(17) column
      ' before PrepareInstanceForUpdate runs.
      Me.Code = value.Truncate(17)
    End Set
  End Property

  Private Property IPhysicalInventory_Description() As String _
  Implements IPhysicalInventory.Description
    Get
      Return Me.Description
    End Get
    Set(ByVal value As String)
      Me.Description = value.Truncate(100)
    End Set
  End Property

  Private ReadOnly Property IPhysicalInventory_Entries() As System.Collections.Generic.ICollection(Of IPhysicalInventoryEntry) Implements IPhysicalInventory.Entries
    Get
      If (Me.__Entries Is Nothing) Then
        Me.__Entries = New Data.ListCastWrapper(Of PhysicalInventoryEntry, IPhysicalInventoryEntry)(Me.Entries)
      End If
      Return Me.__Entries
    End Get
  End Property

  Private ReadOnly Property IPhysicalInventory_LastRefresh() As Date? Implements IPhysicalInventory.LastRefresh
    Get
      Return Me.LastRefresh
    End Get
  End Property

  Private ReadOnly Property IPhysicalInventory_OpenTime() As Date? Implements IPhysicalInventory.OpenTime
    Get
      Return Me.OpenTime
    End Get
  End Property

  Private Property IPhysicalInventory_Status() As PhysicalInventoryStatus Implements IPhysicalInventory.Status
    Get
      Return Me.Status
    End Get
    Set(ByVal value As PhysicalInventoryStatus)
      Me.Status = value
    End Set
  End Property

  Private Property IPhysicalInventory_StoreId() As Integer Implements IPhysicalInventory.StoreId
    Get
      Return Me.StoreId
    End Get
    Set(ByVal value As Integer)
      Me.StoreId = value
    End Set
  End Property

#Region "IEntity implementation"
  Private ReadOnly Property IEntity_Id() As Integer Implements IEntity.Id
    Get
      Return Me.Id
    End Get
  End Property

  Private ReadOnly Property IEntity_IsNew() As Boolean Implements IEntity.IsNew
    Get
      ' Id 0 marks an unsaved inventory; the identity column replaces it on insert through
      ' AutoSync.OnInsert.
      Return (0 = Me.Id)
    End Get
  End Property
#End Region

  Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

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
      If ((Me._StoreId = value) = False) Then
        Me.SendPropertyChanging()
        Me._StoreId = value
        Me.SendPropertyChanged("StoreId")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Database-generated and without a setter, so OpenTime stays Nothing on a new instance until
  ''' LINQ to SQL reads the row back.
  ''' </summary>
  <Column(Storage:="_OpenTime", DbType:="DateTime", IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
  Public ReadOnly Property OpenTime() As Nullable(Of Date)
    Get
      Return Me._OpenTime
    End Get
  End Property

  <Column(Storage:="_CloseTime", DbType:="DateTime", IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
  Public ReadOnly Property CloseTime() As Nullable(Of Date)
    Get
      Return Me._CloseTime
    End Get
  End Property

  <Column(Storage:="_Status", DbType:="Int NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
  Public Property Status() As PhysicalInventoryStatus
    Get
      Return Me._Status
    End Get
    Set(ByVal value As PhysicalInventoryStatus)
      ' Object.Equals boxes both enum values and compares them, so events fire only when the
      ' status changes.
      If (Object.Equals(Me._Status, value) = False) Then
        Me.SendPropertyChanging()
        Me._Status = value
        Me.SendPropertyChanged("Status")
      End If
    End Set
  End Property

  <Column(Storage:="_LastRefresh", DbType:="DateTime", IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
  Public ReadOnly Property LastRefresh() As Nullable(Of Date)
    Get
      Return Me._LastRefresh
    End Get
  End Property

  <Column(Storage:="_Description", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
  Public Property Description() As String
    Get
      Return Me._Description
    End Get
    Set(ByVal value As String)
      If (String.Equals(Me._Description, value) = False) Then
        Me.SendPropertyChanging()
        Me._Description = value
        Me.SendPropertyChanged("Description")
      End If
    End Set
  End Property

  <Column(Storage:="_Code", DbType:="NVarChar(17) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
  Public Property Code() As String
    Get
      Return Me._Code
    End Get
    Set(ByVal value As String)
      If (String.Equals(Me._Code, value) = False) Then
        Me.SendPropertyChanging()
        Me._Code = value
        Me.SendPropertyChanged("Code")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Row version for optimistic concurrency, refreshed after every insert and update; all other
  ''' columns skip the update check.
  ''' </summary>
  <Column(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, DbType:="rowversion", CanBeNull:=True, IsDbGenerated:=True, IsVersion:=True, UpdateCheck:=UpdateCheck.Never)> _
  Private ReadOnly Property DBTimeStamp() As Binary
    Get
      Return Me._DBTimeStamp
    End Get
  End Property

  ''' <summary>
  ''' Parent side of the association: entries are matched by their PhysicalInventoryId against this
  ''' Id, and no key is stored on this row.
  ''' </summary>
  <Association(Name:="PhysicalInventory_PhysicalInventoryEntry", Storage:="_Entries", ThisKey:="Id", OtherKey:="PhysicalInventoryId")> _
  Public Property Entries() As EntitySet(Of PhysicalInventoryEntry)
    Get
      Return Me._Entries
    End Get
    Set(ByVal value As EntitySet(Of PhysicalInventoryEntry))
      ' Assign replaces the contents of the existing set instead of the set itself, so the attach
      ' and detach callbacks stay in force for the new entries.
      Me._Entries.Assign(value)
    End Set
  End Property

  Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

  Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

  Protected Overridable Sub SendPropertyChanging()
    RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
  End Sub

  Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
    RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
  End Sub

  Private Sub attach_Entries(ByVal entity As PhysicalInventoryEntry)
    ' Raising PropertyChanging first lets the tracking context record this inventory as modified
    ' before the entry's back reference is set.
    Me.SendPropertyChanging()
    entity.PhysicalInventory = Me
  End Sub

  Private Sub detach_Entries(ByVal entity As PhysicalInventoryEntry)
    ' Clearing the back reference when an entry leaves the set keeps the entry from still pointing
    ' at this inventory.
    Me.SendPropertyChanging()
    entity.PhysicalInventory = Nothing
  End Sub

End Class
