' Maps one row of the dbo.PosUser table to an object through LINQ to SQL attributes, carrying an
' employee link, commission figures, display sizes, limits and contact data for a DataContext to
' query and save. Every mapped property points at its backing field through Storage, so loading a
' row fills the fields directly without running setters or raising events. Writable setters
' compare old and new values and, only when they differ, raise PropertyChanging before the write
' and PropertyChanged after it. Key, timestamp and other database-generated columns are read-only
' here and receive their values from the database.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Only members carrying Column attributes are mapped to the table; the events and the shared event
''' arguments are not columns.
''' </summary>
<Table(Name:="dbo.PosUser")> _
 Public Class PosUser
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

#Region "Private Fields"
    ''' <summary>
    ''' Stays 0 on a new user until the insert reads the database-assigned identity back into it
    ''' through the Id column's OnInsert sync.
    ''' </summary>
    Private _Id As Integer = 0

    ''' <summary>
    ''' Holds the default Date until a row from the database supplies LastUpdated; no member of this
    ''' class writes it.
    ''' </summary>
    Private _LastUpdated As Date = New Date

    Private _Customized As Boolean

    Private _Targets As String

    Private _QuickpadId As System.Nullable(Of Integer)

    ''' <summary>
    ''' A plain Integer, so a new user has EmployeeId 0 rather than no value; the column is NOT
    ''' NULL.
    ''' </summary>
    Private _EmployeeId As Integer

    Private _IsCommission As Boolean

    Private _FixedAmount As Decimal

    Private _PercentOfSale As Double

    Private _PercentOfProfit As Double

    Private _FontSize As Byte

    Private _ButtonSize As Byte

    Private _TaskPaneAlignment As Byte

    Private _ManagerDisplaySettings As String

    Private _FirstName As String

    Private _LastName As String

    Private _FloorLimit As Decimal

    Private _ReturnLimit As Decimal

    Private _CashDrawerNumber As Short

    Private _EmailAddress As String

    Private _MaxOverShortAmount As Decimal

    Private _MaxOverShortPercent As Double

    Private _OverShortLimitType As Integer

    Private _Telephone As String

    Private _PasswordReset As Boolean

    Private _ChangeSrc As Integer = 0

    Private _SyncGUID As System.Nullable(Of System.Guid) = Nothing

    Private _CreationDBTimeStamp As System.Nullable(Of Long) = Nothing

    ''' <summary>
    ''' Nothing on a new user; the rowversion arrives from the database on insert and after each
    ''' update.
    ''' </summary>
    Private _DBTimeStamp As System.Data.Linq.Binary = Nothing
#End Region

#Region "Column Properties"
    ''' <summary>
    ''' The property is Id but the table column is ID; callers cannot set it because the database
    ''' generates it.
    ''' </summary>
    <Column(Storage:="_Id", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never, Name:="ID")> _
    Public ReadOnly Property Id() As Integer
        Get
            Return _Id
        End Get
    End Property

    ''' <summary>
    ''' Read-only here and marked IsDbGenerated, so its value only comes from the database.
    ''' </summary>
    <Column(Storage:="_LastUpdated", DbType:="DateTime NOT NULL", IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property LastUpdated() As Date
        Get
            Return _LastUpdated
        End Get
    End Property

    <Column(Storage:="_Customized", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Customized() As Boolean
        Get
            Return _Customized
        End Get
        Set(ByVal value As Boolean)
            ' Comparing first keeps a reassignment of the same flag from raising events and
            ' marking the user as modified.
            If _Customized <> value Then
                SendPropertyChanging()
                _Customized = value
                SendPropertyChanged("Customized")
            End If
        End Set
    End Property

    <Column(Storage:="_Targets", UpdateCheck:=UpdateCheck.Never, CanBeNull:=False, DbType:="NText NOT NULL")> _
    Public Property Targets() As String
        Get
            Return _Targets
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side and compares ordinally, so
            ' "abc" to "ABC" counts as a change while Nothing to Nothing does not.
            If Not String.Equals(_Targets, value) Then
                SendPropertyChanging()
                _Targets = value
                SendPropertyChanged("Targets")
            End If
        End Set
    End Property

    <Column(Storage:="_QuickpadId", DbType:="Int", UpdateCheck:=UpdateCheck.Never)> _
    Public Property QuickpadId() As System.Nullable(Of Integer)
        Get
            Return _QuickpadId
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' Nullable Equals counts Nothing and Nothing as equal, so clearing an already empty
            ' QuickpadId raises nothing, while Nothing to 3 raises both events.
            If _QuickpadId.Equals(value) = False Then
                SendPropertyChanging()
                _QuickpadId = value
                SendPropertyChanged("QuickpadId")
            End If
        End Set
    End Property

    <Column(Storage:="_EmployeeId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property EmployeeId() As Integer
        Get
            Return _EmployeeId
        End Get
        Set(ByVal value As Integer)
            If _EmployeeId <> value Then
                SendPropertyChanging()
                _EmployeeId = value
                SendPropertyChanged("EmployeeId")
            End If
        End Set
    End Property

    <Column(Storage:="_IsCommission", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property IsCommission() As Boolean
        Get
            Return _IsCommission
        End Get
        Set(ByVal value As Boolean)
            If _IsCommission <> value Then
                SendPropertyChanging()
                _IsCommission = value
                SendPropertyChanged("IsCommission")
            End If
        End Set
    End Property

    ''' <summary>
    ''' SQL Server money keeps four decimal places, so finer Decimal digits do not survive a save
    ''' and reload.
    ''' </summary>
    <Column(Storage:="_FixedAmount", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property FixedAmount() As Decimal
        Get
            Return _FixedAmount
        End Get
        Set(ByVal value As Decimal)
            ' Decimal comparison ignores trailing zeros: setting 5.00 when the field holds 5
            ' counts as equal, raises no events and keeps the old scale.
            If _FixedAmount <> value Then
                SendPropertyChanging()
                _FixedAmount = value
                SendPropertyChanged("FixedAmount")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Float NOT NULL is an eight-byte floating column matching Double, so 12.5 saves and reloads
    ''' unchanged while 0.1 is kept as its nearest binary value.
    ''' </summary>
    <Column(Storage:="_PercentOfSale", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property PercentOfSale() As Double
        Get
            Return _PercentOfSale
        End Get
        Set(ByVal value As Double)
            ' Double comparison with <> is true for NaN against NaN, so assigning NaN when the
            ' field already holds NaN still raises both events every time.
            If _PercentOfSale <> value Then
                SendPropertyChanging()
                _PercentOfSale = value
                SendPropertyChanged("PercentOfSale")
            End If
        End Set
    End Property

    <Column(Storage:="_PercentOfProfit", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property PercentOfProfit() As Double
        Get
            Return _PercentOfProfit
        End Get
        Set(ByVal value As Double)
            If _PercentOfProfit <> value Then
                SendPropertyChanging()
                _PercentOfProfit = value
                SendPropertyChanged("PercentOfProfit")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte covers 0 to 255, the same range as the TinyInt column, so any Byte value fits.
    ''' </summary>
    <Column(Storage:="_FontSize", DbType:="TinyInt NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property FontSize() As Byte
        Get
            Return _FontSize
        End Get
        Set(ByVal value As Byte)
            If _FontSize <> value Then
                SendPropertyChanging()
                _FontSize = value
                SendPropertyChanged("FontSize")
            End If
        End Set
    End Property

    <Column(Storage:="_ButtonSize", DbType:="TinyInt NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property ButtonSize() As Byte
        Get
            Return _ButtonSize
        End Get
        Set(ByVal value As Byte)
            If _ButtonSize <> value Then
                SendPropertyChanging()
                _ButtonSize = value
                SendPropertyChanged("ButtonSize")
            End If
        End Set
    End Property

    <Column(Storage:="_TaskPaneAlignment", DbType:="TinyInt NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property TaskPaneAlignment() As Byte
        Get
            Return _TaskPaneAlignment
        End Get
        Set(ByVal value As Byte)
            If _TaskPaneAlignment <> value Then
                SendPropertyChanging()
                _TaskPaneAlignment = value
                SendPropertyChanged("TaskPaneAlignment")
            End If
        End Set
    End Property

    ''' <summary>
    ''' NText NOT NULL holds text without the length cap of the NVarChar name columns.
    ''' </summary>
    <Column(Storage:="_ManagerDisplaySettings", UpdateCheck:=UpdateCheck.Never, CanBeNull:=False, DbType:="NText NOT NULL")> _
    Public Property ManagerDisplaySettings() As String
        Get
            Return _ManagerDisplaySettings
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_ManagerDisplaySettings, value) Then
                SendPropertyChanging()
                _ManagerDisplaySettings = value
                SendPropertyChanged("ManagerDisplaySettings")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The 50-character limit comes only from the column type; the setter accepts any length.
    ''' </summary>
    <Column(Storage:="_FirstName", CanBeNull:=False, DbType:="NVarChar(50) NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property FirstName() As String
        Get
            Return _FirstName
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_FirstName, value) Then
                SendPropertyChanging()
                _FirstName = value
                SendPropertyChanged("FirstName")
            End If
        End Set
    End Property

    <Column(Storage:="_LastName", CanBeNull:=False, DbType:="NVarChar(50) NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property LastName() As String
        Get
            Return _LastName
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_LastName, value) Then
                SendPropertyChanging()
                _LastName = value
                SendPropertyChanged("LastName")
            End If
        End Set
    End Property

    <Column(Storage:="_FloorLimit", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property FloorLimit() As Decimal
        Get
            Return _FloorLimit
        End Get
        Set(ByVal value As Decimal)
            If _FloorLimit <> value Then
                SendPropertyChanging()
                _FloorLimit = value
                SendPropertyChanged("FloorLimit")
            End If
        End Set
    End Property

    <Column(Storage:="_ReturnLimit", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property ReturnLimit() As Decimal
        Get
            Return _ReturnLimit
        End Get
        Set(ByVal value As Decimal)
            If _ReturnLimit <> value Then
                SendPropertyChanging()
                _ReturnLimit = value
                SendPropertyChanged("ReturnLimit")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short matches SmallInt, so the value stays within -32768 to 32767 on both sides.
    ''' </summary>
    <Column(Storage:="_CashDrawerNumber", DbType:="SmallInt NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property CashDrawerNumber() As Short
        Get
            Return _CashDrawerNumber
        End Get
        Set(ByVal value As Short)
            If _CashDrawerNumber <> value Then
                SendPropertyChanging()
                _CashDrawerNumber = value
                SendPropertyChanged("CashDrawerNumber")
            End If
        End Set
    End Property

    ''' <summary>
    ''' NVarChar(255) caps the address at 255 characters in the database; no format check happens
    ''' here.
    ''' </summary>
    <Column(Storage:="_EmailAddress", CanBeNull:=False, DbType:="NVarChar(255) NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property EmailAddress() As String
        Get
            Return _EmailAddress
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_EmailAddress, value) Then
                SendPropertyChanging()
                _EmailAddress = value
                SendPropertyChanged("EmailAddress")
            End If
        End Set
    End Property

    <Column(Storage:="_MaxOverShortAmount", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property MaxOverShortAmount() As Decimal
        Get
            Return _MaxOverShortAmount
        End Get
        Set(ByVal value As Decimal)
            If _MaxOverShortAmount <> value Then
                SendPropertyChanging()
                _MaxOverShortAmount = value
                SendPropertyChanged("MaxOverShortAmount")
            End If
        End Set
    End Property

    <Column(Storage:="_MaxOverShortPercent", DbType:="Float NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property MaxOverShortPercent() As Double
        Get
            Return _MaxOverShortPercent
        End Get
        Set(ByVal value As Double)
            If _MaxOverShortPercent <> value Then
                SendPropertyChanging()
                _MaxOverShortPercent = value
                SendPropertyChanged("MaxOverShortPercent")
            End If
        End Set
    End Property

    <Column(Storage:="_OverShortLimitType", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property OverShortLimitType() As Integer
        Get
            Return _OverShortLimitType
        End Get
        Set(ByVal value As Integer)
            If _OverShortLimitType <> value Then
                SendPropertyChanging()
                _OverShortLimitType = value
                SendPropertyChanged("OverShortLimitType")
            End If
        End Set
    End Property

    <Column(Storage:="_Telephone", CanBeNull:=False, DbType:="NVarChar(30) NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Telephone() As String
        Get
            Return _Telephone
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_Telephone, value) Then
                SendPropertyChanging()
                _Telephone = value
                SendPropertyChanged("Telephone")
            End If
        End Set
    End Property

    <Column(Storage:="_PasswordReset", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property PasswordReset() As Boolean
        Get
            Return _PasswordReset
        End Get
        Set(ByVal value As Boolean)
            If _PasswordReset <> value Then
                SendPropertyChanging()
                _PasswordReset = value
                SendPropertyChanged("PasswordReset")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Private read-only properties keep these generated columns mapped, so LINQ to SQL loads them
    ''' into the fields, while callers can neither read nor set them.
    ''' </summary>
    <Column(Storage:="_ChangeSrc", DbType:="Int NOT NULL", IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private ReadOnly Property ChangeSrc() As Integer
        Get
            Return _ChangeSrc
        End Get
    End Property

    <Column(Storage:="_SyncGUID", DbType:="UniqueIdentifier", IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private ReadOnly Property SyncGUID() As System.Nullable(Of System.Guid)
        Get
            Return _SyncGUID
        End Get
    End Property

    <Column(Storage:="_CreationDBTimeStamp", DbType:="BigInt", IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private ReadOnly Property CreationDBTimeStamp() As System.Nullable(Of Long)
        Get
            Return _CreationDBTimeStamp
        End Get
    End Property

    ''' <summary>
    ''' As the IsVersion column this rowversion is what updates and deletes check for conflicts,
    ''' which is why every other column has UpdateCheck.Never; AutoSync Always reloads it after each
    ''' insert and update so the next check uses the current value.
    ''' </summary>
    <Column(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, CanBeNull:=False, DbType:="rowversion NOT NULL", IsDbGenerated:=True, IsVersion:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private ReadOnly Property DBTimeStamp() As System.Data.Linq.Binary
        Get
            Return _DBTimeStamp
        End Get
    End Property
#End Region

#Region "Constructor Methods"
    ''' <summary>
    ''' Leaves each field at its initializer or type default, so the NOT NULL string columns start
    ''' as Nothing and numbers as 0.
    ''' </summary>
    Public Sub New()
    End Sub

#End Region

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    ''' <summary>
    ''' Declaring these events creates the hidden PropertyChangingEvent and PropertyChangedEvent
    ''' delegate fields that the Send methods test before raising.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

#Region "Private Shared"
    ''' <summary>
    ''' Shared by all instances and every property; its empty property name tells handlers only that
    ''' something is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
#End Region

#Region "Protected Methods"
    ''' <summary>
    ''' Runs before the backing field is written, so a handler still sees the old value; a
    ''' DataContext can use this event to record the user before it changes.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If PropertyChangingEvent IsNot Nothing Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Runs after the write with the changed property's name, creating new event arguments each
    ''' time, so bound controls can refresh that one property.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

#End Region

End Class
