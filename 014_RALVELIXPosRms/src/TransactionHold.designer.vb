Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
Imports RALVELIX.Pos.Entities
Imports RALVELIX.Data
Imports RALVELIX.Common

<Table([Name]:="dbo.TransactionHold")> _
Public Class TransactionHold
	Implements INotifyPropertyChanging, INotifyPropertyChanged, Entities.ITransactionHold

	Private _Id As Integer
	Private _StoreId As Integer
	Private _TransactionType As TransactionType
	Private _HoldComment As String
	Private _RecallId As Integer
	Private _Comment As String
	Private _PriceLevel As PriceLevel
	Private _DiscountMethod As DiscountType
	Private _DiscountPercent As Double
	Private _Taxable As Boolean
	Private _CustomerId As Nullable(Of Integer)
	Private _DeltaDeposit As Decimal
	Private _DepositOverride As Boolean
	Private _DepositPrevious As Decimal
	Private _PaymentsPrevious As Decimal
	Private _TaxPrevious As Decimal
	Private _SalesRepId As Nullable(Of Integer)
	Private _ShipToId As Nullable(Of Integer)
	Private _TransactionTime As Date
	Private _ExpirationOrDueDate As Date
	Private _ReturnMode As Boolean
	Private _ReferenceNumber As String
	Private _ShippingChargePurchased As Decimal
	Private _ShippingChargeOverride As Boolean
	Private _ShippingServiceId As Nullable(Of Integer)
	Private _ShippingTrackingNumber As String
	Private _ShippingNotes As String
	Private _DBTimeStamp As Binary
	Private _ReasonCodeId As Nullable(Of Integer)
	Private _ExchangeId As Integer
	Private _ChannelType As Integer
	Private _DefaultDiscountReasonCodeId As Nullable(Of Integer)
	Private _DefaultReturnReasonCodeId As Nullable(Of Integer)
	Private _DefaultTaxChangeReasonCodeId As Nullable(Of Integer)
	Private _BatchNumber As Integer
	Private _Entries As EntitySet(Of TransactionHoldEntry)
	Private _Customer As EntityRef(Of Customer)
	Private _SalesRep As EntityRef(Of SalesRep)
	Private _ShipTo As EntityRef(Of ShipTo)
	Private _ShippingService As EntityRef(Of ShippingService)
	Private _ReasonCode As EntityRef(Of ReasonCode)
	Private _DefaultDiscountReasonCode As EntityRef(Of ReasonCode)
	Private _DefaultReturnReasonCode As EntityRef(Of ReasonCode)
	Private _DefaultTaxChangeReasonCode As EntityRef(Of ReasonCode)

	Protected Friend Shared Sub PrepareInstanceForUpdate(instance As TransactionHold, currentDateTime As DateTime)
		If instance IsNot Nothing Then
			With instance
				If .ExpirationOrDueDate = Nothing Then .ExpirationOrDueDate = currentDateTime
				.Comment = .Comment.Truncate(50)
				If .CustomerId Is Nothing Then
					.CustomerId = New Nullable(Of Integer)(0)
				End If
				If .DefaultDiscountReasonCodeId Is Nothing Then
					.DefaultDiscountReasonCodeId = New Nullable(Of Integer)(0)
				End If
				If .DefaultReturnReasonCodeId Is Nothing Then
					.DefaultReturnReasonCodeId = New Nullable(Of Integer)(0)
				End If
				If .DefaultTaxChangeReasonCodeId Is Nothing Then
					.DefaultTaxChangeReasonCodeId = New Nullable(Of Integer)(0)
				End If
				.HoldComment = .HoldComment.Truncate(255)
				If .ReasonCodeId Is Nothing Then
					.ReasonCodeId = New Nullable(Of Integer)(0)
				End If
				.ReferenceNumber = .ReferenceNumber.Truncate(50)
				If .SalesRepId Is Nothing Then
					.SalesRepId = New Nullable(Of Integer)(0)
				End If
				.ShippingNotes = .ShippingNotes.Truncate(1073741823)
				If .ShippingServiceId Is Nothing Then
					.ShippingServiceId = New Nullable(Of Integer)(0)
				End If
				.ShippingTrackingNumber = .ShippingTrackingNumber.Truncate(255)
				If .ShipToId Is Nothing Then
					.ShipToId = New Nullable(Of Integer)(0)
				End If
			End With
		End If
	End Sub

#Region "Implementation of ITransactionHold"
	Private Property ITransactionHold_BatchNumber As Integer Implements ITransactionHold.BatchNumber
		Get
			Return Me.BatchNumber
		End Get
		Set(value As Integer)
			Me.BatchNumber = value
		End Set
	End Property

	Private Property ITransactionHold_ChannelType As Integer Implements ITransactionHold.ChannelType
		Get
			Return Me.ChannelType
		End Get
		Set(value As Integer)
			Me.ChannelType = value
		End Set
	End Property

	Private Property ITransactionHold_Comment As String Implements ITransactionHold.Comment
		Get
			Return Me.Comment
		End Get
		Set(value As String)
			Me.Comment = value
		End Set
	End Property

	Private Property ITransactionHold_Customer As ICustomer Implements ITransactionHold.Customer
		Get
			Return Me.Customer
		End Get
		Set(value As ICustomer)
			Me.Customer = TryCast(value, Customer)
		End Set
	End Property

	Private Property ITransactionHold_DefaultDiscountReasonCode As IReasonCode Implements ITransactionHold.DefaultDiscountReasonCode
		Get
			Return Me.DefaultDiscountReasonCode
		End Get
		Set(value As IReasonCode)
			Me.DefaultDiscountReasonCode = TryCast(value, ReasonCode)
		End Set
	End Property

	Private Property ITransactionHold_DefaultReturnReasonCode As IReasonCode Implements ITransactionHold.DefaultReturnReasonCode
		Get
			Return Me.DefaultReturnReasonCode
		End Get
		Set(value As IReasonCode)
			Me.DefaultReturnReasonCode = TryCast(value, ReasonCode)
		End Set
	End Property

	Private Property ITransactionHold_DefaultTaxChangeReasonCode As IReasonCode Implements ITransactionHold.DefaultTaxChangeReasonCode
		Get
			Return Me.DefaultTaxChangeReasonCode
		End Get
		Set(value As IReasonCode)
			Me.DefaultTaxChangeReasonCode = TryCast(value, ReasonCode)
		End Set
	End Property

	Private Property ITransactionHold_DeltaDeposit As Decimal Implements ITransactionHold.DeltaDeposit
		Get
			Return Me.DeltaDeposit
		End Get
		Set(value As Decimal)
			Me.DeltaDeposit = value
		End Set
	End Property

	Private Property ITransactionHold_DepositOverride As Boolean Implements ITransactionHold.DepositOverride
		Get
			Return Me.DepositOverride
		End Get
		Set(value As Boolean)
			Me.DepositOverride = value
		End Set
	End Property

	Private Property ITransactionHold_DepositPrevious As Decimal Implements ITransactionHold.DepositPrevious
		Get
			Return Me.DepositPrevious
		End Get
		Set(value As Decimal)
			Me.DepositPrevious = value
		End Set
	End Property

	Private Property ITransactionHold_DiscountMethod As DiscountType Implements ITransactionHold.DiscountMethod
		Get
			Return Me.DiscountMethod
		End Get
		Set(value As DiscountType)
			Me.DiscountMethod = value
		End Set
	End Property

	Private Property ITransactionHold_DiscountPercent As Double Implements ITransactionHold.DiscountPercent
		Get
			Return Me.DiscountPercent
		End Get
		Set(value As Double)
			Me.DiscountPercent = value
		End Set
	End Property

	Private ReadOnly Property ITransactionHold_Entries As ICollection(Of ITransactionHoldEntry) Implements ITransactionHold.Entries
		Get
			If __Entries Is Nothing Then
				__Entries = New ListCastWrapper(Of TransactionHoldEntry, ITransactionHoldEntry)(Me.Entries)
			End If
			Return __Entries
		End Get
	End Property
	Private __Entries As ICollection(Of ITransactionHoldEntry)

	Private Property ITransactionHold_ExchangeId As Integer Implements ITransactionHold.ExchangeId
		Get
			Return Me.ExchangeId
		End Get
		Set(value As Integer)
			Me.ExchangeId = value
		End Set
	End Property

	Private Property ITransactionHold_ExpirationOrDueDate As Date Implements ITransactionHold.ExpirationOrDueDate
		Get
			Return Me.ExpirationOrDueDate
		End Get
		Set(value As Date)
			Me.ExpirationOrDueDate = value
		End Set
	End Property

	Private Property ITransactionHold_HoldComment As String Implements ITransactionHold.HoldComment
		Get
			Return Me.HoldComment
		End Get
		Set(value As String)
			Me.HoldComment = value
		End Set
	End Property

	Private Property ITransactionHold_PaymentsPrevious As Decimal Implements ITransactionHold.PaymentsPrevious
		Get
			Return Me.PaymentsPrevious
		End Get
		Set(value As Decimal)
			Me.PaymentsPrevious = value
		End Set
	End Property

	Private Property ITransactionHold_PriceLevel As PriceLevel Implements ITransactionHold.PriceLevel
		Get
			Return Me.PriceLevel
		End Get
		Set(value As PriceLevel)
			Me.PriceLevel = value
		End Set
	End Property

	Private Property ITransactionHold_ReasonCode As IReasonCode Implements ITransactionHold.ReasonCode
		Get
			Return Me.ReasonCode
		End Get
		Set(value As IReasonCode)
			Me.ReasonCode = TryCast(value, ReasonCode)
		End Set
	End Property

	Private Property ITransactionHold_RecallId As Integer Implements ITransactionHold.RecallId
		Get
			Return Me.RecallId
		End Get
		Set(value As Integer)
			Me.RecallId = value
		End Set
	End Property

	Private Property ITransactionHold_ReferenceNumber As String Implements ITransactionHold.ReferenceNumber
		Get
			Return Me.ReferenceNumber
		End Get
		Set(value As String)
			Me.ReferenceNumber = value
		End Set
	End Property

	Private Property ITransactionHold_ReturnMode As Boolean Implements ITransactionHold.ReturnMode
		Get
			Return Me.ReturnMode
		End Get
		Set(value As Boolean)
			Me.ReturnMode = value
		End Set
	End Property

	Private Property ITransactionHold_SalesRep As ISalesRep Implements ITransactionHold.SalesRep
		Get
			Return Me.SalesRep
		End Get
		Set(value As ISalesRep)
			Me.SalesRep = TryCast(value, SalesRep)
		End Set
	End Property

	Private Property ITransactionHold_ShippingChargeOverride As Boolean Implements ITransactionHold.ShippingChargeOverride
		Get
			Return Me.ShippingChargeOverride
		End Get
		Set(value As Boolean)
			Me.ShippingChargeOverride = value
		End Set
	End Property

	Private Property ITransactionHold_ShippingChargePurchased As Decimal Implements ITransactionHold.ShippingChargePurchased
		Get
			Return Me.ShippingChargePurchased
		End Get
		Set(value As Decimal)
			Me.ShippingChargePurchased = value
		End Set
	End Property

	Private Property ITransactionHold_ShippingNotes As String Implements ITransactionHold.ShippingNotes
		Get
			Return Me.ShippingNotes
		End Get
		Set(value As String)
			Me.ShippingNotes = value
		End Set
	End Property

	Private Property ITransactionHold_ShippingService As IShippingService Implements ITransactionHold.ShippingService
		Get
			Return Me.ShippingService
		End Get
		Set(value As IShippingService)
			Me.ShippingService = TryCast(value, ShippingService)
		End Set
	End Property

	Private Property ITransactionHold_ShippingTrackingNumber As String Implements ITransactionHold.ShippingTrackingNumber
		Get
			Return Me.ShippingTrackingNumber
		End Get
		Set(value As String)
			Me.ShippingTrackingNumber = value
		End Set
	End Property

	Private Property ITransactionHold_ShipTo As IShipTo Implements ITransactionHold.ShipTo
		Get
			Return Me.ShipTo
		End Get
		Set(value As IShipTo)
			Me.ShipTo = TryCast(value, ShipTo)
		End Set
	End Property

	Private Property ITransactionHold_StoreId As Integer Implements ITransactionHold.StoreId
		Get
			Return Me.StoreId
		End Get
		Set(value As Integer)
			Me.StoreId = value
		End Set
	End Property

	Private Property ITransactionHold_Taxable As Boolean Implements ITransactionHold.Taxable
		Get
			Return Me.Taxable
		End Get
		Set(value As Boolean)
			Me.Taxable = value
		End Set
	End Property

	Private Property ITransactionHold_TaxPrevious As Decimal Implements ITransactionHold.TaxPrevious
		Get
			Return Me.TaxPrevious
		End Get
		Set(value As Decimal)
			Me.TaxPrevious = value
		End Set
	End Property

	Private ReadOnly Property ITransactionHold_TransactionTime As Date Implements ITransactionHold.TransactionTime
		Get
			Return Me.TransactionTime
		End Get
	End Property

	Private Property ITransactionHold_TransactionType As TransactionType Implements ITransactionHold.TransactionType
		Get
			Return Me.TransactionType
		End Get
		Set(value As TransactionType)
			Me.TransactionType = value
		End Set
	End Property
#End Region

	Private ReadOnly Property IEntity_Id As Integer Implements IEntity.Id
		Get
			Return Me.Id
		End Get
	End Property

	Private ReadOnly Property _IsNew As Boolean Implements IEntity.IsNew
		Get
			Return Me.Id = 0
		End Get
	End Property

	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

	Public Sub New()
		MyBase.New()
		Me._Id = 0
		Me._TransactionTime = Nothing
		Me._DBTimeStamp = Nothing
		Me._Entries = New EntitySet(Of TransactionHoldEntry)(AddressOf Me.attach_Entries, AddressOf Me.detach_Entries)
		Me._Customer = CType(Nothing, EntityRef(Of Customer))
		Me._SalesRep = CType(Nothing, EntityRef(Of SalesRep))
		Me._ShipTo = CType(Nothing, EntityRef(Of ShipTo))
		Me._ShippingService = CType(Nothing, EntityRef(Of ShippingService))
		Me._ReasonCode = CType(Nothing, EntityRef(Of ReasonCode))
		Me._DefaultDiscountReasonCode = CType(Nothing, EntityRef(Of ReasonCode))
		Me._DefaultReturnReasonCode = CType(Nothing, EntityRef(Of ReasonCode))
		Me._DefaultTaxChangeReasonCode = CType(Nothing, EntityRef(Of ReasonCode))
	End Sub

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
		Set(value As Integer)
			If ((Me._StoreId = value) = False) Then
				Me.SendPropertyChanging()
				Me._StoreId = value
				Me.SendPropertyChanged("StoreId")
			End If
		End Set
	End Property

	<Column(Storage:="_TransactionType", DbType:="SmallInt NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
	Public Property TransactionType() As TransactionType
		Get
			Return Me._TransactionType
		End Get
		Set(value As TransactionType)
			If (Object.Equals(Me._TransactionType, value) = False) Then
				Me.SendPropertyChanging()
				Me._TransactionType = value
				Me.SendPropertyChanged("TransactionType")
			End If
		End Set
	End Property

	<Column(Storage:="_HoldComment", DbType:="NVarChar(255) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
	Public Property HoldComment() As String
		Get
			Return Me._HoldComment
		End Get
		Set(value As String)
			If (String.Equals(Me._HoldComment, value) = False) Then
				Me.SendPropertyChanging()
				Me._HoldComment = value
				Me.SendPropertyChanged("HoldComment")
			End If
		End Set
	End Property

	<Column(Name:="RecallID", Storage:="_RecallId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
	Public Property RecallId() As Integer
		Get
			Return Me._RecallId
		End Get
		Set(value As Integer)
			If ((Me._RecallId = value) = False) Then
				Me.SendPropertyChanging()
				Me._RecallId = value
				Me.SendPropertyChanged("RecallId")
			End If
		End Set
	End Property

	<Column(Storage:="_Comment", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
	Public Property Comment() As String
		Get
			Return Me._Comment
		End Get
		Set(value As String)
			If (String.Equals(Me._Comment, value) = False) Then
				Me.SendPropertyChanging()
				Me._Comment = value
				Me.SendPropertyChanged("Comment")
			End If
		End Set
	End Property

	<Column(Storage:="_PriceLevel", DbType:="SmallInt NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
	Public Property PriceLevel() As PriceLevel
		Get
			Return Me._PriceLevel
		End Get
		Set(value As PriceLevel)
			If (Object.Equals(Me._PriceLevel, value) = False) Then
				Me.SendPropertyChanging()
				Me._PriceLevel = value
				Me.SendPropertyChanged("PriceLevel")
			End If
		End Set
	End Property

	<Column(Storage:="_DiscountMethod", DbType:="SmallInt NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
	Public Property DiscountMethod() As DiscountType
		Get
			Return Me._DiscountMethod
		End Get
		Set(value As DiscountType)
			If (Object.Equals(Me._DiscountMethod, value) = False) Then
				Me.SendPropertyChanging()
				Me._DiscountMethod = value
				Me.SendPropertyChanged("DiscountMethod")
			End If
		End Set
	End Property

	<Column(Storage:="_DiscountPercent", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
	Public Property DiscountPercent() As Double
		Get
			Return Me._DiscountPercent
		End Get
		Set(value As Double)
			If ((Me._DiscountPercent = value) = False) Then
				Me.SendPropertyChanging()
				Me._DiscountPercent = value
				Me.SendPropertyChanged("DiscountPercent")
			End If
		End Set
	End Property

	<Column(Storage:="_Taxable", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
	Public Property Taxable() As Boolean
		Get
			Return Me._Taxable
		End Get
		Set(value As Boolean)
			If ((Me._Taxable = value) = False) Then
				Me.SendPropertyChanging()
				Me._Taxable = value
				Me.SendPropertyChanged("Taxable")
			End If
		End Set
	End Property

	<Column(Name:="CustomerID", Storage:="_CustomerId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
	Private Property CustomerId() As Nullable(Of Integer)
		Get
			Return Me._CustomerId
		End Get
		Set(value As Nullable(Of Integer))
			If (Me._CustomerId.Equals(value) = False) Then
				Me.SendPropertyChanging()
				Me._CustomerId = value
				Me.SendPropertyChanged("CustomerId")
			End If
		End Set
	End Property

	<Column(Storage:="_DeltaDeposit", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
	Public Property DeltaDeposit() As Decimal
		Get
			Return Me._DeltaDeposit
		End Get
		Set(value As Decimal)
			If ((Me._DeltaDeposit = value) = False) Then
				Me.SendPropertyChanging()
				Me._DeltaDeposit = value
				Me.SendPropertyChanged("DeltaDeposit")
			End If
		End Set
	End Property

	<Column(Storage:="_DepositOverride", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
	Public Property DepositOverride() As Boolean
		Get
			Return Me._DepositOverride
		End Get
		Set(value As Boolean)
			If ((Me._DepositOverride = value) = False) Then
				Me.SendPropertyChanging()
				Me._DepositOverride = value
				Me.SendPropertyChanged("DepositOverride")
			End If
		End Set
	End Property

	<Column(Storage:="_DepositPrevious", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
	Public Property DepositPrevious() As Decimal
		Get
			Return Me._DepositPrevious
		End Get
		Set(value As Decimal)
			If ((Me._DepositPrevious = value) = False) Then
				Me.SendPropertyChanging()
				Me._DepositPrevious = value
				Me.SendPropertyChanged("DepositPrevious")
			End If
		End Set
	End Property

	<Column(Storage:="_PaymentsPrevious", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
	Public Property PaymentsPrevious() As Decimal
		Get
			Return Me._PaymentsPrevious
		End Get
		Set(value As Decimal)
			If ((Me._PaymentsPrevious = value) = False) Then
				Me.SendPropertyChanging()
				Me._PaymentsPrevious = value
				Me.SendPropertyChanged("PaymentsPrevious")
			End If
		End Set
	End Property

	<Column(Storage:="_TaxPrevious", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
	Public Property TaxPrevious() As Decimal
		Get
			Return Me._TaxPrevious
		End Get
		Set(value As Decimal)
			If ((Me._TaxPrevious = value) = False) Then
				Me.SendPropertyChanging()
				Me._TaxPrevious = value
				Me.SendPropertyChanged("TaxPrevious")
			End If
		End Set
	End Property

	<Column(Name:="SalesRepID", Storage:="_SalesRepId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
	Private Property SalesRepId() As Nullable(Of Integer)
		Get
			Return Me._SalesRepId
		End Get
		Set(value As Nullable(Of Integer))
			If (Me._SalesRepId.Equals(value) = False) Then
				Me.SendPropertyChanging()
				Me._SalesRepId = value
				Me.SendPropertyChanged("SalesRepId")
			End If
		End Set
	End Property

	<Column(Name:="ShipToID", Storage:="_ShipToId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
	Private Property ShipToId() As Nullable(Of Integer)
		Get
			Return Me._ShipToId
		End Get
		Set(value As Nullable(Of Integer))
			If (Me._ShipToId.Equals(value) = False) Then
				Me.SendPropertyChanging()
				Me._ShipToId = value
				Me.SendPropertyChanged("ShipToId")
			End If
		End Set
	End Property

	<Column(Storage:="_TransactionTime", DbType:="DateTime NOT NULL", IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
	Public ReadOnly Property TransactionTime() As Date
		Get
			Return Me._TransactionTime
		End Get
	End Property

	<Column(Storage:="_ExpirationOrDueDate", DbType:="DateTime NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
	Public Property ExpirationOrDueDate() As Date
		Get
			Return Me._ExpirationOrDueDate
		End Get
		Set(value As Date)
			If ((Me._ExpirationOrDueDate = value) = False) Then
				Me.SendPropertyChanging()
				Me._ExpirationOrDueDate = value
				Me.SendPropertyChanged("ExpirationOrDueDate")
			End If
		End Set
	End Property

	<Column(Storage:="_ReturnMode", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
	Public Property ReturnMode() As Boolean
		Get
			Return Me._ReturnMode
		End Get
		Set(value As Boolean)
			If ((Me._ReturnMode = value) = False) Then
				Me.SendPropertyChanging()
				Me._ReturnMode = value
				Me.SendPropertyChanged("ReturnMode")
			End If
		End Set
	End Property

	<Column(Storage:="_ReferenceNumber", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
	Public Property ReferenceNumber() As String
		Get
			Return Me._ReferenceNumber
		End Get
		Set(value As String)
			If (String.Equals(Me._ReferenceNumber, value) = False) Then
				Me.SendPropertyChanging()
				Me._ReferenceNumber = value
				Me.SendPropertyChanged("ReferenceNumber")
			End If
		End Set
	End Property

	<Column(Storage:="_ShippingChargePurchased", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
	Public Property ShippingChargePurchased() As Decimal
		Get
			Return Me._ShippingChargePurchased
		End Get
		Set(value As Decimal)
			If ((Me._ShippingChargePurchased = value) = False) Then
				Me.SendPropertyChanging()
				Me._ShippingChargePurchased = value
				Me.SendPropertyChanged("ShippingChargePurchased")
			End If
		End Set
	End Property

	<Column(Storage:="_ShippingChargeOverride", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
	Public Property ShippingChargeOverride() As Boolean
		Get
			Return Me._ShippingChargeOverride
		End Get
		Set(value As Boolean)
			If ((Me._ShippingChargeOverride = value) = False) Then
				Me.SendPropertyChanging()
				Me._ShippingChargeOverride = value
				Me.SendPropertyChanged("ShippingChargeOverride")
			End If
		End Set
	End Property

	<Column(Name:="ShippingServiceID", Storage:="_ShippingServiceId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
	Public Property ShippingServiceId() As Nullable(Of Integer)
		Get
			Return Me._ShippingServiceId
		End Get
		Set(value As Nullable(Of Integer))
			If (Me._ShippingServiceId.Equals(value) = False) Then
				Me.SendPropertyChanging()
				Me._ShippingServiceId = value
				Me.SendPropertyChanged("ShippingServiceId")
			End If
		End Set
	End Property

	<Column(Storage:="_ShippingTrackingNumber", DbType:="NVarChar(255) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
	Public Property ShippingTrackingNumber() As String
		Get
			Return Me._ShippingTrackingNumber
		End Get
		Set(value As String)
			If (String.Equals(Me._ShippingTrackingNumber, value) = False) Then
				Me.SendPropertyChanging()
				Me._ShippingTrackingNumber = value
				Me.SendPropertyChanged("ShippingTrackingNumber")
			End If
		End Set
	End Property

	<Column(Storage:="_ShippingNotes", DbType:="NText NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
	Public Property ShippingNotes() As String
		Get
			Return Me._ShippingNotes
		End Get
		Set(value As String)
			If (String.Equals(Me._ShippingNotes, value) = False) Then
				Me.SendPropertyChanging()
				Me._ShippingNotes = value
				Me.SendPropertyChanged("ShippingNotes")
			End If
		End Set
	End Property

	<Column(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, DbType:="rowversion", CanBeNull:=True, IsDbGenerated:=True, IsVersion:=True, UpdateCheck:=UpdateCheck.Never)> _
	Private ReadOnly Property DBTimeStamp() As Binary
		Get
			Return Me._DBTimeStamp
		End Get
	End Property

	<Column(Name:="ReasonCodeID", Storage:="_ReasonCodeId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
	Private Property ReasonCodeId() As Nullable(Of Integer)
		Get
			Return Me._ReasonCodeId
		End Get
		Set(value As Nullable(Of Integer))
			If (Me._ReasonCodeId.Equals(value) = False) Then
				Me.SendPropertyChanging()
				Me._ReasonCodeId = value
				Me.SendPropertyChanged("ReasonCodeId")
			End If
		End Set
	End Property

	<Column(Name:="ExchangeID", Storage:="_ExchangeId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
	Public Property ExchangeId() As Integer
		Get
			Return Me._ExchangeId
		End Get
		Set(value As Integer)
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
		Set(value As Integer)
			If ((Me._ChannelType = value) = False) Then
				Me.SendPropertyChanging()
				Me._ChannelType = value
				Me.SendPropertyChanged("ChannelType")
			End If
		End Set
	End Property

	<Column(Name:="DefaultDiscountReasonCodeID", Storage:="_DefaultDiscountReasonCodeId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
	Private Property DefaultDiscountReasonCodeId() As Nullable(Of Integer)
		Get
			Return Me._DefaultDiscountReasonCodeId
		End Get
		Set(value As Nullable(Of Integer))
			If (Me._DefaultDiscountReasonCodeId.Equals(value) = False) Then
				Me.SendPropertyChanging()
				Me._DefaultDiscountReasonCodeId = value
				Me.SendPropertyChanged("DefaultDiscountReasonCodeId")
			End If
		End Set
	End Property

	<Column(Name:="DefaultReturnReasonCodeID", Storage:="_DefaultReturnReasonCodeId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
	Private Property DefaultReturnReasonCodeId() As Nullable(Of Integer)
		Get
			Return Me._DefaultReturnReasonCodeId
		End Get
		Set(value As Nullable(Of Integer))
			If (Me._DefaultReturnReasonCodeId.Equals(value) = False) Then
				Me.SendPropertyChanging()
				Me._DefaultReturnReasonCodeId = value
				Me.SendPropertyChanged("DefaultReturnReasonCodeId")
			End If
		End Set
	End Property

	<Column(Name:="DefaultTaxChangeReasonCodeID", Storage:="_DefaultTaxChangeReasonCodeId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
	Private Property DefaultTaxChangeReasonCodeId() As Nullable(Of Integer)
		Get
			Return Me._DefaultTaxChangeReasonCodeId
		End Get
		Set(value As Nullable(Of Integer))
			If (Me._DefaultTaxChangeReasonCodeId.Equals(value) = False) Then
				Me.SendPropertyChanging()
				Me._DefaultTaxChangeReasonCodeId = value
				Me.SendPropertyChanged("DefaultTaxChangeReasonCodeId")
			End If
		End Set
	End Property

	<Column(Storage:="_BatchNumber", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
	Public Property BatchNumber() As Integer
		Get
			Return Me._BatchNumber
		End Get
		Set(value As Integer)
			If ((Me._BatchNumber = value) = False) Then
				Me.SendPropertyChanging()
				Me._BatchNumber = value
				Me.SendPropertyChanged("BatchNumber")
			End If
		End Set
	End Property

	<Association(Name:="TransactionHold_TransactionHoldEntry", Storage:="_Entries", ThisKey:="Id", OtherKey:="TransactionHoldId")> _
	Public Property Entries() As EntitySet(Of TransactionHoldEntry)
		Get
			Return Me._Entries
		End Get
		Set(value As EntitySet(Of TransactionHoldEntry))
			Me._Entries.Assign(value)
		End Set
	End Property

	<Association(Name:="Customer_TransactionHold", Storage:="_Customer", ThisKey:="CustomerId", OtherKey:="Id", IsForeignKey:=True)> _
	Public Property Customer() As Customer
		Get
			Return Me._Customer.Entity
		End Get
		Set(value As Customer)
			If (Object.Equals(Me._Customer.Entity, value) = False) Then
				Me.SendPropertyChanging()
				Me._Customer.Entity = value
				Me.SendPropertyChanged("Customer")
			End If
		End Set
	End Property

	<Association(Name:="SalesRep_TransactionHold", Storage:="_SalesRep", ThisKey:="SalesRepId", OtherKey:="Id", IsForeignKey:=True)> _
	Public Property SalesRep() As SalesRep
		Get
			Return Me._SalesRep.Entity
		End Get
		Set(value As SalesRep)
			If (Object.Equals(Me._SalesRep.Entity, value) = False) Then
				Me.SendPropertyChanging()
				Me._SalesRep.Entity = value
				Me.SendPropertyChanged("SalesRep")
			End If
		End Set
	End Property

	<Association(Name:="ShipTo_TransactionHold", Storage:="_ShipTo", ThisKey:="ShipToId", OtherKey:="Id", IsForeignKey:=True)> _
	Public Property ShipTo() As ShipTo
		Get
			Return Me._ShipTo.Entity
		End Get
		Set(value As ShipTo)
			If (Object.Equals(Me._ShipTo.Entity, value) = False) Then
				Me.SendPropertyChanging()
				Me._ShipTo.Entity = value
				Me.SendPropertyChanged("ShipTo")
			End If
		End Set
	End Property

	<Association(Name:="ShippingService_TransactionHold", Storage:="_ShippingService", ThisKey:="ShippingServiceId", OtherKey:="Id", IsForeignKey:=True)> _
	Public Property ShippingService() As ShippingService
		Get
			Return Me._ShippingService.Entity
		End Get
		Set(value As ShippingService)
			If (Object.Equals(Me._ShippingService.Entity, value) = False) Then
				Me.SendPropertyChanging()
				Me._ShippingService.Entity = value
				Me.SendPropertyChanged("ShippingService")
			End If
		End Set
	End Property

	<Association(Name:="ReasonCode_TransactionHold", Storage:="_ReasonCode", ThisKey:="ReasonCodeId", OtherKey:="Id", IsForeignKey:=True)> _
	Public Property ReasonCode() As ReasonCode
		Get
			Return Me._ReasonCode.Entity
		End Get
		Set(value As ReasonCode)
			If (Object.Equals(Me._ReasonCode.Entity, value) = False) Then
				Me.SendPropertyChanging()
				Me._ReasonCode.Entity = value
				Me.SendPropertyChanged("ReasonCode")
			End If
		End Set
	End Property

	<Association(Name:="ReasonCode_TransactionHold1", Storage:="_DefaultDiscountReasonCode", ThisKey:="DefaultDiscountReasonCodeId", OtherKey:="Id", IsForeignKey:=True)> _
	Public Property DefaultDiscountReasonCode() As ReasonCode
		Get
			Return Me._DefaultDiscountReasonCode.Entity
		End Get
		Set(value As ReasonCode)
			If (Object.Equals(Me._DefaultDiscountReasonCode.Entity, value) = False) Then
				Me.SendPropertyChanging()
				Me._DefaultDiscountReasonCode.Entity = value
				Me.SendPropertyChanged("DefaultDiscountReasonCode")
			End If
		End Set
	End Property

	<Association(Name:="ReasonCode_TransactionHold2", Storage:="_DefaultReturnReasonCode", ThisKey:="DefaultReturnReasonCodeId", OtherKey:="Id", IsForeignKey:=True)> _
	Public Property DefaultReturnReasonCode() As ReasonCode
		Get
			Return Me._DefaultReturnReasonCode.Entity
		End Get
		Set(value As ReasonCode)
			If (Object.Equals(Me._DefaultReturnReasonCode.Entity, value) = False) Then
				Me.SendPropertyChanging()
				Me._DefaultReturnReasonCode.Entity = value
				Me.SendPropertyChanged("DefaultReturnReasonCode")
			End If
		End Set
	End Property

	<Association(Name:="ReasonCode_TransactionHold3", Storage:="_DefaultTaxChangeReasonCode", ThisKey:="DefaultTaxChangeReasonCodeId", OtherKey:="Id", IsForeignKey:=True)> _
	Public Property DefaultTaxChangeReasonCode() As ReasonCode
		Get
			Return Me._DefaultTaxChangeReasonCode.Entity
		End Get
		Set(value As ReasonCode)
			If (Object.Equals(Me._DefaultTaxChangeReasonCode.Entity, value) = False) Then
				Me.SendPropertyChanging()
				Me._DefaultTaxChangeReasonCode.Entity = value
				Me.SendPropertyChanged("DefaultTaxChangeReasonCode")
			End If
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

	Private Sub attach_Entries(ByVal entity As TransactionHoldEntry)
		Me.SendPropertyChanging()
		entity.TransactionHold = Me
	End Sub

	Private Sub detach_Entries(ByVal entity As TransactionHoldEntry)
		Me.SendPropertyChanging()
		entity.TransactionHold = Nothing
	End Sub

End Class
