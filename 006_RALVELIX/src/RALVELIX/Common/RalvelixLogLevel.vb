Namespace RALVELIX.Common
    ''' <summary>
    ''' The severity with which <see cref="TraceHelper" /> logs an entry.
    ''' </summary>
    Public Enum RalvelixLogLevel
        Information
        Warning
        [Error]
    End Enum
End Namespace
