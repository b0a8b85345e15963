' Represents one row of the Item table, limited to eight columns, as an object filled by LINQ to
' SQL through the Column mappings or by the constructors. Friend setters keep it read-only outside
' the assembly. QuantityAvailable is not stored: it is derived on each read from the two mapped
' quantity fields. Equality and hashing compare Id only, following the same pattern as
' CustomerSubset.
Imports System
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="Item")> _
Public Class ItemSubset
Implements IEntity

    Private _Description As String
    Private _Id As Integer
    Private _Inactive As Boolean
    Private _ItemLookupCode As String
    Private _ItemTypeText As String
    Private _Price As Decimal
    Private _Quantity As Double
    Private _QuantityCommitted As Double

#Region "Properties"

    <Column(Name:="Description")> _
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Friend Set(ByVal value As String)
            _Description = value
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
    ''' Private explicit implementation that hands IEntity callers the public Id value.
    ''' </summary>
    Private ReadOnly Property IEntity_Id() As Integer Implements IEntity.Id
        Get
            Return Id
        End Get
    End Property

    <Column(Name:="Inactive")> _
    Public Property Inactive() As Boolean
        Get
            Return _Inactive
        End Get
        Friend Set(ByVal value As Boolean)
            _Inactive = value
        End Set
    End Property

    ''' <summary>
    ''' Always False, so every instance counts as an existing record.
    ''' </summary>
    Public ReadOnly Property IsNew() As Boolean Implements IEntity.IsNew

        Get
            Return False

        End Get

    End Property

    <Column(Name:="ItemLookupCode")> _
    Public Property ItemLookupCode() As String
        Get
            Return _ItemLookupCode
        End Get
        Friend Set(ByVal value As String)
            _ItemLookupCode = value
        End Set
    End Property

    <Column(Name:="ItemTypeText")> _
    Public Property ItemTypeText() As String
        Get
            Return _ItemTypeText
        End Get
        Friend Set(ByVal value As String)
            _ItemTypeText = value
        End Set
    End Property

    <Column(Name:="Price")> _
    Public Property Price() As Decimal
        Get
            Return _Price
        End Get
        Friend Set(ByVal value As Decimal)
            _Price = value
        End Set
    End Property

    <Column(Name:="Quantity")> _
    Public Property Quantity() As Double
        Get
            Return _Quantity
        End Get
        Friend Set(ByVal value As Double)
            _Quantity = value
        End Set
    End Property

    ''' <summary>
    ''' Has no Column attribute, so it is computed on every read rather than loaded from the table.
    ''' For Quantity 10 and QuantityCommitted 3 it returns 7. For 5 and 8 it returns -3, because
    ''' nothing clamps the result at zero.
    ''' </summary>
    Public ReadOnly Property QuantityAvailable() As Double

        Get
            Return Me.Quantity - Me.QuantityCommitted

        End Get

    End Property

    <Column(Name:="QuantityCommitted")> _
    Public Property QuantityCommitted() As Double
        Get
            Return _QuantityCommitted
        End Get
        Friend Set(ByVal value As Double)
            _QuantityCommitted = value
        End Set
    End Property

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Parameters start with itemLookupCode rather than id and follow a different order from
    ''' CustomerSubset, so positional callers must match this signature exactly; values are stored
    ''' unchecked.
    ''' </summary>
    Sub New(ByVal itemLookupCode As String, ByVal description As String, ByVal itemTypeText As String, ByVal id As Integer, ByVal price As Decimal, ByVal quantity As Double, ByVal quantityCommitted As Double, ByVal inactive As Boolean)

        Me.Description = description
        Me.Id = id
        Me.Inactive = inactive
        Me.ItemLookupCode = itemLookupCode
        Me.ItemTypeText = itemTypeText
        Me.Price = price
        Me.Quantity = quantity
        Me.QuantityCommitted = quantityCommitted

    End Sub

    Sub New()

        ' Defaults give Id 0, a zero Price, both quantities 0 (so QuantityAvailable is 0) and
        ' Inactive False.
        Me.New(String.Empty, String.Empty, String.Empty, 0, Decimal.Zero, 0, 0, False)

    End Sub

#End Region

#Region "Events"

    Public Event PropertyChanged As PropertyChangedEventHandler

#End Region

#Region "Equality"

    ''' <summary>
    ''' Nothing equals only Nothing. Otherwise only the Ids are compared, so two instances with the
    ''' same Id but different Price or Quantity are equal.
    ''' </summary>
    Public Shared Overloads Function Equals(ByVal subsetA As ItemSubset, ByVal subsetB As ItemSubset) As Boolean

        If (subsetA Is Nothing AndAlso subsetB Is Nothing) Then Return True
        If (subsetA Is Nothing OrElse subsetB Is Nothing) Then Return False

        Return subsetA.Id.Equals(subsetB.Id)

    End Function

    Public Overloads Function Equals(ByVal otherSubset As ItemSubset) As Boolean

        Return ItemSubset.Equals(Me, otherSubset)

    End Function

    Public Overrides Function Equals(ByVal obj As Object) As Boolean

        ' A non-ItemSubset argument becomes Nothing through TryCast and so compares unequal.
        Return Me.Equals(TryCast(obj, ItemSubset))

    End Function

    Public Overrides Function GetHashCode() As Integer

        ' The Id-only hash keeps equal objects in the same bucket; changing Id after insertion
        ' into a hashed collection leaves the entry unreachable.
        Return Me.Id.GetHashCode

    End Function

#End Region

End Class
