''' <summary>
''' Flags-marked batch status where Open is 0, Closed is bit 1 and BlindClosed is the separate bit
''' 8, so the two combined give 9.
''' </summary>
<Flags()> _
Public Enum BatchStatus
    Open = 0
    [Closed] = 1
    BlindClosed = 8
End Enum
