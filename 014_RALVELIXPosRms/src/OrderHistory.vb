' Maps one row of dbo.OrderHistory for LINQ to SQL and exposes it through IOrderHistory and
' IEntity. LINQ to SQL reads and writes column values directly in the private fields named by each
' Storage setting. The public setters raise PropertyChanging before and PropertyChanged after a
' real change, so the tracking context can mark the row dirty. Associations to Order, Cashier and
' Transaction are held in EntityRef fields, and the Order setter also keeps the order's History
' collection and the OrderId key in step. PrepareInstanceForUpdate fills values that the NOT NULL
' columns would otherwise lack.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports RALVELIX.Common
Imports RALVELIX.Pos.Entities

<Table(Name:="dbo.OrderHistory")> _
Public Class OrderHistory
  Implements IOrderHistory, INotifyPropertyChanging, INotifyPropertyChanged

  ''' <summary>
  ''' Stays 0 until the database assigns the identity on insert, which IEntity_IsNew relies on.
  ''' </summary>
  Private _Id As Integer = 0
  Private _StoreId As Integer
  Private _BatchNumber As Integer
  Private _Date As Date = Nothing
  Private _OrderId As Nullable(Of Integer)
  Private _CashierId As Nullable(Of Integer)
  Private _DeltaDeposit As Decimal
  Private _TransactionNumber As Nullable(Of Integer)
  Private _Comment As String
  Private _DBTimeStamp As Binary = Nothing
  Private _Order As EntityRef(Of Order) = Nothing
  Private _Cashier As EntityRef(Of Cashier) = Nothing
  Private _Transaction As EntityRef(Of Transaction) = Nothing

  ''' <summary>
  ''' Fits an instance to its table: a missing CashierId or TransactionNumber becomes 0 for their
  ''' NOT NULL columns, and Comment is cut to 30 characters to match NVarChar(30). A Nothing
  ''' instance is ignored. Each assignment goes through the property setters, so change events fire
  ''' only where a value really changes.
  ''' </summary>
  Protected Friend Shared Sub PrepareInstanceForUpdate(ByVal instance As OrderHistory)
    If (instance Is Nothing) Then Return
    With instance
      If Not (.CashierId.HasValue) Then .CashierId = 0
      .Comment = .Comment.Truncate(30)
      If Not (.TransactionNumber.HasValue) Then .TransactionNumber = 0
    End With
  End Sub

#Region "IOrderHistory implementation"
  Private Property IOrderHistory_BatchNumber() As Integer Implements IOrderHistory.BatchNumber
    Get
      Return Me.BatchNumber
    End Get
    Set(ByVal value As Integer)
      Me.BatchNumber = value
    End Set
  End Property

  ''' <summary>
  ''' TryCast turns any ICashier that is not this mapping's Cashier class into Nothing, so such a
  ''' value clears the association instead of throwing.
  ''' </summary>
  Private Property IOrderHistory_Cashier() As ICashier Implements IOrderHistory.Cashier
    Get
      Return Me.Cashier
    End Get
    Set(ByVal value As ICashier)
      Me.Cashier = TryCast(value, Cashier)
    End Set
  End Property

  Private Property IOrderHistory_Comment() As String Implements IOrderHistory.Comment
    Get
      Return Me.Comment
    End Get
    Set(ByVal value As String)
      Me.Comment = value
    End Set
  End Property

  Private ReadOnly Property IOrderHistory_DateCreated() As Date Implements IOrderHistory.DateCreated
    Get
      Return Me.DateCreated
    End Get
  End Property

  Private Property IOrderHistory_DeltaDeposit() As Decimal Implements IOrderHistory.DeltaDeposit
    Get
      Return Me.DeltaDeposit
    End Get
    Set(ByVal value As Decimal)
      Me.DeltaDeposit = value
    End Set
  End Property

  Private Property IOrderHistory_Order() As IOrder Implements IOrderHistory.Order
    Get
      Return Me.Order
    End Get
    Set(ByVal value As IOrder)
      ' Same cast rule as the Cashier setter; a foreign IOrder clears the association, and the
      ' Order setter then empties OrderId.
      Me.Order = TryCast(value, Order)
    End Set
  End Property

  Private Property IOrderHistory_StoreId() As Integer Implements IOrderHistory.StoreId
    Get
      Return Me.StoreId
    End Get
    Set(ByVal value As Integer)
      Me.StoreId = value
    End Set
  End Property

  Private Property IOrderHistory_TransactionNumber() As Integer Implements IOrderHistory.TransactionNumber
    Get
      ' Reads 0 when no transaction number is set; the setter wraps the Integer in a Nullable and
      ' goes through TransactionNumber, which throws if the Transaction reference is already
      ' loaded or assigned.
      Return If(Me.TransactionNumber, 0)
    End Get
    Set(ByVal value As Integer)
      Me.TransactionNumber = value
    End Set
  End Property
#End Region

#Region "IEntity implementation"
  Private ReadOnly Property IEntity_Id() As Integer Implements IEntity.Id
    Get
      Return Me.Id
    End Get
  End Property

  Private ReadOnly Property IEntity_IsNew() As Boolean Implements IEntity.IsNew
    Get
      ' An entity counts as new while Id is still 0, since the identity is only read back on
      ' insert.
      Return (0 = Me.Id)
    End Get
  End Property
#End Region

  ''' <summary>
  ''' One shared argument object with an empty property name serves every PropertyChanging event,
  ''' avoiding an allocation per change.
  ''' </summary>
  Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

  ''' <summary>
  ''' Primary key generated by the database; AutoSync.OnInsert copies the new identity into _Id
  ''' after insert, so the property needs no setter.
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
      ' Events fire only when the value differs, so assigning the current value leaves the row
      ' unchanged in the tracker.
      If ((Me._StoreId = value) = False) Then
        Me.SendPropertyChanging()
        Me._StoreId = value
        Me.SendPropertyChanged("StoreId")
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
  ''' Database-generated and read-only here; the value reaches _Date only when LINQ to SQL reads it
  ''' from the table.
  ''' </summary>
  <Column(Name:="Date", Storage:="_Date", DbType:="DateTime NOT NULL", IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
  Public ReadOnly Property DateCreated() As Date
    Get
      Return Me._Date
    End Get
  End Property

  ''' <summary>
  ''' Private because the key is kept by the Order setter, which writes _OrderId directly without
  ''' raising events for it.
  ''' </summary>
  <Column(Name:="OrderID", Storage:="_OrderId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
  Private Property OrderId() As Nullable(Of Integer)
    Get
      Return Me._OrderId
    End Get
    Set(ByVal value As Nullable(Of Integer))
      If (Me._OrderId.Equals(value) = False) Then
        Me.SendPropertyChanging()
        Me._OrderId = value
        Me.SendPropertyChanged("OrderId")
      End If
    End Set
  End Property

  <Column(Name:="CashierID", Storage:="_CashierId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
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

  <Column(Storage:="_DeltaDeposit", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
  Public Property DeltaDeposit() As Decimal
    Get
      Return Me._DeltaDeposit
    End Get
    Set(ByVal value As Decimal)
      If (Me._DeltaDeposit <> value) Then
        Me.SendPropertyChanging()
        Me._DeltaDeposit = value
        Me.SendPropertyChanged("DeltaDeposit")
      End If
    End Set
  End Property

  <Column(Storage:="_TransactionNumber", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
  Private Property TransactionNumber() As Nullable(Of Integer)
    Get
      Return Me._TransactionNumber
    End Get
    Set(ByVal value As Nullable(Of Integer))
      If (Me._TransactionNumber.Equals(value) = False) Then
        ' Once the Transaction reference has been loaded or assigned, the key may not be changed
        ' on its own, so LINQ to SQL's ForeignKeyReferenceAlreadyHasValueException is thrown
        ' instead.
        If Me._Transaction.HasLoadedOrAssignedValue Then
          Throw New ForeignKeyReferenceAlreadyHasValueException()
        End If
        Me.SendPropertyChanging()
        Me._TransactionNumber = value
        Me.SendPropertyChanged("TransactionNumber")
      End If
    End Set
  End Property

  <Column(Storage:="_Comment", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
  Public Property Comment() As String
    Get
      Return Me._Comment
    End Get
    Set(ByVal value As String)
      If (String.Equals(Me._Comment, value) = False) Then
        Me.SendPropertyChanging()
        Me._Comment = value
        Me.SendPropertyChanged("Comment")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Row version that LINQ to SQL uses for the optimistic concurrency check, since every other
  ''' column is marked UpdateCheck.Never; AutoSync.Always refreshes it after each insert and update.
  ''' </summary>
  <Column(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, DbType:="rowversion", CanBeNull:=True, IsDbGenerated:=True, IsVersion:=True, UpdateCheck:=UpdateCheck.Never)> _
  Private ReadOnly Property DBTimeStamp() As Binary
    Get
      Return Me._DBTimeStamp
    End Get
  End Property

  <Association(Name:="Order_OrderHistory", Storage:="_Order", ThisKey:="OrderId", OtherKey:="Id", IsForeignKey:=True)> _
  Public Property Order() As Order
    Get
      Return Me._Order.Entity
    End Get
    Set(ByVal value As Order)
      Dim previousValue As Order = Me._Order.Entity
      ' Also runs when the value is unchanged but the reference has never been loaded or assigned,
      ' so a first assignment is always recorded.
      If ((Object.Equals(previousValue, value) = False) OrElse (Me._Order.HasLoadedOrAssignedValue = False)) Then
        Me.SendPropertyChanging()
        ' Detach from the old order first. Example: moving from an order with Id 5 to one with Id
        ' 7 removes this row from the first History, adds it to the second and sets _OrderId to 7;
        ' assigning Nothing leaves _OrderId empty.
        If ((previousValue Is Nothing) = False) Then
          Me._Order.Entity = Nothing
          previousValue.History.Remove(Me)
        End If
        Me._Order.Entity = value
        If ((value Is Nothing) = False) Then
          value.History.Add(Me)
          Me._OrderId = value.Id
        Else
          Me._OrderId = New Nullable(Of Integer)()
        End If
        Me.SendPropertyChanged("Order")
      End If
    End Set
  End Property

  <Association(Name:="Cashier_OrderHistory", Storage:="_Cashier", ThisKey:="CashierId", OtherKey:="Id", IsForeignKey:=True)> _
  Public Property Cashier() As Cashier
    Get
      Return Me._Cashier.Entity
    End Get
    Set(ByVal value As Cashier)
      If (Object.Equals(Me._Cashier.Entity, value) = False) Then
        Me.SendPropertyChanging()
        Me._Cashier.Entity = value
        Me.SendPropertyChanged("Cashier")
      End If
    End Set
  End Property

  <Association(Name:="Transaction_OrderHistory", Storage:="_Transaction", ThisKey:="TransactionNumber", OtherKey:="TransactionNumber", IsForeignKey:=True)> _
  Public Property Transaction() As Transaction
    Get
      Return Me._Transaction.Entity
    End Get
    Set(ByVal value As Transaction)
      If (Object.Equals(Me._Transaction.Entity, value) = False) Then
        Me.SendPropertyChanging()
        Me._Transaction.Entity = value
        Me.SendPropertyChanged("Transaction")
      End If
    End Set
  End Property

  Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

  Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

  Protected Overridable Sub SendPropertyChanging()
    ' Called before each field write so the tracking context can snapshot the original values; no
    ' property name is reported.
    RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
  End Sub

  Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
    ' Raised after the write with the property's name, for bindings and other listeners.
    RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
  End Sub

End Class
