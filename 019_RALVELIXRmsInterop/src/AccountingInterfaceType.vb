''' <summary>
''' Accounting interfaces with explicit codes: None is 0, the listed interfaces run 1 to 9, and
''' CustomHook stands apart at 100. New entries need a free number, because position does not set
''' values here.
''' </summary>
Public Enum AccountingInterfaceType
    None = 0
    MSGreatPlains = 1
    PeachTree20 = 2
    PeachTree30 = 3
    QuickBooksFile = 4
    <System.Diagnostics.CodeAnalysis.SuppressMessage( _
    "Microsoft.Naming", _
    "CA1709:IdentifiersShouldBeCasedCorrectly", _
    MessageId:="MYOB", _
    Justification:="Correct casing")> _
    MYOB = 5
    BlackBaud6 = 6
    BlackBaud7 = 7
    QuickBooks2003 = 8
    <System.Diagnostics.CodeAnalysis.SuppressMessage( _
    "Microsoft.Naming", _
    "CA1704:IdentifiersShouldBeSpelledCorrectly", _
    MessageId:="Rms", _
    Justification:="Correct spelling")> _
    RmsXml = 9
    CustomHook = 100
End Enum
