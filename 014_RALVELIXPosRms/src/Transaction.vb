' Maps one row of the dbo.[Transaction] table for LINQ to SQL and exposes it through the
' ITransaction and IEntity interfaces. Column properties hold the row values. Association
' properties link the row to its Customer, Cashier and ShipTo and to its TransactionEntry rows.
' Every setter that changes a value raises PropertyChanging before writing and PropertyChanged
' after, so the DataContext can record the old state. The explicit interface members only forward
' to the class's own properties. PrepareInstanceForUpdate is meant to run before a save, so the
' nullable key fields and the string widths fit the NOT NULL columns.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping
Imports RALVELIX.Pos.Entities
Imports RALVELIX.Data
Imports RALVELIX.Common

<Table(Name:="dbo.[Transaction]")> _
Public Class Transaction
    Implements ITransaction, INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Cache for the interface view of the entries. It is built on the first read of
    ''' ITransaction.Entries and returned on every later read.
    ''' </summary>
    Private __Entries As ICollection(Of ITransactionEntry)

    Private _ShipToId As Nullable(Of Integer)
    Private _StoreId As Integer
    Private _TransactionNumber As Integer
    Private _BatchNumber As Integer
    ''' <summary>
    ''' Nothing here is the DateTime default value. The database supplies the real time on insert.
    ''' </summary>
    Private _Time As DateTime = Nothing
    Private _CustomerId As Nullable(Of Integer)
    Private _CashierId As Nullable(Of Integer)
    Private _Total As Decimal
    Private _SalesTax As Decimal
    Private _Comment As String
    Private _ReferenceNumber As String
    ''' <summary>
    ''' Row version written by the database. It stays Nothing until the row has been inserted or
    ''' loaded.
    ''' </summary>
    Private _DBTimeStamp As System.Data.Linq.Binary = Nothing
    Private _Status As Integer
    Private _ExchangeId As Integer
    Private _ChannelType As Integer
    Private _RecallId As Integer
    Private _RecallType As RALVELIX.Pos.Entities.RecallType
    ''' <summary>
    ''' The EntitySet calls attach_Entries when an entry is added and detach_Entries when one is
    ''' removed, so each entry's back reference follows the collection.
    ''' </summary>
    Private _Entries As New System.Data.Linq.EntitySet(Of TransactionEntry)(AddressOf Me.attach_Entries, AddressOf Me.detach_Entries)
    Private _Customer As New System.Data.Linq.EntityRef(Of Customer)
    Private _Cashier As New System.Data.Linq.EntityRef(Of Cashier)
    Private _ShipTo As New System.Data.Linq.EntityRef(Of ShipTo)

    ''' <summary>
    ''' Makes the instance fit the NOT NULL column rules before a save. A missing foreign key id
    ''' becomes 0, and the two strings are cut to their column widths, 255 and 50. For example,
    ''' CashierId = Nothing is saved as CashierID 0. Values are assigned through the properties, so
    ''' a change notification is raised only when a value actually changes. A Nothing instance is
    ''' ignored.
    ''' </summary>
    Protected Friend Shared Sub PrepareInstanceForUpdate(instance As Transaction)
        If instance Is Nothing Then
            Return
        End If
        With instance
            If Not .CashierId.HasValue Then .CashierId = 0
            .Comment = .Comment.Truncate(255)
            If Not .CustomerId.HasValue Then .CustomerId = 0
            .ReferenceNumber = .ReferenceNumber.Truncate(50)
            If Not .ShipToId.HasValue Then .ShipToId = 0
        End With
    End Sub

    Private Property ITransaction_BatchNumber() As Integer Implements RALVELIX.Pos.Entities.ITransaction.BatchNumber
        Get
            Return Me.BatchNumber
        End Get
        Set(ByVal value As Integer)
            Me.BatchNumber = value
        End Set
    End Property

    ''' <summary>
    ''' The interface getter returns the mapped Cashier as its ICashier view.
    ''' </summary>
    Private Property ITransaction_Cashier() As Entities.ICashier Implements RALVELIX.Pos.Entities.ITransaction.Cashier
        Get
            Return Me.Cashier
        End Get
        Set(ByVal value As Entities.ICashier)
            ' TryCast gives Nothing for any ICashier that is not an Rms.Cashier. Such a value
            ' therefore clears the association instead of raising a cast error.
            Me.Cashier = TryCast(value, Rms.Cashier)
        End Set
    End Property

    Private Property ITransaction_ChannelType() As Integer Implements RALVELIX.Pos.Entities.ITransaction.ChannelType
        Get
            Return Me.ChannelType
        End Get
        Set(ByVal value As Integer)
            Me.ChannelType = value
        End Set
    End Property

    Private Property ITransaction_Comment() As String Implements RALVELIX.Pos.Entities.ITransaction.Comment
        Get
            Return Me.Comment
        End Get
        Set(ByVal value As String)
            Me.Comment = value
        End Set
    End Property

    Private Property ITransaction_Customer() As Entities.ICustomer Implements RALVELIX.Pos.Entities.ITransaction.Customer
        Get
            Return Me.Customer
        End Get
        Set(ByVal value As Entities.ICustomer)
            ' Any ICustomer that is not an Rms.Customer becomes Nothing, which detaches the
            ' current customer.
            Me.Customer = TryCast(value, Rms.Customer)
        End Set
    End Property

    ''' <summary>
    ''' Exposes the typed EntitySet as ICollection(Of ITransactionEntry) through a ListCastWrapper
    ''' over _Entries.
    ''' </summary>
    Private ReadOnly Property ITransaction_Entries() As System.Collections.Generic.ICollection(Of Entities.ITransactionEntry) Implements RALVELIX.Pos.Entities.ITransaction.Entries
        Get
            ' The wrapper is made once per instance and then reused. Callers therefore receive the
            ' same collection object on every read.
            If __Entries Is Nothing Then
                __Entries = New ListCastWrapper(Of TransactionEntry, ITransactionEntry)(Me._Entries)
            End If

            Return __Entries
        End Get
    End Property

    Private Property ITransaction_ExchangeId() As Integer Implements RALVELIX.Pos.Entities.ITransaction.ExchangeId
        Get
            Return Me.ExchangeId
        End Get
        Set(ByVal value As Integer)
            Me.ExchangeId = value
        End Set
    End Property

    Private Property ITransaction_RecallId() As Integer Implements RALVELIX.Pos.Entities.ITransaction.RecallId
        Get
            Return Me.RecallId
        End Get
        Set(ByVal value As Integer)
            Me.RecallId = value
        End Set
    End Property

    Private Property ITransaction_RecallType() As Entities.RecallType Implements RALVELIX.Pos.Entities.ITransaction.RecallType
        Get
            Return Me.RecallType
        End Get
        Set(ByVal value As Entities.RecallType)
            Me.RecallType = value
        End Set
    End Property

    Private Property ITransaction_ReferenceNumber() As String Implements RALVELIX.Pos.Entities.ITransaction.ReferenceNumber
        Get
            Return Me.ReferenceNumber
        End Get
        Set(ByVal value As String)
            Me.ReferenceNumber = value
        End Set
    End Property

    Private Property ITransaction_SalesTax() As Decimal Implements RALVELIX.Pos.Entities.ITransaction.SalesTax
        Get
            Return Me.SalesTax
        End Get
        Set(ByVal value As Decimal)
            Me.SalesTax = value
        End Set
    End Property

    Private Property ITransaction_ShipTo() As Entities.IShipTo Implements RALVELIX.Pos.Entities.ITransaction.ShipTo
        Get
            Return Me.ShipTo
        End Get
        Set(ByVal value As Entities.IShipTo)
            ' Any IShipTo that is not an Rms.ShipTo becomes Nothing.
            Me.ShipTo = TryCast(value, Rms.ShipTo)
        End Set
    End Property

    Private Property ITransaction_Status() As Integer Implements RALVELIX.Pos.Entities.ITransaction.Status
        Get
            Return Me.Status
        End Get
        Set(ByVal value As Integer)
            Me.Status = value
        End Set
    End Property

    ''' <summary>
    ''' Read-only through the interface, because StoreId is part of the key that links entries to
    ''' this transaction.
    ''' </summary>
    Private ReadOnly Property ITransaction_StoreId() As Integer Implements RALVELIX.Pos.Entities.ITransaction.StoreId
        Get
            Return Me.StoreId
        End Get
    End Property

    ''' <summary>
    ''' Read-only, because the value is generated by the database on insert.
    ''' </summary>
    Private ReadOnly Property ITransaction_Time() As Date Implements RALVELIX.Pos.Entities.ITransaction.Time
        Get
            Return Me.Time
        End Get
    End Property

    Private Property ITransaction_Total() As Decimal Implements RALVELIX.Pos.Entities.ITransaction.Total
        Get
            Return Me.Total
        End Get
        Set(ByVal value As Decimal)
            Me.Total = value
        End Set
    End Property

    ''' <summary>
    ''' Read-only, because the number is the database identity.
    ''' </summary>
    Private ReadOnly Property ITransaction_TransactionNumber() As Integer Implements RALVELIX.Pos.Entities.ITransaction.TransactionNumber
        Get
            Return Me.TransactionNumber
        End Get
    End Property

    ''' <summary>
    ''' The entity id is the identity column. Two transactions from different stores can therefore
    ''' share an Id, since entries are matched on TransactionNumber and StoreId together.
    ''' </summary>
    Private ReadOnly Property IEntity_Id() As Integer Implements Entities.IEntity.Id
        Get
            Return Me.TransactionNumber
        End Get
    End Property

    ''' <summary>
    ''' A transaction counts as new while its identity is still 0. LINQ to SQL writes the generated
    ''' number back after insert, because of AutoSync.OnInsert, and the value is no longer 0 from
    ''' then on.
    ''' </summary>
    Private ReadOnly Property IEntity_IsNew() As Boolean Implements Entities.IEntity.IsNew
        Get
            Return Me.TransactionNumber = 0
        End Get
    End Property

    ''' <summary>
    ''' One shared args object with an empty property name is used for every PropertyChanging event,
    ''' so no new object is allocated per change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

#Region "Constructors"
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

    ''' <summary>
    ''' Private and nullable, although the column is NOT NULL. A null value must be replaced, as
    ''' PrepareInstanceForUpdate does, before the row is saved.
    ''' </summary>
    <Column(Storage:="_ShipToId", Name:="ShipToID", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
     Private Property ShipToId() As Nullable(Of Integer)
        Get
            Return Me._ShipToId
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nullable.Equals treats two Nothing values as equal, so setting Nothing again raises
            ' no events.
            If (Me._ShipToId.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._ShipToId = value
                Me.SendPropertyChanged("ShipToId")
            End If
        End Set
    End Property

    <Column(Storage:="_StoreId", Name:="StoreID", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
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
    ''' Primary key filled in by the database. Code normally leaves it at 0 for a new row.
    ''' </summary>
    <Column(Storage:="_TransactionNumber", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
     Public Property TransactionNumber() As Integer
        Get
            Return Me._TransactionNumber
        End Get
        Set(ByVal value As Integer)
            If ((Me._TransactionNumber = value) = False) Then
                Me.SendPropertyChanging()
                Me._TransactionNumber = value
                Me.SendPropertyChanged("TransactionNumber")
            End If
        End Set
    End Property

    <Column(Storage:="_BatchNumber", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
     Public Property BatchNumber() As Integer
        Get
            Return Me._BatchNumber
        End Get
        Set(ByVal value As Integer)
            If ((Me._BatchNumber = value) = False) Then
                Me.SendPropertyChanging()
                Me._BatchNumber = value
                Me.SendPropertyChanged("BatchNumber")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Read-only with no setter. LINQ to SQL writes _Time directly through Storage after the
    ''' insert.
    ''' </summary>
    <Column(Storage:="_Time", AutoSync:=AutoSync.OnInsert, DbType:="DateTime NOT NULL", IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
     Public ReadOnly Property Time() As DateTime
        Get
            Return Me._Time
        End Get
    End Property

    ''' <summary>
    ''' Also written directly by the Customer setter through _CustomerId, which bypasses this
    ''' setter's events.
    ''' </summary>
    <Column(Storage:="_CustomerId", Name:="CustomerID", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
     Private Property CustomerId() As Nullable(Of Integer)
        Get
            Return Me._CustomerId
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._CustomerId.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._CustomerId = value
                Me.SendPropertyChanged("CustomerId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Also written directly by the Cashier setter through _CashierId.
    ''' </summary>
    <Column(Storage:="_CashierId", Name:="CashierID", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
     Private Property CashierId() As Nullable(Of Integer)
        Get
            Return Me._CashierId
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._CashierId.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._CashierId = value
                Me.SendPropertyChanged("CashierId")
            End If
        End Set
    End Property

    <Column(Storage:="_Total", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
     Public Property Total() As Decimal
        Get
            Return Me._Total
        End Get
        Set(ByVal value As Decimal)
            If ((Me._Total = value) = False) Then
                Me.SendPropertyChanging()
                Me._Total = value
                Me.SendPropertyChanged("Total")
            End If
        End Set
    End Property

    <Column(Storage:="_SalesTax", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
     Public Property SalesTax() As Decimal
        Get
            Return Me._SalesTax
        End Get
        Set(ByVal value As Decimal)
            If ((Me._SalesTax = value) = False) Then
                Me.SendPropertyChanging()
                Me._SalesTax = value
                Me.SendPropertyChanged("SalesTax")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column admits no null and is 255 characters wide. PrepareInstanceForUpdate trims the
    ''' value to that width.
    ''' </summary>
    <Column(Storage:="_Comment", DbType:="NVarChar(255) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
     Public Property Comment() As String
        Get
            Return Me._Comment
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals is used so that a Nothing current value can be compared
            ' without an exception.
            If (String.Equals(Me._Comment, value) = False) Then
                Me.SendPropertyChanging()
                Me._Comment = value
                Me.SendPropertyChanged("Comment")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column width is 50 characters. PrepareInstanceForUpdate trims the value to that width.
    ''' </summary>
    <Column(Storage:="_ReferenceNumber", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
     Public Property ReferenceNumber() As String
        Get
            Return Me._ReferenceNumber
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ReferenceNumber, value) = False) Then
                Me.SendPropertyChanging()
                Me._ReferenceNumber = value
                Me.SendPropertyChanged("ReferenceNumber")
            End If
        End Set
    End Property

    ''' <summary>
    ''' rowversion column marked IsVersion, so LINQ to SQL uses it for the optimistic concurrency
    ''' check on update and delete. With UpdateCheck.Never on every other column, this is the only
    ''' value compared. AutoSync.Always refreshes it after each insert and update.
    ''' </summary>
    <Column(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, DbType:="rowversion", CanBeNull:=True, IsDbGenerated:=True, IsVersion:=True, UpdateCheck:=UpdateCheck.Never)> _
     Private ReadOnly Property DBTimeStamp() As System.Data.Linq.Binary
        Get
            Return Me._DBTimeStamp
        End Get
    End Property

    <Column(Storage:="_Status", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
     Public Property Status() As Integer
        Get
            Return Me._Status
        End Get
        Set(ByVal value As Integer)
            If ((Me._Status = value) = False) Then
                Me.SendPropertyChanging()
                Me._Status = value
                Me.SendPropertyChanged("Status")
            End If
        End Set
    End Property

    <Column(Storage:="_ExchangeId", Name:="ExchangeID", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
     Public Property ExchangeId() As Integer
        Get
            Return Me._ExchangeId
        End Get
        Set(ByVal value As Integer)
            If ((Me._ExchangeId = value) = False) Then
                Me.SendPropertyChanging()
                Me._ExchangeId = value
                Me.SendPropertyChanged("ExchangeId")
            End If
        End Set
    End Property

    <Column(Storage:="_ChannelType", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
     Public Property ChannelType() As Integer
        Get
            Return Me._ChannelType
        End Get
        Set(ByVal value As Integer)
            If ((Me._ChannelType = value) = False) Then
                Me.SendPropertyChanging()
                Me._ChannelType = value
                Me.SendPropertyChanged("ChannelType")
            End If
        End Set
    End Property

    <Column(Storage:="_RecallId", Name:="RecallID", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
     Public Property RecallId() As Integer
        Get
            Return Me._RecallId
        End Get
        Set(ByVal value As Integer)
            If ((Me._RecallId = value) = False) Then
                Me.SendPropertyChanging()
                Me._RecallId = value
                Me.SendPropertyChanged("RecallId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The enum is stored as its Int value.
    ''' </summary>
    <Column(Storage:="_RecallType", DbType:="Int NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
     Public Property RecallType() As RALVELIX.Pos.Entities.RecallType
        Get
            Return Me._RecallType
        End Get
        Set(ByVal value As RALVELIX.Pos.Entities.RecallType)
            ' Object.Equals boxes both enum values and compares them by value.
            If (Object.Equals(Me._RecallType, value) = False) Then
                Me.SendPropertyChanging()
                Me._RecallType = value
                Me.SendPropertyChanged("RecallType")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Entries are joined on the pair TransactionNumber and StoreId, so both values must match for
    ''' an entry to belong here.
    ''' </summary>
    <Association(Name:="Transaction_TransactionEntry", Storage:="_Entries", ThisKey:="TransactionNumber,StoreId", OtherKey:="TransactionNumber,StoreId")> _
     Public Property Entries() As System.Data.Linq.EntitySet(Of TransactionEntry)
        Get
            Return Me._Entries
        End Get
        Set(ByVal value As System.Data.Linq.EntitySet(Of TransactionEntry))
            ' Assign replaces the contents of the existing EntitySet instead of swapping the
            ' object. The attach and detach handlers given at construction therefore stay in
            ' effect.
            Me._Entries.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Foreign key side of the link to Customer. The setter keeps Customer.Transactions and
    ''' _CustomerId in step with the reference.
    ''' </summary>
    <Association(Name:="Customer_Transaction", Storage:="_Customer", ThisKey:="CustomerId", OtherKey:="Id", IsForeignKey:=True)> _
     Public Property Customer() As Customer
        Get
            Return Me._Customer.Entity
        End Get
        Set(ByVal value As Customer)
            Dim previousValue As Rms.Customer = Me._Customer.Entity
            ' The body also runs when the reference has never been loaded or assigned. This makes
            ' the first assignment, even of Nothing, mark the reference as set.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._Customer.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    ' The reference is cleared before removal from the old customer's list. If
                    ' that removal sets this property back to Nothing, the setter then sees no
                    ' change and does not run again.
                    Me._Customer.Entity = Nothing
                    previousValue.Transactions.Remove(Me)
                End If

                Me._Customer.Entity = value
                If (Not (value) Is Nothing) Then
                    value.Transactions.Add(Me)
                    ' The key field is written directly, without the CustomerId setter, so only
                    ' the single Customer change event is raised.
                    Me._CustomerId = value.Id
                Else
                    ' Removing the customer leaves the key Nothing. PrepareInstanceForUpdate later
                    ' saves it as 0.
                    Me._CustomerId = CType(Nothing, System.Nullable(Of Integer))
                End If

                Me.SendPropertyChanged("Customer")
            End If
        End Set
    End Property

    <Association(Name:="Cashier_Transaction", Storage:="_Cashier", ThisKey:="CashierId", OtherKey:="Id", IsForeignKey:=True)> _
     Public Property Cashier() As Cashier
        Get
            Return Me._Cashier.Entity
        End Get
        Set(ByVal value As Cashier)
            ' Same pattern as the Customer setter: unlink from the old cashier's Transactions,
            ' link to the new one, then copy its Id into _CashierId.
            Dim previousValue As Rms.Cashier = Me._Cashier.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._Cashier.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._Cashier.Entity = Nothing
                    previousValue.Transactions.Remove(Me)
                End If

                Me._Cashier.Entity = value
                If (Not (value) Is Nothing) Then
                    value.Transactions.Add(Me)
                    Me._CashierId = value.Id
                Else
                    ' A Nothing cashier leaves CashierId empty until PrepareInstanceForUpdate
                    ' turns it into 0.
                    Me._CashierId = CType(Nothing, System.Nullable(Of Integer))
                End If

                Me.SendPropertyChanged("Cashier")
            End If
        End Set
    End Property

    <Association(Name:="ShipTo_Transaction", Storage:="_ShipTo", ThisKey:="ShipToId", OtherKey:="Id", IsForeignKey:=True)> _
     Public Property ShipTo() As ShipTo
        Get
            Return Me._ShipTo.Entity
        End Get
        Set(ByVal value As ShipTo)
            ' Only the referenced entity is swapped here. The _ShipToId field is not written by
            ' this setter, and no list on the ShipTo side is updated.
            If (Object.Equals(Me._ShipTo.Entity, value) = False) Then
                Me.SendPropertyChanging()
                Me._ShipTo.Entity = value
                Me.SendPropertyChanged("ShipTo")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Must be raised before a field is written, so the DataContext's change tracker can keep the
    ''' original values. Every setter in this class calls it first.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    ''' <summary>
    ''' Raised after the field has been written, with the property's name, for bound listeners.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

    ''' <summary>
    ''' Called by _Entries when an entry is added. It sets the entry's Transaction to this instance,
    ''' so the entry's side of the link matches the collection.
    ''' </summary>
    Private Sub attach_Entries(ByVal entity As TransactionEntry)
        Me.SendPropertyChanging()
        entity.Transaction = Me
    End Sub

    ''' <summary>
    ''' Called by _Entries when an entry is removed. It clears the entry's back reference, and the
    ''' changing event marks this transaction as modified.
    ''' </summary>
    Private Sub detach_Entries(ByVal entity As TransactionEntry)
        Me.SendPropertyChanging()
        entity.Transaction = Nothing
    End Sub
End Class
