' Represents one row of the Customer table, reduced to six columns, as an object filled either by
' LINQ to SQL through the Column mappings or by the constructors. Setters are Friend, so code
' outside the assembly cannot change an instance after it is built. Equality and hashing rest on
' Id alone, so two instances with the same Id count as the same customer whatever their other
' fields hold.
Option Strict On
Option Explicit On

Imports System.Data.Linq.Mapping
Imports System.ComponentModel

Imports RALVELIX.Pos
Imports RALVELIX.Pos.Rms

<Table(Name:="Customer")> _
Public Class CustomerSubset
    Implements IEntity

    Private _AccountNumber As String
    Private _CompanyName As String
    Private _FirstName As String
    Private _Id As Integer
    Private _LastName As String
    Private _PhoneNumber As String

#Region "Properties"

    <Column(Name:="AccountNumber")> _
    Public Property AccountNumber() As String
        Get
            Return _AccountNumber
        End Get
        Friend Set(ByVal value As String)
            _AccountNumber = value
        End Set
    End Property

    <Column(Name:="CompanyName")> _
    Public Property CompanyName() As String
        Get
            Return _CompanyName
        End Get
        Friend Set(ByVal value As String)
            _CompanyName = value
        End Set
    End Property

    <Column(Name:="FirstName")> _
    Public Property FirstName() As String
        Get
            Return _FirstName
        End Get
        Friend Set(ByVal value As String)
            _FirstName = value
        End Set
    End Property

    <Column(Name:="Id")> _
    Public Property Id() As Integer
        Get
            Return _Id
        End Get
        Friend Set(ByVal value As Integer)
            _Id = value
        End Set
    End Property

    ''' <summary>
    ''' Private explicit implementation, so callers going through IEntity read the same value as the
    ''' public Id property.
    ''' </summary>
    Private ReadOnly Property IEntity_Id() As Integer Implements IEntity.Id
        Get
            Return Id
        End Get
    End Property

    ''' <summary>
    ''' Always False, so every instance counts as an existing record, even one made by the
    ''' parameterless constructor.
    ''' </summary>
    Public ReadOnly Property IsNew() As Boolean Implements IEntity.IsNew
        Get
            Return False
        End Get
    End Property

    <Column(Name:="LastName")> _
    Public Property LastName() As String
        Get
            Return _LastName
        End Get
        Friend Set(ByVal value As String)
            _LastName = value
        End Set
    End Property

    <Column(Name:="PhoneNumber")> _
    Public Property PhoneNumber() As String
        Get
            Return _PhoneNumber
        End Get
        Friend Set(ByVal value As String)
            _PhoneNumber = value
        End Set
    End Property

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Stores each argument unchanged through the properties; nothing is checked, so Nothing
    ''' strings are kept as given.
    ''' </summary>
    Sub New(ByVal accountNumber As String, ByVal companyName As String, ByVal firstName As String, ByVal id As Integer, ByVal lastName As String, ByVal phoneNumber As String)

        Me.AccountNumber = accountNumber
        Me.CompanyName = companyName
        Me.FirstName = firstName
        Me.Id = id
        Me.LastName = lastName
        Me.PhoneNumber = phoneNumber

    End Sub

    Sub New()

        ' Uses empty strings and Id 0, so any two default-built instances compare equal.
        Me.New(String.Empty, String.Empty, String.Empty, 0, String.Empty, String.Empty)

    End Sub

#End Region

#Region "Events"

    Public Event PropertyChanged As PropertyChangedEventHandler

#End Region

#Region "Equality"

    ''' <summary>
    ''' Nothing equals only Nothing. Otherwise only the Ids are compared, so (Id 5, FirstName "Ann")
    ''' equals (Id 5, FirstName "Bob").
    ''' </summary>
    Public Shared Overloads Function Equals(ByVal subsetA As CustomerSubset, ByVal subsetB As CustomerSubset) As Boolean

        If (subsetA Is Nothing AndAlso subsetB Is Nothing) Then Return True
        If (subsetA Is Nothing OrElse subsetB Is Nothing) Then Return False

        Return subsetA.Id.Equals(subsetB.Id)

    End Function

    Public Overloads Function Equals(ByVal otherSubset As CustomerSubset) As Boolean

        Return CustomerSubset.Equals(Me, otherSubset)

    End Function

    Public Overrides Function Equals(ByVal obj As Object) As Boolean

        ' TryCast turns any argument that is not a CustomerSubset into Nothing, which compares
        ' unequal to Me.
        Return Me.Equals(TryCast(obj, CustomerSubset))

    End Function

    Public Overrides Function GetHashCode() As Integer

        ' Hashes only Id to match Id-only equality, so changing Id while the object is held in a
        ' hashed collection strands it there.
        Return Me.Id.GetHashCode

    End Function

#End Region

End Class
