' Maps one row of the dbo.PosRole table to an object through LINQ to SQL attributes, so a
' DataContext can query, insert and update roles. Each mapped property names its backing field
' through Storage, so loading a row fills the fields directly without running setters or raising
' events. Writable setters compare the new value with the field and, only on a real change, call
' SendPropertyChanging before the assignment and SendPropertyChanged after it. Key, timestamp and
' other database-generated columns have no public setters and get their values from the database.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.PosRole")> _
Public Class PosRole
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged


#Region "Private Fields"
    ''' <summary>
    ''' Stays 0 on a new role until the Id column's OnInsert sync writes the identity the database
    ''' assigned back into this field.
    ''' </summary>
    Private _Id As Integer = 0

    Private _LastUpdated As Date = New DateTime()

    Private _Customized As Boolean

    Private _Name As String

    Private _Description As String

    Private _Targets As String

    Private _QuickpadId As System.Nullable(Of Integer)

    Private _ChangeSrc As Integer = 0

    Private _SyncGUID As System.Nullable(Of System.Guid) = Nothing

    Private _CreationDBTimeStamp As System.Nullable(Of Long) = Nothing

    Private _DBTimeStamp As System.Data.Linq.Binary = Nothing
#End Region

#Region "Column Properties"
    ''' <summary>
    ''' The property is Id but the table column is ID; callers cannot set it because the database
    ''' generates it and LINQ to SQL writes _Id through Storage.
    ''' </summary>
    <Column(Storage:="_Id", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never, Name:="ID")> _
    Public ReadOnly Property Id() As Integer
        Get
            Return _Id
        End Get
    End Property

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
            If _Customized <> value Then
                SendPropertyChanging()
                _Customized = value
                SendPropertyChanged("Customized")
            End If
        End Set
    End Property

    <Column(Storage:="_Name", CanBeNull:=False, DbType:="NVarChar(50) NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side and compares ordinally, so
            ' changing "abc" to "ABC" counts as a change while Nothing to Nothing does not.
            If Not String.Equals(_Name, value) Then
                SendPropertyChanging()
                _Name = value
                SendPropertyChanged("Name")
            End If
        End Set
    End Property

    <Column(Storage:="_Description", CanBeNull:=False, DbType:="NVarChar(128) NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_Description, value) Then
                SendPropertyChanging()
                _Description = value
                SendPropertyChanged("Description")
            End If
        End Set
    End Property

    <Column(Storage:="_Targets", UpdateCheck:=UpdateCheck.Never, CanBeNull:=False, DbType:="NText NOT NULL")> _
    Public Property Targets() As String
        Get
            Return _Targets
        End Get
        Set(ByVal value As String)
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
            ' Nullable Equals treats two empty values as equal: Nothing to Nothing raises no
            ' events, while Nothing to 5 or 5 to Nothing raises both.
            If _QuickpadId.Equals(value) = False Then
                SendPropertyChanging()
                _QuickpadId = value
                SendPropertyChanged("QuickpadId")
            End If
        End Set
    End Property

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
    ''' which is why every other column uses UpdateCheck.Never; AutoSync Always rereads it after
    ''' each insert and update so the next check compares against the current value.
    ''' </summary>
    <Column(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, CanBeNull:=False, DbType:="rowversion NOT NULL", IsDbGenerated:=True, IsVersion:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private ReadOnly Property DBTimeStamp() As System.Data.Linq.Binary
        Get
            Return _DBTimeStamp
        End Get
    End Property
#End Region

#Region "Constructor Methods"
    Public Sub New()
    End Sub


#End Region

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

#Region "Private Shared"
    ''' <summary>
    ''' One shared instance with an empty property name is reused for every changing notification,
    ''' so handlers learn that the role is about to change but not which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
#End Region

#Region "Protected Methods"
    ''' <summary>
    ''' Called by each setter before the field is written, so handlers still see the old value;
    ''' Overridable so a derived class can add its own handling.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If PropertyChangingEvent IsNot Nothing Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Called after the write with the changed property's name, creating new event arguments on
    ''' each call.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

#End Region

End Class
