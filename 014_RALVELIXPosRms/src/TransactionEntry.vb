' Maps one row of the dbo.TransactionEntry table as a LINQ to SQL entity and exposes it to the
' rest of the program through ITransactionEntry. Every mapped setter first compares the new value
' with the stored one, then raises PropertyChanging, stores the value and raises PropertyChanged,
' so a change tracker sees only real changes. Foreign keys are held twice: as private nullable id
' columns and as EntityRef associations to the related entities. Only the Transaction association
' keeps the other side's Entries collection and this entry's composite key in step. Before a save,
' PrepareInstanceForUpdate fills any unset id with a shared default and shortens the comment,
' because every one of those columns is NOT NULL.
Imports System
Imports System.Data.Linq.Mapping
Imports RALVELIX.Pos.Entities
Imports RALVELIX.Common
Imports System.ComponentModel
Imports System.Data.Linq

''' <summary>
''' Every column below uses UpdateCheck.Never, and DBTimeStamp is marked IsVersion, so the
''' rowversion column alone serves as the concurrency check on update and delete.
''' </summary>
<Table(Name:="dbo.TransactionEntry")> _
Public Class TransactionEntry
    Implements ITransactionEntry, INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' The Storage names in the Column attributes point at these fields, so values read from the
    ''' database are written straight into them without going through the setters and without
    ''' raising change events.
    ''' </summary>
    Private _Commission As Decimal
    Private _Cost As Decimal
    Private _FullPrice As Decimal
    Private _StoreId As Integer
    Private _Id As Integer
    Private _TransactionNumber As Integer
    ''' <summary>
    ''' The id fields are nullable even though their columns are Int NOT NULL. HasValue being false
    ''' means no id has been given yet, and PrepareInstanceForUpdate replaces that with the shared
    ''' default before a save.
    ''' </summary>
    Private _ItemId As Nullable(Of Integer)
    Private _Price As Decimal
    Private _PriceSource As PriceSource
    Private _Quantity As Double
    Private _SalesRepId As Nullable(Of Integer)
    Private _Taxable As Boolean
    Private _DetailId As Integer
    Private _Comment As String
    Private _DBTimeStamp As Binary
    Private _DiscountReasonCodeId As Nullable(Of Integer)
    Private _ReturnReasonCodeId As Nullable(Of Integer)
    Private _TaxChangeReasonCodeId As Nullable(Of Integer)
    Private _SalesTax As Decimal
    Private _QuantityDiscountId As Nullable(Of Integer)
    ''' <summary>
    ''' Each EntityRef holds a related entity that is either loaded from the database or assigned in
    ''' code; HasLoadedOrAssignedValue on _Transaction decides whether TransactionNumber may still
    ''' be set directly.
    ''' </summary>
    Private _Transaction As EntityRef(Of Transaction)
    Private _DiscountReasonCode As EntityRef(Of ReasonCode)
    Private _ReturnReasonCode As EntityRef(Of ReasonCode)
    Private _TaxChangeReasonCode As EntityRef(Of ReasonCode)
    Private _SalesRep As EntityRef(Of SalesRep)
    Private _Item As EntityRef(Of Item)
    Private _QuantityDiscount As EntityRef(Of QuantityDiscount)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Gets a row ready for writing: the comment is cut to the 255 characters its NVarChar(255)
    ''' column holds, and each id that is still Nothing gets
    ''' RALVELIX.Common.DEFAULT_INDENTITY_VALUE. For example, an entry with no sales rep has
    ''' SalesRepId Nothing and leaves this call holding the default. A Nothing instance is ignored.
    ''' </summary>
    Protected Friend Shared Sub PrepareInstanceForUpdate(ByVal instance As TransactionEntry)
        If instance Is Nothing Then
            Return
        End If

        With instance
            .Comment = .Comment.Truncate(255)
            
            ' These go through the private setters, so each filled id raises change events and is
            ' written like any other changed column. An id that already has a value is left as it
            ' is.
            If Not .DiscountReasonCodeId.HasValue Then
                .DiscountReasonCodeId = RALVELIX.Common.DEFAULT_INDENTITY_VALUE
            End If

            If Not .ItemId.HasValue Then
                .ItemId = RALVELIX.Common.DEFAULT_INDENTITY_VALUE
            End If

            If Not .ReturnReasonCodeId.HasValue Then
                .ReturnReasonCodeId = RALVELIX.Common.DEFAULT_INDENTITY_VALUE
            End If

            If Not .SalesRepId.HasValue Then
                .SalesRepId = RALVELIX.Common.DEFAULT_INDENTITY_VALUE
            End If

            If Not .TaxChangeReasonCodeId.HasValue Then
                .TaxChangeReasonCodeId = RALVELIX.Common.DEFAULT_INDENTITY_VALUE
            End If

            If Not .QuantityDiscountId.HasValue Then
                .QuantityDiscountId = RALVELIX.Common.DEFAULT_INDENTITY_VALUE
            End If
        End With
    End Sub

    ''' <summary>
    ''' One shared args object with an empty property name is reused for every PropertyChanging
    ''' event, which saves an allocation per change but means listeners cannot tell which property
    ''' is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Not a mapped column, so it is computed on each read and never stored. Decimal times Double
    ''' is worked out in VB as a Double and then converted back to Decimal on return, so binary
    ''' floating-point rounding can show up. For example, Price 2.50 and Quantity 3 give 7.5.
    ''' </summary>
    Public ReadOnly Property ExtendedPrice() As Decimal
        Get
            Return Price * Quantity
        End Get
    End Property

#Region "ITransactionEntry"

    ''' <summary>
    ''' The interface members are private explicit implementations that forward to the public
    ''' properties, so changes made through ITransactionEntry still raise the same change events.
    ''' </summary>
    Private Property ITransactionEntry_Comment As String Implements ITransactionEntry.Comment
        Get
            Return Me.Comment
        End Get
        Set(ByVal value As String)
            Me.Comment = value
        End Set
    End Property

    Private Property ITransactionEntry_Commission As Decimal Implements ITransactionEntry.Commission
        Get
            Return Me.Commission
        End Get
        Set(ByVal value As Decimal)
            Me.Commission = value
        End Set
    End Property

    Private Property ITransactionEntry_Cost As Decimal Implements ITransactionEntry.Cost
        Get
            Return Me.Cost
        End Get
        Set(ByVal value As Decimal)
            Me.Cost = value
        End Set
    End Property

    Private Property ITransactionEntry_DetailId As Integer Implements ITransactionEntry.DetailId
        Get
            Return Me.DetailId
        End Get
        Set(ByVal value As Integer)
            Me.DetailId = value
        End Set
    End Property

    Private Property ITransactionEntry_DiscountReasonCode As RALVELIX.Pos.Entities.IReasonCode Implements ITransactionEntry.DiscountReasonCode
        Get
            Return Me.DiscountReasonCode
        End Get
        Set(ByVal value As RALVELIX.Pos.Entities.IReasonCode)
            ' TryCast turns any IReasonCode that is not a ReasonCode into Nothing, so such a value
            ' clears the association instead of throwing.
            Me.DiscountReasonCode = TryCast(value, ReasonCode)
        End Set
    End Property

    Private Property ITransactionEntry_FullPrice As Decimal Implements ITransactionEntry.FullPrice
        Get
            Return Me.FullPrice
        End Get
        Set(ByVal value As Decimal)
            Me.FullPrice = value
        End Set
    End Property

    Private Property ITransactionEntry_Item As RALVELIX.Pos.Entities.IItem Implements ITransactionEntry.Item
        Get
            Return Me.Item
        End Get
        Set(ByVal value As RALVELIX.Pos.Entities.IItem)
            ' As with the reason codes, an IItem of another type clears Item instead of raising an
            ' error.
            Me.Item = TryCast(value, Item)
        End Set
    End Property

    Private Property ITransactionEntry_Price As Decimal Implements ITransactionEntry.Price
        Get
            Return Me.Price
        End Get
        Set(ByVal value As Decimal)
            Me.Price = value
        End Set
    End Property

    Private Property ITransactionEntry_PriceSource As PriceSource Implements ITransactionEntry.PriceSource
        Get
            Return Me.PriceSource
        End Get
        Set(ByVal value As PriceSource)
            Me.PriceSource = value
        End Set
    End Property

    Private Property ITransactionEntry_Quantity As Double Implements ITransactionEntry.Quantity
        Get
            Return Me.Quantity
        End Get
        Set(ByVal value As Double)
            Me.Quantity = value
        End Set
    End Property

    Private Property ITransactionEntry_ReturnReasonCode As RALVELIX.Pos.Entities.IReasonCode Implements ITransactionEntry.ReturnReasonCode
        Get
            Return Me.ReturnReasonCode
        End Get
        Set(ByVal value As RALVELIX.Pos.Entities.IReasonCode)
            Me.ReturnReasonCode = TryCast(value, ReasonCode)
        End Set
    End Property

    Private Property ITransactionEntry_SalesRep As RALVELIX.Pos.Entities.ISalesRep Implements ITransactionEntry.SalesRep
        Get
            Return Me.SalesRep
        End Get
        Set(ByVal value As RALVELIX.Pos.Entities.ISalesRep)
            ' A non-SalesRep ISalesRep also becomes Nothing here.
            Me.SalesRep = TryCast(value, SalesRep)
        End Set
    End Property

    Private Property ITransactionEntry_SalesTax As Decimal Implements ITransactionEntry.SalesTax
        Get
            Return Me.SalesTax
        End Get
        Set(ByVal value As Decimal)
            Me.SalesTax = value
        End Set
    End Property

    Private Property ITransactionEntry_Taxable As Boolean Implements ITransactionEntry.Taxable
        Get
            Return Me.Taxable
        End Get
        Set(ByVal value As Boolean)
            Me.Taxable = value
        End Set
    End Property

    Private Property ITransactionEntry_TaxChangeReasonCode As RALVELIX.Pos.Entities.IReasonCode Implements ITransactionEntry.TaxChangeReasonCode
        Get
            Return Me.TaxChangeReasonCode
        End Get
        Set(ByVal value As RALVELIX.Pos.Entities.IReasonCode)
            Me.TaxChangeReasonCode = TryCast(value, ReasonCode)
        End Set
    End Property

    Private Property ITransactionEntry_Transaction As ITransaction Implements ITransactionEntry.Transaction
        Get
            Return Me.Transaction
        End Get
        Set(ByVal value As ITransaction)
            ' An ITransaction that is not a Transaction becomes Nothing. That detaches the entry
            ' and resets TransactionNumber and StoreId to 0 through the Transaction setter.
            Me.Transaction = TryCast(value, Transaction)
        End Set
    End Property

    Private ReadOnly Property IEntity_Id As Integer Implements IEntity.Id
        Get
            Return Me.Id
        End Get
    End Property

    ''' <summary>
    ''' Id stays 0 until the database assigns the identity on insert, so any entry that has not yet
    ''' been inserted reports itself as new.
    ''' </summary>
    Private ReadOnly Property IsNew As Boolean Implements IEntity.IsNew
        Get
            Return Me.Id = 0
        End Get
    End Property

#End Region

    ''' <summary>
    ''' EntityRef is a structure, so assigning Nothing resets each one to an empty reference whose
    ''' HasLoadedOrAssignedValue is False. That lets the first Transaction assignment always run its
    ''' full setter, and lets TransactionNumber be set directly until then.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._Id = 0
        Me._DBTimeStamp = Nothing
        Me._Transaction = Nothing
        Me._DiscountReasonCode = Nothing
        Me._ReturnReasonCode = Nothing
        Me._TaxChangeReasonCode = Nothing
        Me._SalesRep = Nothing
        Me._Item = Nothing
        Me._QuantityDiscount = Nothing
    End Sub

    ''' <summary>
    ''' The comparison means assigning the same amount raises no events and does not mark the row
    ''' changed. PropertyChanging must come before the store so the tracker can take the old state
    ''' first.
    ''' </summary>
    <Column(Storage:="_Commission", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Commission() As Decimal
        Get
            Return Me._Commission
        End Get
        Set(ByVal value As Decimal)
            If Me._Commission <> value Then
                Me.SendPropertyChanging()
                Me._Commission = value
                Me.SendPropertyChanged("Commission")
            End If
        End Set
    End Property

    <Column(Storage:="_Cost", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Cost() As Decimal
        Get
            Return Me._Cost
        End Get
        Set(ByVal value As Decimal)
            If Me._Cost <> value Then
                Me.SendPropertyChanging()
                Me._Cost = value
                Me.SendPropertyChanged("Cost")
            End If
        End Set
    End Property

    <Column(Storage:="_FullPrice", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property FullPrice() As Decimal
        Get
            Return Me._FullPrice
        End Get
        Set(ByVal value As Decimal)
            If Me._FullPrice <> value Then
                Me.SendPropertyChanging()
                Me._FullPrice = value
                Me.SendPropertyChanged("FullPrice")
            End If
        End Set
    End Property

    ''' <summary>
    ''' StoreId is half of the composite key to Transaction. Unlike TransactionNumber, this setter
    ''' does not check whether a Transaction is already attached.
    ''' </summary>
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
    ''' The database generates this identity value, and AutoSync.OnInsert copies it back into _Id
    ''' after insert, so there is no setter.
    ''' </summary>
    <Column(Name:="ID", Storage:="_Id", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property Id() As Integer
        Get
            Return Me._Id
        End Get
    End Property

    <Column(Storage:="_TransactionNumber", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property TransactionNumber() As Integer
        Get
            Return Me._TransactionNumber
        End Get
        Set(ByVal value As Integer)
            ' Once a Transaction has been loaded or assigned, the number can only change through
            ' the Transaction property. This throw stops the key from drifting away from the
            ' attached entity.
            If ((Me._TransactionNumber = value) = False) Then
                If Me._Transaction.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._TransactionNumber = value
                Me.SendPropertyChanged("TransactionNumber")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Equals treats two Nothing values as equal and otherwise compares HasValue and the
    ''' value, so Nothing to Nothing raises no events.
    ''' </summary>
    <Column(Name:="ItemID", Storage:="_ItemId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Private Property ItemId() As Nullable(Of Integer)
        Get
            Return Me._ItemId
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If Not Me._ItemId.Equals(value) Then
                Me.SendPropertyChanging()
                Me._ItemId = value
                Me.SendPropertyChanged("ItemId")
            End If
        End Set
    End Property

    <Column(Storage:="_Price", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Price() As Decimal
        Get
            Return Me._Price
        End Get
        Set(ByVal value As Decimal)
            If Me._Price <> value Then
                Me.SendPropertyChanging()
                Me._Price = value
                Me.SendPropertyChanged("Price")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The enum is stored as SmallInt. Object.Equals boxes both values and compares them by type
    ''' and underlying number.
    ''' </summary>
    <Column(Storage:="_PriceSource", DbType:="SmallInt NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property PriceSource() As PriceSource
        Get
            Return Me._PriceSource
        End Get
        Set(ByVal value As PriceSource)
            If Not Object.Equals(Me._PriceSource, value) Then
                Me.SendPropertyChanging()
                Me._PriceSource = value
                Me.SendPropertyChanged("PriceSource")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The quantity is a Double, and this is an exact equality test, so two values that differ only
    ''' in the last bits still count as a change.
    ''' </summary>
    <Column(Storage:="_Quantity", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Quantity() As Double
        Get
            Return Me._Quantity
        End Get
        Set(ByVal value As Double)
            If ((Me._Quantity = value) = False) Then
                Me.SendPropertyChanging()
                Me._Quantity = value
                Me.SendPropertyChanged("Quantity")
            End If
        End Set
    End Property

    <Column(Name:="SalesRepID", Storage:="_SalesRepId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Private Property SalesRepId() As Nullable(Of Integer)
        Get
            Return Me._SalesRepId
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If Not Me._SalesRepId.Equals(value) Then
                Me.SendPropertyChanging()
                Me._SalesRepId = value
                Me.SendPropertyChanged("SalesRepId")
            End If
        End Set
    End Property

    <Column(Storage:="_Taxable", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Taxable() As Boolean
        Get
            Return Me._Taxable
        End Get
        Set(ByVal value As Boolean)
            If ((Me._Taxable = value) = False) Then
                Me.SendPropertyChanging()
                Me._Taxable = value
                Me.SendPropertyChanged("Taxable")
            End If
        End Set
    End Property

    <Column(Name:="DetailID", Storage:="_DetailId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property DetailId() As Integer
        Get
            Return Me._DetailId
        End Get
        Set(ByVal value As Integer)
            If ((Me._DetailId = value) = False) Then
                Me.SendPropertyChanging()
                Me._DetailId = value
                Me.SendPropertyChanged("DetailId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' String.Equals accepts Nothing on either side. The setter does not limit length; the cut to
    ''' 255 characters happens only in PrepareInstanceForUpdate.
    ''' </summary>
    <Column(Storage:="_Comment", DbType:="NVarChar(255) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property Comment() As String
        Get
            Return Me._Comment
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._Comment, value) Then
                Me.SendPropertyChanging()
                Me._Comment = value
                Me.SendPropertyChanged("Comment")
            End If
        End Set
    End Property

    ''' <summary>
    ''' rowversion is set by the server. AutoSync.Always reads it back after every insert and
    ''' update, so the next save compares against the current version.
    ''' </summary>
    <Column(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, DbType:="rowversion", CanBeNull:=True, IsDbGenerated:=True, IsVersion:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private ReadOnly Property DBTimeStamp() As Binary
        Get
            Return Me._DBTimeStamp
        End Get
    End Property

    ''' <summary>
    ''' The setter only stores the id. Assigning DiscountReasonCode does not write this field, and
    ''' the same holds for the other reason-code, item, sales rep and quantity discount ids.
    ''' </summary>
    <Column(Name:="DiscountReasonCodeID", Storage:="_DiscountReasonCodeId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Private Property DiscountReasonCodeId() As Nullable(Of Integer)
        Get
            Return Me._DiscountReasonCodeId
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If Not Me._DiscountReasonCodeId.Equals(value) Then
                Me.SendPropertyChanging()
                Me._DiscountReasonCodeId = value
                Me.SendPropertyChanged("DiscountReasonCodeId")
            End If
        End Set
    End Property

    <Column(Name:="ReturnReasonCodeID", Storage:="_ReturnReasonCodeId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Private Property ReturnReasonCodeId() As Nullable(Of Integer)
        Get
            Return Me._ReturnReasonCodeId
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If Not Me._ReturnReasonCodeId.Equals(value) Then
                Me.SendPropertyChanging()
                Me._ReturnReasonCodeId = value
                Me.SendPropertyChanged("ReturnReasonCodeId")
            End If
        End Set
    End Property

    <Column(Name:="TaxChangeReasonCodeID", Storage:="_TaxChangeReasonCodeId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Private Property TaxChangeReasonCodeId() As Nullable(Of Integer)
        Get
            Return Me._TaxChangeReasonCodeId
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If Not Me._TaxChangeReasonCodeId.Equals(value) Then
                Me.SendPropertyChanging()
                Me._TaxChangeReasonCodeId = value
                Me.SendPropertyChanged("TaxChangeReasonCodeId")
            End If
        End Set
    End Property

    <Column(Storage:="_SalesTax", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property SalesTax() As Decimal
        Get
            Return Me._SalesTax
        End Get
        Set(ByVal value As Decimal)
            If Me._SalesTax <> value Then
                Me.SendPropertyChanging()
                Me._SalesTax = value
                Me.SendPropertyChanged("SalesTax")
            End If
        End Set
    End Property

    <Column(Name:="QuantityDiscountID", Storage:="_QuantityDiscountId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Private Property QuantityDiscountId() As Nullable(Of Integer)
        Get
            Return Me._QuantityDiscountId
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If Not Me._QuantityDiscountId.Equals(value) Then
                Me.SendPropertyChanging()
                Me._QuantityDiscountId = value
                Me.SendPropertyChanged("QuantityDiscountId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' DeleteOnNull means LINQ to SQL deletes this entry on submit once its Transaction has been
    ''' set to Nothing. The key is the pair TransactionNumber and StoreId on both sides.
    ''' </summary>
    <Association(Name:="Transaction_TransactionEntry", Storage:="_Transaction", ThisKey:="TransactionNumber,StoreId", OtherKey:="TransactionNumber,StoreId", IsForeignKey:=True, DeleteOnNull:=True)> _
    Public Property Transaction() As Transaction
        Get
            Return Me._Transaction.Entity
        End Get
        Set(ByVal value As Transaction)
            Dim previousValue As Transaction = Me._Transaction.Entity
            ' The setter also runs when the reference has never been loaded or assigned, so the
            ' first assignment takes effect even if both old and new values are Nothing.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._Transaction.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (previousValue IsNot Nothing) Then
                    ' The reference is cleared before Remove, so if Remove calls back into this
                    ' setter with Nothing, it finds the reference already cleared and assigned,
                    ' and does nothing.
                    Me._Transaction.Entity = Nothing
                    previousValue.Entries.Remove(Me)
                End If
                Me._Transaction.Entity = value
                If (value IsNot Nothing) Then
                    value.Entries.Add(Me)
                    ' The keys are written to the fields directly, which skips the guard in
                    ' TransactionNumber that would throw now that _Transaction has a value, and
                    ' skips separate key events. For example, a Transaction with number 1042 in
                    ' store 3 gives this entry 1042 and 3.
                    Me._TransactionNumber = value.TransactionNumber
                    Me._StoreId = value.StoreId
                Else
                    ' When the entry is detached, both key parts go back to 0.
                    Me._TransactionNumber = 0
                    Me._StoreId = 0
                End If
                Me.SendPropertyChanged("Transaction")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Three associations point at ReasonCode, told apart by ThisKey. Like the others below, this
    ''' setter only swaps the entity and does not maintain any collection on the other side.
    ''' </summary>
    <Association(Name:="ReasonCode_TransactionEntry", Storage:="_DiscountReasonCode", ThisKey:="DiscountReasonCodeId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property DiscountReasonCode() As ReasonCode
        Get
            Return Me._DiscountReasonCode.Entity
        End Get
        Set(ByVal value As ReasonCode)
            If Not Object.Equals(Me._DiscountReasonCode.Entity, value) Then
                Me.SendPropertyChanging()
                Me._DiscountReasonCode.Entity = value
                Me.SendPropertyChanged("DiscountReasonCode")
            End If
        End Set
    End Property

    <Association(Name:="ReasonCode_TransactionEntry1", Storage:="_ReturnReasonCode", ThisKey:="ReturnReasonCodeId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property ReturnReasonCode() As ReasonCode
        Get
            Return Me._ReturnReasonCode.Entity
        End Get
        Set(ByVal value As ReasonCode)
            If Not Object.Equals(Me._ReturnReasonCode.Entity, value) Then
                Me.SendPropertyChanging()
                Me._ReturnReasonCode.Entity = value
                Me.SendPropertyChanged("ReturnReasonCode")
            End If
        End Set
    End Property

    <Association(Name:="ReasonCode_TransactionEntry2", Storage:="_TaxChangeReasonCode", ThisKey:="TaxChangeReasonCodeId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property TaxChangeReasonCode() As ReasonCode
        Get
            Return Me._TaxChangeReasonCode.Entity
        End Get
        Set(ByVal value As ReasonCode)
            If Not Object.Equals(Me._TaxChangeReasonCode.Entity, value) Then
                Me.SendPropertyChanging()
                Me._TaxChangeReasonCode.Entity = value
                Me.SendPropertyChanged("TaxChangeReasonCode")
            End If
        End Set
    End Property

    <Association(Name:="SalesRep_TransactionEntry", Storage:="_SalesRep", ThisKey:="SalesRepId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property SalesRep() As SalesRep
        Get
            Return Me._SalesRep.Entity
        End Get
        Set(ByVal value As SalesRep)
            If Not Object.Equals(Me._SalesRep.Entity, value) Then
                Me.SendPropertyChanging()
                Me._SalesRep.Entity = value
                Me.SendPropertyChanged("SalesRep")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Setting Item changes only the EntityRef. The private ItemId keeps whatever value it had
    ''' until something else sets it.
    ''' </summary>
    <Association(Name:="Item_TransactionEntry", Storage:="_Item", ThisKey:="ItemId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property Item() As Item
        Get
            Return Me._Item.Entity
        End Get
        Set(ByVal value As Item)
            If Not Object.Equals(Me._Item.Entity, value) Then
                Me.SendPropertyChanging()
                Me._Item.Entity = value
                Me.SendPropertyChanged("Item")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same single-sided pattern as the associations above, tied to the private QuantityDiscountId.
    ''' </summary>
    <Association(Name:="QuantityDiscount_TransactionEntry", Storage:="_QuantityDiscount", ThisKey:="QuantityDiscountId", OtherKey:="Id", IsForeignKey:=True)> _
    Public Property QuantityDiscount() As QuantityDiscount
        Get
            Return Me._QuantityDiscount.Entity
        End Get
        Set(ByVal value As QuantityDiscount)
            If Not Object.Equals(Me._QuantityDiscount.Entity, value) Then
                Me.SendPropertyChanging()
                Me._QuantityDiscount.Entity = value
                Me.SendPropertyChanged("QuantityDiscount")
            End If
        End Set
    End Property

    ''' <summary>
    ''' PropertyChangingEvent is the backing field that VB generates for the event. This method is
    ''' Overridable, so a subclass can hook every pre-change notification in one place.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent) IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the changing event, each call builds new args carrying the property's name, so
    ''' listeners know which value changed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent) IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
