' Holds a shipping charge together with a numeric value as a child business object; both
' properties go through SetProperty so the zero-minimum rules in AddBusinessRules can check them.
#Region " Imports "

Imports RALVELIX.Data
Imports RALVELIX.Data.Validation

#End Region
<Serializable()> _
Public Class ShippingChargeValuePair : Inherits BusinessObjectBase

#Region " Member "

Private m_Charge As Decimal
Private m_Value As Double

#End Region

#Region " Constructors "

Protected Friend Sub New()
  ' MarkAsChild runs in the only constructor, so every instance starts as a child object.
  MarkAsChild()
End Sub

#End Region

#Region " Business Properties and Methods "

Protected Overrides Sub AddBusinessRules()
  ' Charge is Decimal and Value is Double, so each rule uses the matching generic MinValue and a
  ' zero of that type.
  ValidationRules.AddRule(AddressOf CommonRules.MinValue(Of Decimal), New ValueRuleArgs(Of Decimal)("Charge", Decimal.Zero))
  ValidationRules.AddRule(AddressOf CommonRules.MinValue(Of Double), New ValueRuleArgs(Of Double)("Value", 0.0))
End Sub

Public Property Charge() As Decimal
  Get
    Return m_Charge
  End Get
  Set(ByVal value As Decimal)
    SetProperty("Charge", m_Charge, value)
  End Set
End Property

Public Property Value() As Double
  Get
    Return m_Value
  End Get
  Set(ByVal value As Double)
    SetProperty("Value", m_Value, value)
  End Set
End Property

#End Region
End Class
