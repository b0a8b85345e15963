''' <summary>
''' A postal address with phone and fax numbers.
''' </summary>
Public Interface IAddress
    Property Address1() As String
    Property Address2() As String
    Property City() As String
    Property CompanyName() As String
    Property Country() As String
    Property FaxNumber() As String
    ReadOnly Property Name() As String
    Property PhoneNumber() As String
    Property State() As String
    Property ZipCode() As String
End Interface
