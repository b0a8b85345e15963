' Maps one row of dbo.ReasonCode for LINQ to SQL in the same way. Private fields hold the column
' values, setters raise PropertyChanging then PropertyChanged only when a value differs, and the
' database fills Id and the rowversion. A reason code has a Code, a Description, an enum Type and
' an optional start and end date. PrepareInstanceForUpdate fits both strings to their column
' widths before a submit, and TypeString gives a display text for Type that is not stored.
Option Explicit On
Option Strict On

Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports RALVELIX.Common
Imports RALVELIX.Data
Imports RALVELIX.Pos.Entities

<Table(Name:="dbo.ReasonCode")>
Public Class ReasonCode
    Implements INotifyPropertyChanging, INotifyPropertyChanged, IEntity, IReasonCode
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Id and HqId have no setters, so their values come from this constructor or from LINQ to SQL
    ''' writing the Storage fields. Id 0 marks an unsaved row.
    ''' </summary>
    Public Sub New()
        _Id = 0
        _HqId = 0
    End Sub

    ''' <summary>
    ''' A Nothing instance is ignored. Truncate gets 25 for Code and 50 for Description, the widths
    ''' of their NVarChar columns. Both values go through the setters, so only a changed value
    ''' raises events.
    ''' </summary>
    Protected Friend Shared Sub PrepareInstanceForUpdate(ByVal instance As ReasonCode)
        If instance Is Nothing Then Exit Sub
        With instance
            .Code = .Code.Truncate(25)
            .Description = .Description.Truncate(50)
        End With
    End Sub

    ''' <summary>
    ''' Reachable only through IEntity. It is True until an insert writes the identity back into
    ''' _Id.
    ''' </summary>
    Private ReadOnly Property IsNew As Boolean Implements IEntity.IsNew
        Get
            Return Me.Id = 0
        End Get
    End Property

#Region " Data properties "

    Private _Id As Integer

    ''' <summary>
    ''' The identity key: the insert leaves it out, and AutoSync OnInsert copies the generated
    ''' number back afterwards.
    ''' </summary>
    <Column(Name:="ID", Storage:="_Id", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsDbGenerated:=True, IsPrimaryKey:=True, UpdateCheck:=UpdateCheck.Never)>
    Public ReadOnly Property Id As Integer Implements IEntity.Id
        Get
            Return Me._Id
        End Get
    End Property

    Private _HqId As Integer

    <Column(Name:="HQID", Storage:="_HqId", UpdateCheck:=UpdateCheck.Never, DbType:="Int NOT NULL")>
    Public ReadOnly Property HQId As Integer Implements IReasonCode.HQId
        Get
            Return Me._HqId
        End Get
    End Property

    Private _Code As String

    <Column(Storage:="_Code", UpdateCheck:=UpdateCheck.Never, CanBeNull:=False, DbType:="NVarChar(25) NOT NULL")>
    Public Property Code As String Implements IReasonCode.Code
        Get
            Return Me._Code
        End Get
        Set(ByVal value As String)
            ' String.Equals treats two Nothing values as equal and compares text ordinally, so a
            ' case-only edit counts as a change.
            If String.Equals(Me._Code, value) = False Then
                Me.SendPropertyChanging()
                Me._Code = value
                Me.SendPropertyChanged("Code")
            End If
        End Set
    End Property

    Private _Description As String

    <Column(Storage:="_Description", UpdateCheck:=UpdateCheck.Never, CanBeNull:=False, DbType:="NVarChar(50) NOT NULL")>
    Public Property Description As String Implements IReasonCode.Description
        Get
            Return Me._Description
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._Description, value) = False Then
                Me.SendPropertyChanging()
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property

    Private _DBTimeStamp As Binary

    ''' <summary>
    ''' The rowversion acts as the concurrency token for updates and deletes and is reloaded after
    ''' every insert and update. All other columns use UpdateCheck Never and take no part in that
    ''' check.
    ''' </summary>
    <Column(Storage:="_DBTimeStamp", DbType:="rowversion", AutoSync:=AutoSync.Always, IsDbGenerated:=True, CanBeNull:=True, UpdateCheck:=UpdateCheck.Never, IsVersion:=True)>
    Private Property DBTimeStamp As Binary
        Get
            Return Me._DBTimeStamp
        End Get
        Set(ByVal value As Binary)
            If Object.Equals(Me._DBTimeStamp, value) = False Then
                Me.SendPropertyChanging()
                Me._DBTimeStamp = value
                Me.SendPropertyChanged("DBTimeStamp")
            End If
        End Set
    End Property

    Private _Type As ReasonCodeType

    <Column(Storage:="_Type", UpdateCheck:=UpdateCheck.Never, CanBeNull:=False, DbType:="Int NOT NULL")>
    Public Property Type As ReasonCodeType Implements IReasonCode.Type
        Get
            Return Me._Type
        End Get
        Set(ByVal value As ReasonCodeType)
            If Object.Equals(Me._Type, value) = False Then
                Me.SendPropertyChanging()
                Me._Type = value
                Me.SendPropertyChanged("Type")
            End If
        End Set
    End Property

    Private _StartDate As Date?

    ''' <summary>
    ''' No NOT NULL, so both dates may be Nothing. No setter checks that StartDate comes before
    ''' EndDate.
    ''' </summary>
    <Column(Storage:="_StartDate", UpdateCheck:=UpdateCheck.Never, DbType:="DateTime")>
    Public Property StartDate As Date? Implements IReasonCode.StartDate
        Get
            Return Me._StartDate
        End Get
        Set(ByVal value As Date?)
            ' Nullable Equals is True when both values are empty or both hold the same Date, so
            ' clearing an already empty date raises no events.
            If Me._StartDate.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._StartDate = value
                Me.SendPropertyChanged("StartDate")
            End If
        End Set
    End Property

    Private _EndDate As Date?

    <Column(Storage:="_EndDate", UpdateCheck:=UpdateCheck.Never, DbType:="DateTime")>
    Public Property EndDate As Date? Implements IReasonCode.EndDate
        Get
            Return Me._EndDate
        End Get
        Set(ByVal value As Date?)
            If Me._EndDate.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._EndDate = value
                Me.SendPropertyChanged("EndDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Has no Column attribute, so it is never stored. Declared without a modifier, it is Public.
    ''' ToString("G") yields the enum member name, or the plain number for a value with no member,
    ''' and that text is then passed through ExpandText.
    ''' </summary>
    ReadOnly Property TypeString As String Implements IReasonCode.TypeString
        Get
            Return Me._Type.ToString("G").ExpandText()
        End Get
    End Property

#End Region

#Region " INotifyPropertyChanged "

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Runs before the field is assigned and reuses the shared empty args. Nothing is raised when
    ''' no handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If Me.PropertyChangingEvent IsNot Nothing Then RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    ''' <summary>
    ''' Creates the args, carrying the property name, only when a handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If Me.PropertyChangedEvent IsNot Nothing Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

#End Region

End Class
