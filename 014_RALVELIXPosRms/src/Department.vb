' Maps the dbo.Department table to a LINQ to SQL entity that also serves as an IDepartment through
' privately implemented interface properties. Each column setter compares the new value with the
' stored one and, only when they differ, raises PropertyChanging before storing and
' PropertyChanged after, so the DataContext change tracker sees the edit. The Categories EntitySet
' is built with attach and detach callbacks that set or clear each Category's Department
' back-reference. PrepareInstanceForUpdate runs Code and Name through Truncate before they are
' written.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports RALVELIX.Common
Imports RALVELIX.Data.Linq
Imports RALVELIX.Pos.Entities
Imports RALVELIX.Pos.Rms.Interfaces

<Table(Name:="dbo.Department")> _
Public Class Department
    Implements RALVELIX.Pos.Entities.IDepartment, System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged


    ''' <summary>
    ''' A Nothing instance is ignored. The limits 17 and 30 are the lengths of the NVarChar(17) and
    ''' NVarChar(30) columns.
    ''' </summary>
    Protected Friend Overloads Shared Sub PrepareInstanceForUpdate(ByVal instance As Department)
        If (instance Is Nothing) Then
            Exit Sub
        End If
        With (instance)
            ' Assigning through the public properties rather than the fields means change events
            ' fire only when Truncate returns a different string.
            .Code = .Code.Truncate(17)
            .Name = .Name.Truncate(30)
        End With
    End Sub


    Private _Code As String

    Private _DBTimeStamp As System.Data.Linq.Binary

    Private _HqId As Integer

    ''' <summary>
    ''' Starting at 0 is what makes IEntity.IsNew report true until the database's IDENTITY value is
    ''' synced back on insert.
    ''' </summary>
    Private _ID As Integer = 0

    Private _Name As String

    Private _Categories As EntitySet(Of Category)

    'Implentatiotn of interface IDepartment

    Private Property IItemGroup_Code() As String Implements IItemGroup.Code
        Get
            Return Me.Code
        End Get
        Set(ByVal value As String)
            Me.Code = value
        End Set
    End Property

    Private ReadOnly Property IItemGroup_HQId() As Integer Implements IItemGroup.HQId
        Get
            Return Me.HQId
        End Get
    End Property

    Private ReadOnly Property IEntity_Id() As Integer Implements IEntity.Id
        Get
            Return Me.Id
        End Get
    End Property

    Private Property IItemGroup_Name() As String Implements IItemGroup.Name
        Get
            Return Me.Name
        End Get
        Set(ByVal value As String)
            Me.Name = value
        End Set
    End Property

    Private ReadOnly Property IEntity_IsNew() As Boolean Implements IEntity.IsNew
        Get
            Return Me.Id = 0
        End Get
    End Property

    ''' <summary>
    ''' One shared args object with an empty property name is reused for every PropertyChanging
    ''' raise, so no new object is allocated per change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Public Sub New()
        MyBase.New()
        ' The callbacks run when a Category is added to or removed from this set, keeping the
        ' Category's Department in step with the collection.
        Me._Categories = New EntitySet(Of Category)(AddressOf Me.attach_Categories, AddressOf Me.detach_Categories)
    End Sub

    <Column(Name:="code", Storage:="_Code", DbType:="NVarChar(17) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property Code() As String
        Get
            Return Me._Code
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side. Equal values raise no
            ' events, so the tracker records no change.
            If (String.Equals(Me._Code, value) = False) Then
                Me.SendPropertyChanging()
                Me._Code = value
                Me.SendPropertyChanged("Code")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The database generates this rowversion. AutoSync.Always reloads it after each insert and
    ''' update, and IsVersion makes it the concurrency check, which is why the other columns use
    ''' UpdateCheck.Never.
    ''' </summary>
    <Column(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, DbType:="rowversion", IsDbGenerated:=True, IsVersion:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private Property DBTimeStamp() As System.Data.Linq.Binary
        Get
            Return Me._DBTimeStamp
        End Get
        Set(ByVal value As System.Data.Linq.Binary)
            If (System.Object.Equals(Me._DBTimeStamp, value) = False) Then
                Me.SendPropertyChanging()
                Me._DBTimeStamp = value
                Me.SendPropertyChanged("DBTimeStamp")
            End If
        End Set
    End Property

    <Column(Name:="HQID", Storage:="_HqId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property HQId() As Integer
        Get
            Return Me._HqId
        End Get
        Set(ByVal value As Integer)
            If ((Me._HqId = value) = False) Then
                Me.SendPropertyChanging()
                Me._HqId = value
                Me.SendPropertyChanged("HQId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' There is no setter. LINQ to SQL fills _ID through the Storage mapping, both on load and
    ''' after insert.
    ''' </summary>
    <Column(Name:="ID", Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable ReadOnly Property Id() As Integer
        Get
            Return Me._ID
        End Get
    End Property

    <Column(Storage:="_Name", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Overridable Property Name() As String
        Get
            Return Me._Name
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Name, value) = False) Then
                Me.SendPropertyChanging()
                Me._Name = value
                Me.SendPropertyChanged("Name")
            End If
        End Set
    End Property

    <Association(Name:="Department_Category", Storage:="_Categories", ThisKey:="Id", OtherKey:="DepartmentId")> _
    Public Property Categories() As EntitySet(Of Category)
        Get
            Return Me._Categories
        End Get
        Set(ByVal value As EntitySet(Of Category))
            ' Assign replaces the contents of the existing set rather than the reference, so the
            ' attach and detach callbacks still run for each affected Category.
            Me._Categories.Assign(value)
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' With no subscriber the event is skipped, so an untracked instance pays nothing.
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    Private Sub attach_Categories(ByVal entity As Category)
        ' Raising PropertyChanging first tells a tracking DataContext that this Department is
        ' changing before the Category is linked.
        Me.SendPropertyChanging()
        entity.Department = Me
    End Sub

    Private Sub detach_Categories(ByVal entity As Category)
        Me.SendPropertyChanging()
        ' Clearing the back-reference mirrors attach_Categories, so a removed Category no longer
        ' points to this Department.
        entity.Department = Nothing
    End Sub

End Class
