' Holds one line of an order. It has item, order and store keys fixed at construction, price,
' quantity and reason-code values that can change, and ExtendedPriceSold derived from them on each
' read. OrderEntryCollection creates new lines through the three-argument constructor and then
' sets cost, description, prices and quantity through the setters. Existing lines come through the
' ten-argument constructor with their stored keys.
Option Strict On
Option Explicit On

Imports RALVELIX.Data
Imports RALVELIX.Data.Validation
Imports RALVELIX.Common

<Serializable()> _
Public Class OrderEntry
  Inherits BusinessObjectBase(Of OrderEntry)

#Region " Constructors "

#Region " Private "

  ''' <summary>
  ''' Sets every key, reason code and timestamp from the caller. Money, quantity, text and flag
  ''' fields are not among its arguments and start at 0, False or String.Empty.
  ''' </summary>
  Protected Friend Sub New(ByVal detailId As Integer, ByVal discountReasonCodeId As Integer, ByVal id As Integer, ByVal itemId As Integer, ByVal lastUpdated As DateTime, ByVal orderId As Integer,  ByVal returnReasonCodeId As Integer, ByVal salesRepId As Integer, ByVal storeId As Integer, ByVal taxChangeReasonCodeId As Integer)
    m_DetailID = detailId
    m_DiscountReasonCodeId = discountReasonCodeId
    m_Id = id
    m_ItemId = itemId
    m_LastUpdated = lastUpdated
    m_OrderId = orderId
    m_ReturnReasonCodeId = returnReasonCodeId
    m_SalesRepId = salesRepId
    m_StoreId = storeId
    m_TaxChangeReasonCodeId = taxChangeReasonCodeId
  End Sub

#End Region '  Private 

#Region " Protected "

  ''' <summary>
  ''' Protected Friend, so new lines come from this assembly or derived classes. Id, detail id,
  ''' reason codes and sales rep start at 0, and LastUpdated is Date.MinValue. Unlike the other
  ''' constructor it calls MarkNew.
  ''' </summary>
  Protected Friend Sub New(ByVal itemId As Integer, ByVal orderId As Integer, ByVal storeId As Integer)
    Me.New(0, 0, 0, itemId, Date.MinValue, orderId, 0, 0, storeId, 0)
    MarkNew()
  End Sub

#End Region '  Protected 

#End Region '  Constructors 

#Region " Business Rules "

  ''' <summary>
  ''' Description allows only 30 characters while Comment allows 255. A description copied from an
  ''' item that is longer than 30 characters fails this rule.
  ''' </summary>
  Protected Overrides Sub AddBusinessRules()
    ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Comment", 255))
    ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("Description", 30))
  End Sub

#End Region 'Business Rules 

#Region " Methods "

  ''' <summary>
  ''' Returns 0 for every line made through the short constructor, since Id is ReadOnly.
  ''' </summary>
  Public Overrides Function GetIdValue() As Integer
    Return Id
  End Function

#End Region '  Methods 

#Region " Properties "

  Private m_Comment As String = String.Empty
  Public Overridable Property Comment() As String
    Get
      Return m_Comment
    End Get
    Set(ByVal value As String)
      If value Is Nothing Then
        value = String.Empty
      End If

      SetProperty(Of String)("Comment", m_Comment, value)
    End Set
  End Property

  Private m_Cost As Decimal
  Public Overridable Property Cost() As Decimal
    Get
      Return m_Cost
    End Get
    Set(ByVal value As Decimal)
      SetProperty(Of Decimal)("Cost", m_Cost, value)
    End Set
  End Property

  Private m_Description As String = String.Empty
  Public Overridable Property Description() As String
    Get
      Return m_Description
    End Get
    Set(ByVal value As String)
      If value Is Nothing Then
        value = String.Empty
      End If

      SetProperty(Of String)("Description", m_Description, value)
    End Set
  End Property

  Private ReadOnly m_DetailID As Integer
  Public Overridable ReadOnly Property DetailId() As Integer
    Get
      Return m_DetailID
    End Get
  End Property

  Private m_DiscountReasonCodeId As Integer
  Public Overridable Property DiscountReasonCodeId() As Integer
    Get
      Return m_DiscountReasonCodeId
    End Get
    Set(ByVal value As Integer)
      SetProperty(Of Integer)("DiscountReasonCodeId", m_DiscountReasonCodeId, value)
    End Set
  End Property

  Public Overridable ReadOnly Property ExtendedPriceSold() As Decimal
    Get
      Return CDec(QuantityOnOrder * System.Convert.ToDouble(PriceSold))
    End Get
  End Property

  Private m_FullPrice As Decimal
  ''' <summary>
  ''' Kept apart from PriceSold. OrderEntryCollection fills it from the item's Price, while
  ''' PriceSold may be a different figure passed by the caller.
  ''' </summary>
  Public Property FullPrice() As Decimal
    Get
      Return m_FullPrice
    End Get
    Set(ByVal value As Decimal)
      SetProperty(Of Decimal)("FullPrice", m_FullPrice, value)
    End Set
  End Property

  Private ReadOnly m_Id As Integer
  Public Overridable ReadOnly Property Id() As Integer
    Get
      Return m_Id
    End Get
  End Property

  Private ReadOnly m_ItemId As Integer
  Public Overridable ReadOnly Property ItemId() As Integer
    Get
      Return m_ItemId
    End Get
  End Property

  Private ReadOnly m_LastUpdated As DateTime
  Public Overridable ReadOnly Property LastUpdated() As DateTime
    Get
      Return m_LastUpdated
    End Get
  End Property

  Private ReadOnly m_OrderId As Integer
  Public Overridable ReadOnly Property OrderId() As Integer
    Get
      Return m_OrderId
    End Get
  End Property

  Private m_Price As Decimal
  Public Overridable Property PriceSold() As Decimal
    Get
      Return m_Price
    End Get
    Set(ByVal value As Decimal)
      SetProperty(Of Decimal)("PriceSold", m_Price, value)
    End Set
  End Property

  Private m_PriceSource As PriceSource
  Public Overridable Property PriceSource() As PriceSource
    Get
      Return m_PriceSource
    End Get
    Set(ByVal value As PriceSource)
      SetProperty(Of PriceSource)("PriceSource", m_PriceSource, value)
    End Set
  End Property

  Private m_QuantityOnOrder As Double
  Public Overridable Property QuantityOnOrder() As Double
    Get
      Return m_QuantityOnOrder
    End Get
    Set(ByVal value As Double)
      SetProperty(Of Double)("QuantityOnOrder", m_QuantityOnOrder, value)
    End Set
  End Property

  Private m_QuantityRecievedToDate As Double
  Public Overridable Property QuantityReceivedToDate() As Double
    Get
      Return m_QuantityRecievedToDate
    End Get
    Set(ByVal value As Double)
      SetProperty(Of Double)("QuantityReceivedToDate", m_QuantityRecievedToDate, value)
    End Set
  End Property

  Private m_ReturnReasonCodeId As Integer
  Public Overridable Property ReturnReasonCodeId() As Integer
    Get
      Return m_ReturnReasonCodeId
    End Get
    Set(ByVal value As Integer)
      SetProperty(Of Integer)("ReturnReasonCodeId", m_ReturnReasonCodeId, value)
    End Set
  End Property

  Private m_SalesRepId As Integer
  Public Overridable Property SalesRepId() As Integer
    Get
      Return m_SalesRepId
    End Get
    Set(ByVal value As Integer)
      SetProperty(Of Integer)("SalesRepId", m_SalesRepId, value)
    End Set
  End Property

  Private ReadOnly m_StoreId As Integer
  Public Overridable ReadOnly Property StoreId() As Integer
    Get
      Return m_StoreId
    End Get
  End Property

  Private m_Taxable As Boolean
  Public Overridable Property Taxable() As Boolean
    Get
      Return m_Taxable
    End Get
    Set(ByVal value As Boolean)
      SetProperty(Of Boolean)("Taxable", m_Taxable, value)
    End Set
  End Property

  Private m_TaxChangeReasonCodeId As Integer
  Public Overridable Property TaxChangeReasonCodeId() As Integer
    Get
      Return m_TaxChangeReasonCodeId
    End Get
    Set(ByVal value As Integer)
      SetProperty(Of Integer)("TaxChangeReasonCodeId", m_TaxChangeReasonCodeId, value)
    End Set
  End Property

#End Region '  Properties 

End Class
