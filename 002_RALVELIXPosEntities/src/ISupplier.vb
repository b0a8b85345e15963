''' <summary>
''' A supplier with its address and custom fields.
''' </summary>
Public Interface ISupplier
    Inherits IEntity, IAddress
    ''' <summary>
    ''' Through IAddress a supplier also has a read-only Name, which is separate from the settable
    ''' SupplierName.
    ''' </summary>
    Property AccountNumber() As String
    Property Code() As String
    Property ContactName() As String
    ''' <summary>
    ''' Currency is an ICurrency reference, whose ExchangeRate is nullable.
    ''' </summary>
    Property Currency() As ICurrency
    ''' <summary>
    ''' CustomDate1 to CustomDate5 are nullable, but CustomNumber1 to CustomNumber5 are plain
    ''' Double, so zero and an unset number look the same.
    ''' </summary>
    Property CustomDate1() As Date?
    Property CustomDate2() As Date?
    Property CustomDate3() As Date?
    Property CustomDate4() As Date?
    Property CustomDate5() As Date?
    Property CustomNumber1() As Double
    Property CustomNumber2() As Double
    Property CustomNumber3() As Double
    Property CustomNumber4() As Double
    Property CustomNumber5() As Double
    Property CustomText1() As String
    Property CustomText2() As String
    Property CustomText3() As String
    Property CustomText4() As String
    Property CustomText5() As String
    Property EmailAddress() As String
    ''' <summary>
    ''' HQId is present, but ISupplier does not inherit IHQEntity.
    ''' </summary>
    ReadOnly Property HQId() As Integer
    ReadOnly Property LastUpdated() As Date
    Property Notes() As String
    Property SupplierName() As String
    Property TaxNumber() As String
    Property Terms() As String
    Property WebpageAddress() As String
End Interface
