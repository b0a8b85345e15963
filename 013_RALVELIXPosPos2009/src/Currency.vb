Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps one row of dbo.Currency of the POS 2009 database: a currency that suppliers are paid in,
''' with its exchange rate.
''' </summary>
<Table(Name:="dbo.Currency")> _
Public Class Currency
    Implements ICurrency, INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' LINQ to SQL writes this field through Storage on load, and after insert because of
    ''' AutoSync.OnInsert. It stays 0 until then, which is what IsNew tests.
    ''' </summary>
    Private _Id As Integer = 0
    ''' <summary>
    ''' No setter exists, so a new currency inserts 0 and only loaded rows carry another value.
    ''' </summary>
    Private _HQId As Integer = 0
    Private _Code As String = String.Empty
    Private _Description As String = String.Empty
    ''' <summary>
    ''' Nullable because the Float column allows NULL. Nothing means no rate is stored, which
    ''' differs from a rate of 0.
    ''' </summary>
    Private _ExchangeRate As Double?
    ''' <summary>
    ''' Mapped to the Int column LocaleID; LINQ to SQL converts between the enum and its underlying
    ''' integer.
    ''' </summary>
    Private _Locale As LocaleCode
    Private _DBTimeStamp As Binary = Nothing

    ''' <summary>
    ''' Shared by every changing notification: the change tracker needs only to know that a change
    ''' is coming, not which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    <Column(Name:="ID", Storage:="_Id", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property Id() As Integer Implements IEntity.Id
        Get
            Return Me._Id
        End Get
    End Property

    Private ReadOnly Property IsNew() As Boolean Implements IEntity.IsNew
        Get
            Return Me.Id = 0
        End Get
    End Property

    <Column(Name:="HQID", Storage:="_HQId", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public ReadOnly Property HQId() As Integer Implements ICurrency.HQId
        Get
            Return Me._HQId
        End Get
    End Property

    <Column(Storage:="_Code", DbType:="NVarChar(17) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property Code() As String Implements ICurrency.Code
        Get
            Return Me._Code
        End Get
        Set(ByVal value As String)
            ' String.Equals accepts Nothing on either side and compares ordinally, so a change of
            ' case alone counts as a change.
            If String.Equals(Me._Code, value) = False Then
                Me.SendPropertyChanging()
                Me._Code = value
                Me.SendPropertyChanged("Code")
            End If
        End Set
    End Property

    <Column(Storage:="_Description", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property Description() As String Implements ICurrency.Description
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

    <Column(Storage:="_ExchangeRate", DbType:="Float", UpdateCheck:=UpdateCheck.Never)> _
    Public Property ExchangeRate() As Double? Implements ICurrency.ExchangeRate
        Get
            Return Me._ExchangeRate
        End Get
        Set(ByVal value As Double?)
            ' Nullable equality: Nothing equals Nothing and differs from any number. Going from
            ' Nothing to 1.0 raises both events; setting 1.0 again raises none.
            If Me._ExchangeRate.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._ExchangeRate = value
                Me.SendPropertyChanged("ExchangeRate")
            End If
        End Set
    End Property

    <Column(Name:="LocaleID", Storage:="_Locale", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Locale() As LocaleCode Implements ICurrency.Locale
        Get
            Return Me._Locale
        End Get
        Set(ByVal value As LocaleCode)
            ' Enum values compare by their underlying integers, so only a different code raises
            ' the events.
            If Me._Locale <> value Then
                Me.SendPropertyChanging()
                Me._Locale = value
                Me.SendPropertyChanged("Locale")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The rowversion is the only value checked on update and delete, since every other column says
    ''' UpdateCheck.Never. AutoSync.Always reloads it after each write.
    ''' </summary>
    <Column(Storage:="_DBTimeStamp", AutoSync:=AutoSync.Always, DbType:="rowversion", CanBeNull:=True, IsDbGenerated:=True, IsVersion:=True, UpdateCheck:=UpdateCheck.Never)> _
    Private ReadOnly Property DBTimeStamp() As Binary
        Get
            Return Me._DBTimeStamp
        End Get
    End Property

    ''' <summary>
    ''' Raised before any field changes, so LINQ to SQL's change tracker can record this entity's
    ''' original values first.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        ' A fresh args object per call, since it carries the changed property's name.
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

End Class
