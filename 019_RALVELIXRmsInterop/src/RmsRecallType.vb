''' <summary>
''' Kinds of recall, implicitly numbered from None at 0 to TransactionOnHold at 5. The brackets on
''' Order only escape the identifier and leave its value at 4.
''' </summary>
<System.Diagnostics.CodeAnalysis.SuppressMessageAttribute( _
"Microsoft.Naming", _
"CA1704:IdentifiersShouldBeSpelledCorrectly", _
MessageId:="Rms", _
Justification:="Correct spelling.")> _
Public Enum RmsRecallType
    None
    TransactionForReturn
    TransactionForRepost
    TransactionForVoid
    [Order]
    TransactionOnHold
End Enum
