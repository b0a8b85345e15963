' Maps one row of dbo.ItemMessage, a titled message with an age limit and an HQID value, for LINQ
' to SQL. The writable mapped properties each raise PropertyChanging and PropertyChanged around
' the field write, but only when the value actually differs, so the DataContext sees real edits
' only. HQId and Id have no setters; LINQ to SQL fills their fields through the Storage mapping
' when rows load, and fills Id again after insert. The explicit interface members forward to these
' properties, and PrepareInstanceForUpdate runs the two text values through Truncate with their
' column widths before a save.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

Imports System.Data.SqlClient
Imports System.Runtime.CompilerServices

Imports RALVELIX.Common.Extensions
Imports RALVELIX.Pos.Entities

<Table(Name:="dbo.ItemMessage")> _
Public Class ItemMessage
    Implements RALVELIX.Pos.Entities.IItemMessage, INotifyPropertyChanging, INotifyPropertyChanged

    Private _HQID As Integer
    Private _ID As Integer
    Private _Title As String
    Private _AgeLimit As Short
    Private _Message As String
    Private _DBTimeStamp As Binary

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

#Region "Pre-Save processing"
    ''' <summary>
    ''' Passes 255 and 30, the NVarChar widths of the Message and Title columns, to Truncate. The
    ''' assignments go through the setters, so a value left unchanged raises no events, and a
    ''' Nothing instance is skipped.
    ''' </summary>
    Protected Friend Shared Sub PrepareInstanceForUpdate(ByVal instance As ItemMessage)
        If instance Is Nothing Then Return

        With instance
            .Message = .Message.Truncate(255)
            .Title = .Title.Truncate(30)
        End With
    End Sub
#End Region

#Region "IEntity Members"
    ReadOnly Property IsNew() As Boolean Implements Entities.IEntity.IsNew
        Get
            ' Public here, unlike in the alias class. It reads the IDENTITY key, which stays 0
            ' from the constructor until the insert syncs the generated value back.
            Return (Me.Id = 0)
        End Get
    End Property
#End Region

#Region "IItemMessage Interface Members"
    Private Property IItemMessage_AgeLimit() As Short Implements Entities.IItemMessage.AgeLimit
        Get
            Return Me.AgeLimit
        End Get
        Set(ByVal Value As Short)
            Me.AgeLimit = Value
        End Set
    End Property

    ''' <summary>
    ''' The interface exposes HQId read-only as well, so code working through IItemMessage cannot
    ''' change it.
    ''' </summary>
    Private ReadOnly Property IItemMessage_HQId() As Integer Implements Entities.IItemMessage.HQId
        Get
            Return Me.HQId
        End Get
    End Property

    Private ReadOnly Property IEntity_Id() As Integer Implements Entities.IEntity.Id
        Get
            ' Reads the field directly, which holds the same value the public Id property returns.
            Return _ID
        End Get
    End Property

    Private Property IItemMessage_Message() As String Implements Entities.IItemMessage.Message
        Get
            Return Me.Message
        End Get
        Set(ByVal Value As String)
            Me.Message = Value
        End Set
    End Property

    Private Property IItemMessage_Title() As String Implements Entities.IItemMessage.Title
        Get
            Return Me.Title
        End Get
        Set(ByVal Value As String)
            Me.Title = Value
        End Set
    End Property

#End Region

#Region "Mapped Members"
    ''' <summary>
    ''' A single shared instance with an empty property name is reused for every PropertyChanging
    ''' event, so no allocation happens per change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Sub New()
        MyBase.New()
        Me._HQID = 0
        Me._ID = 0
    End Sub

    ''' <summary>
    ''' Apart from the constructor's 0, nothing in this class writes _HQID. The value arrives only
    ''' when LINQ to SQL loads a row into the field, so a message created here is inserted with 0.
    ''' </summary>
    <Column(Name:="HQID", Storage:="_HQID", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property HQId() As Integer
        Get
            Return Me._HQID
        End Get
    End Property

    <Column(Name:="ID", Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property Id() As Integer
        Get
            Return Me._ID
        End Get
    End Property

    <Column(Storage:="_Title", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property Title() As String
        Get
            Return Me._Title
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Title, value) = False) Then
                Me.SendPropertyChanging()
                Me._Title = value
                Me.SendPropertyChanged("Title")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short matches the SmallInt column, so the limit ranges from -32768 to 32767. Assigning the
    ''' current value raises no events.
    ''' </summary>
    <Column(Storage:="_AgeLimit", DbType:="SmallInt NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property AgeLimit() As Short
        Get
            Return Me._AgeLimit
        End Get
        Set(ByVal value As Short)
            If ((Me._AgeLimit = value) = False) Then
                Me.SendPropertyChanging()
                Me._AgeLimit = value
                Me.SendPropertyChanged("AgeLimit")
            End If
        End Set
    End Property

    <Column(Storage:="_Message", DbType:="NVarChar(255) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property Message() As String
        Get
            Return Me._Message
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Message, value) = False) Then
                Me.SendPropertyChanging()
                Me._Message = value
                Me.SendPropertyChanged("Message")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Serves as the version column compared on update in place of the other columns, which all use
    ''' UpdateCheck.Never. AutoSync.Always rereads it after insert and update, writing _DBTimeStamp
    ''' through Storage.
    ''' </summary>
    <Column(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, DbType:="rowversion", CanBeNull:=True, IsDbGenerated:=True, IsVersion:=True, UpdateCheck:=UpdateCheck.Never)> _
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
    ''' Overridable, so a subclass can extend or replace the notification that precedes every field
    ''' write.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub
#End Region

End Class
