' Holds one item's line in a physical inventory: fixed keys and count time, counted and adjusted
' quantities, movement quantities such as sold, returned and transferred, and cost and price.
' Every quantity is a Double stored as set, and nothing in this class derives one from another.
' New lines come from the three-argument constructor, which stamps the count time; stored lines
' come from the six-argument one.
Option Strict On
Option Explicit On

Imports RALVELIX.Data
Imports RALVELIX.Data.Validation
Imports RALVELIX.Common

<Serializable()> _
Public Class PhysicalInventoryEntry
  Inherits BusinessObjectBase(Of PhysicalInventoryEntry)

#Region " Constructors "

#Region " Private "

  ''' <summary>
  ''' CountTime is nullable and can arrive as Nothing here. Like the keys, it has no setter
  ''' afterwards.
  ''' </summary>
  Protected Friend Sub New(ByVal countTime As Date?, ByVal id As Integer, ByVal itemId As Integer, ByVal physicalInventoryId As Integer, ByVal reasonCodeId As Integer, ByVal storeId As Integer)
    m_CountTime = countTime
    m_ID = id
    m_ItemID = itemId
    m_PhysicalInventoryID = physicalInventoryId
    m_ReasonCodeID = reasonCodeId
    m_StoreID = storeId
  End Sub

#End Region '  Private 

#Region " Protected "

  ''' <summary>
  ''' Takes DateTime.Now, the local clock, as CountTime, so the recorded count time is the moment
  ''' the object is built. Id and reason code start at 0, and MarkNew runs after the chain.
  ''' </summary>
  Protected Friend Sub New(ByVal itemId As Integer, ByVal physicalInventoryId As Integer, ByVal storeId As Integer)
    Me.New(DateTime.Now, 0, itemId, physicalInventoryId, 0, storeId)
    MarkNew()
  End Sub

#End Region 'Protected 

#End Region '  Constructors 

#Region " Business Rules "

  Protected Overrides Sub AddBusinessRules()
    ' Only BinLocation has a rule, at most 100 characters. Quantities, cost and price are
    ' unchecked, so negative or zero values are accepted.
    ValidationRules.AddRule(AddressOf CommonRules.StringMaxLength, New MaxLengthRuleArgs("BinLocation", 100))
  End Sub

#End Region 'Business Rules 

#Region " Methods "

  ''' <summary>
  ''' Returns 0 for every line built with the short constructor.
  ''' </summary>
  Public Overrides Function GetIdValue() As Integer
    Return Id
  End Function

#End Region '  Methods 

#Region " Properties "

  Private m_BinLocation As String = String.Empty
  Public Overridable Property BinLocation() As String
    Get
      Return m_BinLocation
    End Get
    Set(ByVal value As String)
      ' Nothing becomes String.Empty, so the length rule always receives a string.
      If value Is Nothing Then
        value = String.Empty
      End If

      SetProperty(Of String)("BinLocation", m_BinLocation, value)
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

  Private ReadOnly m_CountTime As Date?
  Public Overridable ReadOnly Property CountTime() As Date?
    Get
      Return m_CountTime
    End Get
  End Property

  Private ReadOnly m_ID As Integer
  Public Overridable ReadOnly Property Id() As Integer
    Get
      Return m_ID
    End Get
  End Property

  Private ReadOnly m_ItemID As Integer
  Public Overridable ReadOnly Property ItemId() As Integer
    Get
      Return m_ItemID
    End Get
  End Property

  Private ReadOnly m_PhysicalInventoryID As Integer
  Public Overridable ReadOnly Property PhysicalInventoryId() As Integer
    Get
      Return m_PhysicalInventoryID
    End Get
  End Property

  Private m_Price As Decimal
  Public Overridable Property Price() As Decimal
    Get
      Return m_Price
    End Get
    Set(ByVal value As Decimal)
      SetProperty(Of Decimal)("Price", m_Price, value)
    End Set
  End Property

  Private m_QuantityAdjusted As Double
  ''' <summary>
  ''' Stored as a Double, so fractional amounts such as 2.5 are kept as they are. It is not updated
  ''' when QuantityCounted or any movement quantity changes.
  ''' </summary>
  Public Overridable Property QuantityAdjusted() As Double
    Get
      Return m_QuantityAdjusted
    End Get
    Set(ByVal value As Double)
      SetProperty(Of Double)("QuantityAdjusted", m_QuantityAdjusted, value)
    End Set
  End Property

  Private m_QuantityCounted As Double
  Public Overridable Property QuantityCounted() As Double
    Get
      Return m_QuantityCounted
    End Get
    Set(ByVal value As Double)
      SetProperty(Of Double)("QuantityCounted", m_QuantityCounted, value)
    End Set
  End Property

  Private m_QuantityFromOffline As Double
  Public Overridable Property QuantityFromOffline() As Double
    Get
      Return m_QuantityFromOffline
    End Get
    Set(ByVal value As Double)
      SetProperty(Of Double)("QuantityFromOffline", m_QuantityFromOffline, value)
    End Set
  End Property

  Private m_QuantityRefreshed As Double
  Public Overridable Property QuantityRefreshed() As Double
    Get
      Return m_QuantityRefreshed
    End Get
    Set(ByVal value As Double)
      SetProperty(Of Double)("QuantityRefreshed", m_QuantityRefreshed, value)
    End Set
  End Property

  Private m_QuantityReturned As Double
  Public Overridable Property QuantityReturned() As Double
    Get
      Return m_QuantityReturned
    End Get
    Set(ByVal value As Double)
      SetProperty(Of Double)("QuantityReturned", m_QuantityReturned, value)
    End Set
  End Property

  Private m_QuantitySold As Double
  Public Overridable Property QuantitySold() As Double
    Get
      Return m_QuantitySold
    End Get
    Set(ByVal value As Double)
      SetProperty(Of Double)("QuantitySold", m_QuantitySold, value)
    End Set
  End Property

  Private m_QuantityToOffline As Double
  Public Overridable Property QuantityToOffline() As Double
    Get
      Return m_QuantityToOffline
    End Get
    Set(ByVal value As Double)
      SetProperty(Of Double)("QuantityToOffline", m_QuantityToOffline, value)
    End Set
  End Property

  Private m_QuantityTransferredIn As Double
  Public Overridable Property QuantityTransferredIn() As Double
    Get
      Return m_QuantityTransferredIn
    End Get
    Set(ByVal value As Double)
      SetProperty(Of Double)("QuantityTransferredIn", m_QuantityTransferredIn, value)
    End Set
  End Property

  Private m_QuantityTransferredOut As Double
  Public Overridable Property QuantityTransferredOut() As Double
    Get
      Return m_QuantityTransferredOut
    End Get
    Set(ByVal value As Double)
      SetProperty(Of Double)("QuantityTransferredOut", m_QuantityTransferredOut, value)
    End Set
  End Property

  Private m_ReasonCodeID As Integer
  ''' <summary>
  ''' Starts at 0 for new lines and is the only reason code here that can change after construction.
  ''' </summary>
  Public Overridable Property ReasonCodeId() As Integer
    Get
      Return m_ReasonCodeID
    End Get
    Set(ByVal value As Integer)
      SetProperty(Of Integer)("ReasonCodeId", m_ReasonCodeID, value)
    End Set
  End Property

  Private ReadOnly m_StoreID As Integer
  Public Overridable ReadOnly Property StoreId() As Integer
    Get
      Return m_StoreID
    End Get
  End Property

#End Region '  Properties 

End Class
