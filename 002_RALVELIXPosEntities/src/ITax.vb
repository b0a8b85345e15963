''' <summary>
''' A tax: its rate, limits and brackets.
''' </summary>
Public Interface ITax
    Inherits IEntity
    Property ApplyOverMinimum() As Boolean
    ''' <summary>
    ''' Bracket00 through Bracket10 are eleven separate Decimal properties, not a collection, so
    ''' code that walks the brackets must name each one.
    ''' </summary>
    Property Bracket00() As Decimal
    Property Bracket01() As Decimal
    Property Bracket02() As Decimal
    Property Bracket03() As Decimal
    Property Bracket04() As Decimal
    Property Bracket05() As Decimal
    Property Bracket06() As Decimal
    Property Bracket07() As Decimal
    Property Bracket08() As Decimal
    Property Bracket09() As Decimal
    Property Bracket10() As Decimal
    Property Code() As String
    Property Description() As String
    Property FixedAmount() As Decimal
    ReadOnly Property HQId() As Integer
    Property IncludePreviousTax() As Boolean
    Property ItemMaximum() As Decimal
    Property ItemMinimum() As Decimal
    ''' <summary>
    ''' Percentage is a Single, unlike the Decimal amounts here; mixing them in Visual Basic
    ''' arithmetic yields a Single unless converted.
    ''' </summary>
    Property Percentage() As Single
    Property UsePartialDollar() As Boolean
End Interface
