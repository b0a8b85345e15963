' Maps one row of the dbo.ItemTax table to a LINQ to SQL entity holding ten tax slots, each made
' of a nullable tax key, a show-on-receipt flag and a reference to a Tax entity joined on that
' key. Every mapped setter raises PropertyChanging before writing its field and PropertyChanged
' after, and only when the value really differs, which lets a DataContext track edits. Code
' reaching the entity through IItemTax or IEntity goes through private explicit members that
' forward to the public properties, some adding truncation or a cast. PrepareInstanceForUpdate
' clips text to its column widths and turns empty tax keys into 0 for the NOT NULL columns, so it
' has to run before the row is submitted for those constraints to hold. Concurrency rests on the
' rowversion column rather than on per-column checks.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports RALVELIX.Common
Imports RALVELIX.Pos.Entities

''' <summary>
''' Each column below carries UpdateCheck.Never, so LINQ to SQL builds its optimistic-concurrency
''' WHERE clause from the version member DBTimeStamp alone.
''' </summary>
<Table(Name:="dbo.ItemTax")>
Public Class ItemTax
  Implements IItemTax, INotifyPropertyChanging, INotifyPropertyChanged

  ''' <summary>
  ''' Has no setter anywhere, so after construction only LINQ to SQL writes it, through the Storage
  ''' mapping when a row is loaded.
  ''' </summary>
  Private _HQID As Integer = 0
  ''' <summary>
  ''' A value of 0 marks an unsaved object (see IsNew); the database IDENTITY value is copied in
  ''' after insert because of AutoSync.OnInsert.
  ''' </summary>
  Private _ID As Integer = 0
  Private _Description As String
  Private _Options As TaxComputationType
  ''' <summary>
  ''' Slot keys are nullable in memory although their columns are Int NOT NULL; Nothing means the
  ''' slot has no key yet, and PrepareInstanceForUpdate turns it into 0 before saving.
  ''' </summary>
  Private _TaxID01 As Integer?
  Private _ShowOnReceipt01 As Boolean
  Private _TaxID02 As Integer?
  Private _ShowOnReceipt02 As Boolean
  Private _TaxID03 As Integer?
  Private _ShowOnReceipt03 As Boolean
  Private _TaxID04 As Integer?
  Private _ShowOnReceipt04 As Boolean
  Private _TaxID05 As Integer?
  Private _ShowOnReceipt05 As Boolean
  Private _TaxID06 As Integer?
  Private _ShowOnReceipt06 As Boolean
  Private _TaxID07 As Integer?
  Private _ShowOnReceipt07 As Boolean
  Private _TaxID08 As Integer?
  Private _ShowOnReceipt08 As Boolean
  Private _TaxID09 As Integer?
  Private _ShowOnReceipt09 As Boolean
  Private _TaxID10 As Integer?
  Private _ShowOnReceipt10 As Boolean
  Private _Code As String
  ''' <summary>
  ''' Row version bytes supplied by the server, which change on every insert or update of the row.
  ''' </summary>
  Private _DBTimeStamp As Binary
  ''' <summary>
  ''' One EntityRef per slot holds the Tax joined on the matching TaxIdNN key; the ten references
  ''' are kept independently of one another.
  ''' </summary>
  Private _Tax01 As EntityRef(Of Tax)
  Private _Tax02 As EntityRef(Of Tax)
  Private _Tax03 As EntityRef(Of Tax)
  Private _Tax04 As EntityRef(Of Tax)
  Private _Tax05 As EntityRef(Of Tax)
  Private _Tax06 As EntityRef(Of Tax)
  Private _Tax07 As EntityRef(Of Tax)
  Private _Tax08 As EntityRef(Of Tax)
  Private _Tax09 As EntityRef(Of Tax)
  Private _Tax10 As EntityRef(Of Tax)

  ''' <summary>
  ''' Normalises an ItemTax so SubmitChanges does not trip over column constraints: Code and
  ''' Description are clipped to their NVarChar(17) and NVarChar(20) widths, and each unset tax key
  ''' becomes 0 for its Int NOT NULL column. A Nothing instance is simply ignored.
  ''' </summary>
  Protected Friend Shared Sub PrepareInstanceForUpdate(ByVal instance As ItemTax)
    If instance Is Nothing Then
      Return
    End If
    With instance
      ' The 17 matches the Code column width; assignment goes through the property, so change
      ' events fire only when the result differs from the current text.
      .Code = .Code.Truncate(17)
      .Description = .Description.Truncate(20)
      ' Uses the private TaxIdNN setters rather than the fields, so each fill-in is a tracked
      ' change; keys that already hold a value, including 0, are left alone.
      If Not .TaxId01.HasValue Then .TaxId01 = 0
      If Not .TaxId02.HasValue Then .TaxId02 = 0
      If Not .TaxId03.HasValue Then .TaxId03 = 0
      If Not .TaxId04.HasValue Then .TaxId04 = 0
      If Not .TaxId05.HasValue Then .TaxId05 = 0
      If Not .TaxId06.HasValue Then .TaxId06 = 0
      If Not .TaxId07.HasValue Then .TaxId07 = 0
      If Not .TaxId08.HasValue Then .TaxId08 = 0
      If Not .TaxId09.HasValue Then .TaxId09 = 0
      If Not .TaxId10.HasValue Then .TaxId10 = 0
    End With
  End Sub

#Region " IEntity implementation "

  ''' <summary>
  ''' An object counts as new until the database has assigned its identity: _ID starts at 0 and is
  ''' only replaced by the IDENTITY value synchronised on insert or by a loaded row.
  ''' </summary>
  Private ReadOnly Property IsNew() As Boolean Implements IEntity.IsNew
    Get
      Return Me.Id = 0
    End Get
  End Property

  ''' <summary>
  ''' The explicit interface members are Private, so they are reachable only through IItemTax or
  ''' IEntity references; each forwards to the public property, keeping change notification in one
  ''' place.
  ''' </summary>
  Private Property IItemTax_Code() As String Implements IItemTax.Code
    Get
      Return Me.Code
    End Get
    Set(ByVal value As String)
      ' No clipping on this path, unlike Description below; Code depends on
      ' PrepareInstanceForUpdate to fit the 17-character column.
      Me.Code = value
    End Set
  End Property

  Private Property IItemTax_Description() As String Implements IItemTax.Description
    Get
      Return Me.Description
    End Get
    Set(ByVal value As String)
      ' Clips at the interface boundary to the 20-character column, whereas the public Description
      ' setter stores whatever it receives.
      Me.Description = value.Truncate(20)
    End Set
  End Property

  ''' <summary>
  ''' Read-only through the interface as well, so no code path shown here changes HQId.
  ''' </summary>
  Private ReadOnly Property IItemTax_HQId As Integer Implements IItemTax.HQId
    Get
      Return Me.HQId
    End Get
  End Property

  ''' <summary>
  ''' Exposes the same key that IsNew tests.
  ''' </summary>
  Private ReadOnly Property IEntity_Id() As Integer Implements IEntity.Id
    Get
      Return Me.Id
    End Get
  End Property

  ''' <summary>
  ''' The ten ShowOnReceipt forwards add nothing to the public setters, so the same only-on-change
  ''' notification applies to them.
  ''' </summary>
  Private Property IItemTax_ShowOnReceipt01 As Boolean Implements IItemTax.ShowOnReceipt01
    Get
      Return Me.ShowOnReceipt01
    End Get
    Set(value As Boolean)
      Me.ShowOnReceipt01 = value
    End Set
  End Property

  Private Property IItemTax_ShowOnReceipt02 As Boolean Implements IItemTax.ShowOnReceipt02
    Get
      Return Me.ShowOnReceipt02
    End Get
    Set(value As Boolean)
      Me.ShowOnReceipt02 = value
    End Set
  End Property

  Private Property IItemTax_ShowOnReceipt03 As Boolean Implements IItemTax.ShowOnReceipt03
    Get
      Return Me.ShowOnReceipt03
    End Get
    Set(value As Boolean)
      Me.ShowOnReceipt03 = value
    End Set
  End Property

  Private Property IItemTax_ShowOnReceipt04 As Boolean Implements IItemTax.ShowOnReceipt04
    Get
      Return Me.ShowOnReceipt04
    End Get
    Set(value As Boolean)
      Me.ShowOnReceipt04 = value
    End Set
  End Property

  Private Property IItemTax_ShowOnReceipt05 As Boolean Implements IItemTax.ShowOnReceipt05
    Get
      Return Me.ShowOnReceipt05
    End Get
    Set(value As Boolean)
      Me.ShowOnReceipt05 = value
    End Set
  End Property

  Private Property IItemTax_ShowOnReceipt06 As Boolean Implements IItemTax.ShowOnReceipt06
    Get
      Return Me.ShowOnReceipt06
    End Get
    Set(value As Boolean)
      Me.ShowOnReceipt06 = value
    End Set
  End Property

  Private Property IItemTax_ShowOnReceipt07 As Boolean Implements IItemTax.ShowOnReceipt07
    Get
      Return Me.ShowOnReceipt07
    End Get
    Set(value As Boolean)
      Me.ShowOnReceipt07 = value
    End Set
  End Property

  Private Property IItemTax_ShowOnReceipt08 As Boolean Implements IItemTax.ShowOnReceipt08
    Get
      Return Me.ShowOnReceipt08
    End Get
    Set(value As Boolean)
      Me.ShowOnReceipt08 = value
    End Set
  End Property

  Private Property IItemTax_ShowOnReceipt09 As Boolean Implements IItemTax.ShowOnReceipt09
    Get
      Return Me.ShowOnReceipt09
    End Get
    Set(value As Boolean)
      Me.ShowOnReceipt09 = value
    End Set
  End Property

  Private Property IItemTax_ShowOnReceipt10 As Boolean Implements IItemTax.ShowOnReceipt10
    Get
      Return Me.ShowOnReceipt10
    End Get
    Set(value As Boolean)
      Me.ShowOnReceipt10 = value
    End Set
  End Property

  ''' <summary>
  ''' The setter narrows ITax to the concrete Tax with DirectCast: Nothing passes through and clears
  ''' the slot's reference, while an ITax implemented by any other class throws
  ''' InvalidCastException.
  ''' </summary>
  Private Property IItemTax_Tax01 As ITax Implements IItemTax.Tax01
    Get
      Return Me.Tax01
    End Get
    Set(value As ITax)
      Me.Tax01 = DirectCast(value, Tax)
    End Set
  End Property

  Private Property IItemTax_Tax02 As ITax Implements IItemTax.Tax02
    Get
      Return Me.Tax02
    End Get
    Set(value As ITax)
      Me.Tax02 = DirectCast(value, Tax)
    End Set
  End Property

  Private Property IItemTax_Tax03 As ITax Implements IItemTax.Tax03
    Get
      Return Me.Tax03
    End Get
    Set(value As ITax)
      Me.Tax03 = DirectCast(value, Tax)
    End Set
  End Property

  Private Property IItemTax_Tax04 As ITax Implements IItemTax.Tax04
    Get
      Return Me.Tax04
    End Get
    Set(value As ITax)
      Me.Tax04 = DirectCast(value, Tax)
    End Set
  End Property

  Private Property IItemTax_Tax05 As ITax Implements IItemTax.Tax05
    Get
      Return Me.Tax05
    End Get
    Set(value As ITax)
      Me.Tax05 = DirectCast(value, Tax)
    End Set
  End Property
  ''' <summary>
  ''' Same cast rule as Tax01; slots 06 to 10 mirror slots 01 to 05.
  ''' </summary>
  Private Property IItemTax_Tax06 As ITax Implements IItemTax.Tax06
    Get
      Return Me.Tax06
    End Get
    Set(value As ITax)
      Me.Tax06 = DirectCast(value, Tax)
    End Set
  End Property
  Private Property IItemTax_Tax07 As ITax Implements IItemTax.Tax07
    Get
      Return Me.Tax07
    End Get
    Set(value As ITax)
      Me.Tax07 = DirectCast(value, Tax)
    End Set
  End Property
  Private Property IItemTax_Tax08 As ITax Implements IItemTax.Tax08
    Get
      Return Me.Tax08
    End Get
    Set(value As ITax)
      Me.Tax08 = DirectCast(value, Tax)
    End Set
  End Property
  Private Property IItemTax_Tax09 As ITax Implements IItemTax.Tax09
    Get
      Return Me.Tax09
    End Get
    Set(value As ITax)
      Me.Tax09 = DirectCast(value, Tax)
    End Set
  End Property
  ''' <summary>
  ''' Last slot; assigning Nothing here leaves TaxId10 untouched, since only the referenced entity
  ''' is replaced.
  ''' </summary>
  Private Property IItemTax_Tax10 As ITax Implements IItemTax.Tax10
    Get
      Return Me.Tax10
    End Get
    Set(value As ITax)
      Me.Tax10 = DirectCast(value, Tax)
    End Set
  End Property

  ''' <summary>
  ''' TaxComputation is the interface name for the Options column; both read and write the same
  ''' _Options field.
  ''' </summary>
  Private Property TaxComputation As TaxComputationType Implements IItemTax.TaxComputation
    Get
      Return Me.Options
    End Get
    Set(value As TaxComputationType)
      Me.Options = value
    End Set
  End Property

#End Region

  ''' <summary>
  ''' One shared argument object is reused for every PropertyChanging event, avoiding an allocation
  ''' per edit; its empty property name tells listeners only that something on this entity is about
  ''' to change.
  ''' </summary>
  Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

  ''' <summary>
  ''' A fresh ItemTax has Id 0, so IsNew is True, all tax keys are Nothing and all ShowOnReceipt
  ''' flags are False.
  ''' </summary>
  Public Sub New()
    MyBase.New()
    ' EntityRef is a structure, so assigning Nothing resets it to its default: no loaded or
    ' assigned Tax, and Entity reads as Nothing until a value is assigned or the DataContext loads
    ' one.
    Me._Tax01 = CType(Nothing, EntityRef(Of Tax))
    Me._Tax02 = CType(Nothing, EntityRef(Of Tax))
    Me._Tax03 = CType(Nothing, EntityRef(Of Tax))
    Me._Tax04 = CType(Nothing, EntityRef(Of Tax))
    Me._Tax05 = CType(Nothing, EntityRef(Of Tax))
    Me._Tax06 = CType(Nothing, EntityRef(Of Tax))
    Me._Tax07 = CType(Nothing, EntityRef(Of Tax))
    Me._Tax08 = CType(Nothing, EntityRef(Of Tax))
    Me._Tax09 = CType(Nothing, EntityRef(Of Tax))
    Me._Tax10 = CType(Nothing, EntityRef(Of Tax))
  End Sub

  ''' <summary>
  ''' No setter, so the value arrives only via the _HQID storage field when LINQ to SQL materialises
  ''' a row.
  ''' </summary>
  <Column(Name:="HQID", Storage:="_HQID", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>
  Public ReadOnly Property HQId() As Integer
    Get
      Return Me._HQID
    End Get
  End Property

  ''' <summary>
  ''' IsDbGenerated keeps Id out of INSERT statements; AutoSync.OnInsert then reads the generated
  ''' identity back into _ID, which makes IsNew return False.
  ''' </summary>
  <Column(Name:="ID", Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)>
  Public ReadOnly Property Id() As Integer
    Get
      Return Me._ID
    End Get
  End Property

  ''' <summary>
  ''' CanBeNull False tells LINQ to SQL this column never holds NULL; the column takes at most 20
  ''' characters.
  ''' </summary>
  <Column(Storage:="_Description", DbType:="NVarChar(20) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)>
  Public Property Description() As String
    Get
      Return Me._Description
    End Get
    Set(ByVal value As String)
      ' The shared String.Equals accepts Nothing on either side, so a change from Nothing to text
      ' or back is detected, and assigning the same text again raises no events.
      If (String.Equals(Me._Description, value) = False) Then
        ' Changing is raised before the field is written so the change tracker can copy the
        ' original state before it is overwritten; Changed follows once the new value is in place.
        Me.SendPropertyChanging()
        Me._Description = value
        Me.SendPropertyChanged("Description")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Stored as an Int, so the enum is written as its underlying integer value.
  ''' </summary>
  <Column(Storage:="_Options", DbType:="Int NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)>
  Public Property Options() As TaxComputationType
    Get
      Return Me._Options
    End Get
    Set(ByVal value As TaxComputationType)
      ' Object.Equals boxes both enum values and compares them by value, so assigning an equal
      ' value raises no events.
      If (Object.Equals(Me._Options, value) = False) Then
        Me.SendPropertyChanging()
        Me._Options = value
        Me.SendPropertyChanged("Options")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Private and nullable: only the mapping and PrepareInstanceForUpdate set it, and the fill-in to
  ''' 0 exists because the column is Int NOT NULL.
  ''' </summary>
  <Column(Name:="TaxID01", Storage:="_TaxID01", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>
  Private Property TaxId01() As Integer?
    Get
      Return Me._TaxID01
    End Get
    Set(ByVal value As Integer?)
      ' Nullable Equals treats two Nothing values as equal and Nothing against 0 as different, so
      ' filling an empty key with 0 counts as a change.
      If (Me._TaxID01.Equals(value) = False) Then
        Me.SendPropertyChanging()
        Me._TaxID01 = value
        Me.SendPropertyChanged("TaxId01")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Bit NOT NULL maps directly to Boolean; a new object starts with False.
  ''' </summary>
  <Column(Storage:="_ShowOnReceipt01", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)>
  Public Property ShowOnReceipt01() As Boolean
    Get
      Return Me._ShowOnReceipt01
    End Get
    Set(ByVal value As Boolean)
      ' Events fire only when the flag actually flips.
      If ((Me._ShowOnReceipt01 = value) = False) Then
        Me.SendPropertyChanging()
        Me._ShowOnReceipt01 = value
        Me.SendPropertyChanged("ShowOnReceipt01")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Same pattern as TaxId01 for the second slot, paired with Tax02 through the Tax_ItemTax1
  ''' association.
  ''' </summary>
  <Column(Name:="TaxID02", Storage:="_TaxID02", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>
  Private Property TaxId02() As Integer?
    Get
      Return Me._TaxID02
    End Get
    Set(ByVal value As Integer?)
      If (Me._TaxID02.Equals(value) = False) Then
        Me.SendPropertyChanging()
        Me._TaxID02 = value
        Me.SendPropertyChanged("TaxId02")
      End If
    End Set
  End Property

  <Column(Storage:="_ShowOnReceipt02", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)>
  Public Property ShowOnReceipt02() As Boolean
    Get
      Return Me._ShowOnReceipt02
    End Get
    Set(ByVal value As Boolean)
      If ((Me._ShowOnReceipt02 = value) = False) Then
        Me.SendPropertyChanging()
        Me._ShowOnReceipt02 = value
        Me.SendPropertyChanged("ShowOnReceipt02")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Third slot key, joined to Tax03 through Tax_ItemTax2.
  ''' </summary>
  <Column(Name:="TaxID03", Storage:="_TaxID03", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>
  Private Property TaxId03() As Integer?
    Get
      Return Me._TaxID03
    End Get
    Set(ByVal value As Integer?)
      If (Me._TaxID03.Equals(value) = False) Then
        Me.SendPropertyChanging()
        Me._TaxID03 = value
        Me.SendPropertyChanged("TaxId03")
      End If
    End Set
  End Property

  <Column(Storage:="_ShowOnReceipt03", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)>
  Public Property ShowOnReceipt03() As Boolean
    Get
      Return Me._ShowOnReceipt03
    End Get
    Set(ByVal value As Boolean)
      If ((Me._ShowOnReceipt03 = value) = False) Then
        Me.SendPropertyChanging()
        Me._ShowOnReceipt03 = value
        Me.SendPropertyChanged("ShowOnReceipt03")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Fourth slot key, joined to Tax04 through Tax_ItemTax3.
  ''' </summary>
  <Column(Name:="TaxID04", Storage:="_TaxID04", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>
  Private Property TaxId04() As Integer?
    Get
      Return Me._TaxID04
    End Get
    Set(ByVal value As Integer?)
      If (Me._TaxID04.Equals(value) = False) Then
        Me.SendPropertyChanging()
        Me._TaxID04 = value
        Me.SendPropertyChanged("TaxId04")
      End If
    End Set
  End Property

  <Column(Storage:="_ShowOnReceipt04", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)>
  Public Property ShowOnReceipt04() As Boolean
    Get
      Return Me._ShowOnReceipt04
    End Get
    Set(ByVal value As Boolean)
      If ((Me._ShowOnReceipt04 = value) = False) Then
        Me.SendPropertyChanging()
        Me._ShowOnReceipt04 = value
        Me.SendPropertyChanged("ShowOnReceipt04")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Fifth slot key, joined to Tax05 by Tax_ItemTax4, so from slot 02 on the association suffix
  ''' runs one behind the slot number.
  ''' </summary>
  <Column(Name:="TaxID05", Storage:="_TaxID05", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>
  Private Property TaxId05() As Integer?
    Get
      Return Me._TaxID05
    End Get
    Set(ByVal value As Integer?)
      If (Me._TaxID05.Equals(value) = False) Then
        Me.SendPropertyChanging()
        Me._TaxID05 = value
        Me.SendPropertyChanged("TaxId05")
      End If
    End Set
  End Property

  <Column(Storage:="_ShowOnReceipt05", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)>
  Public Property ShowOnReceipt05() As Boolean
    Get
      Return Me._ShowOnReceipt05
    End Get
    Set(ByVal value As Boolean)
      If ((Me._ShowOnReceipt05 = value) = False) Then
        Me.SendPropertyChanging()
        Me._ShowOnReceipt05 = value
        Me.SendPropertyChanged("ShowOnReceipt05")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Sixth slot key, joined to Tax06 through Tax_ItemTax5.
  ''' </summary>
  <Column(Name:="TaxID06", Storage:="_TaxID06", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>
  Private Property TaxId06() As Integer?
    Get
      Return Me._TaxID06
    End Get
    Set(ByVal value As Integer?)
      If (Me._TaxID06.Equals(value) = False) Then
        Me.SendPropertyChanging()
        Me._TaxID06 = value
        Me.SendPropertyChanged("TaxId06")
      End If
    End Set
  End Property

  <Column(Storage:="_ShowOnReceipt06", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)>
  Public Property ShowOnReceipt06() As Boolean
    Get
      Return Me._ShowOnReceipt06
    End Get
    Set(ByVal value As Boolean)
      If ((Me._ShowOnReceipt06 = value) = False) Then
        Me.SendPropertyChanging()
        Me._ShowOnReceipt06 = value
        Me.SendPropertyChanged("ShowOnReceipt06")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Seventh slot key, joined to Tax07 through Tax_ItemTax6.
  ''' </summary>
  <Column(Name:="TaxID07", Storage:="_TaxID07", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>
  Private Property TaxId07() As Integer?
    Get
      Return Me._TaxID07
    End Get
    Set(ByVal value As Integer?)
      If (Me._TaxID07.Equals(value) = False) Then
        Me.SendPropertyChanging()
        Me._TaxID07 = value
        Me.SendPropertyChanged("TaxId07")
      End If
    End Set
  End Property

  <Column(Storage:="_ShowOnReceipt07", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)>
  Public Property ShowOnReceipt07() As Boolean
    Get
      Return Me._ShowOnReceipt07
    End Get
    Set(ByVal value As Boolean)
      If ((Me._ShowOnReceipt07 = value) = False) Then
        Me.SendPropertyChanging()
        Me._ShowOnReceipt07 = value
        Me.SendPropertyChanged("ShowOnReceipt07")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Eighth slot key, joined to Tax08 through Tax_ItemTax7.
  ''' </summary>
  <Column(Name:="TaxID08", Storage:="_TaxID08", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>
  Private Property TaxId08() As Integer?
    Get
      Return Me._TaxID08
    End Get
    Set(ByVal value As Integer?)
      If (Me._TaxID08.Equals(value) = False) Then
        Me.SendPropertyChanging()
        Me._TaxID08 = value
        Me.SendPropertyChanged("TaxId08")
      End If
    End Set
  End Property

  <Column(Storage:="_ShowOnReceipt08", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)>
  Public Property ShowOnReceipt08() As Boolean
    Get
      Return Me._ShowOnReceipt08
    End Get
    Set(ByVal value As Boolean)
      If ((Me._ShowOnReceipt08 = value) = False) Then
        Me.SendPropertyChanging()
        Me._ShowOnReceipt08 = value
        Me.SendPropertyChanged("ShowOnReceipt08")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Ninth slot key, joined to Tax09 through Tax_ItemTax8.
  ''' </summary>
  <Column(Name:="TaxID09", Storage:="_TaxID09", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>
  Private Property TaxId09() As Integer?
    Get
      Return Me._TaxID09
    End Get
    Set(ByVal value As Integer?)
      If (Me._TaxID09.Equals(value) = False) Then
        Me.SendPropertyChanging()
        Me._TaxID09 = value
        Me.SendPropertyChanged("TaxId09")
      End If
    End Set
  End Property

  <Column(Storage:="_ShowOnReceipt09", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)>
  Public Property ShowOnReceipt09() As Boolean
    Get
      Return Me._ShowOnReceipt09
    End Get
    Set(ByVal value As Boolean)
      If ((Me._ShowOnReceipt09 = value) = False) Then
        Me.SendPropertyChanging()
        Me._ShowOnReceipt09 = value
        Me.SendPropertyChanged("ShowOnReceipt09")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Tenth and last slot key; PrepareInstanceForUpdate fills it like the others.
  ''' </summary>
  <Column(Name:="TaxID10", Storage:="_TaxID10", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)>
  Private Property TaxId10() As Integer?
    Get
      Return Me._TaxID10
    End Get
    Set(ByVal value As Integer?)
      If (Me._TaxID10.Equals(value) = False) Then
        Me.SendPropertyChanging()
        Me._TaxID10 = value
        Me.SendPropertyChanged("TaxId10")
      End If
    End Set
  End Property

  <Column(Storage:="_ShowOnReceipt10", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)>
  Public Property ShowOnReceipt10() As Boolean
    Get
      Return Me._ShowOnReceipt10
    End Get
    Set(ByVal value As Boolean)
      If ((Me._ShowOnReceipt10 = value) = False) Then
        Me.SendPropertyChanging()
        Me._ShowOnReceipt10 = value
        Me.SendPropertyChanged("ShowOnReceipt10")
      End If
    End Set
  End Property

  ''' <summary>
  ''' The 17-character width here is the limit PrepareInstanceForUpdate enforces; the public setter
  ''' itself does not clip.
  ''' </summary>
  <Column(Storage:="_Code", DbType:="NVarChar(17) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)>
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

  ''' <summary>
  ''' Private rowversion used as the concurrency token: IsVersion puts its old value into UPDATE and
  ''' DELETE WHERE clauses, and AutoSync.Always refreshes it after each insert and update, so a
  ''' stale copy ends in a change conflict instead of overwriting another session's edit.
  ''' </summary>
  <Column(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, DbType:="rowversion", CanBeNull:=True, IsDbGenerated:=True, IsVersion:=True, UpdateCheck:=UpdateCheck.Never)>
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

  ''' <summary>
  ''' Each slot's association joins its TaxIdNN key to Tax.Id; the distinct names Tax_ItemTax to
  ''' Tax_ItemTax9 keep the ten relations to the same table apart.
  ''' </summary>
  <Association(Name:="Tax_ItemTax", Storage:="_Tax01", ThisKey:="TaxId01", OtherKey:="Id", IsForeignKey:=True)>
  Public Property Tax01() As Tax
    Get
      ' For a new object this returns Nothing; for a loaded one the DataContext may fetch the Tax
      ' on first access.
      Return Me._Tax01.Entity
    End Get
    Set(ByVal value As Tax)
      ' The setter compares with Object.Equals and swaps only the referenced Tax; it does not
      ' write TaxId01 itself.
      If (Object.Equals(Me._Tax01.Entity, value) = False) Then
        Me.SendPropertyChanging()
        Me._Tax01.Entity = value
        Me.SendPropertyChanged("Tax01")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Second slot reference, keyed by TaxId02.
  ''' </summary>
  <Association(Name:="Tax_ItemTax1", Storage:="_Tax02", ThisKey:="TaxId02", OtherKey:="Id", IsForeignKey:=True)>
  Public Property Tax02() As Tax
    Get
      Return Me._Tax02.Entity
    End Get
    Set(ByVal value As Tax)
      If (Object.Equals(Me._Tax02.Entity, value) = False) Then
        Me.SendPropertyChanging()
        Me._Tax02.Entity = value
        Me.SendPropertyChanged("Tax02")
      End If
    End Set
  End Property

  <Association(Name:="Tax_ItemTax2", Storage:="_Tax03", ThisKey:="TaxId03", OtherKey:="Id", IsForeignKey:=True)>
  Public Property Tax03() As Tax
    Get
      Return Me._Tax03.Entity
    End Get
    Set(ByVal value As Tax)
      If (Object.Equals(Me._Tax03.Entity, value) = False) Then
        Me.SendPropertyChanging()
        Me._Tax03.Entity = value
        Me.SendPropertyChanged("Tax03")
      End If
    End Set
  End Property

  <Association(Name:="Tax_ItemTax3", Storage:="_Tax04", ThisKey:="TaxId04", OtherKey:="Id", IsForeignKey:=True)>
  Public Property Tax04() As Tax
    Get
      Return Me._Tax04.Entity
    End Get
    Set(ByVal value As Tax)
      If (Object.Equals(Me._Tax04.Entity, value) = False) Then
        Me.SendPropertyChanging()
        Me._Tax04.Entity = value
        Me.SendPropertyChanged("Tax04")
      End If
    End Set
  End Property

  <Association(Name:="Tax_ItemTax4", Storage:="_Tax05", ThisKey:="TaxId05", OtherKey:="Id", IsForeignKey:=True)>
  Public Property Tax05() As Tax
    Get
      Return Me._Tax05.Entity
    End Get
    Set(ByVal value As Tax)
      If (Object.Equals(Me._Tax05.Entity, value) = False) Then
        Me.SendPropertyChanging()
        Me._Tax05.Entity = value
        Me.SendPropertyChanged("Tax05")
      End If
    End Set
  End Property

  <Association(Name:="Tax_ItemTax5", Storage:="_Tax06", ThisKey:="TaxId06", OtherKey:="Id", IsForeignKey:=True)>
  Public Property Tax06() As Tax
    Get
      Return Me._Tax06.Entity
    End Get
    Set(ByVal value As Tax)
      If (Object.Equals(Me._Tax06.Entity, value) = False) Then
        Me.SendPropertyChanging()
        Me._Tax06.Entity = value
        Me.SendPropertyChanged("Tax06")
      End If
    End Set
  End Property

  <Association(Name:="Tax_ItemTax6", Storage:="_Tax07", ThisKey:="TaxId07", OtherKey:="Id", IsForeignKey:=True)>
  Public Property Tax07() As Tax
    Get
      Return Me._Tax07.Entity
    End Get
    Set(ByVal value As Tax)
      If (Object.Equals(Me._Tax07.Entity, value) = False) Then
        Me.SendPropertyChanging()
        Me._Tax07.Entity = value
        Me.SendPropertyChanged("Tax07")
      End If
    End Set
  End Property

  <Association(Name:="Tax_ItemTax7", Storage:="_Tax08", ThisKey:="TaxId08", OtherKey:="Id", IsForeignKey:=True)>
  Public Property Tax08() As Tax
    Get
      Return Me._Tax08.Entity
    End Get
    Set(ByVal value As Tax)
      If (Object.Equals(Me._Tax08.Entity, value) = False) Then
        Me.SendPropertyChanging()
        Me._Tax08.Entity = value
        Me.SendPropertyChanged("Tax08")
      End If
    End Set
  End Property

  <Association(Name:="Tax_ItemTax8", Storage:="_Tax09", ThisKey:="TaxId09", OtherKey:="Id", IsForeignKey:=True)>
  Public Property Tax09() As Tax
    Get
      Return Me._Tax09.Entity
    End Get
    Set(ByVal value As Tax)
      If (Object.Equals(Me._Tax09.Entity, value) = False) Then
        Me.SendPropertyChanging()
        Me._Tax09.Entity = value
        Me.SendPropertyChanged("Tax09")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Tenth slot reference, paired with TaxId10 through Tax_ItemTax9.
  ''' </summary>
  <Association(Name:="Tax_ItemTax9", Storage:="_Tax10", ThisKey:="TaxId10", OtherKey:="Id", IsForeignKey:=True)>
  Public Property Tax10() As Tax
    Get
      Return Me._Tax10.Entity
    End Get
    Set(ByVal value As Tax)
      If (Object.Equals(Me._Tax10.Entity, value) = False) Then
        Me.SendPropertyChanging()
        Me._Tax10.Entity = value
        Me.SendPropertyChanged("Tax10")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Raised with the shared empty-name arguments before any mapped value changes.
  ''' </summary>
  Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

  ''' <summary>
  ''' Carries the property name, for example "TaxId03" after PrepareInstanceForUpdate fills that key
  ''' with 0.
  ''' </summary>
  Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

  ''' <summary>
  ''' Overridable, so a derived entity can hook or suppress notifications; every mapped setter
  ''' funnels through this method and the next one.
  ''' </summary>
  Protected Overridable Sub SendPropertyChanging()
    RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
  End Sub

  Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
    ' A new argument object is built on each call because the property name differs each time.
    RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
  End Sub

End Class
