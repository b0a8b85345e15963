''' <summary>
''' Custom button style choices; Disabled, listed first, is the zero default.
''' </summary>
Public Enum CustomButtonStyle
    Disabled
    ExternalProgram
    ExternalProgramWait
    HtmlWindow
    InternalCommand
    InternalHtmlWindow
    ComObjectNoParameter
    ComObjectSessionObject
End Enum
