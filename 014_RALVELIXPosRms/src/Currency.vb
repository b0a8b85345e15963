' Maps one row of dbo.Currency to an object for LINQ to SQL and also exposes it through ICurrency.
' Private explicit interface members forward to the public mapped properties, so edits made
' through the interface go through the same setters. Each setter raises PropertyChanging before it
' writes the field and PropertyChanged after, which is how change tracking sees the edit. The
' database generates Id and the row version. Callers run PrepareInstanceForUpdate before saving so
' that the strings fit their column widths.
Imports System.Data.Linq.Mapping
Imports System.Data.Linq
Imports System.ComponentModel
Imports RALVELIX.Common

<Table(Name:="dbo.Currency")> _
Public Class Currency
  Implements RALVELIX.Pos.Entities.ICurrency
  Implements INotifyPropertyChanging
  Implements INotifyPropertyChanged

  ''' <summary>
  ''' Zero means no row exists yet. IsNew relies on this, and the database fills in the real value
  ''' through AutoSync.OnInsert.
  ''' </summary>
  Private _Id As Integer = 0
  Private _HqId As Integer = 0
  Private _ExchangeRate As System.Nullable(Of Double)
  Private _Description As String
  Private _Code As String
  Private _LocaleId As RALVELIX.Pos.Entities.LocaleCode
  Private _DBTimeStamp As Binary

  ''' <summary>
  ''' Cuts Code and Description to the widths of their NVarChar(17) and NVarChar(25) columns. A
  ''' Nothing instance is skipped.
  ''' </summary>
  Protected Friend Shared Sub PrepareInstanceForUpdate(ByVal instance As Currency)

    If Not instance Is Nothing Then
      With instance
        ' Assigning through the property, not the field, means a value that changes still raises
        ' the change events.
        .Code = .Code.Truncate(17)
        .Description = .Description.Truncate(25)
      End With
    End If

  End Sub

#Region " ICurrency Implementation "

  ''' <summary>
  ''' These members are private, so they can be reached only through an ICurrency reference. Each
  ''' one delegates to the public property.
  ''' </summary>
  Private Property Code_ICurrency() As String Implements RALVELIX.Pos.Entities.ICurrency.Code
    Get
      Return Code
    End Get
    Set(ByVal value As String)
      Code = value
    End Set
  End Property

  Private Property Description_ICurrency() As String Implements RALVELIX.Pos.Entities.ICurrency.Description
    Get
      Return Description
    End Get
    Set(ByVal value As String)
      Description = Value
    End Set
  End Property

  Private Property ExchangeRate_ICurrency() As System.Nullable(Of Double) Implements RALVELIX.Pos.Entities.ICurrency.ExchangeRate
    Get
      Return ExchangeRate
    End Get
    Set(ByVal value As System.Nullable(Of Double))
      ExchangeRate = value
    End Set
  End Property

  ''' <summary>
  ''' The interface offers HQId only for reading. _HqId is filled solely by the mapping through its
  ''' Storage field.
  ''' </summary>
  Private ReadOnly Property HQId_ICurrency() As Integer Implements RALVELIX.Pos.Entities.ICurrency.HQId
    Get
      Return HQId
    End Get
  End Property

  Private ReadOnly Property Id_IEntity() As Integer Implements RALVELIX.Pos.Entities.IEntity.Id
    Get
      Return Id
    End Get
  End Property

  ''' <summary>
  ''' The interface calls this Locale, but the mapped column property is LocaleId.
  ''' </summary>
  Private Property LocaleCode_ICurrency() As Global.RALVELIX.Pos.Entities.LocaleCode Implements RALVELIX.Pos.Entities.ICurrency.Locale
    Get
      Return LocaleId
    End Get
    Set(ByVal value As Global.RALVELIX.Pos.Entities.LocaleCode)
      LocaleId = value
    End Set
  End Property

  Private ReadOnly Property IsNew_IEntity() As Boolean Implements RALVELIX.Pos.Entities.IEntity.IsNew
    Get
      ' Stays true until an insert returns the identity value.
      Return Me.Id = 0
    End Get
  End Property

#End Region

  ''' <summary>
  ''' Every column uses UpdateCheck.Never, so concurrency checks depend only on the rowversion
  ''' column.
  ''' </summary>
  <Column(Storage:="_Id", DBType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, Name:="ID", IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never, AutoSync:=AutoSync.OnInsert)> _
  Public ReadOnly Property Id() As Integer
    Get
      Return Me._Id
    End Get
  End Property

  <Column(Storage:="_HqId", DBType:="Int NOT NULL", Name:="HQID", UpdateCheck:=UpdateCheck.Never)> _
  Public ReadOnly Property HQId() As Integer
    Get
      Return Me._HqId
    End Get
  End Property

  <Column(Storage:="_ExchangeRate", DBType:="Float", UpdateCheck:=UpdateCheck.Never)> _
  Public Property ExchangeRate() As System.Nullable(Of Double)
    Get
      Return Me._ExchangeRate
    End Get
    Set(ByVal value As System.Nullable(Of Double))
      ' Nullable Equals treats two Nothing values as equal, so setting Nothing again raises no
      ' events.
      If (Me._ExchangeRate.Equals(value) = False) Then
        ' Raised before the write so that a listener can still read the old value.
        Me.SendPropertyChanging()
        Me._ExchangeRate = value
        Me.SendPropertyChanged("ExchangeRate")
      End If
    End Set
  End Property

  <Column(Storage:="_Description", DBType:="NVarChar(25) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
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

  <Column(Storage:="_Code", DBType:="NVarChar(17) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
  Public Property Code() As String
    Get
      Return Me._Code
    End Get
    Set(ByVal value As String)
      If (String.Equals(Me._Code, value) = False) Then
        Me.SendPropertyChanging()
        Me._Code = value
        Me.SendPropertyChanged("Code")
      End If
    End Set
  End Property

  <Column(Storage:="_LocaleId", DBType:="Int NOT NULL", Name:="LocaleID", UpdateCheck:=UpdateCheck.Never, CanBeNull:=False)> _
  Public Property LocaleId() As RALVELIX.Pos.Entities.LocaleCode
    Get
      Return Me._LocaleId
    End Get
    Set(ByVal value As RALVELIX.Pos.Entities.LocaleCode)
      ' Object.Equals boxes both enum values and compares them.
      If (Object.Equals(Me._LocaleId, value) = False) Then
        Me.SendPropertyChanging()
        Me._LocaleId = value
        Me.SendPropertyChanged("LocaleId")
      End If
    End Set
  End Property

  ''' <summary>
  ''' This is the version column. LINQ to SQL includes it in update conditions and reloads it after
  ''' every insert and update (AutoSync.Always). No code outside the class can set it.
  ''' </summary>
  <Column(Storage:="_DBTimeStamp", DBType:="rowversion", IsVersion:=True, AutoSync:=AutoSync.Always, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never, CanBeNull:=True)> _
  Private Property DBTimeStamp() As Binary
    Get
      Return Me._DBTimeStamp
    End Get
    Set(ByVal value As Binary)
      If (Object.Equals(Me._DBTimeStamp, value) = False) Then
        Me.SendPropertyChanging()
        Me._DBTimeStamp = value
        Me.SendPropertyChanged("DBTimeStamp")
      End If
    End Set
  End Property

  Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
  Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

  ''' <summary>
  ''' A single shared instance with an empty name serves every Changing event. This avoids
  ''' allocating per call, but it means listeners are not told which property is changing.
  ''' </summary>
  Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

  Protected Overridable Sub SendPropertyChanging()
    ' PropertyChangingEvent is the event's hidden backing delegate, and it is Nothing while no
    ' handler is attached.
    If (Not PropertyChangingEvent Is Nothing) Then
      RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End If
  End Sub

  Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
    If (Not PropertyChangedEvent Is Nothing) Then
      ' Unlike Changing, each call creates new arguments that carry the property's name.
      RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End If
  End Sub

End Class
