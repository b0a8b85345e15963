' Maps one row of dbo.OrderEntry for LINQ to SQL and presents it to the rest of the program
' through private explicit IOrderEntry and IEntity members that forward to the public mapped
' properties. Each mutable setter compares the new value with the stored one and, only on a
' difference, raises PropertyChanging, writes the field and raises PropertyChanged, which is how a
' DataContext tracking this entity learns of edits. The foreign key ids are private Nullable
' fields. PrepareInstanceForUpdate replaces any still-missing ids with 0 and stamps LastUpdated
' before the entity is written. The Order association also keeps the parent's Entries collection
' and the private OrderId in step.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports RALVELIX.Common
Imports RALVELIX.Pos.Entities

''' <summary>
''' Every column is declared with UpdateCheck.Never, so only the rowversion column DBTimeStamp,
''' marked IsVersion, takes part in conflict detection when a change is submitted.
''' </summary>
<Table(Name:="dbo.OrderEntry")> _
Public Class OrderEntry
	Implements IOrderEntry, INotifyPropertyChanging, INotifyPropertyChanged

	Private _Cost As Decimal
	Private _StoreId As Integer
	''' <summary>
	''' Zero means the row has not been inserted yet; IsNew depends on this value, and the database
	''' identity replaces it on insert.
	''' </summary>
	Private _Id As Integer = 0
	''' <summary>
	''' Only the Order setter writes this field, because the OrderId property has no setter.
	''' </summary>
	Private _OrderId As Integer = 0
	''' <summary>
	''' Nullable in code although the column is NOT NULL; Nothing stands for unset until
	''' PrepareInstanceForUpdate turns it into 0.
	''' </summary>
	Private _ItemId As Nullable(Of Integer)
	Private _FullPrice As Decimal
	Private _PriceSource As PriceSource
	Private _Price As Decimal
	Private _QuantityOnOrder As Double
	Private _SalesRepId As Nullable(Of Integer)
	''' <summary>
	''' Held as an Integer to match the Int column; IOrderEntry exposes it as a Boolean in which any
	''' non-zero value reads as True.
	''' </summary>
	Private _Taxable As Integer
	Private _DetailId As Integer
	Private _Description As String
	Private _QuantityRTD As Double
	''' <summary>
	''' Written straight to the field by PrepareInstanceForUpdate, so setting it raises no change
	''' events.
	''' </summary>
	Private _LastUpdated As Date = Nothing
	Private _Comment As String
	''' <summary>
	''' Row version value read from the database and used for concurrency checks; no code here
	''' assigns it.
	''' </summary>
	Private _DBTimeStamp As Binary = Nothing
	Private _DiscountReasonCodeId As Nullable(Of Integer)
	Private _ReturnReasonCodeId As Nullable(Of Integer)
	Private _TaxChangeReasonCodeId As Nullable(Of Integer)
	Private _Order As EntityRef(Of Order) = Nothing
	Private _Item As EntityRef(Of Item) = Nothing
	Private _SalesRep As EntityRef(Of SalesRep) = Nothing
	Private _DiscountReasonCode As EntityRef(Of ReasonCode) = Nothing
	Private _ReturnReasonCode As EntityRef(Of ReasonCode) = Nothing
	Private _TaxChangeReasonCode As EntityRef(Of ReasonCode) = Nothing

	''' <summary>
	''' One shared instance with an empty property name serves every PropertyChanging event, so
	''' listeners cannot tell which property is about to change.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

	''' <summary>
	''' Does nothing when instance is Nothing. Each missing id is set to 0 through its setter, so
	''' those assignments raise change events. For example, an entry with ItemId Nothing and
	''' SalesRepId 7 leaves with ItemId 0 and SalesRepId still 7.
	''' </summary>
	Protected Friend Shared Sub PrepareInstanceForUpdate(ByVal instance As OrderEntry, ByVal currentDateTime As Date)
		If (instance Is Nothing) Then Exit Sub
		With instance
			' The column limits match the NVarChar(255) and NVarChar(30) mappings on Comment and
			' Description below.
			.Comment = .Comment.Truncate(255) 'db field is 255
			.Description = .Description.Truncate(30) 'db field is 30
			If Not .DiscountReasonCodeId.HasValue Then .DiscountReasonCodeId = 0
			If Not .ItemId.HasValue Then .ItemId = 0
			' Sets the backing field rather than a property, because LastUpdated is read-only; the
			' date comes from the caller, not from the clock.
			._LastUpdated = currentDateTime
			If Not .ReturnReasonCodeId.HasValue Then .ReturnReasonCodeId = 0
			If Not .SalesRepId.HasValue Then .SalesRepId = 0
			If Not .TaxChangeReasonCodeId.HasValue Then .TaxChangeReasonCodeId = 0
		End With
	End Sub

#Region " IOrderEntry "

	Private Property IOrderEntry_Comment() As String Implements IOrderEntry.Comment
		Get
			Return Me.Comment
		End Get
		Set(ByVal value As String)
			Me.Comment = value
		End Set
	End Property

	Private Property IOrderEntry_Cost() As Decimal Implements IOrderEntry.Cost
		Get
			Return Me.Cost
		End Get
		Set(ByVal value As Decimal)
			Me.Cost = value
		End Set
	End Property

	Private Property IOrderEntry_Description() As String Implements IOrderEntry.Description
		Get
			Return Me.Description
		End Get
		Set(ByVal value As String)
			Me.Description = value
		End Set
	End Property

	Private Property IOrderEntry_DetailId() As Integer Implements IOrderEntry.DetailId
		Get
			Return Me.DetailId
		End Get
		Set(ByVal value As Integer)
			Me.DetailId = value
		End Set
	End Property

	Private Property IOrderEntry_DiscountReasonCode() As IReasonCode Implements IOrderEntry.DiscountReasonCode
		Get
			Return Me.DiscountReasonCode
		End Get
		Set(ByVal value As IReasonCode)
			' TryCast yields Nothing when the value is some other IReasonCode implementation, so
			' such an assignment clears the association instead of throwing.
			Me.DiscountReasonCode = TryCast(value, ReasonCode)
		End Set
	End Property

	Private Property IOrderEntry_FullPrice() As Decimal Implements IOrderEntry.FullPrice
		Get
			Return Me.FullPrice
		End Get
		Set(ByVal value As Decimal)
			Me.FullPrice = value
		End Set
	End Property

	Private Property IOrderEntry_Item() As IItem Implements IOrderEntry.Item
		Get
			Return Me.Item
		End Get
		Set(ByVal value As IItem)
			' As with the reason codes, an IItem that is not an Item arrives here as Nothing.
			Me.Item = TryCast(value, Item)
		End Set
	End Property

	Private ReadOnly Property IOrderEntry_LastUpdated() As Date Implements IOrderEntry.LastUpdated
		Get
			Return Me.LastUpdated
		End Get
	End Property

	Private Property IOrderEntry_Price() As Decimal Implements IOrderEntry.Price
		Get
			Return Me.Price
		End Get
		Set(ByVal value As Decimal)
			Me.Price = value
		End Set
	End Property

	Private Property IOrderEntry_PriceSource() As PriceSource Implements IOrderEntry.PriceSource
		Get
			Return Me.PriceSource
		End Get
		Set(ByVal value As PriceSource)
			Me.PriceSource = value
		End Set
	End Property

	Private Property IOrderEntry_QuantityOnOrder() As Double Implements IOrderEntry.QuantityOnOrder
		Get
			Return Me.QuantityOnOrder
		End Get
		Set(ByVal value As Double)
			Me.QuantityOnOrder = value
		End Set
	End Property

	Private Property IOrderEntry_QuantityReceivedToDate() As Double Implements IOrderEntry.QuantityReceivedToDate
		Get
			Return Me.QuantityReceivedToDate
		End Get
		Set(ByVal value As Double)
			Me.QuantityReceivedToDate = value
		End Set
	End Property

	Private Property IOrderEntry_ReturnReasonCode() As IReasonCode Implements IOrderEntry.ReturnReasonCode
		Get
			Return Me.ReturnReasonCode
		End Get
		Set(ByVal value As IReasonCode)
			Me.ReturnReasonCode = TryCast(value, ReasonCode)
		End Set
	End Property

	Private Property IOrderEntry_SalesRep() As ISalesRep Implements IOrderEntry.SalesRep
		Get
			Return Me.SalesRep
		End Get
		Set(ByVal value As ISalesRep)
			Me.SalesRep = TryCast(value, SalesRep)
		End Set
	End Property

	Private Property IOrderEntry_StoreId() As Integer Implements IOrderEntry.StoreId
		Get
			Return Me.StoreId
		End Get
		Set(ByVal value As Integer)
			Me.StoreId = value
		End Set
	End Property

	Private Property IOrderEntry_Taxable() As Boolean Implements IOrderEntry.Taxable
		Get
			' Any non-zero stored value reads as True, including the -1 written by the setter
			' below.
			Return (Me.Taxable <> 0)
		End Get
		Set(ByVal value As Boolean)
			' In Visual Basic CInt(True) is -1 and CInt(False) is 0, so setting True stores -1
			' rather than 1.
			Me.Taxable = CInt(value)
		End Set
	End Property

	Private Property IOrderEntry_TaxChangeReasonCode() As IReasonCode Implements IOrderEntry.TaxChangeReasonCode
		Get
			Return Me.TaxChangeReasonCode
		End Get
		Set(ByVal value As IReasonCode)
			Me.TaxChangeReasonCode = TryCast(value, ReasonCode)
		End Set
	End Property

#End Region

#Region " IEntity "

	Private ReadOnly Property IEntity_Id() As Integer Implements IEntity.Id
		Get
			Return Me.Id
		End Get
	End Property

	Private ReadOnly Property IEntity_IsNew() As Boolean Implements IEntity.IsNew
		Get
			' True until the database identity has been synced back into Id after insert.
			Return (Me.Id = 0)
		End Get
	End Property

#End Region

	''' <summary>
	''' Decimal comparison means that assigning an equal amount, for example 5.0 over 5.00, raises
	''' no events.
	''' </summary>
	<Column(Storage:="_Cost", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
	Public Property Cost() As Decimal
		Get
			Return Me._Cost
		End Get
		Set(ByVal value As Decimal)
			If (Me._Cost <> value) Then
				Me.SendPropertyChanging()
				Me._Cost = value
				Me.SendPropertyChanged("Cost")
			End If
		End Set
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
	''' Read-only because the database assigns the identity; AutoSync.OnInsert copies it into _Id
	''' after the insert.
	''' </summary>
	<Column(Name:="ID", Storage:="_Id", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
	Public ReadOnly Property Id() As Integer
		Get
			Return Me._Id
		End Get
	End Property

	''' <summary>
	''' Private key column; it is the ThisKey of the Order association and is set only through the
	''' Order property.
	''' </summary>
	<Column(Name:="OrderID", Storage:="_OrderId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
	Private ReadOnly Property OrderId() As Integer
		Get
			Return Me._OrderId
		End Get
	End Property

	<Column(Name:="ItemID", Storage:="_ItemId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
	Private Property ItemId() As Nullable(Of Integer)
		Get
			Return Me._ItemId
		End Get
		Set(ByVal value As Nullable(Of Integer))
			' Nullable Equals treats Nothing and Nothing as equal but Nothing and 0 as different.
			' When PrepareInstanceForUpdate replaces Nothing with 0, events are therefore raised.
			If (Me._ItemId.Equals(value) = False) Then
				Me.SendPropertyChanging()
				Me._ItemId = value
				Me.SendPropertyChanged("ItemId")
			End If
		End Set
	End Property

	<Column(Storage:="_FullPrice", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
	Public Property FullPrice() As Decimal
		Get
			Return Me._FullPrice
		End Get
		Set(ByVal value As Decimal)
			If (Me._FullPrice <> value) Then
				Me.SendPropertyChanging()
				Me._FullPrice = value
				Me.SendPropertyChanged("FullPrice")
			End If
		End Set
	End Property

	<Column(Storage:="_PriceSource", DbType:="SmallInt NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
	Public Property PriceSource() As PriceSource
		Get
			Return Me._PriceSource
		End Get
		Set(ByVal value As PriceSource)
			' Object.Equals boxes both enum values and compares them by value.
			If (Object.Equals(Me._PriceSource, value) = False) Then
				Me.SendPropertyChanging()
				Me._PriceSource = value
				Me.SendPropertyChanged("PriceSource")
			End If
		End Set
	End Property

	<Column(Storage:="_Price", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
	Public Property Price() As Decimal
		Get
			Return Me._Price
		End Get
		Set(ByVal value As Decimal)
			If (Me._Price <> value) Then
				Me.SendPropertyChanging()
				Me._Price = value
				Me.SendPropertyChanged("Price")
			End If
		End Set
	End Property

	<Column(Storage:="_QuantityOnOrder", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
	Public Property QuantityOnOrder() As Double
		Get
			Return Me._QuantityOnOrder
		End Get
		Set(ByVal value As Double)
			' The comparison is exact Double equality. NaN never equals itself, so assigning NaN
			' raises events every time.
			If ((Me._QuantityOnOrder = value) = False) Then
				Me.SendPropertyChanging()
				Me._QuantityOnOrder = value
				Me.SendPropertyChanged("QuantityOnOrder")
			End If
		End Set
	End Property

	<Column(Name:="SalesRepID", Storage:="_SalesRepId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
	Private Property SalesRepId() As Nullable(Of Integer)
		Get
			Return Me._SalesRepId
		End Get
		Set(ByVal value As Nullable(Of Integer))
			If (Me._SalesRepId.Equals(value) = False) Then
				Me.SendPropertyChanging()
				Me._SalesRepId = value
				Me.SendPropertyChanged("SalesRepId")
			End If
		End Set
	End Property

	<Column(Storage:="_Taxable", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
	Public Property Taxable() As Integer
		Get
			Return Me._Taxable
		End Get
		Set(ByVal value As Integer)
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

	<Column(Storage:="_Description", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
	Public Property Description() As String
		Get
			Return Me._Description
		End Get
		Set(ByVal value As String)
			' String.Equals is ordinal and case-sensitive, and Nothing differs from an empty
			' string. Changing "abc" to "ABC" therefore raises events.
			If (String.Equals(Me._Description, value) = False) Then
				Me.SendPropertyChanging()
				Me._Description = value
				Me.SendPropertyChanged("Description")
			End If
		End Set
	End Property

	<Column(Name:="QuantityRTD", Storage:="_QuantityRTD", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
	Public Property QuantityReceivedToDate() As Double
		Get
			Return Me._QuantityRTD
		End Get
		Set(ByVal value As Double)
			If ((Me._QuantityRTD = value) = False) Then
				Me.SendPropertyChanging()
				Me._QuantityRTD = value
				Me.SendPropertyChanged("QuantityReceivedToDate")
			End If
		End Set
	End Property

	''' <summary>
	''' Mapped as database-generated and has no setter here; the value in memory comes from a load
	''' or from PrepareInstanceForUpdate.
	''' </summary>
	<Column(Storage:="_LastUpdated", DbType:="DateTime NOT NULL", IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
	Public ReadOnly Property LastUpdated() As Date
		Get
			Return Me._LastUpdated
		End Get
	End Property

	<Column(Storage:="_Comment", DbType:="NVarChar(255) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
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
	''' AutoSync.Always refreshes this value after both inserts and updates, so the next conflict
	''' check compares against the current row version.
	''' </summary>
	<Column(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, DbType:="rowversion", CanBeNull:=True, IsDbGenerated:=True, IsVersion:=True, UpdateCheck:=UpdateCheck.Never)> _
	Private ReadOnly Property DBTimeStamp() As Binary
		Get
			Return Me._DBTimeStamp
		End Get
	End Property

	<Column(Name:="DiscountReasonCodeID", Storage:="_DiscountReasonCodeId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
	Private Property DiscountReasonCodeId() As Nullable(Of Integer)
		Get
			Return Me._DiscountReasonCodeId
		End Get
		Set(ByVal value As Nullable(Of Integer))
			If (Me._DiscountReasonCodeId.Equals(value) = False) Then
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
			If (Me._ReturnReasonCodeId.Equals(value) = False) Then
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
			If (Me._TaxChangeReasonCodeId.Equals(value) = False) Then
				Me.SendPropertyChanging()
				Me._TaxChangeReasonCodeId = value
				Me.SendPropertyChanged("TaxChangeReasonCodeId")
			End If
		End Set
	End Property

	''' <summary>
	''' The Order side of the association owns an Entries collection, and this setter keeps that
	''' collection, the EntityRef and _OrderId consistent with each other.
	''' </summary>
	<Association(Name:="Order_OrderEntry", Storage:="_Order", ThisKey:="OrderId", OtherKey:="Id", IsForeignKey:=True)> _
	Public Property Order() As Order
		Get
			Return Me._Order.Entity
		End Get
		Set(ByVal value As Order)
			Dim previousValue As Order = Me._Order.Entity
			' The HasLoadedOrAssignedValue test lets the very first assignment through even when
			' it equals the current value, such as Nothing over Nothing. That marks the reference
			' as assigned so it will not be lazily loaded afterwards.
			If ((Object.Equals(previousValue, value) = False) OrElse (Me._Order.HasLoadedOrAssignedValue = False)) Then
				Me.SendPropertyChanging()
				If ((previousValue Is Nothing) = False) Then
					' The reference is cleared before the entry is removed from the old order's
					' Entries, so the entry does not stay listed under two orders.
					Me._Order.Entity = Nothing
					previousValue.Entries.Remove(Me)
				End If
				Me._Order.Entity = value
				If ((value Is Nothing) = False) Then
					value.Entries.Add(Me)
					' Copies whatever Id the new order holds at the moment of assignment.
					Me._OrderId = value.Id
				Else
					' Setting Nothing leaves the key at 0, the same value a new entry starts with.
					Me._OrderId = 0
				End If
				Me.SendPropertyChanged("Order")
			End If
		End Set
	End Property

	<Association(Name:="Item_OrderEntry", Storage:="_Item", ThisKey:="ItemId", OtherKey:="Id", IsForeignKey:=True)> _
	Public Property Item() As Item
		Get
			Return Me._Item.Entity
		End Get
		Set(ByVal value As Item)
			' Unlike Order, only the EntityRef changes here; no collection on the Item side is
			' updated.
			If (Object.Equals(Me._Item.Entity, value) = False) Then
				Me.SendPropertyChanging()
				Me._Item.Entity = value
				Me.SendPropertyChanged("Item")
			End If
		End Set
	End Property

	<Association(Name:="SalesRep_OrderEntry", Storage:="_SalesRep", ThisKey:="SalesRepId", OtherKey:="Id", IsForeignKey:=True)> _
	Public Property SalesRep() As SalesRep
		Get
			Return Me._SalesRep.Entity
		End Get
		Set(ByVal value As SalesRep)
			If (Object.Equals(Me._SalesRep.Entity, value) = False) Then
				Me.SendPropertyChanging()
				Me._SalesRep.Entity = value
				Me.SendPropertyChanged("SalesRep")
			End If
		End Set
	End Property

	<Association(Name:="ReasonCode_OrderEntry", Storage:="_DiscountReasonCode", ThisKey:="DiscountReasonCodeId", OtherKey:="Id", IsForeignKey:=True)> _
	Public Property DiscountReasonCode() As ReasonCode
		Get
			Return Me._DiscountReasonCode.Entity
		End Get
		Set(ByVal value As ReasonCode)
			If (Object.Equals(Me._DiscountReasonCode.Entity, value) = False) Then
				Me.SendPropertyChanging()
				Me._DiscountReasonCode.Entity = value
				Me.SendPropertyChanged("DiscountReasonCode")
			End If
		End Set
	End Property

	<Association(Name:="ReasonCode_OrderEntry1", Storage:="_ReturnReasonCode", ThisKey:="ReturnReasonCodeId", OtherKey:="Id", IsForeignKey:=True)> _
	Public Property ReturnReasonCode() As ReasonCode
		Get
			Return Me._ReturnReasonCode.Entity
		End Get
		Set(ByVal value As ReasonCode)
			If (Object.Equals(Me._ReturnReasonCode.Entity, value) = False) Then
				Me.SendPropertyChanging()
				Me._ReturnReasonCode.Entity = value
				Me.SendPropertyChanged("ReturnReasonCode")
			End If
		End Set
	End Property

	<Association(Name:="ReasonCode_OrderEntry2", Storage:="_TaxChangeReasonCode", ThisKey:="TaxChangeReasonCodeId", OtherKey:="Id", IsForeignKey:=True)> _
	Public Property TaxChangeReasonCode() As ReasonCode
		Get
			Return Me._TaxChangeReasonCode.Entity
		End Get
		Set(ByVal value As ReasonCode)
			If (Object.Equals(Me._TaxChangeReasonCode.Entity, value) = False) Then
				Me.SendPropertyChanging()
				Me._TaxChangeReasonCode.Entity = value
				Me.SendPropertyChanged("TaxChangeReasonCode")
			End If
		End Set
	End Property

	''' <summary>
	''' PropertyChangingEvent is the hidden backing field Visual Basic creates for the event; the
	''' check skips raising it when nothing is subscribed.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent) Is Nothing) = False Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub

	''' <summary>
	''' Unlike PropertyChanging, a new args object is built on each call so that it carries the
	''' property's name.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If ((Me.PropertyChangedEvent) Is Nothing) = False Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub

End Class
