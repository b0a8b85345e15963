' Maps one row of dbo.ItemClass to an object for LINQ to SQL and exposes its component rows as a
' collection. Scalar setters use the compare, PropertyChanging, assign, PropertyChanged sequence
' so a DataContext can track edits. The ID, HQID and row version have no public setter and are
' filled by the mapper through their storage fields. The Components set is built in the
' constructor with attach and detach callbacks. Adding or removing an ItemClassComponent runs
' these callbacks, which set the component's ItemClass so the component's foreign key field
' follows the collection.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions

<Table(Name:="dbo.ItemClass")> _
Partial Public Class ItemClass
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	''' <summary>
	''' 0 until the database assigns the identity on insert; a component copies this value into its
	''' ItemClassId when it is attached, so one attached before insert receives 0 at that moment.
	''' </summary>
	Private _ID As Integer = 0
	
	Private _Description As String
	
	Private _Dimensions As Int16
	
	Private _Title1 As String
	
	Private _Title2 As String
	
	Private _Title3 As String
	
	Private _ClassType As Int16
	
	Private _DBTimeStamp As System.Data.Linq.Binary = Nothing
	
	Private _UseComponentPrice As Boolean
	
	''' <summary>
	''' No setter exists for this column, so its value only comes from the mapper writing this
	''' field.
	''' </summary>
	Private _HQID As Integer = 0
	
	Private _ItemLookupCode As String
	
	''' <summary>
	''' Created once per instance in the constructor; the Components setter fills this set rather
	''' than replacing it.
	''' </summary>
	Private _Components As EntitySet(Of ItemClassComponent)
	
   #Region "Extensibility Method Definitions"
   Partial Private Sub OnLoaded()
   End Sub
   Partial Private Sub OnValidate(action As System.Data.Linq.ChangeAction)
   End Sub
   Partial Private Sub OnCreated()
   End Sub
   #End Region
	
	Public Sub New()
		' The set is built before OnCreated so any hook code can already use Components; the two
		' callbacks keep the child side of the association in step with this collection.
		Me._Components = New EntitySet(Of ItemClassComponent)(AddressOf Me.attach_Components, AddressOf Me.detach_Components)
		OnCreated
	End Sub
	
	<Column(Name:="ID", Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true, UpdateCheck:=UpdateCheck.Never)>  _
	Public ReadOnly Property Id() As Integer
		Get
			Return Me._ID
		End Get
	End Property
	
	<Column(Storage:="_Description", DbType:="NVarChar(30) NOT NULL", CanBeNull:=false, UpdateCheck:=UpdateCheck.Never)>  _
	Public Property Description() As String
		Get
			Return Me._Description
		End Get
		Set
			If (String.Equals(Me._Description, value) = false) Then
				Me.SendPropertyChanging
				Me._Description = value
				Me.SendPropertyChanged("Description")
			End If
		End Set
	End Property
	
	<Column(Storage:="_Dimensions", DbType:="SmallInt NOT NULL", UpdateCheck:=UpdateCheck.Never)>  _
	Public Property Dimensions() As Int16
		Get
			Return Me._Dimensions
		End Get
		Set
			If ((Me._Dimensions = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._Dimensions = value
				Me.SendPropertyChanged("Dimensions")
			End If
		End Set
	End Property
	
	<Column(Storage:="_Title1", DbType:="NVarChar(20) NOT NULL", CanBeNull:=false, UpdateCheck:=UpdateCheck.Never)>  _
	Public Property Title1() As String
		Get
			Return Me._Title1
		End Get
		Set
			If (String.Equals(Me._Title1, value) = false) Then
				Me.SendPropertyChanging
				Me._Title1 = value
				Me.SendPropertyChanged("Title1")
			End If
		End Set
	End Property
	
	<Column(Storage:="_Title2", DbType:="NVarChar(20) NOT NULL", CanBeNull:=false, UpdateCheck:=UpdateCheck.Never)>  _
	Public Property Title2() As String
		Get
			Return Me._Title2
		End Get
		Set
			If (String.Equals(Me._Title2, value) = false) Then
				Me.SendPropertyChanging
				Me._Title2 = value
				Me.SendPropertyChanged("Title2")
			End If
		End Set
	End Property
	
	<Column(Storage:="_Title3", DbType:="NVarChar(20) NOT NULL", CanBeNull:=false, UpdateCheck:=UpdateCheck.Never)>  _
	Public Property Title3() As String
		Get
			Return Me._Title3
		End Get
		Set
			If (String.Equals(Me._Title3, value) = false) Then
				Me.SendPropertyChanging
				Me._Title3 = value
				Me.SendPropertyChanged("Title3")
			End If
		End Set
	End Property
	
	<Column(Storage:="_ClassType", DbType:="SmallInt NOT NULL", UpdateCheck:=UpdateCheck.Never)>  _
	Public Property ClassType() As Int16
		Get
			Return Me._ClassType
		End Get
		Set
			If ((Me._ClassType = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._ClassType = value
				Me.SendPropertyChanged("ClassType")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Private and read-only, so callers never see it, but LINQ to SQL uses it as the concurrency
	''' token for updates and deletes and refreshes it after each write.
	''' </summary>
	<Column(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, DbType:="rowversion", CanBeNull:=true, IsDbGenerated:=true, IsVersion:=true, UpdateCheck:=UpdateCheck.Never)>  _
	Private ReadOnly Property DBTimeStamp() As System.Data.Linq.Binary
		Get
			Return Me._DBTimeStamp
		End Get
	End Property
	
	<Column(Storage:="_UseComponentPrice", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)>  _
	Public Property UseComponentPrice() As Boolean
		Get
			Return Me._UseComponentPrice
		End Get
		Set
			If ((Me._UseComponentPrice = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._UseComponentPrice = value
				Me.SendPropertyChanged("UseComponentPrice")
			End If
		End Set
	End Property
	
	<Column(Name:="HQID", Storage:="_HQID", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>  _
	Public ReadOnly Property HQId() As Integer
		Get
			Return Me._HQID
		End Get
	End Property
	
	<Column(Storage:="_ItemLookupCode", DbType:="NVarChar(25) NOT NULL", CanBeNull:=false, UpdateCheck:=UpdateCheck.Never)>  _
	Public Property ItemLookupCode() As String
		Get
			Return Me._ItemLookupCode
		End Get
		Set
			If (String.Equals(Me._ItemLookupCode, value) = false) Then
				Me.SendPropertyChanging
				Me._ItemLookupCode = value
				Me.SendPropertyChanged("ItemLookupCode")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Holds the ItemClassComponent rows whose ItemClassId equals this Id; ItemClassId is private
	''' on the component, but the mapping refers to it by name.
	''' </summary>
	<Association(Name:="ItemClass_ItemClassComponent", Storage:="_Components", ThisKey:="Id", OtherKey:="ItemClassId")>  _
	Public Property Components() As EntitySet(Of ItemClassComponent)
		Get
			Return Me._Components
		End Get
		Set
			' Assign fills the existing set from the given entities instead of swapping the
			' instance, so the attach and detach callbacks wired in the constructor remain the
			' ones in use.
			Me._Components.Assign(value)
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
	
	Private Sub attach_Components(ByVal entity As ItemClassComponent)
		' Runs when a component is added to Components; setting entity.ItemClass records the link
		' on the child and copies this Id into its ItemClassId, e.g. Id 12 gives ItemClassId 12.
		Me.SendPropertyChanging
		entity.ItemClass = Me
	End Sub
	
	Private Sub detach_Components(ByVal entity As ItemClassComponent)
		' Runs when a component leaves Components; setting its ItemClass to Nothing clears the
		' child's reference and resets its ItemClassId to 0.
		Me.SendPropertyChanging
		entity.ItemClass = Nothing
	End Sub
End Class
