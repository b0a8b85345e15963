' LINQ to SQL entity classes for three tables: sales reps, schedules and the segments of each
' schedule. They compile only when the _MINIENTITIES symbol is not defined. Every mapped setter
' compares the incoming value with its storage field. Only when they differ does it raise
' PropertyChanging before the write and PropertyChanged after it, so the DataContext can record
' original values and skip unchanged entities. Schedule and ScheduleSegment form a one-to-many
' association: the schedule's EntitySet callbacks set each segment's Schedule, and that setter
' keeps both the parent's set and the ScheduleID foreign key in step. Identity IDs and rowversion
' stamps are generated by the database and synchronized back, and every column uses
' UpdateCheck.Never, leaving the rowversion column marked IsVersion to carry the concurrency
' check.
#If Not _MINIENTITIES Then
Option Strict On
Option Explicit On

Imports System
Imports System.Collections.Generic
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions




<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.SalesRep")>  _
Public Partial Class SalesRep
	Inherits Object
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' Exposed only through the read-only HQId property, so it is filled when LINQ to SQL
	''' materializes a row through the Storage mapping, and stays 0 on a new instance.
	''' </summary>
	Private _HQID As Integer
	
	''' <summary>
	''' Read-only to callers; PrepareInstanceForUpdate in SalesRep.vb assigns this field directly,
	''' so no change notification fires for it.
	''' </summary>
	Private _LastUpdated As Date
	
	Private _Number As String
	
	Private _StoreID As Integer
	
	Private _ID As Integer
	
	Private _Name As String
	
	''' <summary>
	''' Single maps to the SQL Real column type; PercentOfProfit below follows the same mapping.
	''' </summary>
	Private _PercentOfSale As Single
	
	Private _PercentOfProfit As Single
	
	''' <summary>
	''' Decimal maps to the SQL Money column type.
	''' </summary>
	Private _FixedRate As Decimal
	
	Private _EmailAddress As String
	
	''' <summary>
	''' Database-generated row version bytes, refreshed after every insert and update because the
	''' mapping uses AutoSync.Always.
	''' </summary>
	Private _DBTimeStamp As System.Data.Linq.Binary
	
	Private _Telephone As String
	
	#Region "Extensibility Method Definitions"
	Partial Private Sub OnCreated()
	End Sub
	Partial Private Sub OnEmailAddressChanged()
	End Sub
	Partial Private Sub OnEmailAddressChanging(ByVal value As String)
	End Sub
	Partial Private Sub OnFixedRateChanged()
	End Sub
	Partial Private Sub OnFixedRateChanging(ByVal value As Decimal)
	End Sub
	Partial Private Sub OnIdChanged()
	End Sub
	Partial Private Sub OnIdChanging(ByVal value As Integer)
	End Sub
	Partial Private Sub OnNameChanged()
	End Sub
	Partial Private Sub OnNameChanging(ByVal value As String)
	End Sub
	Partial Private Sub OnNumberChanged()
	End Sub
	Partial Private Sub OnNumberChanging(ByVal value As String)
	End Sub
	Partial Private Sub OnPercentOfProfitChanged()
	End Sub
	Partial Private Sub OnPercentOfProfitChanging(ByVal value As Single)
	End Sub
	Partial Private Sub OnPercentOfSaleChanged()
	End Sub
	Partial Private Sub OnPercentOfSaleChanging(ByVal value As Single)
	End Sub
	Partial Private Sub OnPhoneNumberChanged()
	End Sub
	Partial Private Sub OnPhoneNumberChanging(ByVal value As String)
	End Sub
	Partial Private Sub OnStoreIdChanged()
	End Sub
	Partial Private Sub OnStoreIdChanging(ByVal value As Integer)
	End Sub
	#End Region
	
	''' <summary>
	''' Zeroes the key fields before OnCreated runs, so any partial implementation of OnCreated sees
	''' Id = 0, which is the value IsNew treats as unsaved.
	''' </summary>
	Public Sub New()
		MyBase.New
		Me._HQID = 0
		Me._LastUpdated = Nothing
		Me._ID = 0
		OnCreated
	End Sub
	
	''' <summary>
	''' With no setter, the only writer of this value in the code is LINQ to SQL writing the _HQID
	''' storage field.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="HQID", Storage:="_HQID", DbType:="Int NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>  _
	Public ReadOnly Property HQId() As Integer
		Get
			Return Me._HQID
		End Get
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LastUpdated", DbType:="DateTime NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>  _
	Public ReadOnly Property LastUpdated() As Date
		Get
			Return Me._LastUpdated
		End Get
	End Property
	
	''' <summary>
	''' NVarChar(10) matches the length 10 that PrepareInstanceForUpdate passes to Truncate for this
	''' property.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Number", DbType:="NVarChar(10) NOT NULL", CanBeNull:=false, UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>  _
	Public Property Number() As String
		Get
			Return Me._Number
		End Get
		Set
			' The shared String.Equals accepts Nothing on either side, and Nothing versus ""
			' counts as a change, so assigning "" to a fresh instance still raises both events.
			If (String.Equals(Me._Number, value) = false) Then
				' OnNumberChanging sees the incoming value while the field still holds the old
				' one. SendPropertyChanging must come before the write so the change tracker can
				' capture the original value.
				Me.OnNumberChanging(value)
				Me.SendPropertyChanging
				Me._Number = value
				Me.SendPropertyChanged("Number")
				Me.OnNumberChanged
			End If
		End Set
	End Property
	
	''' <summary>
	''' Unlike Number, this setter calls no partial hooks; it only raises the two notifications.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="StoreID", Storage:="_StoreID", DbType:="Int NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>  _
	Public Property StoreId() As Integer
		Get
			Return Me._StoreID
		End Get
           Set(ByVal value As Integer)
               ' Integer equality: assigning the StoreID already held raises nothing and leaves
               ' the entity unchanged for the DataContext.
               If ((Me._StoreID = value) _
                           = false) Then
                   Me.SendPropertyChanging
                   Me._StoreID = value
                   Me.SendPropertyChanged("StoreId")
               End If
           End Set
	End Property
	
	''' <summary>
	''' Identity primary key. It stays 0 until an insert, then AutoSync.OnInsert copies the
	''' generated value into _ID, which flips IsNew to False.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="ID", Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true, UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>  _
	Public ReadOnly Property Id() As Integer
		Get
			Return Me._ID
		End Get
	End Property
	
	''' <summary>
	''' NVarChar(30), the same length PrepareInstanceForUpdate passes to Truncate for Name.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Name", DbType:="NVarChar(30) NOT NULL", CanBeNull:=false, UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>  _
	Public Property Name() As String
		Get
			Return Me._Name
		End Get
		Set
			If (String.Equals(Me._Name, value) = false) Then
				Me.OnNameChanging(value)
				Me.SendPropertyChanging
				Me._Name = value
				Me.SendPropertyChanged("Name")
				Me.OnNameChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PercentOfSale", DbType:="Real NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>  _
	Public Property PercentOfSale() As Single
		Get
			Return Me._PercentOfSale
		End Get
           Set(ByVal value As Single)
               ' Exact Single equality: assigning the same 0.1F is ignored. NaN = NaN is False, so
               ' assigning NaN raises the events every time.
               If ((Me._PercentOfSale = value) _
                           = false) Then
                   Me.SendPropertyChanging
                   Me._PercentOfSale = value
                   Me.SendPropertyChanged("PercentOfSale")
               End If
           End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PercentOfProfit", DbType:="Real NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>  _
	Public Property PercentOfProfit() As Single
		Get
			Return Me._PercentOfProfit
		End Get
           Set(ByVal value As Single)
               If ((Me._PercentOfProfit = value) _
                           = false) Then
                   Me.SendPropertyChanging
                   Me._PercentOfProfit = value
                   Me.SendPropertyChanged("PercentOfProfit")
               End If
           End Set
	End Property
	
	''' <summary>
	''' Money column held as Decimal; the setter below does not call the partial FixedRate hooks.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FixedRate", DbType:="Money NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>  _
	Public Property FixedRate() As Decimal
		Get
			Return Me._FixedRate
		End Get
		Set
			' Decimal equality ignores scale, so changing 1.0D to 1.00D counts as no change and
			' raises nothing.
			If ((Me._FixedRate = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._FixedRate = value
				Me.SendPropertyChanged("FixedRate")
			End If
		End Set
	End Property
	
	''' <summary>
	''' NVarChar(255), matching the Truncate length used for EmailAddress in
	''' PrepareInstanceForUpdate.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EmailAddress", DbType:="NVarChar(255) NOT NULL", CanBeNull:=false, UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>  _
	Public Property EmailAddress() As String
		Get
			Return Me._EmailAddress
		End Get
		Set
			If (String.Equals(Me._EmailAddress, value) = false) Then
				Me.OnEmailAddressChanging(value)
				Me.SendPropertyChanging
				Me._EmailAddress = value
				Me.SendPropertyChanged("EmailAddress")
				Me.OnEmailAddressChanged
			End If
		End Set
	End Property
	
	''' <summary>
	''' Private, so only LINQ to SQL reads and writes it. IsVersion makes this the row version that
	''' concurrency checks compare on update and delete.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, DbType:="rowversion", CanBeNull:=true, IsDbGenerated:=true, IsVersion:=true, UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>  _
	Private Property DBTimeStamp() As System.Data.Linq.Binary
		Get
			Return Me._DBTimeStamp
		End Get
           Set(ByVal value As System.Data.Linq.Binary)
               ' Object.Equals defers to Binary's own equality, so a refreshed stamp holding the
               ' same bytes as the current one raises nothing.
               If (Object.Equals(Me._DBTimeStamp, value) = false) Then
                   Me.SendPropertyChanging
                   Me._DBTimeStamp = value
                   Me.SendPropertyChanged("DBTimeStamp")
               End If
           End Set
	End Property
	
	''' <summary>
	''' The property name differs from the column: this maps the Telephone column through
	''' _Telephone, while notifications and hooks use the name PhoneNumber.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="Telephone", Storage:="_Telephone", DbType:="NVarChar(30) NOT NULL", CanBeNull:=false, UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>  _
	Public Property PhoneNumber() As String
		Get
			Return Me._Telephone
		End Get
		Set
			' The same Nothing-versus-"" rule as Number applies here.
			If (String.Equals(Me._Telephone, value) = false) Then
				Me.OnPhoneNumberChanging(value)
				Me.SendPropertyChanging
				Me._Telephone = value
				Me.SendPropertyChanged("PhoneNumber")
				Me.OnPhoneNumberChanged
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	''' <summary>
	''' Passes one shared emptyChangingEventArgs, declared in SalesRep.vb, with an empty property
	''' name, so no new args object is allocated for each change.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		' PropertyChangingEvent is the backing delegate Visual Basic creates for the event; when
		' no handler is attached, the raise is skipped.
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	''' <summary>
	''' Unlike the changing event, this builds fresh args per call, because listeners need the name
	''' of the changed property.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Schedule")>  _
Public Partial Class Schedule
	Inherits Object
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' Identity key. It stays 0 until insert, and IsNew in Schedule.vb reads it.
	''' </summary>
	Private _ID As Integer
	
	Private _HQID As Integer
	
	Private _Description As String
	
	''' <summary>
	''' Plain integer column; the setter below does not call the partial Increment hooks.
	''' </summary>
	Private _Increment As Integer
	
	Private _DBTimeStamp As System.Data.Linq.Binary
	
	''' <summary>
	''' Child segments. The instance is created once in the constructor and never replaced, because
	''' the Segments setter uses Assign.
	''' </summary>
	Private _Segments As EntitySet(Of ScheduleSegment)
	
	#Region "Extensibility Method Definitions"
	Partial Private Sub OnCreated()
	End Sub
	Partial Private Sub OnDescriptionChanged()
	End Sub
	Partial Private Sub OnDescriptionChanging(ByVal value As String)
	End Sub
	Partial Private Sub OnIdChanged()
	End Sub
	Partial Private Sub OnIdChanging(ByVal value As Integer)
	End Sub
	Partial Private Sub OnIncrementChanged()
	End Sub
	Partial Private Sub OnIncrementChanging(ByVal value As Integer)
	End Sub
	#End Region
	
	''' <summary>
	''' The EntitySet is built before OnCreated, so a partial OnCreated can already use Segments.
	''' </summary>
	Public Sub New()
		MyBase.New
		Me._ID = 0
		Me._HQID = 0
		' The attach and detach callbacks run whenever a segment enters or leaves this set, and
		' they keep each segment's back-reference in step.
		Me._Segments = New EntitySet(Of ScheduleSegment)(AddressOf Me.attach_Segments, AddressOf Me.detach_Segments)
		OnCreated
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="ID", Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true, UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>  _
	Public ReadOnly Property Id() As Integer
		Get
			Return Me._ID
		End Get
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="HQID", Storage:="_HQID", DbType:="Int NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>  _
	Public ReadOnly Property HQId() As Integer
		Get
			Return Me._HQID
		End Get
	End Property
	
	''' <summary>
	''' NVarChar(50), the length PrepareInstanceForUpdate in Schedule.vb passes to Truncate.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false, UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>  _
	Public Property Description() As String
		Get
			Return Me._Description
		End Get
		Set
			If (String.Equals(Me._Description, value) = false) Then
				Me.OnDescriptionChanging(value)
				Me.SendPropertyChanging
				Me._Description = value
				Me.SendPropertyChanged("Description")
				Me.OnDescriptionChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Increment", DbType:="Int NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>  _
	Public Property Increment() As Integer
		Get
			Return Me._Increment
		End Get
		Set
			' Integer equality: re-assigning the same Increment raises nothing.
			If ((Me._Increment = value) _
						= false) Then
				Me.SendPropertyChanging
				Me._Increment = value
				Me.SendPropertyChanged("Increment")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Same rowversion mapping as in SalesRep: database-generated, refreshed after every write, and
	''' used as the concurrency version.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, DbType:="rowversion", CanBeNull:=true, IsDbGenerated:=true, IsVersion:=true, UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>  _
	Private Property DBTimeStamp() As System.Data.Linq.Binary
		Get
			Return Me._DBTimeStamp
		End Get
           Set(ByVal value As System.Data.Linq.Binary)
               If (Object.Equals(Me._DBTimeStamp, value) = false) Then
                   Me.SendPropertyChanging
                   Me._DBTimeStamp = value
                   Me.SendPropertyChanged("DBTimeStamp")
               End If
           End Set
	End Property
	
	''' <summary>
	''' Joins this schedule's Id to ScheduleSegment.ScheduleId; the segment side of the same named
	''' association holds the foreign key.
	''' </summary>
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Schedule_ScheduleSegment", Storage:="_Segments", ThisKey:="Id", OtherKey:="ScheduleId")>  _
	Public Property Segments() As EntitySet(Of ScheduleSegment)
		Get
			Return Me._Segments
		End Get
           Set(ByVal value As EntitySet(Of ScheduleSegment))
               ' Assign replaces the contents of the existing set rather than the set itself, so
               ' the attach and detach callbacks stay wired for each segment that goes out or
               ' comes in.
               Me._Segments.Assign(value)
           End Set
	End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
	''' <summary>
	''' Raises PropertyChanging on the parent first, then sets the segment's Schedule. That setter
	''' finds Me already stored, because the segment assigns its reference before calling Add, and
	''' so it does nothing more.
	''' </summary>
	Private Sub attach_Segments(ByVal entity As ScheduleSegment)
		Me.SendPropertyChanging
		entity.Schedule = Me
	End Sub
	
	''' <summary>
	''' Clearing Schedule sets the segment's ScheduleID to 0. Because the association is
	''' DeleteOnNull, LINQ to SQL then deletes that segment on submit.
	''' </summary>
	Private Sub detach_Segments(ByVal entity As ScheduleSegment)
		Me.SendPropertyChanging
		entity.Schedule = Nothing
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.ScheduleSegment")>  _
Public Partial Class ScheduleSegment
	Inherits Object
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private _ID As Integer
	
	Private _HQID As Integer
	
	''' <summary>
	''' Foreign key to Schedule.Id. It is written by the Schedule setter, which copies the parent's
	''' Id or sets 0.
	''' </summary>
	Private _ScheduleID As Integer
	
	''' <summary>
	''' DayOfWeek is stored as an Int column, from Sunday = 0 to Saturday = 6; EndDay uses the same
	''' mapping.
	''' </summary>
	Private _StartDay As DayOfWeek
	
	Private _EndDay As DayOfWeek
	
	Private _StartTime As Date
	
	Private _EndTime As Date
	
	Private _DBTimeStamp As System.Data.Linq.Binary
	
	''' <summary>
	''' Parent reference; assigning Nothing in the constructor leaves the EntityRef with no loaded
	''' or assigned value.
	''' </summary>
	Private _Schedule As EntityRef(Of Schedule)
	
	#Region "Extensibility Method Definitions"
	Partial Private Sub OnCreated()
	End Sub
	Partial Private Sub OnEndDayChanged()
	End Sub
	Partial Private Sub OnEndDayChanging(ByVal value As DayOfWeek)
	End Sub
	Partial Private Sub OnEndTimeChanged()
	End Sub
	Partial Private Sub OnEndTimeChanging(ByVal value As Date)
	End Sub
	Partial Private Sub OnIdChanged()
	End Sub
	Partial Private Sub OnIdChanging(ByVal value As Integer)
	End Sub
	Partial Private Sub OnStartDayChanged()
	End Sub
	Partial Private Sub OnStartDayChanging(ByVal value As DayOfWeek)
	End Sub
	Partial Private Sub OnStartTimeChanged()
	End Sub
	Partial Private Sub OnStartTimeChanging(ByVal value As Date)
	End Sub
	#End Region
	
	Public Sub New()
		MyBase.New
		Me._ID = 0
		Me._HQID = 0
		' With nothing loaded or assigned, the first Schedule assignment passes the setter's check
		' even if the value is Nothing.
		Me._Schedule = Nothing
		OnCreated
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="ID", Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true, UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>  _
	Public ReadOnly Property Id() As Integer
		Get
			Return Me._ID
		End Get
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="HQID", Storage:="_HQID", DbType:="Int NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>  _
	Public ReadOnly Property HQId() As Integer
		Get
			Return Me._HQID
		End Get
	End Property
	
	''' <summary>
	''' Private, so a segment's parent can be changed only through the Schedule association, which
	''' keeps this key and the parent's set consistent.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="ScheduleID", Storage:="_ScheduleID", DbType:="Int NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>  _
	Private Property ScheduleId() As Integer
		Get
			Return Me._ScheduleID
		End Get
           Set(ByVal value As Integer)
               If ((Me._ScheduleID = value) _
                           = false) Then
                   Me.SendPropertyChanging
                   Me._ScheduleID = value
                   Me.SendPropertyChanged("ScheduleId")
               End If
           End Set
	End Property
	
	''' <summary>
	''' CanBeNull false with a value-type enum; any DayOfWeek, including out-of-range casts, is
	''' written as its integer.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_StartDay", DbType:="Int NOT NULL", CanBeNull:=false, UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>  _
	Public Property StartDay() As DayOfWeek
		Get
			Return Me._StartDay
		End Get
		Set
			' Object.Equals boxes both enum values and compares them, so Monday replacing Monday
			' raises nothing.
			If (Object.Equals(Me._StartDay, value) = false) Then
				Me.SendPropertyChanging
				Me._StartDay = value
				Me.SendPropertyChanged("StartDay")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EndDay", DbType:="Int NOT NULL", CanBeNull:=false, UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>  _
	Public Property EndDay() As DayOfWeek
		Get
			Return Me._EndDay
		End Get
		Set
			If (Object.Equals(Me._EndDay, value) = false) Then
				Me.SendPropertyChanging
				Me._EndDay = value
				Me.SendPropertyChanged("EndDay")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_StartTime", DbType:="DateTime NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>  _
	Public Property StartTime() As Date
		Get
			Return Me._StartTime
		End Get
           Set(ByVal value As Date)
               ' DateTime equality compares ticks only and ignores Kind, so the same instant in a
               ' different Kind counts as unchanged.
               If ((Me._StartTime = value) _
                           = false) Then
                   Me.SendPropertyChanging
                   Me._StartTime = value
                   Me.SendPropertyChanged("StartTime")
               End If
           End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EndTime", DbType:="DateTime NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>  _
	Public Property EndTime() As Date
		Get
			Return Me._EndTime
		End Get
           Set(ByVal value As Date)
               If ((Me._EndTime = value) _
                           = false) Then
                   Me.SendPropertyChanging
                   Me._EndTime = value
                   Me.SendPropertyChanged("EndTime")
               End If
           End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, DbType:="rowversion", CanBeNull:=true, IsDbGenerated:=true, IsVersion:=true, UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>  _
	Private Property DBTimeStamp() As System.Data.Linq.Binary
		Get
			Return Me._DBTimeStamp
		End Get
           Set(ByVal value As System.Data.Linq.Binary)
               If (Object.Equals(Me._DBTimeStamp, value) = false) Then
                   Me.SendPropertyChanging
                   Me._DBTimeStamp = value
                   Me.SendPropertyChanged("DBTimeStamp")
               End If
           End Set
	End Property
	
	''' <summary>
	''' Friend scope: code outside the assembly sees the parent only through the read-only
	''' IScheduleSegment.Schedule. DeleteOnNull deletes the segment once its parent is cleared.
	''' </summary>
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="Schedule_ScheduleSegment", Storage:="_Schedule", ThisKey:="ScheduleId", OtherKey:="Id", IsForeignKey:=true, DeleteOnNull:=true)>  _
	Friend Property Schedule() As Schedule
		Get
			Return Me._Schedule.Entity
		End Get
		Set
			' Reading Entity loads a deferred parent first, so the comparison sees the real
			' current schedule.
			Dim previousValue As Schedule = Me._Schedule.Entity
			' Proceeds when the parent differs or when the reference was never loaded or assigned.
			' For example, assigning Nothing to a new segment still runs and sets ScheduleID to 0.
			If ((Object.Equals(previousValue, value)  _
						= false)  _
						OrElse (Me._Schedule.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing)  _
							= false) Then
					' Clearing the reference before Remove matters: Remove fires detach_Segments,
					' which sets Schedule = Nothing, and that nested call now finds Nothing =
					' Nothing with a value assigned, so it stops instead of recursing.
					Me._Schedule.Entity = Nothing
					previousValue.Segments.Remove(Me)
				End If
				' Storing the new parent before Add has the same effect: attach_Segments sets
				' Schedule = Me, finds it equal and returns.
				Me._Schedule.Entity = value
				If ((value Is Nothing)  _
							= false) Then
					value.Segments.Add(Me)
					' The foreign key copies the parent's Id as it is now, which is still 0 for a
					' schedule that has not been inserted yet.
					Me._ScheduleID = value.Id
				Else
					Me._ScheduleID = 0
				End If
				Me.SendPropertyChanged("Schedule")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	''' <summary>
	''' Uses the shared empty-name args declared in ScheduleSegment.vb.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

#End If
