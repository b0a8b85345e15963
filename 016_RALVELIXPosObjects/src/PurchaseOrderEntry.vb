Option Explicit On
Option Strict On

Imports RALVELIX.Data
Imports RALVELIX.Data.Validation

''' <summary>
''' The object representing a data entry row on a <see cref="PurchaseOrder" />.
''' </summary>
<Serializable()> _
Public Class PurchaseOrderEntry
    Inherits BusinessObjectBase(Of PurchaseOrderEntry)

#Region " Member Variables "

    Private m_ID As Integer
    Private m_InventoryOfflineID As Integer
    Private m_ItemID As Integer
    Private m_ItemDescription As String
    Private m_LastUpdated As DateTime
    Private m_OrderNumber As String
    Private m_Price As Decimal
    Private m_PurchaseOrderID As Integer
    Private m_QuantityOrdered As Double
    Private m_QuantityReceived As Double
    Private m_QuantityReceivedToDate As Double
    Private m_StoreID As Integer
    Private m_TaxRate As Double

#End Region

#Region " Constructor "

    ''' <summary>
    ''' Initializes a new instance of the <see cref="PurchaseOrderEntry" /> class.
    ''' </summary>
    ''' <remarks>Used in data retrieval.</remarks>
    Protected Friend Sub New(ByVal id As Integer, ByVal inventoryOfflineId As Integer, ByVal itemId As Integer, _
        ByVal lastUpdated As DateTime, ByVal purchaseOrderId As Integer, ByVal storeId As Integer)
        ' Only IDs, LastUpdated and the strings are set here. Price, quantities and TaxRate start
        ' at 0.
        MyBase.New()

        ' Initialize member variables.
        Me.m_ID = id
        Me.m_InventoryOfflineID = inventoryOfflineId
        Me.m_ItemID = itemId
        Me.m_ItemDescription = String.Empty
        Me.m_LastUpdated = lastUpdated
        Me.m_OrderNumber = String.Empty
        Me.m_PurchaseOrderID = purchaseOrderId
        Me.m_StoreID = storeId
    End Sub

    ''' <summary>
    ''' Initializes a new, empty instance of the <see cref="PurchaseOrderEntry" /> class.
    ''' </summary>
    ''' <param name="purchaseOrderId">The purchase order ID.</param>
    Protected Friend Sub New(ByVal itemId As Integer, ByVal purchaseOrderId As Integer, ByVal storeId As Integer)
        ' A new entry has Id 0 and no offline ID, and takes the current local time as LastUpdated.
        Me.New(0, 0, itemId, DateTime.Now, purchaseOrderId, storeId)

        Me.MarkNew()
    End Sub

#End Region

#Region " Business Rules "

    ''' <summary>
    ''' Called when BusinessRules is invoked to enable derived classes
    ''' to add type-specific validation rules to the object.
    ''' </summary>
    Protected Overrides Sub AddBusinessRules()

        ' ItemDescription length.
        Me.ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("ItemDescription", 30))

        ' OrderNumber length.
        Me.ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("OrderNumber", 25))
    End Sub

#End Region

#Region " BusinessBase Overrides "

    ''' <summary>
    ''' Returns the ID value of the object. ID values are usually unique for each object,
    ''' especially amongst different top-level objects and their children.
    ''' </summary>
    Public Overrides Function GetIdValue() As Integer

        Return Me.Id
    End Function

#End Region

#Region " Public Internal Methods "

    ''' <summary>
    ''' Sets the purchase order ID.
    ''' </summary>
    ''' <param name="purchaseOrderID">The purchase order ID.</param>
    Protected Friend Overridable Sub SetPurchaseOrderId(ByVal purchaseOrderID As Integer)

        ' The field is written directly, so no PropertyChanged is raised. The owning collection
        ' calls this on every insert and replace.
        Me.m_PurchaseOrderID = purchaseOrderID
    End Sub

#End Region

#Region " Public Properties "

    ''' <summary>
    ''' Gets the extended price.
    ''' </summary>
    ''' <value>The extended price.</value>
    Public Overridable ReadOnly Property ExtendedPrice() As Decimal

        Get
            ' The product is computed in Double and then converted back, so a price with many
            ' decimal places may not be reproduced exactly. Example: QuantityOrdered 2.5 at Price
            ' 4.00 gives 10.00.
            Return Convert.ToDecimal(Me.QuantityOrdered * Convert.ToDouble(Me.Price))
        End Get
    End Property

    ''' <summary>
    ''' Gets the ID.
    ''' </summary>
    ''' <value>The ID.</value>
    Public Overridable ReadOnly Property Id() As Integer

        Get
            Return Me.m_ID
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the inventory offline ID.
    ''' </summary>
    ''' <value>The inventory offline ID.</value>
    Public Overridable Property InventoryOfflineId() As Integer

        Get
            Return Me.m_InventoryOfflineID
        End Get
        Set(ByVal value As Integer)

            Me.SetProperty(Of Integer)("InventoryOfflineId", Me.m_InventoryOfflineID, value)
        End Set
    End Property

    ''' <summary>
    ''' Gets the item ID.
    ''' </summary>
    ''' <value>The item ID.</value>
    Public Overridable ReadOnly Property ItemId() As Integer

        Get
            Return Me.m_ItemID
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the item description.
    ''' </summary>
    ''' <value>The item description.</value>
    Public Overridable Property ItemDescription() As String

        Get
            Return Me.m_ItemDescription
        End Get
        Set(ByVal value As String)

            If value Is Nothing Then
                value = String.Empty
            End If

            Me.SetProperty(Of String)("ItemDescription", Me.m_ItemDescription, value)
        End Set
    End Property

    ''' <summary>
    ''' Gets the last updated.
    ''' </summary>
    ''' <value>The last updated.</value>
    Public Overridable ReadOnly Property LastUpdated() As DateTime

        Get
            Return Me.m_LastUpdated
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the order number.
    ''' </summary>
    ''' <value>The order number.</value>
    Public Overridable Property OrderNumber() As String

        Get
            Return Me.m_OrderNumber
        End Get
        Set(ByVal value As String)

            If value Is Nothing Then
                value = String.Empty
            End If

            Me.SetProperty(Of String)("OrderNumber", Me.m_OrderNumber, value)
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the price.
    ''' </summary>
    ''' <value>The price.</value>
    Public Overridable Property Price() As Decimal

        Get
            Return Me.m_Price
        End Get
        Set(ByVal value As Decimal)

            Me.SetProperty(Of Decimal)("Price", Me.m_Price, value)
            ' ExtendedPrice and Tax both derive from Price. The owning PurchaseOrder listens for
            ' exactly these two names to refresh its totals.
            MyBase.OnPropertyChanged("ExtendedPrice")
            MyBase.OnPropertyChanged("Tax")
        End Set
    End Property

    ''' <summary>
    ''' Gets the purchase order ID.
    ''' </summary>
    ''' <value>The purchase order ID.</value>
    Public Overridable ReadOnly Property PurchaseOrderId() As Integer

        Get
            Return Me.m_PurchaseOrderID
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the quantity ordered.
    ''' </summary>
    ''' <value>The quantity ordered.</value>
    Public Overridable Property QuantityOrdered() As Double

        Get
            Return Me.m_QuantityOrdered
        End Get
        Set(ByVal value As Double)

            Me.SetProperty(Of Double)("QuantityOrdered", Me.m_QuantityOrdered, value)
            ' Quantity feeds ExtendedPrice and, through it, Tax, so both are raised for the same
            ' reason as in Price.
            MyBase.OnPropertyChanged("ExtendedPrice")
            MyBase.OnPropertyChanged("Tax")
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the quantity current received.
    ''' </summary>
    ''' <value>The quantity current received.</value>
    Public Overridable Property QuantityReceived() As Double

        Get
            Return Me.m_QuantityReceived
        End Get
        Set(ByVal value As Double)

            ' CalculateStatus reads only QuantityReceivedToDate. This value has no effect on the
            ' order status.
            Me.SetProperty(Of Double)("QuantityReceived", Me.m_QuantityReceived, value)
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the quantity received to date.
    ''' </summary>
    ''' <value>The quantity received to date.</value>
    Public Overridable Property QuantityReceivedToDate() As Double

        Get
            Return Me.m_QuantityReceivedToDate
        End Get
        Set(ByVal value As Double)

            Me.SetProperty(Of Double)("QuantityReceivedToDate", Me.m_QuantityReceivedToDate, value)
        End Set
    End Property

    ''' <summary>
    ''' Gets the store ID.
    ''' </summary>
    ''' <value>The store ID.</value>
    Public Overridable ReadOnly Property StoreId() As Integer

        Get
            Return Me.m_StoreID
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the tax rate.
    ''' </summary>
    ''' <value>The tax rate.</value>
    Public Overridable Property TaxRate() As Double

        Get
            Return Me.m_TaxRate
        End Get
        Set(ByVal value As Double)

            Me.SetProperty(Of Double)("TaxRate", Me.m_TaxRate, value)
            ' Only Tax is raised, because ExtendedPrice does not depend on the tax rate.
            MyBase.OnPropertyChanged("Tax")
        End Set
    End Property

    ''' <summary>
    ''' Gets the tax.
    ''' </summary>
    ''' <value>The tax.</value>
    Public Overridable ReadOnly Property Tax() As Decimal

        Get
            ' TaxRate is a percentage. Example: ExtendedPrice 10.00 at TaxRate 8.25 gives Tax
            ' 0.825.
            Return Convert.ToDecimal(Convert.ToDouble(Me.ExtendedPrice) * (Me.TaxRate / 100D))
        End Get
    End Property

#End Region

End Class
