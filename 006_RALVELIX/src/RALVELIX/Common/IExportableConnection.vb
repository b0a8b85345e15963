Namespace RALVELIX.Common
    ''' <summary>
    ''' The read-only view of a saved database connection that other programs may be given.
    ''' </summary>
    Public Interface IExportableConnection
        ReadOnly Property ConnectionName() As String
        ReadOnly Property ConnectionType() As ConnectionType
        ReadOnly Property ConnectionString() As String
    End Interface
End Namespace
