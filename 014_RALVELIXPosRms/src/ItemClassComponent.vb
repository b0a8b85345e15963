' Maps one row of dbo.ItemClassComponent for LINQ to SQL; each row holds a quantity, a price and
' three detail texts tying an ItemClass to an Item. The ItemClass setter works with the parent's
' attach and detach callbacks to keep this reference and the parent's Components set in step.
' Apart from the mapper, that setter is the only code that writes the ItemClassId foreign key
' field. Scalar setters use the same compare-then-notify sequence as the other mapped classes. The
' ID, LastUpdated and row version arrive only through the mapper writing their storage fields.
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions

<Table(Name:="dbo.ItemClassComponent")> _
Partial Public Class ItemClassComponent
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _Id As Integer = 0
	
	Private _ItemClassId As Integer = 0
	
	Private _ItemId As Nullable(Of Integer)
	
	Private _Quantity As Double
	
	Private _Detail1 As String
	
	Private _Detail2 As String
	
	Private _Detail3 As String
	
	''' <summary>
	''' Starts at the default Date; with no setter, a real value arrives only when the mapper loads
	''' the row.
	''' </summary>
	Private _LastUpdated As Date = Nothing
	
	Private _DBTimeStamp As System.Data.Linq.Binary = Nothing
	
	Private _Price As Decimal
	
	Private _ItemClass As EntityRef(Of ItemClass)
	
	Private _Item As EntityRef(Of Item)
	
   #Region "Extensibility Method Definitions"
   Partial Private Sub OnLoaded()
   End Sub
   Partial Private Sub OnValidate(action As System.Data.Linq.ChangeAction)
   End Sub
   Partial Private Sub OnCreated()
   End Sub
   #End Region
	
	Public Sub New()
		' Both references start as empty EntityRef values until the mapper or a setter fills them.
		Me._ItemClass = CType(Nothing,EntityRef(Of ItemClass))
		Me._Item = CType(Nothing,EntityRef(Of Item))
		OnCreated
	End Sub
	
	<Column(Name:="ID", Storage:="_Id", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true, UpdateCheck:=UpdateCheck.Never)>  _
	Public ReadOnly Property Id() As Integer
		Get
			Return Me._Id
		End Get
	End Property
	
	''' <summary>
	''' Read-only and private; the value changes only through the ItemClass setter, which copies the
	''' parent's Id here or resets it to 0.
	''' </summary>
	<Column(Name:="ItemClassID", Storage:="_ItemClassId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>  _
	Private ReadOnly Property ItemClassId() As Integer
		Get
			Return Me._ItemClassId
		End Get
	End Property
	
	<Column(Name:="ItemID", Storage:="_ItemId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>  _
	Private Property ItemId() As Nullable(Of Integer)
		Get
			Return Me._ItemId
		End Get
		Set
			' Nullable.Equals treats two empty values as equal and otherwise compares the
			' integers, so Nothing over Nothing raises no events.
			If (Me._ItemId.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._ItemId = value
				Me.SendPropertyChanged("ItemId")
			End If
		End Set
	End Property
	
	<Column(Storage:="_Quantity", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)>  _
	Public Property Quantity() As Double
		Get
			Return Me._Quantity
		End Get
		Set
			If ((Me._Quantity = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._Quantity = value
				Me.SendPropertyChanged("Quantity")
			End If
		End Set
	End Property
	
	<Column(Storage:="_Detail1", DbType:="NVarChar(30) NOT NULL", CanBeNull:=false, UpdateCheck:=UpdateCheck.Never)>  _
	Public Property Detail1() As String
		Get
			Return Me._Detail1
		End Get
		Set
			If (String.Equals(Me._Detail1, value) = false) Then
				Me.SendPropertyChanging
				Me._Detail1 = value
				Me.SendPropertyChanged("Detail1")
			End If
		End Set
	End Property
	
	<Column(Storage:="_Detail2", DbType:="NVarChar(30) NOT NULL", CanBeNull:=false, UpdateCheck:=UpdateCheck.Never)>  _
	Public Property Detail2() As String
		Get
			Return Me._Detail2
		End Get
		Set
			If (String.Equals(Me._Detail2, value) = false) Then
				Me.SendPropertyChanging
				Me._Detail2 = value
				Me.SendPropertyChanged("Detail2")
			End If
		End Set
	End Property
	
	<Column(Storage:="_Detail3", DbType:="NVarChar(30) NOT NULL", CanBeNull:=false, UpdateCheck:=UpdateCheck.Never)>  _
	Public Property Detail3() As String
		Get
			Return Me._Detail3
		End Get
		Set
			If (String.Equals(Me._Detail3, value) = false) Then
				Me.SendPropertyChanging
				Me._Detail3 = value
				Me.SendPropertyChanged("Detail3")
			End If
		End Set
	End Property
	
	<Column(Storage:="_LastUpdated", DbType:="DateTime NOT NULL", UpdateCheck:=UpdateCheck.Never)>  _
	Public ReadOnly Property LastUpdated() As Date
		Get
			Return Me._LastUpdated
		End Get
	End Property
	
	<Column(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, DbType:="rowversion", CanBeNull:=true, IsDbGenerated:=true, IsVersion:=true, UpdateCheck:=UpdateCheck.Never)>  _
	Private ReadOnly Property DBTimeStamp() As System.Data.Linq.Binary
		Get
			Return Me._DBTimeStamp
		End Get
	End Property
	
	<Column(Storage:="_Price", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)>  _
	Public Property Price() As Decimal
		Get
			Return Me._Price
		End Get
		Set
			If ((Me._Price = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._Price = value
				Me.SendPropertyChanged("Price")
			End If
		End Set
	End Property
	
	''' <summary>
	''' IsForeignKey marks this side as holding the key, meaning ItemClassId here must match Id on
	''' the parent row.
	''' </summary>
	<Association(Name:="ItemClass_ItemClassComponent", Storage:="_ItemClass", ThisKey:="ItemClassId", OtherKey:="Id", IsForeignKey:=true)>  _
	Public Property ItemClass() As ItemClass
		Get
			Return Me._ItemClass.Entity
		End Get
		Set
			Dim previousValue As ItemClass = Me._ItemClass.Entity
			' Also proceeds when the reference has never been loaded or assigned, so a first
			' assignment is recorded even if it equals the current value.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._ItemClass.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((Not (previousValue) Is Nothing) _
							= true) Then
					' The reference is cleared before Remove because Remove runs the parent's
					' detach_Components, which sets this property to Nothing again. With the
					' entity already Nothing, that nested call finds no change and returns.
					Me._ItemClass.Entity = Nothing
					previousValue.Components.Remove(Me)
				End If
				' The new entity is likewise stored before Add, so the attach_Components call that
				' Add triggers sets the same value and stops at the equality check. Moving from a
				' class with Id 5 to one with Id 7 removes this row from the first set, adds it to
				' the second and sets ItemClassId to 7.
				Me._ItemClass.Entity = value
				If ((Not (value) Is Nothing) _
							= true) Then
					value.Components.Add(Me)
					Me._ItemClassId = value.Id
				Else
					' With no parent, the key falls back to 0, the Integer default.
					Me._ItemClassId = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("ItemClass")
			End If
		End Set
	End Property
	
	<Association(Name:="Item_ItemClassComponent", Storage:="_Item", ThisKey:="ItemId", OtherKey:="Id", IsForeignKey:=true)>  _
	Public Property Item() As Item
		Get
			Return Me._Item.Entity
		End Get
		Set
			' Replaces the Item reference between the two notifications; unlike the ItemClass
			' setter, it touches no collection on the other side.
			If ((Object.Equals(Me._Item.Entity, value) = false) _
						= true) Then
				Me.SendPropertyChanging
				Me._Item.Entity = value
				Me.SendPropertyChanged("Item")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		' Each changed notification allocates new args carrying the property name, unlike the
		' shared changing args.
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
