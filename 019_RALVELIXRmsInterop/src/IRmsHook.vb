''' <summary>
''' Represents an RMS automation hook.
''' </summary>
<System.Diagnostics.CodeAnalysis.SuppressMessageAttribute( _
"Microsoft.Naming", _
"CA1704:IdentifiersShouldBeSpelledCorrectly", _
MessageId:="Rms", _
Justification:="Correct spelling.")> _
Public Interface IRmsHook
    ''' <summary>
    ''' Executes the core functionality of the RMS automation hook.
    ''' </summary>
    ''' <param name="rmsSession">RMS session instance</param>
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute( _
    "Microsoft.Naming", _
    "CA1704:IdentifiersShouldBeSpelledCorrectly", _
    MessageId:="0#rms", _
    Justification:="Correct spelling.")> _
    <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute( _
    "Microsoft.Naming", _
    "CA1704:IdentifiersShouldBeSpelledCorrectly", _
    MessageId:="rms", _
    Justification:="Correct spelling.")> _
    Function Process(ByVal rmsSession As Object) As Boolean
End Interface
