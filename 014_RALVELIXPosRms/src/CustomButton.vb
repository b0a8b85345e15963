' Maps one row of the dbo.CustomButtons table to an object for LINQ to SQL, holding a button's
' number, caption, command text, description, optional picture, style and mask settings. Each
' settable property compares the incoming value with its backing field. Only when they differ does
' it raise PropertyChanging, store the value and raise PropertyChanged with the property name,
' which lets a DataContext track edits. The mapper reads and writes the fields named in each
' Storage setting directly, so loading a row does not go through the setters or raise events.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions

<Table(Name:="dbo.CustomButtons")> _
Partial Public Class CustomButton
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	''' <summary>
	''' One shared args object is reused for each PropertyChanging notification this class raises,
	''' so nothing is allocated per set and handlers get the same args whatever property is about to
	''' change.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	''' <summary>
	''' Stays 0 for an object not yet inserted; after insert the mapper writes the identity
	''' generated by the database back into this field (AutoSync.OnInsert), since the property has
	''' no setter.
	''' </summary>
	Private _Id As Integer = 0
	
	Private _Number As Integer
	
	Private _Caption As String
	
	Private _Command As String
	
	Private _Description As String
	
	Private _Picture As System.Data.Linq.Binary
	
	Private _Style As Integer
	
	''' <summary>
	''' Holds the database rowversion and is Nothing until the row has been read or saved.
	''' </summary>
	Private _DBTimeStamp As System.Data.Linq.Binary = Nothing
	
	Private _HQId As Integer
	
	Private _MaskColor As Integer
	
	Private _UseMask As Boolean
	
   #Region "Extensibility Method Definitions"
   Partial Private Sub OnLoaded()
   End Sub
   Partial Private Sub OnValidate(action As System.Data.Linq.ChangeAction)
   End Sub
   Partial Private Sub OnCreated()
   End Sub
   #End Region
	
	Public Sub New()
		' OnCreated is a partial method; with no implementing part the call is removed at compile
		' time, so construction does nothing else.
		OnCreated
	End Sub
	
	<Column(Name:="ID", Storage:="_Id", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true, UpdateCheck:=UpdateCheck.Never)>  _
	Public ReadOnly Property Id() As Integer
		Get
			Return Me._Id
		End Get
	End Property
	
	<Column(Storage:="_Number", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>  _
	Public Property Number() As Integer
		Get
			Return Me._Number
		End Get
		Set
			' Compares with the current value first, so assigning 3 over 3 raises no events and
			' the change tracker does not see an edit.
			If ((Me._Number = value)  _
						= false) Then
				' PropertyChanging has to fire before the field changes so a listener such as the
				' LINQ to SQL change tracker can capture the old state first.
				Me.SendPropertyChanging
				Me._Number = value
				Me.SendPropertyChanged("Number")
			End If
		End Set
	End Property
	
	<Column(Storage:="_Caption", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false, UpdateCheck:=UpdateCheck.Never)>  _
	Public Property Caption() As String
		Get
			Return Me._Caption
		End Get
		Set
			' String.Equals treats Nothing and Nothing as equal and is case-sensitive, so changing
			' only the letter case counts as an edit.
			If (String.Equals(Me._Caption, value) = false) Then
				Me.SendPropertyChanging
				Me._Caption = value
				Me.SendPropertyChanged("Caption")
			End If
		End Set
	End Property
	
	<Column(Storage:="_Command", DbType:="NVarChar(255) NOT NULL", CanBeNull:=false, UpdateCheck:=UpdateCheck.Never)>  _
	Public Property Command() As String
		Get
			Return Me._Command
		End Get
		Set
			If (String.Equals(Me._Command, value) = false) Then
				Me.SendPropertyChanging
				Me._Command = value
				Me.SendPropertyChanged("Command")
			End If
		End Set
	End Property
	
	<Column(Storage:="_Description", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false, UpdateCheck:=UpdateCheck.Never)>  _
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
	
	<Column(Storage:="_Picture", DbType:="Image", CanBeNull:=true, UpdateCheck:=UpdateCheck.Never)>  _
	Public Property Picture() As System.Data.Linq.Binary
		Get
			Return Me._Picture
		End Get
		Set
			' Binary compares by byte contents, so assigning a new Binary holding the same bytes
			' raises no events.
			If (Object.Equals(Me._Picture, value) = false) Then
				Me.SendPropertyChanging
				Me._Picture = value
				Me.SendPropertyChanged("Picture")
			End If
		End Set
	End Property
	
	<Column(Storage:="_Style", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>  _
	Public Property Style() As Integer
		Get
			Return Me._Style
		End Get
		Set
			If ((Me._Style = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._Style = value
				Me.SendPropertyChanged("Style")
			End If
		End Set
	End Property
	
	''' <summary>
	''' As the version column, this value is checked by LINQ to SQL when it updates or deletes the
	''' row, while the other columns are excluded from that check by UpdateCheck.Never.
	''' AutoSync.Always reloads it after each insert and update.
	''' </summary>
	<Column(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, DbType:="rowversion", CanBeNull:=true, IsDbGenerated:=true, IsVersion:=true, UpdateCheck:=UpdateCheck.Never)>  _
	Private ReadOnly Property DBTimeStamp() As System.Data.Linq.Binary
		Get
			Return Me._DBTimeStamp
		End Get
	End Property
	
	<Column(Name:="HQID", Storage:="_HQId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>  _
	Public Property HQId() As Integer
		Get
			Return Me._HQId
		End Get
		Set
			If ((Me._HQId = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._HQId = value
				Me.SendPropertyChanged("HQId")
			End If
		End Set
	End Property
	
	<Column(Storage:="_MaskColor", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>  _
	Public Property MaskColor() As Integer
		Get
			Return Me._MaskColor
		End Get
		Set
			If ((Me._MaskColor = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._MaskColor = value
				Me.SendPropertyChanged("MaskColor")
			End If
		End Set
	End Property
	
	<Column(Storage:="_UseMask", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)>  _
	Public Property UseMask() As Boolean
		Get
			Return Me._UseMask
		End Get
		Set
			If ((Me._UseMask = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._UseMask = value
				Me.SendPropertyChanged("UseMask")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		' Raises only when a handler is attached; PropertyChangingEvent is the hidden delegate
		' field VB creates for the event.
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
