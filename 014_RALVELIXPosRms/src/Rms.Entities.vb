' Maps one row of the dbo.TransactionHoldEntry table to a LINQ to SQL entity. Each public column
' property stores into a private field and raises PropertyChanging before and PropertyChanged
' after a real change, which lets a DataContext record original values and track edits. The
' privately declared interface members forward to these properties so callers can work through
' ITransactionHoldEntry, with TryCast turning interface values into the concrete entity types.
' Links to the parent hold, the item, the sales rep, three reason codes and the item tax are
' EntityRef associations keyed on private Id columns. PrepareInstanceForUpdate normalizes strings
' and nullable keys so the row fits its NOT NULL, fixed-length columns.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports RALVELIX.Common

<TableAttribute(Name:="dbo.TransactionHoldEntry")>
Public Class TransactionHoldEntry
	Implements Entities.ITransactionHoldEntry, INotifyPropertyChanging, INotifyPropertyChanged

	''' <summary>
	''' Identity key generated by the database; 0 until the row is inserted, which is what IsNew
	''' tests.
	''' </summary>
	Private _Id As Integer
	Private _EntryKey As String
	Private _StoreId As Integer
	Private _TransactionHoldId As Integer
	Private _RecallId As Integer
	Private _Description As String
	Private _QuantityPurchased As Double
	Private _QuantityOnOrder As Double
	Private _QuantityRtd As Double
	Private _QuantityReserved As Double
	Private _Price As Decimal
	Private _FullPrice As Decimal
	''' <summary>
	''' Held as the PriceSource enum but mapped to a SmallInt column.
	''' </summary>
	Private _PriceSource As Entities.PriceSource
	Private _Comment As String
	Private _DetailId As Integer
	Private _Taxable As Boolean
	''' <summary>
	''' Nullable in memory although the ItemID column is Int NOT NULL; a null here means no value
	''' yet, and PrepareInstanceForUpdate replaces it with 0 before saving.
	''' </summary>
	Private _ItemId As Integer?
	Private _SalesRepId As Integer?
	Private _SerialNumber1 As String
	Private _SerialNumber2 As String
	Private _SerialNumber3 As String
	Private _VoucherNumber As String
	Private _VoucherExpirationDate As Date?
	''' <summary>
	''' SQL rowversion that the database writes; since every other column uses UpdateCheck.Never,
	''' this version column is what concurrency checks compare.
	''' </summary>
	Private _DBTimeStamp As Binary
	Private _DiscountReasonCodeId As Integer?
	Private _ReturnReasonCodeId As Integer?
	Private _TaxChangeReasonCodeId As Integer?
	Private _ItemTaxId As Integer?
	Private _ComponentQuantityReserved As Double
	''' <summary>
	''' Reference to the owning hold; its setter also keeps _TransactionHoldId and the hold's
	''' Entries collection in step.
	''' </summary>
	Private _TransactionHold As EntityRef(Of TransactionHold)
	Private _Item As EntityRef(Of Item)
	Private _SalesRep As EntityRef(Of SalesRep)
	''' <summary>
	''' Three separate references to ReasonCode, each with its own key column and association name,
	''' so one entry can carry a different code for discount, return and tax change.
	''' </summary>
	Private _DiscountReasonCode As EntityRef(Of ReasonCode)
	Private _ReturnReasonCode As EntityRef(Of ReasonCode)
	Private _TaxChangeReasonCode As EntityRef(Of ReasonCode)
	Private _ItemTax As EntityRef(Of ItemTax)

#Region "ITransactionHoldEntry Members"

	''' <summary>
	''' These explicit members are Private, so they are reachable only through the interface, and
	''' each forwards to the public property of the same meaning so change notifications still fire.
	''' </summary>
	Private Property ITransactionHoldEntry_Comment() As String Implements Entities.ITransactionHoldEntry.Comment
		 Get
				Return Comment
		 End Get
		 Set(ByVal value As String)
				Comment = value
		 End Set
	End Property

	Private Property ITransactionHoldEntry_ComponentQuantityReserved() As Double Implements Entities.ITransactionHoldEntry.ComponentQuantityReserved
		 Get
				Return ComponentQuantityReserved
		 End Get
		 Set(ByVal value As Double)
				ComponentQuantityReserved = value
		 End Set
	End Property

	Private Property ITransactionHoldEntry_Description() As String Implements Entities.ITransactionHoldEntry.Description
		 Get
				Return Description
		 End Get
		 Set(ByVal value As String)
				Description = value
		 End Set
	End Property

	Private Property ITransactionHoldEntry_DetailId() As Integer Implements Entities.ITransactionHoldEntry.DetailId
		 Get
				Return DetailId
		 End Get
		 Set(ByVal value As Integer)
				DetailId = value
		 End Set
	End Property

	Private Property ITransactionHoldEntry_DiscountReasonCode() As Entities.IReasonCode Implements Entities.ITransactionHoldEntry.DiscountReasonCode
		 Get
				Return DiscountReasonCode
		 End Get
		 Set(ByVal value As Entities.IReasonCode)
				' TryCast yields Nothing for an IReasonCode that is not this assembly's
				' ReasonCode, so passing another implementation clears the association instead of
				' throwing.
				DiscountReasonCode = TryCast(value, ReasonCode)
		 End Set
	End Property

	Private Property ITransactionHoldEntry_EntryKey() As String Implements Entities.ITransactionHoldEntry.EntryKey
		 Get
				Return EntryKey
		 End Get
		 Set(ByVal value As String)
				EntryKey = value
		 End Set
	End Property

	Private Property ITransactionHoldEntry_FullPrice() As Decimal Implements Entities.ITransactionHoldEntry.FullPrice
		 Get
				Return FullPrice
		 End Get
		 Set(ByVal value As Decimal)
				FullPrice = value
		 End Set
	End Property

	Private Property ITransactionHoldEntry_Item() As Entities.IItem Implements Entities.ITransactionHoldEntry.Item
		 Get
				Return Me.Item
		 End Get
		 Set(ByVal value As Entities.IItem)
				' As with the reason codes, a non-Item implementation of IItem becomes Nothing and
				' detaches the item.
				Me.Item = TryCast(value, Item)
		 End Set
	End Property

	Private Property ITransactionHoldEntry_ItemTax() As Entities.IItemTax Implements Entities.ITransactionHoldEntry.ItemTax
		 Get
				Return Me.ItemTax
		 End Get
		 Set(ByVal value As Entities.IItemTax)
				Me.ItemTax = TryCast(value, ItemTax)
		 End Set
	End Property

	Private Property ITransactionHoldEntry_Price() As Decimal Implements Entities.ITransactionHoldEntry.Price
		 Get
				Return Price
		 End Get
		 Set(ByVal value As Decimal)
				Price = value
		 End Set
	End Property

	Private Property ITransactionHoldEntry_PriceSource() As Entities.PriceSource Implements Entities.ITransactionHoldEntry.PriceSource
		 Get
				Return PriceSource
		 End Get
		 Set(ByVal value As Entities.PriceSource)
				PriceSource = value
		 End Set
	End Property

	Private Property ITransactionHoldEntry_QuantityOnOrder() As Double Implements Entities.ITransactionHoldEntry.QuantityOnOrder
		 Get
				Return QuantityOnOrder
		 End Get
		 Set(ByVal value As Double)
				QuantityOnOrder = value
		 End Set
	End Property

	Private Property ITransactionHoldEntry_QuantityPurchased() As Double Implements Entities.ITransactionHoldEntry.QuantityPurchased
		 Get
				Return QuantityPurchased
		 End Get
		 Set(ByVal value As Double)
				QuantityPurchased = value
		 End Set
	End Property

	Private Property ITransactionHoldEntry_QuantityReserved() As Double Implements Entities.ITransactionHoldEntry.QuantityReserved
		 Get
				Return QuantityReserved
		 End Get
		 Set(ByVal value As Double)
				QuantityReserved = value
		 End Set
	End Property

	''' <summary>
	''' The interface name QuantityReceivedToDate is served by the public QuantityRecievedToDate
	''' property, which is stored in the QuantityRTD column.
	''' </summary>
	Private Property ITransactionHoldEntry_QuantityReceivedToDate() As Double Implements Entities.ITransactionHoldEntry.QuantityReceivedToDate
		 Get
				Return QuantityRecievedToDate
		 End Get
		 Set(ByVal value As Double)
				QuantityRecievedToDate = value
		 End Set
	End Property

	Private Property ITransactionHoldEntry_RecallId() As Integer Implements Entities.ITransactionHoldEntry.RecallId
		 Get
				Return RecallId
		 End Get
		 Set(ByVal value As Integer)
				RecallId = value
		 End Set
	End Property

	Private Property ITransactionHoldEntry_ReturnReasonCode() As Entities.IReasonCode Implements Entities.ITransactionHoldEntry.ReturnReasonCode
		 Get
				Return ReturnReasonCode
		 End Get
		 Set(ByVal value As Entities.IReasonCode)
				ReturnReasonCode = TryCast(value, ReasonCode)
		 End Set
	End Property

	Private Property ITransactionHoldEntry_SalesRep() As Entities.ISalesRep Implements Entities.ITransactionHoldEntry.SalesRep
		 Get
				Return Me.SalesRep
		 End Get
		 Set(ByVal value As Entities.ISalesRep)
				Me.SalesRep = TryCast(value, SalesRep)
		 End Set
	End Property

	Private Property ITransactionHoldEntry_SerialNumber1() As String Implements Entities.ITransactionHoldEntry.SerialNumber1
		 Get
				Return SerialNumber1
		 End Get
		 Set(ByVal value As String)
				SerialNumber1 = value
		 End Set
	End Property

	Private Property ITransactionHoldEntry_SerialNumber2() As String Implements Entities.ITransactionHoldEntry.SerialNumber2
		 Get
				Return SerialNumber2
		 End Get
		 Set(ByVal value As String)
				SerialNumber2 = value
		 End Set
	End Property

	Private Property ITransactionHoldEntry_SerialNumber3() As String Implements Entities.ITransactionHoldEntry.SerialNumber3
		 Get
				Return SerialNumber3
		 End Get
		 Set(ByVal value As String)
				SerialNumber3 = value
		 End Set
	End Property

	Private Property ITransactionHoldEntry_StoreId() As Integer Implements Entities.ITransactionHoldEntry.StoreId
		 Get
				Return StoreId
		 End Get
		 Set(ByVal value As Integer)
				StoreId = value
		 End Set
	End Property

	Private Property ITransactionHoldEntry_Taxable() As Boolean Implements Entities.ITransactionHoldEntry.Taxable
		 Get
				Return Taxable
		 End Get
		 Set(ByVal value As Boolean)
				Taxable = value
		 End Set
	End Property

	Private Property ITransactionHoldEntry_TaxChangeReasonCode() As Entities.IReasonCode Implements Entities.ITransactionHoldEntry.TaxChangeReasonCode
		 Get
				Return TaxChangeReasonCode
		 End Get
		 Set(ByVal value As Entities.IReasonCode)
				TaxChangeReasonCode = TryCast(value, ReasonCode)
		 End Set
	End Property

	''' <summary>
	''' Read-only through the interface; the parent can be changed only through the concrete
	''' TransactionHold property, whose setter also updates the hold's Entries.
	''' </summary>
	Private ReadOnly Property ITransactionHoldEntry_TransactionHold() As Entities.ITransactionHold Implements Entities.ITransactionHoldEntry.TransactionHold
		 Get
				Return Me.TransactionHold
		 End Get
	End Property

	Private Property ITransactionHoldEntry_VoucherExpirationDate() As Date? Implements Entities.ITransactionHoldEntry.VoucherExpirationDate
		 Get
				Return VoucherExpirationDate
		 End Get
		 Set(ByVal value As Date?)
				VoucherExpirationDate = value
		 End Set
	End Property

	Private Property ITransactionHoldEntry_VoucherNumber() As String Implements Entities.ITransactionHoldEntry.VoucherNumber
		 Get
				Return VoucherNumber
		 End Get
		 Set(ByVal value As String)
				VoucherNumber = value
		 End Set
	End Property

#End Region

	''' <summary>
	''' One shared instance with an empty property name is reused for every PropertyChanging event
	''' to avoid an allocation per change; listeners therefore cannot tell which property is about
	''' to change.
	''' </summary>
	Private Shared emptyChangingEventArgs As _
			New PropertyChangingEventArgs(String.Empty)

	''' <summary>
	''' Starting with Id 0 makes IsNew return True until an insert syncs back the identity value.
	''' </summary>
	Public Sub New()
		_Id = 0
		_TransactionHoldId = 0
		_DBTimeStamp = Nothing

		' Creating empty EntityRefs leaves each association with no loaded or assigned value; the
		' TransactionHold setter checks that state so its first assignment always runs.
		_TransactionHold = New EntityRef(Of TransactionHold)
		_Item = New EntityRef(Of Item)
		_SalesRep = New EntityRef(Of SalesRep)
		_DiscountReasonCode = New EntityRef(Of ReasonCode)
		_ReturnReasonCode = New EntityRef(Of ReasonCode)
		_TaxChangeReasonCode = New EntityRef(Of ReasonCode)
		_ItemTax = New EntityRef(Of ItemTax)
	End Sub

	''' <summary>
	''' Shared helper that gets an entry ready to be written: each string is passed to Truncate with
	''' the length from its column's DbType, and each null key is replaced with 0 because those
	''' columns are Int NOT NULL.
	''' </summary>
	Protected Friend Shared Sub PrepareInstanceForUpdate(ByVal instance As TransactionHoldEntry)
		' A Nothing instance is ignored instead of raising an error.
		If instance Is Nothing Then
			Return
		End If
		With instance
			' The limits must match the column definitions: 255 for Comment, 30 for Description,
			' 10 for EntryKey and 20 for the serial and voucher numbers.
			.Comment = .Comment.Truncate(255)
			.Description = .Description.Truncate(30)
			' Each key is changed only when it is null, so a key already set, including one
			' already 0, is left as it is; these assignments go through the setters and so raise
			' change notifications.
			If .DiscountReasonCodeId Is Nothing Then .DiscountReasonCodeId = 0
			.EntryKey = .EntryKey.Truncate(10)
			If .ItemId Is Nothing Then .ItemId = 0
			If .ItemTaxId Is Nothing Then .ItemTaxId = 0
			If .ReturnReasonCodeId Is Nothing Then .ReturnReasonCodeId = 0
			If .SalesRepId Is Nothing Then .SalesRepId = 0
			.SerialNumber1 = .SerialNumber1.Truncate(20)
			.SerialNumber2 = .SerialNumber2.Truncate(20)
			.SerialNumber3 = .SerialNumber3.Truncate(20)
			If .TaxChangeReasonCodeId Is Nothing Then .TaxChangeReasonCodeId = 0
			.VoucherNumber = .VoucherNumber.Truncate(20)
		End With
	End Sub


#Region "IEntity"

	Private ReadOnly Property IEntity_Id() As Integer Implements Entities.IEntity.Id
		 Get
				Return Me.Id
		 End Get
	End Property

	''' <summary>
	''' Depends on the database never handing out 0 as an identity; once an insert writes the
	''' generated value into _Id through AutoSync.OnInsert, this returns False.
	''' </summary>
	Private ReadOnly Property IEntity_IsNew() As Boolean Implements Entities.IEntity.IsNew
		 Get
				Return (Me.Id = 0)
		 End Get
	End Property

#End Region

	''' <summary>
	''' Read-only in code because LINQ to SQL writes _Id directly through the Storage name when it
	''' syncs the identity after an insert.
	''' </summary>
	<Column(Name:="ID", Storage:="_Id", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)>
	Public ReadOnly Property Id() As Integer
		Get
			Return Me._Id
		End Get
	End Property

	''' <summary>
	''' EntryKey is required and limited to 10 characters in the database; PrepareInstanceForUpdate
	''' enforces the length.
	''' </summary>
	<Column(Storage:="_EntryKey", DbType:="NVarChar(10) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)>
	Public Property EntryKey() As String
		Get
			Return Me._EntryKey
		End Get
		Set(ByVal value As String)
			' Every column setter follows this pattern: compare first so an unchanged value raises
			' nothing, raise PropertyChanging before the field changes so the change tracker can
			' still see the old value, then raise PropertyChanged with the property name.
			If (String.Equals(Me._EntryKey, value) = False) Then
				Me.SendPropertyChanging()
				Me._EntryKey = value
				Me.SendPropertyChanged("EntryKey")
			End If
		End Set
	End Property

	<Column(Name:="StoreID", Storage:="_StoreId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>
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
	''' Private and read-only; in this class only the TransactionHold setter assigns the backing
	''' field, so the foreign key always follows the association that was set.
	''' </summary>
	<Column(Name:="TransactionHoldID", Storage:="_TransactionHoldId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>
	Private ReadOnly Property TransactionHoldId() As Integer
		Get
			Return Me._TransactionHoldId
		End Get
	End Property

	<Column(Name:="RecallID", Storage:="_RecallId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>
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
	''' Limited to 30 characters in the column; longer text is shortened by
	''' PrepareInstanceForUpdate.
	''' </summary>
	<Column(Storage:="_Description", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)>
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

	<Column(Storage:="_QuantityPurchased", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)>
	Public Property QuantityPurchased() As Double
		Get
			Return Me._QuantityPurchased
		End Get
		Set(ByVal value As Double)
			If ((Me._QuantityPurchased = value) = False) Then
				Me.SendPropertyChanging()
				Me._QuantityPurchased = value
				Me.SendPropertyChanged("QuantityPurchased")
			End If
		End Set
	End Property

	<Column(Storage:="_QuantityOnOrder", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)>
	Public Property QuantityOnOrder() As Double
		Get
			Return Me._QuantityOnOrder
		End Get
		Set(ByVal value As Double)
			If ((Me._QuantityOnOrder = value) = False) Then
				Me.SendPropertyChanging()
				Me._QuantityOnOrder = value
				Me.SendPropertyChanged("QuantityOnOrder")
			End If
		End Set
	End Property

	''' <summary>
	''' The column is named QuantityRTD, and the notification uses the property's own name,
	''' QuantityRecievedToDate.
	''' </summary>
	<Column(Name:="QuantityRTD", Storage:="_QuantityRtd", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)>
	Public Property QuantityRecievedToDate() As Double
		Get
			Return Me._QuantityRtd
		End Get
		Set(ByVal value As Double)
			If ((Me._QuantityRtd = value) = False) Then
				Me.SendPropertyChanging()
				Me._QuantityRtd = value
				Me.SendPropertyChanged("QuantityRecievedToDate")
			End If
		End Set
	End Property

	<Column(Storage:="_QuantityReserved", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)>
	Public Property QuantityReserved() As Double
		Get
			Return Me._QuantityReserved
		End Get
		Set(ByVal value As Double)
			If ((Me._QuantityReserved = value) = False) Then
				Me.SendPropertyChanging()
				Me._QuantityReserved = value
				Me.SendPropertyChanged("QuantityReserved")
			End If
		End Set
	End Property

	''' <summary>
	''' Decimal values in Money columns, so the change check uses a plain value comparison.
	''' </summary>
	<Column(Storage:="_Price", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)>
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

	<Column(Storage:="_FullPrice", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)>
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

	''' <summary>
	''' Object.Equals boxes both enum values and compares them by value, so assigning the current
	''' source again raises no events.
	''' </summary>
	<Column(Storage:="_PriceSource", DbType:="SmallInt NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)>
	Public Property PriceSource() As Entities.PriceSource
		Get
			Return Me._PriceSource
		End Get
		Set(ByVal value As Entities.PriceSource)
			If (Object.Equals(Me._PriceSource, value) = False) Then
				Me.SendPropertyChanging()
				Me._PriceSource = value
				Me.SendPropertyChanged("PriceSource")
			End If
		End Set
	End Property

	''' <summary>
	''' Required column of up to 255 characters.
	''' </summary>
	<Column(Storage:="_Comment", DbType:="NVarChar(255) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)>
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

	<Column(Name:="DetailID", Storage:="_DetailId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>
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

	<Column(Storage:="_Taxable", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)>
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

	''' <summary>
	''' Private key behind the Item association; Nullable.Equals treats two Nothings as equal and a
	''' value as different from Nothing, so going from Nothing to 0 counts as a change.
	''' </summary>
	<Column(Name:="ItemID", Storage:="_ItemId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>
	Private Property ItemId() As Integer?
		Get
			Return Me._ItemId
		End Get
		Set(ByVal value As Integer?)
			If (Me._ItemId.Equals(value) = False) Then
				Me.SendPropertyChanging()
				Me._ItemId = value
				Me.SendPropertyChanged("ItemId")
			End If
		End Set
	End Property

	<Column(Name:="SalesRepID", Storage:="_SalesRepId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>
	Private Property SalesRepId() As Integer?
		Get
			Return Me._SalesRepId
		End Get
		Set(ByVal value As Integer?)
			If (Me._SalesRepId.Equals(value) = False) Then
				Me.SendPropertyChanging()
				Me._SalesRepId = value
				Me.SendPropertyChanged("SalesRepId")
			End If
		End Set
	End Property

	''' <summary>
	''' Each of the three serial number columns is a required 20-character field.
	''' </summary>
	<Column(Storage:="_SerialNumber1", DbType:="NVarChar(20) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)>
	Public Property SerialNumber1() As String
		Get
			Return Me._SerialNumber1
		End Get
		Set(ByVal value As String)
			If (String.Equals(Me._SerialNumber1, value) = False) Then
				Me.SendPropertyChanging()
				Me._SerialNumber1 = value
				Me.SendPropertyChanged("SerialNumber1")
			End If
		End Set
	End Property

	<Column(Storage:="_SerialNumber2", DbType:="NVarChar(20) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)>
	Public Property SerialNumber2() As String
		Get
			Return Me._SerialNumber2
		End Get
		Set(ByVal value As String)
			If (String.Equals(Me._SerialNumber2, value) = False) Then
				Me.SendPropertyChanging()
				Me._SerialNumber2 = value
				Me.SendPropertyChanged("SerialNumber2")
			End If
		End Set
	End Property

	<Column(Storage:="_SerialNumber3", DbType:="NVarChar(20) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)>
	Public Property SerialNumber3() As String
		Get
			Return Me._SerialNumber3
		End Get
		Set(ByVal value As String)
			If (String.Equals(Me._SerialNumber3, value) = False) Then
				Me.SendPropertyChanging()
				Me._SerialNumber3 = value
				Me.SendPropertyChanged("SerialNumber3")
			End If
		End Set
	End Property

	<Column(Storage:="_VoucherNumber", DbType:="NVarChar(20) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)>
	Public Property VoucherNumber() As String
		Get
			Return Me._VoucherNumber
		End Get
		Set(ByVal value As String)
			If (String.Equals(Me._VoucherNumber, value) = False) Then
				Me.SendPropertyChanging()
				Me._VoucherNumber = value
				Me.SendPropertyChanged("VoucherNumber")
			End If
		End Set
	End Property

	''' <summary>
	''' Unlike the other date and number columns, this one is nullable in the database, so Nothing
	''' is stored as NULL and is never replaced with a default.
	''' </summary>
	<Column(Storage:="_VoucherExpirationDate", DbType:="DateTime", UpdateCheck:=UpdateCheck.Never)>
	Public Property VoucherExpirationDate() As Date?
		Get
			Return Me._VoucherExpirationDate
		End Get
		Set(ByVal value As Date?)
			If (Me._VoucherExpirationDate.Equals(value) = False) Then
				Me.SendPropertyChanging()
				Me._VoucherExpirationDate = value
				Me.SendPropertyChanged("VoucherExpirationDate")
			End If
		End Set
	End Property

	''' <summary>
	''' AutoSync.Always reloads the rowversion after every insert and update, so later updates
	''' compare against the value the database last wrote.
	''' </summary>
	<Column(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, DbType:="rowversion", CanBeNull:=True, IsDbGenerated:=True, IsVersion:=True, UpdateCheck:=UpdateCheck.Never)>
	Private ReadOnly Property DBTimeStamp() As Binary
		Get
			Return Me._DBTimeStamp
		End Get
	End Property

	''' <summary>
	''' Private key for the discount reason code; a null value is stored as 0 once
	''' PrepareInstanceForUpdate has run.
	''' </summary>
	<Column(Name:="DiscountReasonCodeID", Storage:="_DiscountReasonCodeId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>
	Private Property DiscountReasonCodeId() As Integer?
		Get
			Return Me._DiscountReasonCodeId
		End Get
		Set(ByVal value As Integer?)
			If (Me._DiscountReasonCodeId.Equals(value) = False) Then
				Me.SendPropertyChanging()
				Me._DiscountReasonCodeId = value
				Me.SendPropertyChanged("DiscountReasonCodeId")
			End If
		End Set
	End Property

	<Column(Name:="ReturnReasonCodeID", Storage:="_ReturnReasonCodeId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>
	Private Property ReturnReasonCodeId() As Integer?
		Get
			Return Me._ReturnReasonCodeId
		End Get
		Set(ByVal value As Integer?)
			If (Me._ReturnReasonCodeId.Equals(value) = False) Then
				Me.SendPropertyChanging()
				Me._ReturnReasonCodeId = value
				Me.SendPropertyChanged("ReturnReasonCodeId")
			End If
		End Set
	End Property

	<Column(Name:="TaxChangeReasonCodeID", Storage:="_TaxChangeReasonCodeId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>
	Private Property TaxChangeReasonCodeId() As Integer?
		Get
			Return Me._TaxChangeReasonCodeId
		End Get
		Set(ByVal value As Integer?)
			If (Me._TaxChangeReasonCodeId.Equals(value) = False) Then
				Me.SendPropertyChanging()
				Me._TaxChangeReasonCodeId = value
				Me.SendPropertyChanged("TaxChangeReasonCodeId")
			End If
		End Set
	End Property

	''' <summary>
	''' Private key for the ItemTax association, handled the same way as the other nullable keys.
	''' </summary>
	<Column(Name:="ItemTaxID", Storage:="_ItemTaxId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>
	Private Property ItemTaxId() As Integer?
		Get
			Return Me._ItemTaxId
		End Get
		Set(ByVal value As Integer?)
			If (Me._ItemTaxId.Equals(value) = False) Then
				Me.SendPropertyChanging()
				Me._ItemTaxId = value
				Me.SendPropertyChanged("ItemTaxId")
			End If
		End Set
	End Property

	''' <summary>
	''' Kept separately from QuantityReserved.
	''' </summary>
	<Column(Storage:="_ComponentQuantityReserved", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)>
	Public Property ComponentQuantityReserved() As Double
		Get
			Return Me._ComponentQuantityReserved
		End Get
		Set(ByVal value As Double)
			If ((Me._ComponentQuantityReserved = value) = False) Then
				Me.SendPropertyChanging()
				Me._ComponentQuantityReserved = value
				Me.SendPropertyChanged("ComponentQuantityReserved")
			End If
		End Set
	End Property

	''' <summary>
	''' DeleteOnNull means that setting this to Nothing and submitting deletes the entry row instead
	''' of leaving it without a parent.
	''' </summary>
	<Association(Name:="TransactionHold_TransactionHoldEntry", Storage:="_TransactionHold", ThisKey:="TransactionHoldId", OtherKey:="Id", IsForeignKey:=True, DeleteOnNull:=True)>
	Public Property TransactionHold() As TransactionHold
		Get
			Return Me._TransactionHold.Entity
		End Get
		Set(ByVal value As TransactionHold)
			Dim previousValue As TransactionHold = Me._TransactionHold.Entity
			' The setter also runs when the value is equal but the reference has never been loaded
			' or assigned, so the first assignment after construction always links both sides.
			If ((Object.Equals(previousValue, value) = False) OrElse (Me._TransactionHold.HasLoadedOrAssignedValue = False)) Then
				Me.SendPropertyChanging()
				If ((previousValue Is Nothing) = False) Then
					' The stored reference is cleared before Remove so that, if removing from the
					' old parent's Entries leads back into this setter, it finds Nothing already
					' stored and does not remove the entry again.
					Me._TransactionHold.Entity = Nothing
					previousValue.Entries.Remove(Me)
				End If
				Me._TransactionHold.Entity = value
				If ((value Is Nothing) = False) Then
					value.Entries.Add(Me)
					' The key is copied from value.Id at assignment time; for example, a hold not
					' yet inserted has Id 0, so _TransactionHoldId is 0 at that point.
					Me._TransactionHoldId = value.Id
				Else
					' Detaching sets the foreign key to 0 rather than NULL because the column is
					' Int NOT NULL.
					Me._TransactionHoldId = 0
				End If
				Me.SendPropertyChanged("TransactionHold")
			End If
		End Set
	End Property

	''' <summary>
	''' Only the reference changes here: ItemId is not written by this setter and no collection on
	''' Item is updated.
	''' </summary>
	<Association(Name:="Item_TransactionHoldEntry", Storage:="_Item", ThisKey:="ItemId", OtherKey:="Id", IsForeignKey:=True)>
	Public Property Item() As Item
		Get
			Return Me._Item.Entity
		End Get
		Set(ByVal value As Item)
			If (Object.Equals(Me._Item.Entity, value) = False) Then
				Me.SendPropertyChanging()
				Me._Item.Entity = value
				Me.SendPropertyChanged("Item")
			End If
		End Set
	End Property

	''' <summary>
	''' Keyed on the private SalesRepId; a change raises events only when the referenced object
	''' differs.
	''' </summary>
	<Association(Name:="SalesRep_TransactionHoldEntry", Storage:="_SalesRep", ThisKey:="SalesRepId", OtherKey:="Id", IsForeignKey:=True)>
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

	''' <summary>
	''' The three ReasonCode associations have separate names and keys, so setting one never affects
	''' the other two.
	''' </summary>
	<Association(Name:="ReasonCode_TransactionHoldEntry", Storage:="_DiscountReasonCode", ThisKey:="DiscountReasonCodeId", OtherKey:="Id", IsForeignKey:=True)>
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

	<Association(Name:="ReasonCode_TransactionHoldEntry1", Storage:="_ReturnReasonCode", ThisKey:="ReturnReasonCodeId", OtherKey:="Id", IsForeignKey:=True)>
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

	<Association(Name:="ReasonCode_TransactionHoldEntry2", Storage:="_TaxChangeReasonCode", ThisKey:="TaxChangeReasonCodeId", OtherKey:="Id", IsForeignKey:=True)>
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
	''' Keyed on the private ItemTaxId, with the same single-sided update as the other lookup
	''' associations.
	''' </summary>
	<Association(Name:="ItemTax_TransactionHoldEntry", Storage:="_ItemTax", ThisKey:="ItemTaxId", OtherKey:="Id", IsForeignKey:=True)>
	Public Property ItemTax() As ItemTax
		Get
			Return Me._ItemTax.Entity
		End Get
		Set(ByVal value As ItemTax)
			If (Object.Equals(Me._ItemTax.Entity, value) = False) Then
				Me.SendPropertyChanging()
				Me._ItemTax.Entity = value
				Me.SendPropertyChanged("ItemTax")
			End If
		End Set
	End Property

	''' <summary>
	''' Raised with an empty property name, so subscribers learn only that some value is about to
	''' change.
	''' </summary>
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

	''' <summary>
	''' PropertyChangingEvent is the backing field Visual Basic creates for the event; checking it
	''' skips raising the event when nothing is subscribed.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing) = False) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub

	''' <summary>
	''' Unlike the changing event, each call allocates new arguments carrying the property name, so
	''' listeners can tell which value changed.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If ((Me.PropertyChangedEvent Is Nothing) = False) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub

End Class
