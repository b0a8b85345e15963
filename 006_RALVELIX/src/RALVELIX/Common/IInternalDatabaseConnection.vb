Imports System.ComponentModel

Namespace RALVELIX.Common
    ''' <summary>
    ''' The editable settings of a <see cref="DatabaseConnection" />, bound by the Connection
    ''' Manager dialogs.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Interface IInternalDatabaseConnection
        Property ConnectionName() As String
        Property DatabaseName() As String
        Property Password() As String
        Property PortNumber() As Integer
        Property Server() As String
        Property Timeout() As Integer
        Property UserName() As String
        Property UseIntegratedSecurity() As Boolean
        Function TestConnection() As Boolean
    End Interface
End Namespace
