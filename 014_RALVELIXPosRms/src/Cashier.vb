' Maps a row of dbo.Cashier for LINQ to SQL and lets the same object act as a security principal
' for role checks. Each settable column property first compares the new value with the stored one.
' Only on a real change does it raise PropertyChanging, write the field, then raise
' PropertyChanged, so a tracking context can record the row as modified. Interface members forward
' to the public properties, so writes through ICashier take the same notifying path. Role checks
' flow from IsInRole through HasRights to the Privileges bit mask, and PrepareInstanceForUpdate
' stamps LastUpdated and shortens text to column widths.
Option Strict On

imports System.Data.Linq.Mapping
imports System.Security.Principal

imports RALVELIX.Common
imports RALVELIX.Pos

''' <summary>
''' Every column is mapped with UpdateCheck.Never, so concurrency checks rest on the rowversion
''' column mapped by DBTimeStamp rather than on comparing each original column value.
''' </summary>
<Table(Name:="dbo.Cashier")> _
Public Class Cashier
    Implements _
    PoS.Entities.ICashier,
    IPrincipal,
    System.ComponentModel.INotifyPropertyChanging,
    System.ComponentModel.INotifyPropertyChanged

    Private _HQID As Integer
    Private _LastUpdated As DateTime
    Private _Number As String
    Private _StoreID As Integer
    Private _ID As Integer
    Private _Name As String
    Private _Password As String
    Private _FloorLimit As Decimal
    Private _ReturnLimit As Decimal
    Private _CashDrawerNumber As Short
    Private _SecurityLevel As Short
    Private _Privileges As Integer
    Private _EmailAddress As String
    Private _FailedLogonAttempts As Integer
    Private _DBTimeStamp As System.Data.Linq.Binary
    Private _MaxOverShortAmount As Decimal
    Private _MaxOverShortPercent As Double
    Private _OverShortLimitType As PoS.Entities.OverShortLimitType
    Private _Telephone As String
    ''' <summary>
    ''' Holds the many side of the Cashier_Transaction association; the constructor creates it with
    ''' callbacks so each Transaction's back-reference follows additions and removals.
    ''' </summary>
    Private _Transactions As System.Data.Linq.EntitySet(Of Transaction)

    ''' <summary>
    ''' One shared args instance with an empty property name is reused for every PropertyChanging
    ''' raise, so listeners cannot tell from it which property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Public Sub New()
        MyBase.New()
        Me._HQID = 0
        ' Nothing for a DateTime is DateTime.MinValue; a real stamp arrives when the row is loaded
        ' or when PrepareInstanceForUpdate runs.
        Me._LastUpdated = Nothing
        Me._ID = 0
        ' The attach and detach callbacks run when the set gains or loses a Transaction, setting
        ' that transaction's Cashier to this instance or to Nothing so both ends of the link
        ' agree.
        Me._Transactions = New System.Data.Linq.EntitySet(Of Transaction)(AddressOf Me.attach_Transactions, AddressOf Me.detach_Transactions)
    End Sub

	''' <summary>
	''' True only when every bit of rights is also set in Privileges. Example: Privileges 6 (binary
	''' 110) with rights 2 gives 6 And 2 = 2, so True; with rights 3 it gives 6 And 3 = 2, not 3, so
	''' False. A rights value of 0 always yields True.
	''' </summary>
	Public Function HasRights(ByVal rights As CashierRights) As Boolean
		Return (Me.Privileges And rights) = rights
	End Function
	
#Region "IPrincipal"	
    Private Function IPrincipal_IsInRole(ByVal role As String) As Boolean Implements System.Security.Principal.IPrincipal.IsInRole
        ' Enum.IsDefined on a string needs an exact, case-sensitive member name, so unknown names,
        ' other casing and comma-joined names return False here before Parse could throw.
        If Not [Enum].IsDefined(GetType(CashierRights), role) Then Return False

        ' Parse cannot fail at this point because the name was just checked; the parsed flag value
        ' is then tested against Privileges.
        Dim rights As CashierRights = DirectCast([Enum].Parse(GetType(CashierRights), role), CashierRights)
        Return Me.HasRights(rights)
    End Function
	
    Private ReadOnly Property IIdentity_AuthenticationType As String Implements System.Security.Principal.IIdentity.AuthenticationType
        Get
            Return String.Empty
        End Get
    End Property

    Private ReadOnly Property IIdentity_IsAuthenticated As Boolean Implements System.Security.Principal.IIdentity.IsAuthenticated
        Get
            ' Any Cashier instance reports itself as authenticated, whatever its other values.
            Return True
        End Get
    End Property

    Private ReadOnly Property IIdentity_Name As String Implements System.Security.Principal.IIdentity.Name
        Get
            Return Me.Name
        End Get
    End Property

    Private ReadOnly Property IPrincipal_Identity As System.Security.Principal.IIdentity Implements System.Security.Principal.IPrincipal.Identity
        Get
            ' The cashier serves as its own identity, so Identity.Name resolves to the Name
            ' property.
            Return Me
        End Get
    End Property
#End Region
	
    #Region "Properties"
    ''' <summary>
    ''' HQId has no setter; its field is filled by the constructor or through the Storage mapping
    ''' when the context loads the row.
    ''' </summary>
    <Column(Name:="HQID", Storage:="_HQID", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property HQId() As Integer
        Get
            Return Me._HQID
        End Get
    End Property

    <Column(Storage:="_LastUpdated", DbType:="DateTime NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property LastUpdated() As DateTime
        Get
            Return Me._LastUpdated
        End Get
    End Property

    <Column(Storage:="_Number", DbType:="NVarChar(9) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property Number() As String
        Get
            Return Me._Number
        End Get
        Set(ByVal value As String)
            ' String.Equals is ordinal and case-sensitive and treats two Nothing values as equal,
            ' so a change of letter case alone still counts as a change.
            If Not String.Equals(Me._Number, value) Then
                ' PropertyChanging must come before the write so a tracking context can copy the
                ' original values while they are still unchanged.
                Me.SendPropertyChanging()
                Me._Number = value
                Me.SendPropertyChanged("Number")
            End If
        End Set
    End Property

    <Column(Name:="StoreID", Storage:="_StoreID", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property StoreId() As Integer
        Get
            Return Me._StoreID
        End Get
        Set(ByVal value As Integer)
            If Not (Me._StoreID = value) Then
                Me.SendPropertyChanging()
                Me._StoreID = value
                Me.SendPropertyChanged("StoreId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The database assigns Id on insert and AutoSync.OnInsert copies it back afterwards, which
    ''' moves IsNew from True to False.
    ''' </summary>
    <Column(Name:="ID", Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property Id() As Integer
        Get
            Return Me._ID
        End Get
    End Property

    <Column(Storage:="_Name", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property Name() As String
        Get
            Return Me._Name
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._Name, value) Then
                Me.SendPropertyChanging()
                Me._Name = value
                Me.SendPropertyChanged("Name")
            End If
        End Set
    End Property

    <Column(Storage:="_Password", DbType:="NVarChar(12) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property Password() As String
        Get
            Return Me._Password
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._Password, value) Then
                Me.SendPropertyChanging()
                Me._Password = value
                Me.SendPropertyChanged("Password")
            End If
        End Set
    End Property

    <Column(Storage:="_FloorLimit", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property FloorLimit() As Decimal
        Get
            Return Me._FloorLimit
        End Get
        Set(ByVal value As Decimal)
            ' Decimal.Compare compares numeric value only, so replacing 1.0 with 1.00 counts as no
            ' change and raises no events.
            If Decimal.Compare(Me._FloorLimit, value) <> 0 Then
                Me.SendPropertyChanging()
                Me._FloorLimit = value
                Me.SendPropertyChanged("FloorLimit")
            End If
        End Set
    End Property

    <Column(Storage:="_ReturnLimit", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property ReturnLimit() As Decimal
        Get
            Return Me._ReturnLimit
        End Get
        Set(ByVal value As Decimal)
            If Decimal.Compare(Me._ReturnLimit, value) <> 0 Then
                Me.SendPropertyChanging()
                Me._ReturnLimit = value
                Me.SendPropertyChanged("ReturnLimit")
            End If
        End Set
    End Property

    <Column(Storage:="_CashDrawerNumber", DbType:="SmallInt NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property CashDrawerNumber() As Short
        Get
            Return Me._CashDrawerNumber
        End Get
        Set(ByVal value As Short)
            If Not (Me._CashDrawerNumber = value) Then
                Me.SendPropertyChanging()
                Me._CashDrawerNumber = value
                Me.SendPropertyChanged("CashDrawerNumber")
            End If
        End Set
    End Property

    <Column(Storage:="_SecurityLevel", DbType:="SmallInt NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property SecurityLevel() As Short
        Get
            Return Me._SecurityLevel
        End Get
        Set(ByVal value As Short)
            If Not (Me._SecurityLevel = value) Then
                Me.SendPropertyChanging()
                Me._SecurityLevel = value
                Me.SendPropertyChanged("SecurityLevel")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The bracketed name is a quoted identifier in the generated SQL; this column is the bit mask
    ''' that HasRights tests.
    ''' </summary>
    <Column(Name:="[Privileges]", Storage:="_Privileges", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Privileges() As Integer
        Get
            Return Me._Privileges
        End Get
        Set(ByVal value As Integer)
            If Not (Me._Privileges = value) Then
                Me.SendPropertyChanging()
                Me._Privileges = value
                Me.SendPropertyChanged("Privileges")
            End If
        End Set
    End Property

    <Column(Storage:="_EmailAddress", DbType:="NVarChar(255) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property EmailAddress() As String
        Get
            Return Me._EmailAddress
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._EmailAddress, value) Then
                Me.SendPropertyChanging()
                Me._EmailAddress = value
                Me.SendPropertyChanged("EmailAddress")
            End If
        End Set
    End Property

    <Column(Name:="FailedLogonAttempts", Storage:="_FailedLogonAttempts", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property FailedLogOnAttempts() As Integer
        Get
            Return Me._FailedLogonAttempts
        End Get
        Set(ByVal value As Integer)
            If Not (Me._FailedLogonAttempts = value) Then
                Me.SendPropertyChanging()
                Me._FailedLogonAttempts = value
                Me.SendPropertyChanged("FailedLogOnAttempts")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Private rowversion column used as the row version; AutoSync.Always reloads it after every
    ''' insert and update so the next update is checked against the current value.
    ''' </summary>
    <Column(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, DbType:="rowversion", CanBeNull:=True, IsDbGenerated:=True, IsVersion:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private Property DBTimeStamp() As System.Data.Linq.Binary
        Get
            Return Me._DBTimeStamp
        End Get
        Set(ByVal value As System.Data.Linq.Binary)
            If Not Object.Equals(Me._DBTimeStamp, value) Then
                Me.SendPropertyChanging()
                Me._DBTimeStamp = value
                Me.SendPropertyChanged("DBTimeStamp")
            End If
        End Set
    End Property

    <Column(Storage:="_MaxOverShortAmount", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property MaxOverShortAmount() As Decimal
        Get
            Return Me._MaxOverShortAmount
        End Get
        Set(ByVal value As Decimal)
            If Decimal.Compare(Me._MaxOverShortAmount, value) <> 0 Then
                Me.SendPropertyChanging()
                Me._MaxOverShortAmount = value
                Me.SendPropertyChanged("MaxOverShortAmount")
            End If
        End Set
    End Property

    <Column(Storage:="_MaxOverShortPercent", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property MaxOverShortPercent() As Double
        Get
            Return Me._MaxOverShortPercent
        End Get
        Set(ByVal value As Double)
            ' Plain = on Double means a stored NaN never equals a new NaN, so assigning NaN always
            ' raises both events.
            If Not (Me._MaxOverShortPercent = value) Then
                Me.SendPropertyChanging()
                Me._MaxOverShortPercent = value
                Me.SendPropertyChanged("MaxOverShortPercent")
            End If
        End Set
    End Property

    <Column(Storage:="_OverShortLimitType", DbType:="Int NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property OverShortLimitType() As PoS.Entities.OverShortLimitType
        Get
            Return Me._OverShortLimitType
        End Get
        Set(ByVal value As PoS.Entities.OverShortLimitType)
            ' Object.Equals boxes both enum values and compares them by type and number.
            If Not Object.Equals(Me._OverShortLimitType, value) Then
                Me.SendPropertyChanging()
                Me._OverShortLimitType = value
                Me.SendPropertyChanged("OverShortLimitType")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps the Telephone column, while the change notification uses the property name PhoneNumber.
    ''' </summary>
    <Column(Name:="Telephone", Storage:="_Telephone", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property PhoneNumber() As String
        Get
            Return Me._Telephone
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._Telephone, value) Then
                Me.SendPropertyChanging()
                Me._Telephone = value
                Me.SendPropertyChanged("PhoneNumber")
            End If
        End Set
    End Property

    <Association(Name:="Cashier_Transaction", Storage:="_Transactions", ThisKey:="Id", OtherKey:="CashierId")> _
    Public Property Transactions() As System.Data.Linq.EntitySet(Of Transaction)
        Get
            Return Me._Transactions
        End Get
        Set(ByVal value As System.Data.Linq.EntitySet(Of Transaction))
            ' Assign changes the contents of the existing set rather than replacing the EntitySet
            ' instance, so the callbacks wired in the constructor stay in place.
            Me._Transactions.Assign(value)
        End Set
    End Property
    #End Region

    #Region "Public Methods"
    ''' <summary>
    ''' Prepares the instance for update, by truncating text properties whose values are longer than
    ''' the corresponding table column length.
    ''' </summary>
    ''' <param name="instance">
    ''' The instance of Cashier that will be prepared for update.
    ''' </param>
	Protected Friend Overloads Shared Sub PrepareInstanceForUpdate(ByVal instance As Cashier, ByVal currentDateTime As DateTime)
		' A Nothing instance is ignored rather than causing an error.
		If instance Is Nothing Then Return
		With instance
            ' Each limit equals the NVarChar width in that property's column mapping; going
            ' through the setters raises change events only when the shortened value differs.
            .EmailAddress = .EmailAddress.Truncate(255)
            ' LastUpdated has no setter, so the caller's time goes straight into the field without
            ' raising change events.
            ._LastUpdated = currentDateTime
            .Name = .Name.Truncate(50)
            .Number = .Number.Truncate(9)
            .PhoneNumber = .PhoneNumber.Truncate(30)
		End With
	End Sub
    #End Region

    #Region "Explicit Interface Implementation"
    ''' <summary>
    ''' Each ICashier member below forwards to the matching public property, so interface writes get
    ''' the same compare-and-notify behaviour; Password, HQId, StoreId and LastUpdated are exposed
    ''' read-only through the interface.
    ''' </summary>
    Private Property ICashier_CashDrawerNumber() As Short Implements PoS.Entities.ICashier.CashDrawerNumber
        Get
            Return Me.CashDrawerNumber
        End Get
        Set(ByVal value As Short)
            Me.CashDrawerNumber = value
        End Set
    End Property

    Private Property ICashier_EmailAddress() As String Implements PoS.Entities.ICashier.EmailAddress
        Get
            Return Me.EmailAddress
        End Get
        Set(ByVal value As String)
            Me.EmailAddress = value
        End Set
    End Property

    Private Property ICashier_FailedLogOnAttempts() As Integer Implements PoS.Entities.ICashier.FailedLogOnAttempts
        Get
            Return Me.FailedLogOnAttempts
        End Get
        Set(ByVal value As Integer)
            Me.FailedLogOnAttempts = value
        End Set
    End Property

    Private Property ICashier_FloorLimit() As Decimal Implements PoS.Entities.ICashier.FloorLimit
        Get
            Return Me.FloorLimit
        End Get
        Set(ByVal value As Decimal)
            Me.FloorLimit = value
        End Set
    End Property

    Private ReadOnly Property ICashier_HQId() As Integer Implements PoS.Entities.ICashier.HQId
        Get
            Return Me.HQId
        End Get
    End Property

    Private ReadOnly Property IEntity_Id() As Integer Implements PoS.Entities.IEntity.Id
        Get
            Return Me.Id
        End Get
    End Property

    Private ReadOnly Property ICashier_LastUpdated() As Date Implements PoS.Entities.ICashier.LastUpdated
        Get
            Return Me.LastUpdated
        End Get
    End Property

    Private Property ICashier_MaxOverShortAmount() As Decimal Implements PoS.Entities.ICashier.MaxOverShortAmount
        Get
            Return Me.MaxOverShortAmount
        End Get
        Set(ByVal value As Decimal)
            Me.MaxOverShortAmount = value
        End Set
    End Property

    Private Property ICashier_MaxOverShortPercent() As Double Implements PoS.Entities.ICashier.MaxOverShortPercent
        Get
            Return Me.MaxOverShortPercent
        End Get
        Set(ByVal value As Double)
            Me.MaxOverShortPercent = value
        End Set
    End Property

    Private Property ICashier_Name() As String Implements PoS.Entities.ICashier.Name
        Get
            Return Me.Name
        End Get
        Set(ByVal value As String)
            Me.Name = value
        End Set
    End Property

    Private Property ICashier_Number() As String Implements PoS.Entities.ICashier.Number
        Get
            Return Me.Number
        End Get
        Set(ByVal value As String)
            Me.Number = value
        End Set
    End Property

    Private Property ICashier_OverShortLimitType() As PoS.Entities.OverShortLimitType Implements PoS.Entities.ICashier.OverShortLimitType
        Get
            Return Me.OverShortLimitType
        End Get
        Set(ByVal value As PoS.Entities.OverShortLimitType)
            Me.OverShortLimitType = value
        End Set
    End Property

    Private ReadOnly Property iCashier_Password() As String Implements PoS.Entities.ICashier.Password
        Get
            Return Me.Password
        End Get
    End Property

    Private Property ICashier_PhoneNumber() As String Implements PoS.Entities.ICashier.PhoneNumber
        Get
            Return Me.PhoneNumber
        End Get
        Set(ByVal value As String)
            Me.PhoneNumber = value
        End Set
    End Property

    Private Property ICashier_ReturnLimit() As Decimal Implements PoS.Entities.ICashier.ReturnLimit
        Get
            Return Me.ReturnLimit
        End Get
        Set(ByVal value As Decimal)
            Me.ReturnLimit = value
        End Set
    End Property

    Private Property ICashier_SecurityLevel() As Short Implements PoS.Entities.ICashier.SecurityLevel
        Get
            Return Me.SecurityLevel
        End Get
        Set(ByVal value As Short)
            Me.SecurityLevel = value
        End Set
    End Property

    Private ReadOnly Property ICashier_StoreId() As Integer Implements PoS.Entities.ICashier.StoreId
        Get
            Return Me.StoreId
        End Get
    End Property

    Private ReadOnly Property IEntity_IsNew() As Boolean Implements PoS.Entities.IEntity.IsNew
        Get
            ' An Id of 0 means the database has not yet assigned a key, which is the value the
            ' constructor sets.
            Return Me.Id = 0
        End Get
    End Property
    #End Region

    ''' <summary>
    ''' Overridable, so a derived class can change how notifications are raised; every setter and
    ''' both Transactions callbacks go through these two methods.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        ' A new args object is created on each call because each one carries the changed
        ' property's name.
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub

    ''' <summary>
    ''' Raises PropertyChanging on the cashier before the transaction's back-reference is set, so a
    ''' tracking context sees the cashier as about to change.
    ''' </summary>
    Private Sub attach_Transactions(ByVal entity As Transaction)
        Me.SendPropertyChanging()
        entity.Cashier = Me
    End Sub

    ''' <summary>
    ''' Mirrors attach_Transactions: raises PropertyChanging, then clears the transaction's link
    ''' back to this cashier.
    ''' </summary>
    Private Sub detach_Transactions(ByVal entity As Transaction)
        Me.SendPropertyChanging()
        entity.Cashier = Nothing
    End Sub

End Class
