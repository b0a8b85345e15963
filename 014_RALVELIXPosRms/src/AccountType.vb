Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports RALVELIX.Common

''' <summary>
''' Maps one row of dbo.AccountType, the type of a customer account.
''' </summary>
<Table(Name:="dbo.AccountType")> _
Public Class AccountType
    Implements IAccountType, INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Description starts as an empty string, not Nothing, so a new account type sends empty text
    ''' to the NOT NULL column and PrepareInstanceForUpdate has a string to work on.
    ''' </summary>
    Private _Description As String = String.Empty
    Private _DBTimeStamp As Binary
    ''' <summary>
    ''' Id stays 0 until LINQ to SQL writes the identity value back after the insert
    ''' (AutoSync.OnInsert), and IEntity_IsNew depends on that.
    ''' </summary>
    Private _Id As Integer = 0

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' One shared args object with an empty property name is used for every PropertyChanging, so
    ''' each change allocates nothing. Listeners learn only that the row is about to change, not
    ''' which member.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

#Region "Pre-Save processing"
    ''' <summary>
    ''' Cuts Description to its NVarChar(30) column. A Nothing instance is ignored.
    ''' </summary>
    Protected Friend Shared Sub PrepareInstanceForUpdate(ByVal instance As AccountType)
        If instance Is Nothing Then Return
        With instance
            .Description = .Description.Truncate(30)
        End With
    End Sub
#End Region

#Region "IEntity Members"
    Private ReadOnly Property IEntity_Id() As Integer Implements IEntity.Id
        Get
            Return Me.Id
        End Get
    End Property

    Private ReadOnly Property IEntity_IsNew() As Boolean Implements IEntity.IsNew
        Get
            Return Me.Id = 0
        End Get
    End Property
#End Region

#Region "Mapped Members"
    <Column(Name:="ID", Storage:="_Id", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property Id() As Integer
        Get
            Return Me._Id
        End Get
    End Property

    ''' <summary>
    ''' IsVersion makes this rowversion the optimistic concurrency check on update and delete, which
    ''' is why the other columns use UpdateCheck.Never. AutoSync.Always reloads it after each write.
    ''' </summary>
    <Column(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, DbType:="rowversion", CanBeNull:=True, IsDbGenerated:=True, IsVersion:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private ReadOnly Property DBTimeStamp() As Binary
        Get
            Return Me._DBTimeStamp
        End Get
    End Property

    <Column(Name:="Description", Storage:="_Description", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property Description() As String Implements IAccountType.Description
        Get
            Return Me._Description
        End Get
        Set(ByVal value As String)
            ' Events fire only on a real change; String.Equals is ordinal, so "cash" to "Cash"
            ' counts. Changing is raised before the assignment so the change tracker can keep the
            ' old value.
            If String.Equals(Me._Description, value) = False Then
                Me.SendPropertyChanging()
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property

    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub
#End Region

End Class
