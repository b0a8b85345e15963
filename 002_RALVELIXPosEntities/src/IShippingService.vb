''' <summary>
''' A shipping service and its charge table.
''' </summary>
Public Interface IShippingService
    Inherits IEntity
    Property Carrier() As IShippingCarrier
    ''' <summary>
    ''' Charges pair with values by number, so Charge3 goes with Value3. They are declared in text
    ''' order (1, 10, 11 and so on), so declaration order is not level order.
    ''' </summary>
    Property Charge1() As Decimal
    Property Charge10() As Decimal
    Property Charge11() As Decimal
    Property Charge12() As Decimal
    Property Charge13() As Decimal
    Property Charge14() As Decimal
    Property Charge15() As Decimal
    Property Charge2() As Decimal
    Property Charge3() As Decimal
    Property Charge4() As Decimal
    Property Charge5() As Decimal
    Property Charge6() As Decimal
    Property Charge7() As Decimal
    Property Charge8() As Decimal
    Property Charge9() As Decimal
    ''' <summary>
    ''' ChargeByWeight and Interpolate are independent flags that sit beside the charge table.
    ''' </summary>
    Property ChargeByWeight() As Boolean
    Property Code() As String
    ReadOnly Property HQId() As Integer
    Property Interpolate() As Boolean
    ReadOnly Property LastUpdated() As Date?
    Property Name() As String
    ''' <summary>
    ''' Value1 to Value15 are Double, while the charges are Decimal.
    ''' </summary>
    Property Value1() As Double
    Property Value10() As Double
    Property Value11() As Double
    Property Value12() As Double
    Property Value13() As Double
    Property Value14() As Double
    Property Value15() As Double
    Property Value2() As Double
    Property Value3() As Double
    Property Value4() As Double
    Property Value5() As Double
    Property Value6() As Double
    Property Value7() As Double
    Property Value8() As Double
    Property Value9() As Double
End Interface
