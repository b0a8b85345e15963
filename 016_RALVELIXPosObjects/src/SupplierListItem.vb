' Links one inventory item to one supplier and holds the terms for buying that item from that
' supplier: cost, master pack size, minimum order, reorder number and tax rate. The item and
' supplier keys are fixed at construction, and the terms are editable through SetProperty. The
' public constructor creates a new link with Id 0 and marks it new. The Friend constructor
' rebuilds a stored link.
Imports RALVELIX.Common
Imports RALVELIX.Data
Imports RALVELIX.Data.Validation

''' <summary>
''' Represents the supplier information for an inventory item
''' </summary>
''' <remarks></remarks>
<Serializable()> _
Public Class SupplierListItem : Inherits BusinessObjectBase(Of SupplierListItem)

#Region "Fields"
    ''' <summary>
    ''' Decimal keeps this supplier cost exact, while the quantity and rate fields use Double.
    ''' </summary>
    Dim m_Cost As Decimal 'Cost of this item purchased from specified supplier
    Dim m_ID As Integer
    Dim m_ItemID As Integer
    Dim m_MasterPackQuantity As Double
    Dim m_MinimumOrder As Double
    Dim m_ReorderNumber As String = String.Empty
    Dim m_SupplierID As Integer
    Dim m_TaxRate As Double
#End Region

#Region "Constructors"
    ''' <summary>
    ''' Rebuilds a stored link with all three keys. This path does not call MarkNew.
    ''' </summary>
    Protected Friend Sub New(ByVal id As Integer, ByVal itemId As Integer, ByVal supplierId As Integer)
        m_ID = id
        m_ItemID = itemId
        m_SupplierID = supplierId
    End Sub

    ''' <summary>
    ''' Creates a link that is not yet stored. Id is 0 and only the item and supplier are given.
    ''' MarkNew runs after the keys are set.
    ''' </summary>
    Public Sub New(ByVal itemId As Integer, _
                   ByVal supplierId As Integer)
        MyClass.New(0, itemId, supplierId)
        MyBase.MarkNew()
    End Sub
#End Region

#Region "Instance Methods"
    ''' <summary>
    ''' ReorderNumber is the only text field, and its only check is a 25-character cap, so an empty
    ''' reorder number is valid.
    ''' </summary>
    Protected Overrides Sub AddBusinessRules()
        ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, _
                                New MaxLengthRuleArgs("ReorderNumber", 25))
    End Sub

    Public Overrides Function GetIdValue() As Integer
        Return Id
    End Function
#End Region

#Region "Instance Properties"
    ''' <summary>
    ''' Cost has no validation rule here, so any Decimal, including a negative one, is accepted.
    ''' </summary>
    Public Property Cost() As Decimal
        Get
            Return m_Cost
        End Get
        Set(ByVal value As Decimal)
            SetProperty(Of Decimal)("Cost", m_Cost, value)
        End Set
    End Property

    ''' <summary>
    ''' Id, ItemId and SupplierId have no setters. To point the link at a different item or
    ''' supplier, a new object must be built.
    ''' </summary>
    Public ReadOnly Property Id() As Integer
        Get
            Return m_ID
        End Get
    End Property

    Public ReadOnly Property ItemId() As Integer
        Get
            Return m_ItemID
        End Get
    End Property

    Public Property MasterPackQuantity() As Double
        Get
            Return m_MasterPackQuantity
        End Get
        Set(ByVal value As Double)
            SetProperty(Of Double)("MasterPackQuantity", m_MasterPackQuantity, value)
        End Set
    End Property

    Public Property MinimumOrder() As Double
        Get
            Return m_MinimumOrder
        End Get
        Set(ByVal value As Double)
            SetProperty(Of Double)("MinimumOrder", m_MinimumOrder, value)
        End Set
    End Property

    Public Property ReorderNumber() As String
        Get
            Return m_ReorderNumber
        End Get
        Set(ByVal value As String)
            If (value Is Nothing) Then value = String.Empty
            SetProperty(Of String)("ReorderNumber", m_ReorderNumber, value)
        End Set
    End Property

    Public ReadOnly Property SupplierId() As Integer
        Get
            Return m_SupplierID
        End Get
    End Property

    Public Property TaxRate() As Double
        Get
            Return m_TaxRate
        End Get
        Set(ByVal value As Double)
            SetProperty(Of Double)("TaxRate", m_TaxRate, value)
        End Set
    End Property
#End Region

End Class
