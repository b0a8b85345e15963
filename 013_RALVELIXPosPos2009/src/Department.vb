' Maps the dbo.Department table as a LINQ to SQL entity and exposes it through IDepartment and the
' IItemGroup and IEntity members. Writable columns go through setters that raise PropertyChanging
' before and PropertyChanged after each real change, so a DataContext can track edits. Identity,
' rowversion and other database-generated columns are read-only and filled by LINQ to SQL through
' their Storage fields. The Categories association is an EntitySet whose attach and detach
' handlers keep each Category's back-reference pointing at this department.
' PrepareInstanceForUpdate is meant to run before saving so Code and Name fit their column widths.
Imports RALVELIX.Pos.Entities
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
Imports System.Data.Linq
Imports RALVELIX.Common.Extensions

<Table(Name:="dbo.Department")> _
Public Class Department
    Implements IDepartment, INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Truncates Code to 17 and Name to 30, matching the NVarChar(17) and NVarChar(30) column
    ''' definitions below. It goes through the public setters, so a value that changes still raises
    ''' the change events. A Nothing instance is ignored.
    ''' </summary>
    Protected Friend Shared Sub PrepareInstanceForUpdate(ByVal instance As Department)
        If instance Is Nothing Then
            Return
        End If

        With instance
            .Code = .Code.Truncate(17)
            .Name = .Name.Truncate(30)
        End With
    End Sub

    ''' <summary>
    ''' The interface members are private explicit implementations that forward to the public
    ''' properties, so setting through the interface follows the same change-notification path.
    ''' </summary>
    Private Property IItemGroup_Code() As String Implements RALVELIX.Pos.Entities.IItemGroup.Code
        Get
            Return Code
        End Get
        Set(ByVal value As String)
            Code = value
        End Set
    End Property

    Private ReadOnly Property IItemGroup_HQId() As Integer Implements RALVELIX.Pos.Entities.IItemGroup.HQId
        Get
            Return HQId
        End Get
    End Property

    Private ReadOnly Property IEntity_Id() As Integer Implements RALVELIX.Pos.Entities.IEntity.Id
        Get
            Return Id
        End Get
    End Property

    Private Property IItemGroup_Name() As String Implements RALVELIX.Pos.Entities.IItemGroup.Name
        Get
            Return Name
        End Get
        Set(ByVal value As String)
            Name = value
        End Set
    End Property

    ''' <summary>
    ''' Id stays 0 until an insert is submitted, because the identity value is only copied back by
    ''' AutoSync.OnInsert.
    ''' </summary>
    Private ReadOnly Property IEntity_IsNew() As Boolean Implements RALVELIX.Pos.Entities.IEntity.IsNew
        Get
            Return Id = 0
        End Get
    End Property

    Public Sub New()
        MyBase.New()
        ' The EntitySet gets the attach and detach callbacks here so that any Category added to or
        ' removed from Categories has its Department updated.
        Me._Categories = New EntitySet(Of Category)(AddressOf Me.attach_Categories, AddressOf Me.detach_Categories)
    End Sub

    Private _HQId As Integer = 0
    Private _Id As Integer = 0
    Private _Name As String
    Private _Code As String
    Private _DBTimeStamp As Binary = Nothing
    Private _LastUpdated As Date
    Private _Active As Boolean
    Private _ChangeSrc As Integer
    Private _SyncGUID As System.Nullable(Of System.Guid)
    Private _CreationDBTimeStamp As System.Nullable(Of Long)
    Private _Categories As EntitySet(Of Category)

#Region "Properties"
    ''' <summary>
    ''' HQId has no setter; it is only filled when LINQ to SQL materializes a row and writes
    ''' straight into _HQId.
    ''' </summary>
    <Column(Storage:="_HQId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never, Name:="HQID")> _
    Public ReadOnly Property HQId() As Integer
        Get
            Return Me._HQId
        End Get
    End Property

    <Column(Storage:="_Id", Name:="ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property Id() As Integer
        Get
            Return Me._Id
        End Get
    End Property

    <Column(Storage:="_Name", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property Name() As String
        Get
            Return Me._Name
        End Get
        Set(ByVal value As String)
            ' The guard skips notification when the value is unchanged. String.Equals is ordinal
            ' and case-sensitive, so "abc" to "ABC" still counts as a change.
            If (String.Equals(Me._Name, value) = False) Then
                Me.SendPropertyChanging()
                Me._Name = value
                Me.SendPropertyChanged("Name")
            End If
        End Set
    End Property

    <Column(Storage:="_Code", Name:="code", DbType:="NVarChar(17) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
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
    ''' As the IsVersion column, this rowversion is the only value LINQ to SQL compares for
    ''' optimistic concurrency, since every other column uses UpdateCheck.Never. AutoSync.Always
    ''' re-reads it after each insert or update.
    ''' </summary>
    <Column(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, DbType:="rowversion", IsDbGenerated:=True, IsVersion:=True, UpdateCheck:=UpdateCheck.Never, CanBeNull:=True)> _
    Private ReadOnly Property DBTimeStamp() As Binary
        Get
            Return Me._DBTimeStamp
        End Get
    End Property

    ''' <summary>
    ''' LastUpdated is marked database-generated, so LINQ to SQL never writes it and the server
    ''' supplies its value.
    ''' </summary>
    <Column(Storage:="_LastUpdated", DbType:="DateTime NOT NULL", IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property LastUpdated() As Date
        Get
            Return Me._LastUpdated
        End Get
    End Property

    <Column(Storage:="_Active", DbType:="Bit NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Active() As Boolean
        Get
            Return Me._Active
        End Get
        Set(ByVal value As Boolean)
            If ((Me._Active = value) = False) Then
                Me.SendPropertyChanging()
                Me._Active = value
                Me.SendPropertyChanged("Active")
            End If
        End Set
    End Property

    <Column(Storage:="_ChangeSrc", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property ChangeSrc() As Integer
        Get
            Return Me._ChangeSrc
        End Get
        Set(ByVal value As Integer)
            If ((Me._ChangeSrc = value) = False) Then
                Me.SendPropertyChanging()
                Me._ChangeSrc = value
                Me.SendPropertyChanged("ChangeSrc")
            End If
        End Set
    End Property

    <Column(Storage:="_SyncGUID", DbType:="UniqueIdentifier", IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private ReadOnly Property SyncGUID() As System.Nullable(Of Guid)
        Get
            Return Me._SyncGUID
        End Get
    End Property

    <Column(Storage:="_CreationDBTimeStamp", DbType:="BigInt", IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private ReadOnly Property CreationDBTimeStamp() As System.Nullable(Of Long)
        Get
            Return Me._CreationDBTimeStamp
        End Get
    End Property

    <Association(Name:="Department_Category", Storage:="_Categories", ThisKey:="Id", OtherKey:="DepartmentId")> _
    Public Property Categories() As EntitySet(Of Category)
        Get
            Return Me._Categories
        End Get
        Set(ByVal value As EntitySet(Of Category))
            ' Assign replaces the contents of the existing set instead of swapping the instance,
            ' so the attach and detach callbacks from the constructor stay in place.
            Me._Categories.Assign(value)
        End Set
    End Property
#End Region

    ''' <summary>
    ''' One shared instance with an empty property name is reused for every PropertyChanging
    ''' notification, so no new args object is created per change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden backing field of the PropertyChanging event;
        ' checking it avoids raising with no subscribers.
        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Me.PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

#Region "Categories attachment handlers"
    ''' <summary>
    ''' Raising PropertyChanging first lets the change tracker record this department as modified
    ''' before the child's back-reference is set.
    ''' </summary>
    Private Sub attach_Categories(ByVal entity As Category)
        Me.SendPropertyChanging()
        entity.Department = Me
    End Sub

    ''' <summary>
    ''' Clearing the back-reference keeps the removed Category from still pointing at this
    ''' department.
    ''' </summary>
    Private Sub detach_Categories(ByVal entity As Category)
        Me.SendPropertyChanging()
        entity.Department = (Nothing)
    End Sub
#End Region

End Class
