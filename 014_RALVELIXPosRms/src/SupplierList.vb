' Maps one row of the dbo.SupplierList table for LINQ to SQL. Each row holds a cost, tax rate,
' minimum order, master-pack quantity and reorder number that link one Item to one Supplier. Every
' mapped setter compares the new value with the stored one. Only on a change does it raise
' PropertyChanging before the write and PropertyChanged after it, which lets the LINQ to SQL
' change tracker snapshot original values. The Supplier and Item setters keep both ends of each
' link in step by editing the other side's collection and copying its Id into the foreign-key
' field. Private explicit members expose the same data through ISupplierListEntry and IEntity.
Imports RALVELIX.Common.Extensions

''' <summary>
''' Represents a single price entry for a single item from a single supplier
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.SupplierList")> _
Public Class SupplierList
    Implements Entities.ISupplierListEntry, Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Stored in a Float column, which is eight bytes like Double, so values round-trip without
    ''' narrowing.
    ''' </summary>
    Private _MinimumOrder As Double

    Private _ID As Integer

    ''' <summary>
    ''' Foreign-key fields are written directly by the Item and Supplier setters rather than through
    ''' ItemId or SupplierId, so each link change raises one pair of notifications, not two.
    ''' </summary>
    Private _ItemID As Integer

    Private _SupplierID As Integer

    Private _Cost As Decimal

    Private _ReorderNumber As String

    Private _MasterPackQuantity As Integer

    ''' <summary>
    ''' Row version filled by the database. Every other column is marked UpdateCheck.Never, so this
    ''' IsVersion column is the only value LINQ to SQL compares when detecting a concurrent edit.
    ''' </summary>
    Private _DBTimeStamp As Global.System.Data.Linq.Binary

    Private _TaxRate As Double

    ''' <summary>
    ''' Both EntityRef fields start as the default structure, an empty reference with nothing loaded
    ''' or assigned, which the association setters test through HasLoadedOrAssignedValue.
    ''' </summary>
    Private _Supplier As Global.System.Data.Linq.EntityRef(Of Supplier)

    Private _Item As Global.System.Data.Linq.EntityRef(Of Item)

    ''' <summary>
    ''' One shared instance with an empty property name serves every PropertyChanging raise,
    ''' avoiding an allocation per write; listeners cannot learn from it which property is about to
    ''' change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' The argument 25 matches the NVarChar(25) width of the ReorderNumber column. A Nothing
    ''' instance is skipped, and writing back through the property raises the usual notifications
    ''' only if the result differs from the stored string.
    ''' </summary>
    Protected Friend Shared Sub PrepareInstanceForUpdate(instance As SupplierList)
        If (instance IsNot Nothing) Then
            With instance
                .ReorderNumber = .ReorderNumber.Truncate(25)
            End With
        End If
    End Sub

    ''' <summary>
    ''' The key is an identity value set by the database and synced back on insert, so a freshly
    ''' constructed entry reports True, and after a save assigns it, say, 17, it reports False.
    ''' </summary>
    Private ReadOnly Property IsNew As Boolean Implements Entities.IEntity.IsNew
        Get
            Return Id = 0
        End Get
    End Property

    ''' <summary>
    ''' Explicit interface members forward to the public properties so the equality guard,
    ''' notifications and association bookkeeping still run when callers work through
    ''' ISupplierListEntry.
    ''' </summary>
    Private Property ISupplierListEntry_Cost As Decimal Implements Entities.ISupplierListEntry.Cost
        Get
            Return Cost
        End Get
        Set(value As Decimal)
            Cost = value
        End Set
    End Property

    Private ReadOnly Property IEntity_Id As Integer Implements Entities.IEntity.Id
        Get
            Return Id
        End Get
    End Property

    Private Property ISupplierListEntry_Item As Entities.IItem Implements Entities.ISupplierListEntry.Item
        Get
            Return Item
        End Get
        Set(value As Entities.IItem)
            ' TryCast turns any IItem that is not an Item into Nothing, so such a value clears the
            ' link, and with DeleteOnNull on the association the entry is then deleted on submit.
            Item = TryCast(value, Item)
        End Set
    End Property

    Private Property ISupplierListEntry_MasterPackQuantity As Integer Implements Entities.ISupplierListEntry.MasterPackQuantity
        Get
            Return MasterPackQuantity
        End Get
        Set(value As Integer)
            MasterPackQuantity = value
        End Set
    End Property

    Private Property ISupplierListEntry_MinimumOrder As Double Implements Entities.ISupplierListEntry.MinimumOrder
        Get
            Return MinimumOrder
        End Get
        Set(value As Double)
            MinimumOrder = value
        End Set
    End Property

    Private Property ISupplierListEntry_ReorderNumber As String Implements Entities.ISupplierListEntry.ReorderNumber
        Get
            Return ReorderNumber
        End Get
        Set(value As String)
            ReorderNumber = value
        End Set
    End Property

    Private Property ISupplierListEntry_Supplier As Entities.ISupplier Implements Entities.ISupplierListEntry.Supplier
        Get
            Return Supplier
        End Get
        Set(value As Entities.ISupplier)
            ' Same cast rule as Item: a non-Supplier ISupplier yields Nothing and detaches the
            ' entry from its current supplier.
            Supplier = TryCast(value, Supplier)
        End Set
    End Property

    Private Property ISupplierListEntry_TaxRate As Double Implements Entities.ISupplierListEntry.TaxRate
        Get
            Return TaxRate
        End Get
        Set(value As Double)
            TaxRate = value
        End Set
    End Property

    ''' <summary>
    ''' Starting the key at 0 is what makes IsNew true until the first insert.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._ID = 0
        Me._Supplier = CType(Nothing, Global.System.Data.Linq.EntityRef(Of Supplier))
        Me._Item = CType(Nothing, Global.System.Data.Linq.EntityRef(Of Item))
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MinimumOrder", DbType:="Float NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property MinimumOrder() As Double
        Get
            Return Me._MinimumOrder
        End Get
        Set(value As Double)
            ' Double "=" is false for NaN against NaN, so assigning NaN over NaN still raises both
            ' events; any other equal value is a no-op.
            If ((Me._MinimumOrder = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._MinimumOrder = value
                Me.SendPropertyChanged("MinimumOrder")
            End If
        End Set
    End Property

    ''' <summary>
    ''' AutoSync.OnInsert makes LINQ to SQL read the generated identity back into _ID after insert.
    ''' With no setter, code cannot change the key.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="ID", Storage:="_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public ReadOnly Property Id() As Integer
        Get
            Return Me._ID
        End Get
    End Property

    ''' <summary>
    ''' Private so the foreign key moves only with the Item association; this property is the
    ''' ThisKey that the association matches to Item.Id.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="ItemID", Storage:="_ItemID", DbType:="Int NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Private Property ItemId() As Integer
        Get
            Return Me._ItemID
        End Get
        Set(value As Integer)
            If ((Me._ItemID = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._ItemID = value
                Me.SendPropertyChanged("ItemId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Counterpart of ItemId for the Supplier association; "SupplierId" is the name PropertyChanged
    ''' listeners receive.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="SupplierID", Storage:="_SupplierID", DbType:="Int NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Private Property SupplierId() As Integer
        Get
            Return Me._SupplierID
        End Get
        Set(value As Integer)
            If ((Me._SupplierID = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._SupplierID = value
                Me.SendPropertyChanged("SupplierId")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Cost", DbType:="Money NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property Cost() As Decimal
        Get
            Return Me._Cost
        End Get
        Set(value As Decimal)
            If ((Me._Cost = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._Cost = value
                Me.SendPropertyChanged("Cost")
            End If
        End Set
    End Property

    ''' <summary>
    ''' String.Equals is ordinal and treats Nothing and an empty string as different, so switching
    ''' between them raises notifications; CanBeNull False declares the column non-nullable.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReorderNumber", DbType:="NVarChar(25) NOT NULL", CanBeNull:=False, UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property ReorderNumber() As String
        Get
            Return Me._ReorderNumber
        End Get
        Set(value As String)
            If (String.Equals(Me._ReorderNumber, value) = False) Then
                Me.SendPropertyChanging()
                Me._ReorderNumber = value
                Me.SendPropertyChanged("ReorderNumber")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MasterPackQuantity", DbType:="Int NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property MasterPackQuantity() As Integer
        Get
            Return Me._MasterPackQuantity
        End Get
        Set(value As Integer)
            If ((Me._MasterPackQuantity = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._MasterPackQuantity = value
                Me.SendPropertyChanged("MasterPackQuantity")
            End If
        End Set
    End Property

    ''' <summary>
    ''' AutoSync.Always refreshes this value after every insert and update, so the entity carries
    ''' the current row version into the next concurrency check.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DBTimeStamp", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.Always, DbType:="rowversion", CanBeNull:=True, IsDbGenerated:=True, IsVersion:=True, UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Private Property DBTimeStamp() As Global.System.Data.Linq.Binary
        Get
            Return Me._DBTimeStamp
        End Get
        Set(value As Global.System.Data.Linq.Binary)
            If (Global.System.Object.Equals(Me._DBTimeStamp, value) = False) Then
                Me.SendPropertyChanging()
                Me._DBTimeStamp = value
                Me.SendPropertyChanged("DBTimeStamp")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TaxRate", DbType:="Float NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property TaxRate() As Double
        Get
            Return Me._TaxRate
        End Get
        Set(value As Double)
            If ((Me._TaxRate = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._TaxRate = value
                Me.SendPropertyChanged("TaxRate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Supplier_SupplierList", Storage:="_Supplier", ThisKey:="SupplierId", OtherKey:="Id", IsForeignKey:=True, DeleteOnNull:=True)> _
    Public Property Supplier() As Supplier
        Get
            Return Me._Supplier.Entity
        End Get
        Set(value As Supplier)
            Dim previousValue As Supplier = Me._Supplier.Entity
            ' The HasLoadedOrAssignedValue test lets the first assignment through even when it
            ' equals the current Nothing, so the reference becomes marked as assigned and
            ' _SupplierID is written.
            If (Global.System.Object.Equals(previousValue, value) = False) OrElse (Me._Supplier.HasLoadedOrAssignedValue = False) Then
                Me.SendPropertyChanging()
                If (previousValue IsNot Nothing) Then
                    ' The reference is cleared before Remove, so any call back into this setter
                    ' from the collection sees an empty, assigned reference and, for a Nothing
                    ' value, makes no further change.
                    Me._Supplier.Entity = Nothing
                    previousValue.ItemsSupplied.Remove(Me)
                End If
                Me._Supplier.Entity = value
                If (value IsNot Nothing) Then
                    ' Adding to the new supplier's collection keeps Supplier.ItemsSupplied in step
                    ' with this side of the link.
                    value.ItemsSupplied.Add(Me)
                    Me._SupplierID = value.Id
                Else
                    ' With no supplier the key falls to 0; DeleteOnNull on the association means
                    ' the tracker deletes this row on submit rather than saving that 0.
                    Me._SupplierID = 0
                End If
                Me.SendPropertyChanged("Supplier")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Item_SupplierList", Storage:="_Item", ThisKey:="ItemId", OtherKey:="Id", IsForeignKey:=True, DeleteOnNull:=True)> _
    Public Property Item() As Item
        Get
            Return Me._Item.Entity
        End Get
        Set(value As Item)
            Dim previousValue As Item = Me._Item.Entity
            ' Mirrors the Supplier setter step for step, but maintains Item.Suppliers and _ItemID.
            If (Global.System.Object.Equals(previousValue, value) = False) OrElse (Me._Item.HasLoadedOrAssignedValue = False) Then
                Me.SendPropertyChanging()
                If (previousValue IsNot Nothing) Then
                    Me._Item.Entity = Nothing
                    previousValue.Suppliers.Remove(Me)
                End If
                Me._Item.Entity = value
                If (value IsNot Nothing) Then
                    value.Suppliers.Add(Me)
                    Me._ItemID = value.Id
                Else
                    Me._ItemID = 0
                End If
                Me.SendPropertyChanged("Item")
            End If
        End Set
    End Property

    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' The check reads the hidden backing field VB generates for the event, so nothing is
        ' raised when no handler is attached.
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        ' A new PropertyChangedEventArgs is built only when a handler exists, carrying the name
        ' each setter passes.
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
